Option Explicit On 
Option Strict On

Namespace Convert

    ''' <summary>
    ''' CLASS: Convert
    ''' </summary>
    Public Module Convert

#Region "Matlab -> VB"

        ''' <summary>
        ''' Shared by every MWtoRealImag call in the module. Whenever a call reads element 0, it has
        ''' just assigned a fresh array, so no value is carried from one call to the next.
        ''' </summary>
        Private SngNum(1) As Single
        Private DblNum(1) As Double

        ''' <summary>
        ''' Konvertiert einen MWArray in einen VB-Datentyp Byte
        ''' </summary>
        ''' <param name="MWArr">MWArray</param>
        ''' <param name="ValueToSet">Konvertierter Wert</param>
        ''' <returns>Konvertierung erfolgreich</returns>
        Public Function MWtoCTS(ByRef MWArr As MathWorks.MATLAB.NET.Arrays.MWArray, ByRef ValueToSet As Byte) As Boolean
            Dim MWNumArr As MathWorks.MATLAB.NET.Arrays.MWNumericArray

            Try
                ' The cast throws for any MWArray that is not an MWNumericArray, such as text or a
                ' struct. Every exception in this block becomes False, and ValueToSet then keeps
                ' the value the caller passed.
                MWNumArr = CType(MWArr, MathWorks.MATLAB.NET.Arrays.MWNumericArray)
                ValueToSet = MWNumArr.ToScalarByte
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Konvertiert einen MWArray in einen VB-Datentyp Short
        ''' </summary>
        ''' <param name="MWArr">MWArray</param>
        ''' <param name="ValueToSet">Konvertierter Wert</param>
        ''' <returns>Konvertierung erfolgreich</returns>
        Public Function MWtoCTS(ByRef MWArr As MathWorks.MATLAB.NET.Arrays.MWArray, ByRef ValueToSet As Short) As Boolean
            Dim MWNumArr As MathWorks.MATLAB.NET.Arrays.MWNumericArray

            Try
                MWNumArr = CType(MWArr, MathWorks.MATLAB.NET.Arrays.MWNumericArray)
                ' ValueToSet is assigned only when ToScalarShort returns; any exception from the
                ' cast or the conversion yields False.
                ValueToSet = MWNumArr.ToScalarShort
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Konvertiert einen MWArray in einen VB-Datentyp Integer
        ''' </summary>
        ''' <param name="MWArr">MWArray</param>
        ''' <param name="ValueToSet">Konvertierter Wert</param>
        ''' <returns>Konvertierung erfolgreich</returns>
        Public Function MWtoCTS(ByRef MWArr As MathWorks.MATLAB.NET.Arrays.MWArray, ByRef ValueToSet As Integer) As Boolean
            Dim MWNumArr As MathWorks.MATLAB.NET.Arrays.MWNumericArray

            Try
                MWNumArr = CType(MWArr, MathWorks.MATLAB.NET.Arrays.MWNumericArray)
                ValueToSet = MWNumArr.ToScalarInteger
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Konvertiert einen MWArray in einen VB-Datentyp Single
        ''' </summary>
        ''' <param name="MWArr">MWArray</param>
        ''' <param name="ValueToSet">Konvertierter Wert</param>
        ''' <returns>Konvertierung erfolgreich</returns>
        Public Function MWtoCTS(ByRef MWArr As MathWorks.MATLAB.NET.Arrays.MWArray, ByRef ValueToSet As Single) As Boolean
            Dim MWNumArr As MathWorks.MATLAB.NET.Arrays.MWNumericArray

            Try
                MWNumArr = CType(MWArr, MathWorks.MATLAB.NET.Arrays.MWNumericArray)
                ValueToSet = MWNumArr.ToScalarFloat
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Konvertiert einen MWArray in einen VB-Datentyp Double
        ''' </summary>
        ''' <param name="MWArr">MWArray</param>
        ''' <param name="ValueToSet">Konvertierter Wert</param>
        ''' <returns>Konvertierung erfolgreich</returns>
        Public Function MWtoCTS(ByRef MWArr As MathWorks.MATLAB.NET.Arrays.MWArray, ByRef ValueToSet As Double) As Boolean
            Dim MWNumArr As MathWorks.MATLAB.NET.Arrays.MWNumericArray

            Try
                MWNumArr = CType(MWArr, MathWorks.MATLAB.NET.Arrays.MWNumericArray)
                ' Same pattern as the other scalar overloads: one Try covers the cast and the
                ' conversion, and failure only shows as False.
                ValueToSet = MWNumArr.ToScalarDouble
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Konvertiert einen MWArray in einen VB-Vektor (1D-Array) Short
        ''' </summary>
        ''' <param name="MWArr">MWArray</param>
        ''' <param name="ValueToSet">Konvertierter Wert</param>
        ''' <param name="RealPart">Realteil (komplexe Werte)</param>
        ''' <returns>Konvertierung erfolgreich</returns>
        Public Function MWtoCTS(ByRef MWArr As MathWorks.MATLAB.NET.Arrays.MWArray, ByRef ValueToSet() As Short, Optional ByVal RealPart As Boolean = True) As Boolean
            Dim MWNumArr As MathWorks.MATLAB.NET.Arrays.MWNumericArray

            Try
                MWNumArr = CType(MWArr, MathWorks.MATLAB.NET.Arrays.MWNumericArray)
                ' RealPart = False selects the imaginary component instead of the real one.
                If RealPart Then
                    ' The CType is a reference cast, not a numeric conversion. It works only when
                    ' ToVector returns a Short() array; any other element type raises
                    ' InvalidCastException, which becomes False below.
                    ValueToSet = CType(MWNumArr.ToVector(MathWorks.MATLAB.NET.Arrays.MWArrayComponent.Real), Short())
                Else
                    ValueToSet = CType(MWNumArr.ToVector(MathWorks.MATLAB.NET.Arrays.MWArrayComponent.Imaginary), Short())
                End If

                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Konvertiert einen MWArray in einen VB-Vektor (1D-Array) Integer
        ''' </summary>
        ''' <param name="MWArr">MWArray</param>
        ''' <param name="ValueToSet">Konvertierter Wert</param>
        ''' <param name="RealPart">Realteil (komplexe Werte)</param>
        ''' <returns>Konvertierung erfolgreich</returns>
        Public Function MWtoCTS(ByRef MWArr As MathWorks.MATLAB.NET.Arrays.MWArray, ByRef ValueToSet() As Integer, Optional ByVal RealPart As Boolean = True) As Boolean
            Dim MWNumArr As MathWorks.MATLAB.NET.Arrays.MWNumericArray

            Try
                MWNumArr = CType(MWArr, MathWorks.MATLAB.NET.Arrays.MWNumericArray)
                If RealPart Then
                    ' As with Short, the CType needs an Integer() result from ToVector. There is
                    ' no IsEmpty branch here, so an empty input goes to ToVector as it is.
                    ValueToSet = CType(MWNumArr.ToVector(MathWorks.MATLAB.NET.Arrays.MWArrayComponent.Real), Integer())
                Else
                    ValueToSet = CType(MWNumArr.ToVector(MathWorks.MATLAB.NET.Arrays.MWArrayComponent.Imaginary), Integer())
                End If

                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Konvertiert einen MWArray in einen VB-Vektor (1D-Array) Single
        ''' </summary>
        ''' <param name="MWArr">MWArray</param>
        ''' <param name="ValueToSet">Konvertierter Wert</param>
        ''' <param name="RealPart">Realteil (komplexe Werte)</param>
        ''' <returns>Konvertierung erfolgreich</returns>
        Public Function MWtoCTS(ByRef MWArr As MathWorks.MATLAB.NET.Arrays.MWArray, ByRef ValueToSet() As Single, Optional ByVal RealPart As Boolean = True) As Boolean
            Dim MWNumArr As MathWorks.MATLAB.NET.Arrays.MWNumericArray

            Try
                MWNumArr = CType(MWArr, MathWorks.MATLAB.NET.Arrays.MWNumericArray)
                If RealPart Then
                    ' The cast needs Single elements; a Double() result fails the cast and returns
                    ' False rather than being narrowed.
                    ValueToSet = CType(MWNumArr.ToVector(MathWorks.MATLAB.NET.Arrays.MWArrayComponent.Real), Single())
                Else
                    ValueToSet = CType(MWNumArr.ToVector(MathWorks.MATLAB.NET.Arrays.MWArrayComponent.Imaginary), Single())
                End If

                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Konvertiert einen MWArray in einen VB-Vektor (1D-Array) Double
        ''' </summary>
        ''' <param name="MWArr">MWArray</param>
        ''' <param name="ValueToSet">Konvertierter Wert</param>
        ''' <param name="RealPart">Realteil (komplexe Werte)</param>
        ''' <returns>Konvertierung erfolgreich</returns>
        Public Function MWtoCTS(ByRef MWArr As MathWorks.MATLAB.NET.Arrays.MWArray, ByRef ValueToSet() As Double, Optional ByVal RealPart As Boolean = True) As Boolean
            Dim MWNumArr As MathWorks.MATLAB.NET.Arrays.MWNumericArray

            Try
                MWNumArr = CType(MWArr, MathWorks.MATLAB.NET.Arrays.MWNumericArray)
                ' Only this vector overload checks IsEmpty. An empty input yields a zero-length
                ' Double() and True instead of going through ToVector.
                If Not MWNumArr.IsEmpty Then
                    If RealPart Then
                        ValueToSet = CType(MWNumArr.ToVector(MathWorks.MATLAB.NET.Arrays.MWArrayComponent.Real), Double())
                    Else
                        ValueToSet = CType(MWNumArr.ToVector(MathWorks.MATLAB.NET.Arrays.MWArrayComponent.Imaginary), Double())
                    End If
                Else
                    ' The result is never Nothing on this path, so Length = 0 is how a caller sees
                    ' empty input.
                    ValueToSet = New Double() {}
                End If

                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Konvertiert einen MWArray in einen VB-Array (2D) Byte
        ''' </summary>
        ''' <param name="MWArr">MWArray</param>
        ''' <param name="ValueToSet">Konvertierter Wert</param>
        ''' <param name="RealPart">Realteil (komplexe Werte)</param>
        ''' <returns>Konvertierung erfolgreich</returns>
        Public Function MWtoCTS(ByRef MWArr As MathWorks.MATLAB.NET.Arrays.MWArray, ByRef ValueToSet(,) As Byte, Optional ByVal RealPart As Boolean = True) As Boolean
            Dim MWNumArr As MathWorks.MATLAB.NET.Arrays.MWNumericArray

            Try
                MWNumArr = CType(MWArr, MathWorks.MATLAB.NET.Arrays.MWNumericArray)
                If RealPart Then
                    ' The CType to Byte(,) succeeds only when the Array from ToArray has element
                    ' type Byte and rank 2. Anything else returns False.
                    ValueToSet = CType(MWNumArr.ToArray(MathWorks.MATLAB.NET.Arrays.MWArrayComponent.Real), Byte(,))
                Else
                    ValueToSet = CType(MWNumArr.ToArray(MathWorks.MATLAB.NET.Arrays.MWArrayComponent.Imaginary), Byte(,))
                End If

                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Konvertiert einen MWArray in einen VB-Array (2D) Short
        ''' </summary>
        ''' <param name="MWArr">MWArray</param>
        ''' <param name="ValueToSet">Konvertierter Wert</param>
        ''' <param name="RealPart">Realteil (komplexe Werte)</param>
        ''' <returns>Konvertierung erfolgreich</returns>
        Public Function MWtoCTS(ByRef MWArr As MathWorks.MATLAB.NET.Arrays.MWArray, ByRef ValueToSet(,) As Short, Optional ByVal RealPart As Boolean = True) As Boolean
            Dim MWNumArr As MathWorks.MATLAB.NET.Arrays.MWNumericArray

            Try
                MWNumArr = CType(MWArr, MathWorks.MATLAB.NET.Arrays.MWNumericArray)
                If RealPart Then
                    ValueToSet = CType(MWNumArr.ToArray(MathWorks.MATLAB.NET.Arrays.MWArrayComponent.Real), Short(,))
                Else
                    ValueToSet = CType(MWNumArr.ToArray(MathWorks.MATLAB.NET.Arrays.MWArrayComponent.Imaginary), Short(,))
                End If

                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Konvertiert einen MWArray in einen VB-Array (2D) Single
        ''' </summary>
        ''' <param name="MWArr">MWArray</param>
        ''' <param name="ValueToSet">Konvertierter Wert</param>
        ''' <param name="RealPart">Realteil (komplexe Werte)</param>
        ''' <returns>Konvertierung erfolgreich</returns>
        Public Function MWtoCTS(ByRef MWArr As MathWorks.MATLAB.NET.Arrays.MWArray, ByRef ValueToSet(,) As Single, Optional ByVal RealPart As Boolean = True) As Boolean
            Dim MWNumArr As MathWorks.MATLAB.NET.Arrays.MWNumericArray

            Try
                MWNumArr = CType(MWArr, MathWorks.MATLAB.NET.Arrays.MWNumericArray)
                If RealPart Then
                    ValueToSet = CType(MWNumArr.ToArray(MathWorks.MATLAB.NET.Arrays.MWArrayComponent.Real), Single(,))
                Else
                    ValueToSet = CType(MWNumArr.ToArray(MathWorks.MATLAB.NET.Arrays.MWArrayComponent.Imaginary), Single(,))
                End If

                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Konvertiert einen MWArray in einen VB-Array (2D) Double
        ''' </summary>
        ''' <param name="MWArr">MWArray</param>
        ''' <param name="ValueToSet">Konvertierter Wert</param>
        ''' <param name="RealPart">Realteil (komplexe Werte)</param>
        ''' <returns>Konvertierung erfolgreich</returns>
        Public Function MWtoCTS(ByRef MWArr As MathWorks.MATLAB.NET.Arrays.MWArray, ByRef ValueToSet(,) As Double, Optional ByVal RealPart As Boolean = True) As Boolean
            Dim MWNumArr As MathWorks.MATLAB.NET.Arrays.MWNumericArray

            Try
                MWNumArr = CType(MWArr, MathWorks.MATLAB.NET.Arrays.MWNumericArray)
                If RealPart Then
                    ' Same rule for Double(,): element type and rank 2 must both match, otherwise
                    ' False is returned.
                    ValueToSet = CType(MWNumArr.ToArray(MathWorks.MATLAB.NET.Arrays.MWArrayComponent.Real), Double(,))
                Else
                    ValueToSet = CType(MWNumArr.ToArray(MathWorks.MATLAB.NET.Arrays.MWArrayComponent.Imaginary), Double(,))
                End If

                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Konvertiert einen MWArray in einen VB-Datentyp Byte via Indizes
        ''' </summary>
        ''' <param name="MWArr">MWArray</param>
        ''' <param name="AV">Array Indizes</param>
        ''' <param name="ValueToSet">Konvertierter Wert</param>
        ''' <remarks>MWArray.Dispose nicht erforderlich</remarks>
        Public Sub MWtoCTS_ByIndizes(ByRef MWArr As MathWorks.MATLAB.NET.Arrays.MWArray, ByVal AV() As Integer, ByRef ValueToSet As Byte)
            Dim MWNumArr As MathWorks.MATLAB.NET.Arrays.MWNumericArray

            ' The ByIndizes routines catch nothing, unlike MWtoCTS. An AV count outside 1 to 5
            ' makes Element return Nothing, the CType leaves it Nothing, and the call on the next
            ' line throws NullReferenceException to the caller.
            MWNumArr = CType(Element(MWArr, AV), MathWorks.MATLAB.NET.Arrays.MWNumericArray)
            ' ValueToSet is written only after the conversion returns, so on any exception it
            ' keeps the caller's value. Unlike the vector and matrix overloads, the element
            ' returned by Element is not disposed here.
            ValueToSet = MWNumArr.ToScalarByte
        End Sub

        ''' <summary>
        ''' Konvertiert einen MWArray in einen VB-Datentyp Short via Indizes
        ''' </summary>
        ''' <param name="MWArr">MWArray</param>
        ''' <param name="AV">Array Indizes</param>
        ''' <param name="ValueToSet">Konvertierter Wert</param>
        ''' <remarks>MWArray.Dispose nicht erforderlich</remarks>
        Public Sub MWtoCTS_ByIndizes(ByRef MWArr As MathWorks.MATLAB.NET.Arrays.MWArray, ByVal AV() As Integer, ByRef ValueToSet As Short)
            Dim MWNumArr As MathWorks.MATLAB.NET.Arrays.MWNumericArray

            MWNumArr = CType(Element(MWArr, AV), MathWorks.MATLAB.NET.Arrays.MWNumericArray)
            ValueToSet = MWNumArr.ToScalarShort
        End Sub

        ''' <summary>
        ''' Konvertiert einen MWArray in einen VB-Datentyp Integer via Indizes
        ''' </summary>
        ''' <param name="MWArr">MWArray</param>
        ''' <param name="AV">Array Indizes</param>
        ''' <param name="ValueToSet">Konvertierter Wert</param>
        ''' <remarks>MWArray.Dispose nicht erforderlich</remarks>
        Public Sub MWtoCTS_ByIndizes(ByRef MWArr As MathWorks.MATLAB.NET.Arrays.MWArray, ByVal AV() As Integer, ByRef ValueToSet As Integer)
            Dim MWNumArr As MathWorks.MATLAB.NET.Arrays.MWNumericArray

            MWNumArr = CType(Element(MWArr, AV), MathWorks.MATLAB.NET.Arrays.MWNumericArray)
            ValueToSet = MWNumArr.ToScalarInteger
        End Sub

        ''' <summary>
        ''' Konvertiert einen MWArray in einen VB-Datentyp Long via Indizes
        ''' </summary>
        ''' <param name="MWArr">MWArray</param>
        ''' <param name="AV">Array Indizes</param>
        ''' <param name="ValueToSet">Konvertierter Wert</param>
        ''' <remarks>MWArray.Dispose nicht erforderlich</remarks>
        Public Sub MWtoCTS_ByIndizes(ByRef MWArr As MathWorks.MATLAB.NET.Arrays.MWArray, ByVal AV() As Integer, ByRef ValueToSet As Long)
            Dim MWNumArr As MathWorks.MATLAB.NET.Arrays.MWNumericArray

            MWNumArr = CType(Element(MWArr, AV), MathWorks.MATLAB.NET.Arrays.MWNumericArray)
            ' ToScalarLong appears only in the ByIndizes set; MWtoCTS has no Long overload.
            ValueToSet = MWNumArr.ToScalarLong
        End Sub

        ''' <summary>
        ''' Konvertiert einen MWArray in einen VB-Datentyp Single via Indizes
        ''' </summary>
        ''' <param name="MWArr">MWArray</param>
        ''' <param name="AV">Array Indizes</param>
        ''' <param name="ValueToSet">Konvertierter Wert</param>
        ''' <remarks>MWArray.Dispose nicht erforderlich</remarks>
        Public Sub MWtoCTS_ByIndizes(ByRef MWArr As MathWorks.MATLAB.NET.Arrays.MWArray, ByVal AV() As Integer, ByRef ValueToSet As Single)
            Dim MWNumArr As MathWorks.MATLAB.NET.Arrays.MWNumericArray

            MWNumArr = CType(Element(MWArr, AV), MathWorks.MATLAB.NET.Arrays.MWNumericArray)
            ValueToSet = MWNumArr.ToScalarFloat
        End Sub

        ''' <summary>
        ''' Konvertiert einen MWArray in einen VB-Datentyp Double via Indizes
        ''' </summary>
        ''' <param name="MWArr">MWArray</param>
        ''' <param name="AV">Array Indizes</param>
        ''' <param name="ValueToSet">Konvertierter Wert</param>
        ''' <remarks>MWArray.Dispose nicht erforderlich</remarks>
        Public Sub MWtoCTS_ByIndizes(ByRef MWArr As MathWorks.MATLAB.NET.Arrays.MWArray, ByVal AV() As Integer, ByRef ValueToSet As Double)
            Dim MWNumArr As MathWorks.MATLAB.NET.Arrays.MWNumericArray

            MWNumArr = CType(Element(MWArr, AV), MathWorks.MATLAB.NET.Arrays.MWNumericArray)
            ValueToSet = MWNumArr.ToScalarDouble
        End Sub

        ''' <summary>
        ''' Konvertiert einen MWArray in einen VB-Datentyp String via Indizes
        ''' </summary>
        ''' <param name="MWArr">MWArray</param>
        ''' <param name="AV">Array Indizes</param>
        ''' <param name="ValueToSet">Konvertierter Wert</param>
        ''' <remarks>MWArray.Dispose nicht erforderlich</remarks>
        Public Sub MWtoCTS_ByIndizes(ByRef MWArr As MathWorks.MATLAB.NET.Arrays.MWArray, ByVal AV() As Integer, ByRef ValueToSet As String)
            Dim MWCharArr As MathWorks.MATLAB.NET.Arrays.MWCharArray

            ' An element that holds numbers, a cell or a struct instead of text fails this cast.
            ' The InvalidCastException reaches the caller.
            MWCharArr = CType(Element(MWArr, AV), MathWorks.MATLAB.NET.Arrays.MWCharArray)
            ValueToSet = MWCharArr.ToString
        End Sub

        ''' <summary>
        ''' Konvertiert einen MWArray in einen VB-Vektor (1D-Array) Byte via Indizes
        ''' </summary>
        ''' <param name="MWArr">MWArray</param>
        ''' <param name="AV">Array Indizes</param>
        ''' <param name="ValueToSet">Konvertierter Wert</param>
        ''' <param name="RealPart">Realteil (komplexe Werte)</param>
        ''' <remarks>MWArray.Dispose</remarks>
        Public Sub MWtoCTS_ByIndizes(ByRef MWArr As MathWorks.MATLAB.NET.Arrays.MWArray, ByVal AV() As Integer, ByRef ValueToSet() As Byte, Optional ByVal RealPart As Boolean = True)
            Dim MWNumArr As MathWorks.MATLAB.NET.Arrays.MWNumericArray

            MWNumArr = CType(Element(MWArr, AV), MathWorks.MATLAB.NET.Arrays.MWNumericArray)
            Try
                If RealPart Then
                    ValueToSet = CType(MWNumArr.ToVector(MathWorks.MATLAB.NET.Arrays.MWArrayComponent.Real), Byte())
                Else
                    ValueToSet = CType(MWNumArr.ToVector(MathWorks.MATLAB.NET.Arrays.MWArrayComponent.Imaginary), Byte())
                End If
            Finally
                ' Only the array returned by Element is disposed, never MWArr itself, also when
                ' the conversion throws.
                MWNumArr.Dispose()
            End Try
        End Sub

        ''' <summary>
        ''' Konvertiert einen MWArray in einen VB-Vektor (1D-Array) Integer via Indizes
        ''' </summary>
        ''' <param name="MWArr">MWArray</param>
        ''' <param name="AV">Array Indizes</param>
        ''' <param name="ValueToSet">Konvertierter Wert</param>
        ''' <param name="RealPart">Realteil (komplexe Werte)</param>
        ''' <remarks>MWArray.Dispose</remarks>
        Public Sub MWtoCTS_ByIndizes(ByRef MWArr As MathWorks.MATLAB.NET.Arrays.MWArray, ByVal AV() As Integer, ByRef ValueToSet() As Integer, Optional ByVal RealPart As Boolean = True)
            Dim MWNumArr As MathWorks.MATLAB.NET.Arrays.MWNumericArray

            MWNumArr = CType(Element(MWArr, AV), MathWorks.MATLAB.NET.Arrays.MWNumericArray)
            If RealPart Then
                ValueToSet = CType(MWNumArr.ToVector(MathWorks.MATLAB.NET.Arrays.MWArrayComponent.Real), Integer())
            Else
                ValueToSet = CType(MWNumArr.ToVector(MathWorks.MATLAB.NET.Arrays.MWArrayComponent.Imaginary), Integer())
            End If
            MWNumArr.Dispose()
        End Sub

        ''' <summary>
        ''' Konvertiert einen MWArray in einen VB-Vektor (1D-Array) Double via Indizes
        ''' </summary>
        ''' <param name="MWArr">MWArray</param>
        ''' <param name="AV">Array Indizes</param>
        ''' <param name="ValueToSet">Konvertierter Wert</param>
        ''' <param name="RealPart">Realteil (komplexe Werte)</param>
        ''' <remarks>MWArray.Dispose</remarks>
        Public Sub MWtoCTS_ByIndizes(ByRef MWArr As MathWorks.MATLAB.NET.Arrays.MWArray, ByVal AV() As Integer, ByRef ValueToSet() As Double, Optional ByVal RealPart As Boolean = True)
            Dim MWNumArr As MathWorks.MATLAB.NET.Arrays.MWNumericArray

            MWNumArr = CType(Element(MWArr, AV), MathWorks.MATLAB.NET.Arrays.MWNumericArray)
            If RealPart Then
                ' Unlike the Double vector overload of MWtoCTS, there is no IsEmpty check here, so
                ' an empty element goes straight to ToVector.
                ValueToSet = CType(MWNumArr.ToVector(MathWorks.MATLAB.NET.Arrays.MWArrayComponent.Real), Double())
            Else
                ValueToSet = CType(MWNumArr.ToVector(MathWorks.MATLAB.NET.Arrays.MWArrayComponent.Imaginary), Double())
            End If
            MWNumArr.Dispose()
        End Sub

        ''' <summary>
        ''' Konvertiert einen MWArray in einen VB-Vektor (1D-Array) Single via Indizes
        ''' </summary>
        ''' <param name="MWArr">MWArray</param>
        ''' <param name="AV">Array Indizes</param>
        ''' <param name="ValueToSet">Konvertierter Wert</param>
        ''' <param name="RealPart">Realteil (komplexe Werte)</param>
        ''' <remarks>MWArray.Dispose</remarks>
        Public Sub MWtoCTS_ByIndizes(ByRef MWArr As MathWorks.MATLAB.NET.Arrays.MWArray, ByVal AV() As Integer, ByRef ValueToSet() As Single, Optional ByVal RealPart As Boolean = True)
            Dim MWNumArr As MathWorks.MATLAB.NET.Arrays.MWNumericArray

            MWNumArr = CType(Element(MWArr, AV), MathWorks.MATLAB.NET.Arrays.MWNumericArray)
            If RealPart Then
                ValueToSet = CType(MWNumArr.ToVector(MathWorks.MATLAB.NET.Arrays.MWArrayComponent.Real), Single())
            Else
                ValueToSet = CType(MWNumArr.ToVector(MathWorks.MATLAB.NET.Arrays.MWArrayComponent.Imaginary), Single())
            End If
            MWNumArr.Dispose()
        End Sub

        ''' <summary>
        ''' Konvertiert einen MWArray in einen VB-Array (2D) Byte via Indizes
        ''' </summary>
        ''' <param name="MWArr">MWArray</param>
        ''' <param name="AV">Array Indizes</param>
        ''' <param name="ValueToSet">Konvertierter Wert</param>
        ''' <param name="RealPart">Realteil (komplexe Werte)</param>
        ''' <remarks>MWArray.Dispose</remarks>
        Public Sub MWtoCTS_ByIndizes(ByRef MWArr As MathWorks.MATLAB.NET.Arrays.MWArray, ByVal AV() As Integer, ByRef ValueToSet(,) As Byte, Optional ByVal RealPart As Boolean = True)
            Dim MWNumArr As MathWorks.MATLAB.NET.Arrays.MWNumericArray

            MWNumArr = CType(Element(MWArr, AV), MathWorks.MATLAB.NET.Arrays.MWNumericArray)
            If RealPart Then
                ValueToSet = CType(MWNumArr.ToArray(MathWorks.MATLAB.NET.Arrays.MWArrayComponent.Real), Byte(,))
            Else
                ValueToSet = CType(MWNumArr.ToArray(MathWorks.MATLAB.NET.Arrays.MWArrayComponent.Imaginary), Byte(,))
            End If
            MWNumArr.Dispose()
        End Sub

        ''' <summary>
        ''' Konvertiert einen MWArray in einen VB-Array (2D) Short via Indizes
        ''' </summary>
        ''' <param name="MWArr">MWArray</param>
        ''' <param name="AV">Array Indizes</param>
        ''' <param name="ValueToSet">Konvertierter Wert</param>
        ''' <param name="RealPart">Realteil (komplexe Werte)</param>
        ''' <remarks>MWArray.Dispose</remarks>
        Public Sub MWtoCTS_ByIndizes(ByRef MWArr As MathWorks.MATLAB.NET.Arrays.MWArray, ByVal AV() As Integer, ByRef ValueToSet(,) As Short, Optional ByVal RealPart As Boolean = True)
            Dim MWNumArr As MathWorks.MATLAB.NET.Arrays.MWNumericArray

            MWNumArr = CType(Element(MWArr, AV), MathWorks.MATLAB.NET.Arrays.MWNumericArray)
            If RealPart Then
                ValueToSet = CType(MWNumArr.ToArray(MathWorks.MATLAB.NET.Arrays.MWArrayComponent.Real), Short(,))
            Else
                ValueToSet = CType(MWNumArr.ToArray(MathWorks.MATLAB.NET.Arrays.MWArrayComponent.Imaginary), Short(,))
            End If
            MWNumArr.Dispose()
        End Sub

        ''' <summary>
        ''' Konvertiert einen MWArray in einen VB-Array (2D) Single via Indizes
        ''' </summary>
        ''' <param name="MWArr">MWArray</param>
        ''' <param name="AV">Array Indizes</param>
        ''' <param name="ValueToSet">Konvertierter Wert</param>
        ''' <param name="RealPart">Realteil (komplexe Werte)</param>
        ''' <remarks>MWArray.Dispose</remarks>
        Public Sub MWtoCTS_ByIndizes(ByRef MWArr As MathWorks.MATLAB.NET.Arrays.MWArray, ByVal AV() As Integer, ByRef ValueToSet(,) As Single, Optional ByVal RealPart As Boolean = True)
            Dim MWNumArr As MathWorks.MATLAB.NET.Arrays.MWNumericArray

            MWNumArr = CType(Element(MWArr, AV), MathWorks.MATLAB.NET.Arrays.MWNumericArray)
            If RealPart Then
                ValueToSet = CType(MWNumArr.ToArray(MathWorks.MATLAB.NET.Arrays.MWArrayComponent.Real), Single(,))
            Else
                ValueToSet = CType(MWNumArr.ToArray(MathWorks.MATLAB.NET.Arrays.MWArrayComponent.Imaginary), Single(,))
            End If
            MWNumArr.Dispose()
        End Sub

        ''' <summary>
        ''' Konvertiert einen MWArray in einen VB-Array (2D) Double via Indizes
        ''' </summary>
        ''' <param name="MWArr">MWArray</param>
        ''' <param name="AV">Array Indizes</param>
        ''' <param name="ValueToSet">Konvertierter Wert</param>
        ''' <param name="RealPart">Realteil (komplexe Werte)</param>
        ''' <remarks>MWArray.Dispose</remarks>
        Public Sub MWtoCTS_ByIndizes(ByRef MWArr As MathWorks.MATLAB.NET.Arrays.MWArray, ByVal AV() As Integer, ByRef ValueToSet(,) As Double, Optional ByVal RealPart As Boolean = True)
            Dim MWNumArr As MathWorks.MATLAB.NET.Arrays.MWNumericArray

            MWNumArr = CType(Element(MWArr, AV), MathWorks.MATLAB.NET.Arrays.MWNumericArray)
            If RealPart Then
                ValueToSet = CType(MWNumArr.ToArray(MathWorks.MATLAB.NET.Arrays.MWArrayComponent.Real), Double(,))
            Else
                ValueToSet = CType(MWNumArr.ToArray(MathWorks.MATLAB.NET.Arrays.MWArrayComponent.Imaginary), Double(,))
            End If
            MWNumArr.Dispose()
        End Sub

