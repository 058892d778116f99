// Stand-in for the MathWorks MWArray library (MathWorks.MATLAB.NET.Arrays), which no registry serves
// (see README.md). It holds only the members that DSPInterface, MW_2007A and MIMOModel call, written
// from those calls: the arrays live in managed memory, in MATLAB's column-major order, and are indexed
// from 1 by (row, column) as in MATLAB.
using System;
using System.Collections.Generic;
using System.Linq;

namespace MathWorks.MATLAB.NET.Arrays
{
    public enum MWArrayType { Numeric, Logical, Character, Structure }

    public enum MWArrayComponent { Real, Imaginary }

    public enum MWNumericType { Double, Single, UInt8, Int16, Int32, Int64 }

    public abstract class MWArray : IDisposable
    {
        internal int[] dims;
        // Elements in column-major order; Nothing for a struct array.
        internal Array real;
        // Imaginary part of a complex numeric array, else null.
        internal Array imag;

        public abstract MWArrayType ArrayType { get; }

        public int[] Dimensions
        {
            get { return (int[])dims.Clone(); }
        }

        public bool IsEmpty
        {
            get { return NumberOfElements == 0; }
        }

        internal int NumberOfElements
        {
            get { return dims.Aggregate(1, (n, d) => n * d); }
        }

        /// <summary>
        /// MATLAB indexing from 1: one index counts through all elements column by column, two give
        /// (row, column), and the last index given spans all the dimensions after it.
        /// </summary>
        public MWArray this[params int[] indices]
        {
            get
            {
                if (real == null) throw new NotSupportedException("Struct arrays are indexed by field name.");
                MWArray element = (MWArray)MemberwiseClone();
                int offset = Offset(indices);
                element.dims = new int[] { 1, 1 };
                element.real = Slice(real, offset);
                element.imag = imag == null ? null : Slice(imag, offset);
                return element;
            }
            set
            {
                int offset = Offset(indices);
                Type type = real.GetType().GetElementType();
                real.SetValue(System.Convert.ChangeType(value.real.GetValue(0), type), offset);
                if (value.imag != null && imag == null) imag = Array.CreateInstance(type, real.Length);
                if (imag != null) imag.SetValue(System.Convert.ChangeType(value.imag == null ? 0 : value.imag.GetValue(0), type), offset);
            }
        }

        private int Offset(int[] indices)
        {
            int offset = 0, stride = 1;
            for (int k = 0; k < indices.Length; k++)
            {
                int extent = k == indices.Length - 1 ? NumberOfElements / Math.Max(stride, 1) : (k < dims.Length ? dims[k] : 1);
                if (indices[k] < 1 || indices[k] > extent) throw new IndexOutOfRangeException("Index exceeds matrix dimensions.");
                offset += (indices[k] - 1) * stride;
                stride *= extent;
            }
            return offset;
        }

        private static Array Slice(Array source, int offset)
        {
            Array element = Array.CreateInstance(source.GetType().GetElementType(), 1);
            element.SetValue(source.GetValue(offset), 0);
            return element;
        }

        // The stand-in keeps its data in managed memory, so there is nothing native to release.
        public virtual void Dispose()
        {
        }

        public static void DisposeArray(object array)
        {
            if (array is MWArray) ((MWArray)array).Dispose();
        }
    }

    public class MWNumericArray : MWArray
    {
        public MWNumericArray(double value) : this(new double[] { value }, null, 1, 1) { }
        public MWNumericArray(byte value, bool makeDouble) : this(Data(new byte[] { value }, makeDouble), null, 1, 1) { }
        public MWNumericArray(short value, bool makeDouble) : this(Data(new short[] { value }, makeDouble), null, 1, 1) { }
        public MWNumericArray(int value, bool makeDouble) : this(Data(new int[] { value }, makeDouble), null, 1, 1) { }
        public MWNumericArray(long value, bool makeDouble) : this(Data(new long[] { value }, makeDouble), null, 1, 1) { }
        public MWNumericArray(float value, bool makeDouble) : this(Data(new float[] { value }, makeDouble), null, 1, 1) { }

