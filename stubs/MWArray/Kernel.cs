// Stand-in for the compiled MATLAB kernel of the MIMOModel component, which is not rebuilt here (see
// README.md): the stand-in's own plain versions of OFDMAMeasKernel, GetKernelVersion, GetUsedDSC and
// GetUsedPSC. Every count, size, index and carried value follows the input; the measured values are
// simple functions of the samples, which it reads from the DspSwIfc stand-in as the real kernel does.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.InteropServices;
using MathWorks.MATLAB.NET.Arrays;

namespace MathWorks.MATLAB.NET.Utility
{
    internal static class Kernel
    {
        private const int E_RS16_OFDMA_P_SAMPLE_BUFFER_SIZE = 0xE006;
        private const int E_RS16_OFDMA_P_N_FFT = 0xE00F;
        private const int DataCarriersPerSubchannel = 24;

        [DllImport("DspSwIfc.dll")]
        private static extern void DspSwIfcGetInpSampleBufferRecord(out IntPtr i, out IntPtr q, out int nofRows, out int nofCols);

        internal static MWArray[] Evaluate(string functionName, MWArray[] args)
        {
            switch (functionName)
            {
                case "OFDMAMeasKernel":
                    Require(functionName, args, 1);
                    return new MWArray[] { MeasKernel((MWStructArray)args[0]) };
                case "GetKernelVersion":
                    // The version is fixed text, the same on every call and whatever arguments are
                    // passed, whereas the compiled kernel reports the version of the measurement
                    // code it was built from.
                    return new MWArray[] { new MWCharArray("OFDMA measurement kernel stand-in 1.0") };
                case "GetUsedDSC":
                    Require(functionName, args, 1);
                    return UsedCarriers(args, 2);
                case "GetUsedPSC":
                    Require(functionName, args, 1);
                    return UsedCarriers(args, 4);
                default:
                    throw MatlabError(functionName, "Undefined function or method '" + functionName + "'.", "");
            }
        }

        /// <summary>An exception in MATLAB's form: a summary line, the details, then an "Error in =>" line.</summary>
        internal static Exception MatlabError(string functionName, string summary, string details)
        {
            return new Exception("??? " + summary + "\r\n" + details + "\r\nError in => " + functionName + ".m");
        }

        private static void Require(string functionName, MWArray[] args, int count)
        {
            if (args.Length < count) throw MatlabError(functionName, "Input argument undefined.", "Not enough input arguments.");
        }

        /// <summary>
        /// The plain mapping format: entry k is 0 for an unused carrier, else the data carrier's subchannel
        /// from 1 or the pilot's Tx antenna from 1. Gives the indices from 1 and the values of the entries in
        /// use; the argument at position select (iSubch for data, TxAnt for pilots), when given, keeps the
        /// entries of that subchannel or antenna, counted from 0.
        /// </summary>
        private static MWArray[] UsedCarriers(MWArray[] args, int select)
        {
            double[] mapping = Vector(args[0]);
            double[] wanted = args.Length > select ? Vector(args[select]).Select(v => v + 1).ToArray() : null;
            var indices = new List<double>();
            var values = new List<double>();
            for (int k = 0; k < mapping.Length; k++)
            {
                if (mapping[k] == 0 || (wanted != null && !wanted.Contains(mapping[k]))) continue;
                indices.Add(k + 1);
                values.Add(mapping[k]);
            }
            return new MWArray[] { Row(indices.ToArray()), Row(values.ToArray()) };
        }