#End Region

#Region "VB -> Matlab"

        ''' <summary>
        ''' Konvertiert einen VB-Datentyp Boolean in einen MWArray
        ''' </summary>
        ''' <param name="Value">Zu konvertierender Wert</param>
        ''' <returns>MWLogicalArray</returns>
        Public Function CTStoMW(ByVal Value As Boolean) As MathWorks.MATLAB.NET.Arrays.MWLogicalArray
            ' Builds a logical array, not a numeric one, so the receiving side gets a logical
            ' value rather than a number.
            Return New MathWorks.MATLAB.NET.Arrays.MWLogicalArray(Value)
        End Function

        ''' <summary>
        ''' Konvertiert einen VB-Datentyp Byte in einen MWArray
        ''' </summary>
        ''' <param name="Value">Zu konvertierender Wert</param>
        ''' <param name="CastToDouble">Array in Matlab als Double erzeugen</param>
        ''' <returns>MWNumericArray</returns>
        Public Function CTStoMW(ByVal Value As Byte, Optional ByVal CastToDouble As Boolean = False) As MathWorks.MATLAB.NET.Arrays.MWNumericArray
            ' CastToDouble is passed straight to the constructor. With the default False, the
            ' array keeps the .NET element type.
            Return New MathWorks.MATLAB.NET.Arrays.MWNumericArray(Value, CastToDouble)
        End Function

        ''' <summary>
        ''' Konvertiert einen VB-Datentyp Short in einen MWArray
        ''' </summary>
        ''' <param name="Value">Zu konvertierender Wert</param>
        ''' <param name="CastToDouble">Array in Matlab als Double erzeugen</param>
        ''' <returns>MWNumericArray</returns>
        Public Function CTStoMW(ByVal Value As Short, Optional ByVal CastToDouble As Boolean = False) As MathWorks.MATLAB.NET.Arrays.MWNumericArray
            Return New MathWorks.MATLAB.NET.Arrays.MWNumericArray(Value, CastToDouble)
        End Function

        ''' <summary>
        ''' Konvertiert einen VB-Datentyp Integer in einen MWArray
        ''' </summary>
        ''' <param name="Value">Zu konvertierender Wert</param>
        ''' <param name="CastToDouble">Array in Matlab als Double erzeugen</param>
        ''' <returns>MWNumericArray</returns>
        Public Function CTStoMW(ByVal Value As Integer, Optional ByVal CastToDouble As Boolean = False) As MathWorks.MATLAB.NET.Arrays.MWNumericArray
            Return New MathWorks.MATLAB.NET.Arrays.MWNumericArray(Value, CastToDouble)
        End Function

        ''' <summary>
        ''' Konvertiert einen VB-Datentyp Long in einen MWArray
        ''' </summary>
        ''' <param name="Value">Zu konvertierender Wert</param>
        ''' <param name="CastToDouble">Array in Matlab als Double erzeugen</param>
        ''' <returns>MWNumericArray</returns>
        Public Function CTStoMW(ByVal Value As Long, Optional ByVal CastToDouble As Boolean = False) As MathWorks.MATLAB.NET.Arrays.MWNumericArray
            Return New MathWorks.MATLAB.NET.Arrays.MWNumericArray(Value, CastToDouble)
        End Function

        ''' <summary>
        ''' Konvertiert einen VB-Datentyp Single in einen MWArray
        ''' </summary>
        ''' <param name="Value">Zu konvertierender Wert</param>
        ''' <param name="CastToDouble">Array in Matlab als Double erzeugen</param>
        ''' <returns>MWNumericArray</returns>
        Public Function CTStoMW(ByVal Value As Single, Optional ByVal CastToDouble As Boolean = False) As MathWorks.MATLAB.NET.Arrays.MWNumericArray
            Return New MathWorks.MATLAB.NET.Arrays.MWNumericArray(Value, CastToDouble)
        End Function

        ''' <summary>
        ''' Konvertiert einen VB-Datentyp Double in einen MWArray
        ''' </summary>
        ''' <param name="Value">Zu konvertierender Wert</param>
        ''' <returns>MWNumericArray</returns>
        Public Function CTStoMW(ByVal Value As Double) As MathWorks.MATLAB.NET.Arrays.MWNumericArray
            ' No CastToDouble option, because the value is already a double.
            Return New MathWorks.MATLAB.NET.Arrays.MWNumericArray(Value)
        End Function

        ''' <summary>
        ''' Konvertiert einen VB-Vektor (1D-Array) Integer in einen MWArray
        ''' </summary>
        ''' <param name="Value">Zu konvertierender Wert</param>
        ''' <param name="ColumnVector">Array als Spaltenvektor in Matlab erzeugen, sonst Zeilenvektor</param>
        ''' <param name="CastToDouble">Array in Matlab als Double erzeugen</param>
        ''' <returns>MWNumericArray</returns>
        Public Function CTStoMW(ByRef Value() As Integer, Optional ByVal ColumnVector As Boolean = True, Optional ByVal CastToDouble As Boolean = False) As MathWorks.MATLAB.NET.Arrays.MWNumericArray
            Dim NArr As MathWorks.MATLAB.NET.Arrays.MWNumericArray

            ' Any exception here, including one from a Nothing Value, is swallowed. The caller
            ' then gets an array without data of the requested type instead of an exception.
            Try
                If ColumnVector Then
                    ' The first two arguments are the dimensions, and their product must equal
                    ' Value.Length. A length of 4 gives (1, 4) or (4, 1), both holding 4 elements.
                    NArr = New MathWorks.MATLAB.NET.Arrays.MWNumericArray(Value.Length, 1, Value, CastToDouble, True)
                Else
                    NArr = New MathWorks.MATLAB.NET.Arrays.MWNumericArray(1, Value.Length, Value, CastToDouble, True)
                End If
            Catch ex As Exception
                If CastToDouble Then
                    ' Int32 matches VB's Integer element type, and Double matches the CastToDouble
                    ' choice made in the Try block.
                    NArr = New MathWorks.MATLAB.NET.Arrays.MWNumericArray(MathWorks.MATLAB.NET.Arrays.MWNumericType.Double)
                Else
                    NArr = New MathWorks.MATLAB.NET.Arrays.MWNumericArray(MathWorks.MATLAB.NET.Arrays.MWNumericType.Int32)
                End If
            End Try

            Return NArr
        End Function

        ''' <summary>
        ''' Konvertiert einen VB-Vektor (1D-Array) Single in einen MWArray
        ''' </summary>
        ''' <param name="Value">Zu konvertierender Wert</param>
        ''' <param name="ColumnVector">Array als Spaltenvektor in Matlab erzeugen, sonst Zeilenvektor</param>
        ''' <returns>MWNumericArray</returns>
        Public Function CTStoMW(ByRef Value() As Single, Optional ByVal ColumnVector As Boolean = True) As MathWorks.MATLAB.NET.Arrays.MWNumericArray
            If ColumnVector Then
                ' No Try here, unlike the Integer overload, so a Nothing Value throws
                ' NullReferenceException to the caller. The False in the CastToDouble position is
                ' fixed, so this overload has no double option.
                Return New MathWorks.MATLAB.NET.Arrays.MWNumericArray(Value.Length, 1, Value, False, True)
            Else
                Return New MathWorks.MATLAB.NET.Arrays.MWNumericArray(1, Value.Length, Value, False, True)
            End If
        End Function

        ''' <summary>
        ''' Konvertiert einen VB-Vektor (1D-Array) Double in einen MWArray
        ''' </summary>
        ''' <param name="Value">Zu konvertierender Wert</param>
        ''' <param name="ColumnVector">Array als Spaltenvektor in Matlab erzeugen, sonst Zeilenvektor</param>
        ''' <returns>MWNumericArray</returns>
        Public Function CTStoMW(ByRef Value() As Double, Optional ByVal ColumnVector As Boolean = True) As MathWorks.MATLAB.NET.Arrays.MWNumericArray
            If ColumnVector Then
                ' No CastToDouble parameter, since the data is already Double. This constructor
                ' call has one argument fewer than the Integer and Single vector calls.
                Return New MathWorks.MATLAB.NET.Arrays.MWNumericArray(Value.Length, 1, Value, True)
            Else
                Return New MathWorks.MATLAB.NET.Arrays.MWNumericArray(1, Value.Length, Value, True)
            End If
        End Function

        ''' <summary>
        ''' Konvertiert einen VB-Vektor (1D-Array) Single in einen MWArray (komplex)
        ''' </summary>
        ''' <param name="Real">Zu konvertierender Realteil</param>
        ''' <param name="Imag">Zu konvertierender Imaginärteil</param>
        ''' <param name="ColumnVector">Array als Spaltenvektor in Matlab erzeugen, sonst Zeilenvektor</param>
        ''' <param name="CastToDouble">Array in Matlab als Double erzeugen</param>
        ''' <returns>MWNumericArray</returns>
        Public Function CTStoMW(ByRef Real() As Single, ByRef Imag() As Single, Optional ByVal ColumnVector As Boolean = True, _
                                Optional ByVal CastToDouble As Boolean = False) As MathWorks.MATLAB.NET.Arrays.MWNumericArray
            If ColumnVector Then
                ' Both dimensions come from Real.Length alone. Imag is passed through unchanged
                ' and is expected to hold the same count.
                Return New MathWorks.MATLAB.NET.Arrays.MWNumericArray(Real.Length, 1, Real, Imag, CastToDouble, True)
            Else
                Return New MathWorks.MATLAB.NET.Arrays.MWNumericArray(1, Real.Length, Real, Imag, CastToDouble, True)
            End If
        End Function

        ''' <summary>
        ''' Konvertiert einen VB-Vektor (1D-Array) Double in einen MWArray (komplex)
        ''' </summary>
        ''' <param name="Real">Zu konvertierender Realteil</param>
        ''' <param name="Imag">Zu konvertierender Imaginärteil</param>
        ''' <param name="ColumnVector">Array als Spaltenvektor in Matlab erzeugen, sonst Zeilenvektor</param>
        ''' <returns>MWNumericArray</returns>
        Public Function CTStoMW(ByRef Real() As Double, ByRef Imag() As Double, Optional ByVal ColumnVector As Boolean = True) As MathWorks.MATLAB.NET.Arrays.MWNumericArray
            If ColumnVector Then
                ' As in the Single overload, only Real.Length sets the shape; Imag must match it.
                Return New MathWorks.MATLAB.NET.Arrays.MWNumericArray(Real.Length, 1, Real, Imag, True)
            Else
                Return New MathWorks.MATLAB.NET.Arrays.MWNumericArray(1, Real.Length, Real, Imag, True)
            End If
        End Function

        ''' <summary>
        ''' Konvertiert einen VB-Array (2D) Single in einen MWArray
        ''' </summary>
        ''' <param name="Value">Zu konvertierender Wert</param>
        ''' <param name="ColumnVector">Indizes für Spalten in Matlab erzeugen, sonst Reihen</param>
        ''' <returns>MWNumericArray</returns>
        Public Function CTStoMW(ByRef Value(,) As Single, Optional ByVal ColumnVector As Boolean = True) As MathWorks.MATLAB.NET.Arrays.MWNumericArray
            If ColumnVector Then
                ' The branches differ only in the last constructor argument, which is the one
                ' ColumnVector selects. The second argument is True in both.
                Return New MathWorks.MATLAB.NET.Arrays.MWNumericArray(Value, True, False)
            Else
                Return New MathWorks.MATLAB.NET.Arrays.MWNumericArray(Value, True, True)
            End If
        End Function

        ''' <summary>
        ''' Konvertiert einen VB-Array (2D) Double in einen MWArray
        ''' </summary>
        ''' <param name="Value">Zu konvertierender Wert</param>
        ''' <param name="ColumnVector">Indizes für Spalten in Matlab erzeugen, sonst Reihen</param>
        ''' <returns>MWNumericArray</returns>
        Public Function CTStoMW(ByRef Value(,) As Double, Optional ByVal ColumnVector As Boolean = True) As MathWorks.MATLAB.NET.Arrays.MWNumericArray
            If ColumnVector Then
                ' Same two branches as the Single overload; only the last argument follows
                ' ColumnVector.
                Return New MathWorks.MATLAB.NET.Arrays.MWNumericArray(Value, True, False)
            Else
                Return New MathWorks.MATLAB.NET.Arrays.MWNumericArray(Value, True, True)
            End If
        End Function

        ''' <summary>
        ''' Ersetzt im alten Matlab Interface die Funktion GETSTRUCTARRAY
        ''' </summary>
        ''' <param name="InArg">Struct-Array</param>
        ''' <param name="Name">Name des Struct-Elements</param>
        ''' <returns>Struct-Element</returns>
        ''' <remarks>Behandelt einen Struct-Array als Struct-Element und kann auf die Inhalte zugreifen, d.h. InArg muss bereits den Inhalt des Struct darstellen<br/>
        ''' Die ursprüngliche Matlab GETSTRUCTARRAY Funktion kann den Inhalt nicht zugreifen, wenn InArg ein Struct ist
        ''' </remarks>
        Public Function GetStructElement(ByRef InArg As MathWorks.MATLAB.NET.Arrays.MWArray, ByVal Name As String) As MathWorks.MATLAB.NET.Arrays.MWStructArray
            ' Two casts and no Try. InArg must be an MWStructArray and the field Name must itself
            ' hold a struct, otherwise InvalidCastException reaches the caller.
            Return CType(CType(InArg, MathWorks.MATLAB.NET.Arrays.MWStructArray).GetField(Name), MathWorks.MATLAB.NET.Arrays.MWStructArray)
        End Function

        ''' <summary>
        ''' Hilfsfunktion, die ein Boolean als Integer wie in Matlab ausgibt (1 oder 0)
        ''' </summary>
        ''' <param name="value">Boolean Wert</param>
        ''' <returns>Integer Wert</returns>
        Public Function BoolInMatLab(ByVal value As Boolean) As Integer
            ' Gives 1 for True, as MATLAB does. VB's own CInt(True) gives -1, so this is not
            ' interchangeable with a plain conversion.
            If value Then
                Return 1
            Else
                Return 0
            End If
        End Function