        /// <summary>An empty (0x0) array of the given type.</summary>
        public MWNumericArray(MWNumericType numericType)
            : this(Array.CreateInstance(ElementType(numericType), 0), null, 0, 0) { }

        /// <summary>A double array of zeros with the given dimensions.</summary>
        public MWNumericArray(int[] dimensions)
        {
            dims = (int[])dimensions.Clone();
            real = new double[NumberOfElements];
        }

        public MWNumericArray(int rows, int columns, Array realData, bool rowMajor)
            : this(rows, columns, realData, null, false, rowMajor) { }

        public MWNumericArray(int rows, int columns, Array realData, bool makeDouble, bool rowMajor)
            : this(rows, columns, realData, null, makeDouble, rowMajor) { }

        public MWNumericArray(int rows, int columns, Array realData, Array imaginaryData, bool rowMajor)
            : this(rows, columns, realData, imaginaryData, false, rowMajor) { }

        /// <summary>
        /// rows x columns elements taken from the vectors row after row when rowMajor is set, else
        /// column after column; rows times columns must equal their length.
        /// </summary>
        public MWNumericArray(int rows, int columns, Array realData, Array imaginaryData, bool makeDouble, bool rowMajor)
            : this(Order(Data(realData, makeDouble), rows, columns, rowMajor),
                   imaginaryData == null ? null : Order(Data(imaginaryData, makeDouble), rows, columns, rowMajor), rows, columns) { }

        /// <summary>
        /// A 2-D .NET array. With transpose False, element (i, j) of the .NET array becomes (i + 1, j + 1),
        /// so an N x 3 array gives an N x 3 matrix; with transpose True it becomes (j + 1, i + 1).
        /// </summary>
        public MWNumericArray(Array matrix, bool makeDouble, bool transpose)
        {
            int rows = matrix.GetLength(transpose ? 1 : 0), columns = matrix.GetLength(transpose ? 0 : 1);
            Array data = Array.CreateInstance(matrix.GetType().GetElementType(), rows * columns);
            for (int i = 0; i < rows; i++)
                for (int j = 0; j < columns; j++)
                    data.SetValue(transpose ? matrix.GetValue(j, i) : matrix.GetValue(i, j), j * rows + i);
            dims = new int[] { rows, columns };
            real = Data(data, makeDouble);
        }

        private MWNumericArray(Array realData, Array imaginaryData, int rows, int columns)
        {
            if (rows * columns != realData.Length || (imaginaryData != null && imaginaryData.Length != realData.Length))
                throw new ArgumentException("The dimensions do not match the number of elements.");
            dims = new int[] { rows, columns };
            real = realData;
            imag = imaginaryData;
        }

        public override MWArrayType ArrayType
        {
            get { return MWArrayType.Numeric; }
        }

        public new MWNumericArray this[params int[] indices]
        {
            get { return (MWNumericArray)base[indices]; }
            set { base[indices] = value; }
        }

        public MWNumericType NumericType
        {
            get
            {
                Type type = real.GetType().GetElementType();
                foreach (MWNumericType numericType in Enum.GetValues(typeof(MWNumericType)))
                    if (ElementType(numericType) == type) return numericType;
                throw new NotSupportedException(type.Name);
            }
        }

        public bool IsComplex { get { return imag != null; } }
        public bool IsDouble { get { return real is double[]; } }
        public bool IsFloat { get { return real is float[]; } }
        public bool IsInteger { get { return real is int[]; } }

        /// <summary>All elements of one part in column-major order; a real array has a zero imaginary part.</summary>
        public Array ToVector(MWArrayComponent component)
        {
            Array source = Part(component);
            return source == null ? Array.CreateInstance(real.GetType().GetElementType(), real.Length) : (Array)source.Clone();
        }

        /// <summary>One part as a .NET array with the same dimensions, element (i, j) holding (i + 1, j + 1).</summary>
        public Array ToArray(MWArrayComponent component)
        {
            Array source = ToVector(component);
            Array result = Array.CreateInstance(source.GetType().GetElementType(), dims);
            int[] subscripts = new int[dims.Length];
            for (int k = 0; k < source.Length; k++)
            {
                for (int d = 0, rest = k; d < dims.Length; d++)
                {
                    subscripts[d] = rest % dims[d];
                    rest /= dims[d];
                }
                result.SetValue(source.GetValue(k), subscripts);
            }
            return result;
        }