        private static MWStructArray MeasKernel(MWStructArray input)
        {
            Samples samples = Samples.Read();
            int n = (int)Vector(input.GetField("InpN_FFT"))[0];
            int nbNg = (int)Vector(input.GetField("InpNb_Ng"))[0];
            int s = Math.Max(0, (int)Vector(input.GetField("InpNofSubframesToAnalyze"))[0]);
            double[,] zones = Matrix(input.GetField("InpMapOfZones"));
            double[,] bursts = Matrix(input.GetField("InpMapOfBursts"));
            int z = zones.GetLength(0), b = bursts.GetLength(0), rx = samples.Rows, len = samples.Length;
            int tx = Math.Max(1, Enumerable.Range(0, z).Select(j => (int)zones[j, 11]).DefaultIfEmpty(1).Max());

            var output = new MWStructArray(1, 1, new string[] { });
            int errorCode = new int[] { 128, 512, 1024, 2048 }.Contains(n) ? (len == 0 ? E_RS16_OFDMA_P_SAMPLE_BUFFER_SIZE : 0) : E_RS16_OFDMA_P_N_FFT;
            output["OutOFDMA_ErrorCode"] = new MWNumericArray((double)errorCode);
            output["OutOFDMA_MeasurementValid"] = new MWLogicalArray(errorCode == 0);
            output["OutOFDMA_NofLatestAnaSubFrames"] = new MWNumericArray(errorCode == 0 ? s : 0);
            output["OutOFDMA_NofLatestAnaZones"] = new MWNumericArray(errorCode == 0 ? z : 0);
            output["OutOFDMA_NofLatestAnaBursts"] = new MWNumericArray(errorCode == 0 ? b : 0);
            if (errorCode != 0) return output;

            // Zone j covers symbols ZoneStart to ZoneStart + ZoneLength - 1; a symbol is N samples and its
            // cyclic prefix N / Nb_Ng.
            int cp = nbNg > 0 ? n / nbNg : 0, symbol = n + cp, symbols = (len + symbol - 1) / symbol;
            Func<int, int> zoneStart = j => (int)zones[j, 4] * symbol;
            Func<int, int> zoneEnd = j => (int)(zones[j, 4] + zones[j, 5]) * symbol - 1;
            Func<int, int> partStart = p => (int)((long)p * len / s);
            Func<int, int> partEnd = p => (int)((long)(p + 1) * len / s) - 1;
            for (int j = 0; j < z; j++)
            {
                int first = (int)zones[j, 9], last = first + (int)zones[j, 10] - 1;
                if (last >= first && (first < 1 || last > b))
                    throw MatlabError("OFDMAMeasKernel", "Index exceeds matrix dimensions.",
                        "Zone " + zones[j, 0] + " addresses the bursts " + first + " to " + last + " of a burst map with " + b + " rows.");
            }
            int[] zoneOfBurst = Enumerable.Range(0, b).Select(k => Enumerable.Range(0, z).Where(j => zones[j, 0] == bursts[k, 1]).DefaultIfEmpty(-1).First()).ToArray();
            Stats[] record = new Stats[rx];
            Stats[,] parts = new Stats[rx, s], zoneStats = new Stats[rx, z];
            for (int r = 0; r < rx; r++)
            {
                record[r] = samples.Of(r, 0, len - 1);
                for (int p = 0; p < s; p++) parts[r, p] = samples.Of(r, partStart(p), partEnd(p));
                for (int j = 0; j < z; j++) zoneStats[r, j] = samples.Of(r, zoneStart(j), zoneEnd(j));
            }

            double[] carriers = new double[n], pilots = new double[n];
            for (int k = n / 16, data = 0; k < n - n / 16; k++)
            {
                if (k == n / 2) continue;
                if (k % 8 == 0) pilots[k] = (k / 8) % tx + 1;
                else carriers[k] = data++ / DataCarriersPerSubchannel + 1;
            }
            int subchannels = (int)carriers.Max();

            output["OutOFDMA_SubFrameResultList"] = Table(s, 4, p =>
            {
                Stats part = parts[0, p];
                return new double[] { partStart(p), partEnd(p), part.Rotation / (2 * Math.PI), Math.Sqrt(part.MeanI * part.MeanI + part.MeanQ * part.MeanQ) };
            });
            output["OutOFDMA_SubFrameResultListRx"] = Table(rx * s, 5, row =>
            {
                Stats part = parts[row / s, row % s];
                Stats preamble = samples.Of(row / s, partStart(row % s), Math.Min(partEnd(row % s), partStart(row % s) + symbol - 1));
                return new double[] { Db(preamble.Power), Db(preamble.Power), Db(part.Power), Db(part.Power), Db(part.Peak / part.Power) };
            });
            output["OutOFDMA_ZoneResultList"] = Table(z, 10, j => new double[] {
                zones[j, 0], zones[j, 3], zones[j, 1] != 0 ? 1 : 0, zoneStart(j), zoneEnd(j), subchannels, subchannels,
                zones[j, 1] != 0 ? zones[j, 5] : 0, zones[j, 9], zones[j, 10] });
            output["OutOFDMA_ZoneResultListRx"] = Table(rx * z, 8, row =>
            {
                Stats zone = zoneStats[row / z, row % z];
                double dc = zone.MeanI * zone.MeanI + zone.MeanQ * zone.MeanQ;
                return new double[] { Db(dc / zone.Power), Db(zone.Power), Db(zone.Power), Db(zone.Power), Db(dc),
                    100 * zone.AmplitudeSpread, 100 * zone.AmplitudeSpread, 100 * zone.AmplitudeSpread };
            });
            output["OutOFDMA_ZoneResultListTx"] = Table(tx * z, 7, row =>
            {
                Stats zone = zoneStats[0, row % z];
                return new double[] { zone.GainImbalance, zone.QuadratureError, zone.MeanI, zone.MeanQ, zone.MeanI / n, zone.MeanQ / n, 0 };
            });
            output["OutOFDMA_BurstResultList"] = Table(b, 7, k => new double[] {
                bursts[k, 1], bursts[k, 2], bursts[k, 0], zoneOfBurst[k] >= 0 && zones[zoneOfBurst[k], 1] != 0 ? 1 : 0,
                bursts[k, 7], bursts[k, 13], bursts[k, 14] });
            output["OutOFDMA_BurstResultListRx"] = Table(rx * b, 6, row =>
            {
                Stats burst = zoneOfBurst[row % b] < 0 ? record[row / b] : zoneStats[row / b, zoneOfBurst[row % b]];
                double boost = bursts[row % b, 8];
                return new double[] { bursts[row % b, 9], 100 * burst.AmplitudeSpread, Db(burst.Power) + boost, Db(burst.Power),
                    Db(burst.Power) + boost, Db(burst.MeanI * burst.MeanI + burst.MeanQ * burst.MeanQ) };
            });
            output["OutOFDMA_CarrierMapping"] = Row(carriers);
            output["OutOFDMA_PilotMapping"] = Row(pilots);

            // The sample at carrier k of symbol m stands for that carrier's value in that symbol.
            Func<int, int, int, double> evm = (r, m, k) => 100 * Math.Abs(samples.Amplitude(r, m * symbol + cp + k) / record[r].AmplitudeMean - 1);
            Func<int, int, int, double> flat = (r, m, k) => 20 * Math.Log10(samples.Amplitude(r, m * symbol + cp + k) / record[r].AmplitudeMean);
            Func<int, int, int, double> phase = (r, m, k) => samples.Phase(r, m * symbol + cp + k);
            int cells = rx * tx * n;
            output["OutOFDMA_EVMVsCarrierOverall"] = MinMeanMax(rx * n, symbols, (p, m) => evm(p / n, m, p % n));
            output["OutOFDMA_EVMVsSymbolOverall"] = MinMeanMax(rx * symbols, n, (p, k) => evm(p / symbols, p % symbols, k));
            output["OutOFDMA_IQGainImbalVsSubband"] = MinMeanMax(s, rx, (p, r) => parts[r, p].GainImbalance);
            output["OutOFDMA_IQQuadErrorVsSubband"] = MinMeanMax(s, rx, (p, r) => parts[r, p].QuadratureError);
            // The stand-in's channel frequency response is the flatness itself.
            MWNumericArray flatness = MinMeanMax(cells, symbols, (p, m) => flat(p / (tx * n), m, p % n));
            output["OutOFDMA_FlatVsCarrier"] = flatness;
            output["OutOFDMA_FlatDiffVsCarrier"] = MinMeanMax(cells, symbols, (p, m) => p % n == 0 ? 0 : flat(p / (tx * n), m, p % n) - flat(p / (tx * n), m, p % n - 1));
            output["OutOFDMA_GroupDelay"] = MinMeanMax(cells, symbols, (p, m) => p % n == 0 ? 0 : Wrap(phase(p / (tx * n), m, p % n) - phase(p / (tx * n), m, p % n - 1)) / (2 * Math.PI));
            output["OutOFDMA_ChannelImpulseResponse"] = MinMeanMax(cells, 1, (p, m) => samples.Amplitude(p / (tx * n), cp + p % n));
            output["OutOFDMA_ChannelFrequencyResponse"] = flatness;
            output["OutOFDMA_RSSIMean"] = MinMeanMax(rx, 1, (r, m) => Db(record[r].Power));
            output["OutOFDMA_RSSIStdDev"] = MinMeanMax(rx, 1, (r, m) => StdDev(Enumerable.Range(0, s).Select(p => Db(parts[r, p].Power))));
            output["OutOFDMA_CINRMean"] = MinMeanMax(rx, 1, (r, m) => -Db(record[r].AmplitudeSpread * record[r].AmplitudeSpread));
            output["OutOFDMA_CINRStdDev"] = MinMeanMax(rx, 1, (r, m) => StdDev(Enumerable.Range(0, s).Select(p => -Db(Math.Pow(parts[r, p].AmplitudeSpread, 2)))));
            return output;
        }