#End Region

#Region "Hilfsfunktionen"

        ''' <summary>
        ''' Returns True only for a complex double array. False means either a real double or a
        ''' non-double input. Only element 0 of each component is read, so a one-element array is
        ''' expected. An empty one throws IndexOutOfRangeException, which is not caught.
        ''' </summary>
        Friend Function MWtoRealImag(ByRef Value As MathWorks.MATLAB.NET.Arrays.MWNumericArray, ByRef I As Double, ByRef Q As Double) As Boolean
            If Value.IsDouble Then
                ' In the real case Q is never written and keeps whatever the caller passed in. A
                ' caller that needs zero there must set it beforehand.
                If Not Value.IsComplex Then
                    DblNum = CType(Value.ToVector(MathWorks.MATLAB.NET.Arrays.MWArrayComponent.Real), Double())
                    I = DblNum(0)
                    Return False
                Else
                    DblNum = CType(Value.ToVector(MathWorks.MATLAB.NET.Arrays.MWArrayComponent.Real), Double())
                    I = DblNum(0)
                    DblNum = CType(Value.ToVector(MathWorks.MATLAB.NET.Arrays.MWArrayComponent.Imaginary), Double())
                    Q = DblNum(0)
                    Return True
                End If
            Else
                I = System.Double.NaN
                Q = System.Double.NaN
                Return False
            End If
        End Function

        ''' <summary>
        ''' Same contract as the Double overload, with IsFloat as the gate and Single.NaN as the
        ''' marker for other types. Q is likewise left untouched for a real input.
        ''' </summary>
        Friend Function MWtoRealImag(ByRef Value As MathWorks.MATLAB.NET.Arrays.MWNumericArray, ByRef I As Single, ByRef Q As Single) As Boolean
            If Value.IsFloat Then
                If Not Value.IsComplex Then
                    SngNum = CType(Value.ToVector(MathWorks.MATLAB.NET.Arrays.MWArrayComponent.Real), Single())
                    I = SngNum(0)
                    Return False
                Else
                    SngNum = CType(Value.ToVector(MathWorks.MATLAB.NET.Arrays.MWArrayComponent.Real), Single())
                    I = SngNum(0)
                    SngNum = CType(Value.ToVector(MathWorks.MATLAB.NET.Arrays.MWArrayComponent.Imaginary), Single())
                    Q = SngNum(0)
                    Return True
                End If
            Else
                I = System.Single.NaN
                Q = System.Single.NaN
                Return False
            End If
        End Function

        Friend Function MWtoRealImag(ByRef Value As MathWorks.MATLAB.NET.Arrays.MWNumericArray, ByRef I As Integer, ByRef Q As Integer) As Boolean
            Dim tInt(1) As Integer

            If Value.IsInteger Then
                If Not Value.IsComplex Then
                    ' This CType is a reference cast. It succeeds only when ToVector hands back an
                    ' Integer() array; other element types throw InvalidCastException, which is
                    ' not caught here.
                    tInt = CType(Value.ToVector(MathWorks.MATLAB.NET.Arrays.MWArrayComponent.Real), Integer())
                    I = tInt(0)
                    Return False
                Else
                    tInt = CType(Value.ToVector(MathWorks.MATLAB.NET.Arrays.MWArrayComponent.Real), Integer())
                    I = tInt(0)
                    tInt = CType(Value.ToVector(MathWorks.MATLAB.NET.Arrays.MWArrayComponent.Imaginary), Integer())
                    Q = tInt(0)
                    Return True
                End If
            Else
                I = 0
                Q = 0
                Return False
            End If
        End Function

        ''' <summary>
        ''' Element Funktion für nicht-eindeutige Indizierung
        ''' </summary>
        ''' <param name="MWArr">MWArray</param>
        ''' <param name="AV">Array mit maximal 5 Indizes</param>
        ''' <returns>MWArray</returns>
        ''' <remarks>Statische Arrays nicht-import, da typabhängig</remarks>
        Public Function Element(ByRef MWArr As MathWorks.MATLAB.NET.Arrays.MWArray, ByVal AV() As Integer) As MathWorks.MATLAB.NET.Arrays.MWArray
            ' Only one to five indices are handled. Any other count, including an empty AV,
            ' returns Nothing rather than throwing. An AV that is Nothing throws on its Length.
            Select Case AV.Length
                Case 1
                    ' Each index goes into its own one-element array, so every indexer call
                    ' receives exactly one index.
                    Dim I(0) As Integer
                    I(0) = AV(0)
                    Return MWArr(I)
                Case 2
                    Dim I(0), J(0) As Integer
                    I(0) = AV(0)
                    J(0) = AV(1)
                    ' The indices are applied in a chain, not combined into one lookup. J indexes
                    ' the array that MWArr(I) returned, not a second dimension of MWArr. For AV =
                    ' {2, 5} this reads MWArr({2}) and then element 5 of that result.
                    Return MWArr(I)(J)
                Case 3
                    Dim I(0), J(0), K(0) As Integer
                    I(0) = AV(0)
                    J(0) = AV(1)
                    K(0) = AV(2)
                    Return MWArr(I)(J)(K)
                Case 4
                    Dim I(0), J(0), K(0), L(0) As Integer
                    I(0) = AV(0)
                    J(0) = AV(1)
                    K(0) = AV(2)
                    L(0) = AV(3)
                    Return MWArr(I)(J)(K)(L)
                Case 5
                    Dim I(0), J(0), K(0), L(0), LL(0) As Integer
                    I(0) = AV(0)
                    J(0) = AV(1)
                    K(0) = AV(2)
                    L(0) = AV(3)
                    LL(0) = AV(4)
                    Return MWArr(I)(J)(K)(L)(LL)
                Case Else
                    ' Callers receive this Nothing as a Nothing element. The ByIndizes routines do
                    ' not check for it.
                    Return Nothing
            End Select
        End Function

#End Region

    End Module

End Namespace