        public double ToScalarDouble() { return System.Convert.ToDouble(Scalar()); }
        public float ToScalarFloat() { return System.Convert.ToSingle(Scalar()); }
        public int ToScalarInteger() { return System.Convert.ToInt32(Scalar()); }
        public short ToScalarShort() { return System.Convert.ToInt16(Scalar()); }
        public byte ToScalarByte() { return System.Convert.ToByte(Scalar()); }
        public long ToScalarLong() { return System.Convert.ToInt64(Scalar()); }

        private object Scalar()
        {
            if (real.Length != 1) throw new InvalidOperationException("The array is not a scalar.");
            return real.GetValue(0);
        }

        private Array Part(MWArrayComponent component)
        {
            return component == MWArrayComponent.Real ? real : imag;
        }

        private static Type ElementType(MWNumericType numericType)
        {
            switch (numericType)
            {
                case MWNumericType.Single: return typeof(float);
                case MWNumericType.UInt8: return typeof(byte);
                case MWNumericType.Int16: return typeof(short);
                case MWNumericType.Int32: return typeof(int);
                case MWNumericType.Int64: return typeof(long);
                default: return typeof(double);
            }
        }

        private static Array Data(Array data, bool makeDouble)
        {
            if (!makeDouble) return (Array)data.Clone();
            double[] values = new double[data.Length];
            for (int k = 0; k < values.Length; k++) values[k] = System.Convert.ToDouble(data.GetValue(k));
            return values;
        }

        private static Array Order(Array data, int rows, int columns, bool rowMajor)
        {
            if (!rowMajor || data.Length != rows * columns) return data;
            Array ordered = Array.CreateInstance(data.GetType().GetElementType(), data.Length);
            for (int i = 0; i < rows; i++)
                for (int j = 0; j < columns; j++)
                    ordered.SetValue(data.GetValue(i * columns + j), j * rows + i);
            return ordered;
        }
    }

    public class MWLogicalArray : MWArray
    {
        public MWLogicalArray(bool value)
        {
            dims = new int[] { 1, 1 };
            real = new bool[] { value };
        }

        public override MWArrayType ArrayType
        {
            get { return MWArrayType.Logical; }
        }

        /// <summary>The elements as MATLAB shows them, 1 or 0, column by column.</summary>
        public override string ToString()
        {
            return string.Join(" ", ((bool[])real).Select(value => value ? "1" : "0"));
        }
    }

    public class MWCharArray : MWArray
    {
        public MWCharArray(string text)
        {
            dims = new int[] { text.Length == 0 ? 0 : 1, text.Length };
            real = text.ToCharArray();
        }

        public override MWArrayType ArrayType
        {
            get { return MWArrayType.Character; }
        }

        public override string ToString()
        {
            return new string((char[])real);
        }
    }

    /// <summary>
    /// A struct array whose fields belong to its first element; a field is added when it is first
    /// assigned.
    /// </summary>
    public class MWStructArray : MWArray
    {
        private readonly List<string> names = new List<string>();
        private readonly Dictionary<string, MWArray> values = new Dictionary<string, MWArray>();

        public MWStructArray(int rows, int columns, string[] fieldNames)
        {
            dims = new int[] { rows, columns };
            foreach (string name in fieldNames) this[name] = new MWNumericArray(MWNumericType.Double);
        }

        public override MWArrayType ArrayType
        {
            get { return MWArrayType.Structure; }
        }

        public MWArray this[string fieldName]
        {
            get { return GetField(fieldName); }
            set
            {
                if (!values.ContainsKey(fieldName)) names.Add(fieldName);
                values[fieldName] = value;
            }
        }

        public MWArray GetField(string fieldName)
        {
            MWArray value;
            if (!values.TryGetValue(fieldName, out value)) throw new ArgumentException("Reference to non-existent field '" + fieldName + "'.");
            return value;
        }

        public string[] FieldNames
        {
            get { return names.ToArray(); }
        }

        public int NumberOfFields
        {
            get { return names.Count; }
        }
    }
}