        /// <summary>A 3 x points matrix: the min, mean and max of f(point, o) over o, leaving out NaN.</summary>
        private static MWNumericArray MinMeanMax(int points, int over, Func<int, int, double> f)
        {
            var matrix = new double[3, points];
            for (int p = 0; p < points; p++)
            {
                double[] values = Enumerable.Range(0, over).Select(o => f(p, o)).Where(v => !double.IsNaN(v)).ToArray();
                matrix[0, p] = values.Length == 0 ? double.NaN : values.Min();
                matrix[1, p] = values.Length == 0 ? double.NaN : values.Average();
                matrix[2, p] = values.Length == 0 ? double.NaN : values.Max();
            }
            return new MWNumericArray(matrix, false, false);
        }

        private static MWNumericArray Table(int rows, int columns, Func<int, double[]> row)
        {
            var matrix = new double[rows, columns];
            for (int i = 0; i < rows; i++)
            {
                double[] values = row(i);
                for (int j = 0; j < columns; j++) matrix[i, j] = values[j];
            }
            return new MWNumericArray(matrix, false, false);
        }

        private static MWNumericArray Row(double[] values)
        {
            return new MWNumericArray(1, values.Length, values, false);
        }

        private static double[] Vector(MWArray array)
        {
            Array values = ((MWNumericArray)array).ToVector(MWArrayComponent.Real);
            return values.Cast<object>().Select(System.Convert.ToDouble).ToArray();
        }

        private static double[,] Matrix(MWArray array)
        {
            double[] values = Vector(array);
            int rows = array.Dimensions[0], columns = rows == 0 ? 0 : values.Length / rows;
            var matrix = new double[rows, columns];
            for (int k = 0; k < values.Length; k++) matrix[k % rows, k / rows] = values[k];
            return matrix;
        }

        private static double Db(double power)
        {
            return 10 * Math.Log10(power);
        }

        private static double Wrap(double angle)
        {
            return Math.Atan2(Math.Sin(angle), Math.Cos(angle));
        }

        private static double StdDev(IEnumerable<double> values)
        {
            double[] v = values.ToArray();
            if (v.Length == 0) return double.NaN;
            double mean = v.Average();
            return Math.Sqrt(v.Sum(x => (x - mean) * (x - mean)) / v.Length);
        }

        /// <summary>The sample record: Rows antennas of Length samples each.</summary>
        private sealed class Samples
        {
            internal int Rows, Length;
            private float[] i, q;

            internal static Samples Read()
            {
                IntPtr i, q;
                int rows, columns;
                DspSwIfcGetInpSampleBufferRecord(out i, out q, out rows, out columns);
                var samples = new Samples { Rows = rows, Length = columns, i = new float[rows * columns], q = new float[rows * columns] };
                if (samples.i.Length > 0)
                {
                    Marshal.Copy(i, samples.i, 0, samples.i.Length);
                    Marshal.Copy(q, samples.q, 0, samples.q.Length);
                }
                return samples;
            }

            /// <summary>|x| of sample index of row r, NaN beyond the record.</summary>
            internal double Amplitude(int r, int index)
            {
                return index < Length ? Math.Sqrt(i[r * Length + index] * i[r * Length + index] + q[r * Length + index] * q[r * Length + index]) : double.NaN;
            }

            internal double Phase(int r, int index)
            {
                return index < Length ? Math.Atan2(q[r * Length + index], i[r * Length + index]) : double.NaN;
            }

            /// <summary>The statistics of samples from to to of row r, cut to the record.</summary>
            internal Stats Of(int r, int from, int to)
            {
                var stats = new Stats();
                from = Math.Max(from, 0);
                to = Math.Min(to, Length - 1);
                int count = Math.Max(0, to - from + 1);
                double sumI = 0, sumQ = 0, powerI = 0, powerQ = 0, cross = 0, rotI = 0, rotQ = 0, amplitude = 0, amplitude2 = 0;
                for (int k = r * Length + from; k <= r * Length + to; k++)
                {
                    double a = Math.Sqrt(i[k] * i[k] + q[k] * q[k]);
                    sumI += i[k]; sumQ += q[k];
                    powerI += i[k] * i[k]; powerQ += q[k] * q[k]; cross += i[k] * q[k];
                    amplitude += a; amplitude2 += a * a;
                    stats.Peak = Math.Max(stats.Peak, a * a);
                    if (k > r * Length + from)
                    {
                        // x[k] times the conjugate of x[k - 1]: its angle is the phase step per sample.
                        rotI += i[k] * i[k - 1] + q[k] * q[k - 1];
                        rotQ += q[k] * i[k - 1] - i[k] * q[k - 1];
                    }
                }
                stats.MeanI = sumI / count;
                stats.MeanQ = sumQ / count;
                stats.Power = (powerI + powerQ) / count;
                stats.Rotation = Math.Atan2(rotQ, rotI);
                stats.AmplitudeMean = amplitude / count;
                stats.AmplitudeSpread = Math.Sqrt(Math.Max(0, amplitude2 / count - stats.AmplitudeMean * stats.AmplitudeMean)) / stats.AmplitudeMean;
                stats.GainImbalance = 10 * Math.Log10(powerI / powerQ);
                stats.QuadratureError = Math.Asin(Math.Max(-1, Math.Min(1, cross / Math.Sqrt(powerI * powerQ)))) * 180 / Math.PI;
                return stats;
            }
        }

        private sealed class Stats
        {
            internal double Power, Peak, MeanI, MeanQ, Rotation, AmplitudeMean, AmplitudeSpread, GainImbalance, QuadratureError;
        }
    }
}
