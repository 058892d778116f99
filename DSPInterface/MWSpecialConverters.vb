' Converts numeric MATLAB arrays from the MathWorks .NET bridge into Single and Integer arrays,
' and packs min/mean/max series back into one array. Every reader first pulls the real part into a
' Double matrix through GetMWMatrix or GetMWVector. It then picks a layout from the first
' dimension: a value of 3 means rows hold the series across columns, and anything else means
' columns hold them down the rows. The overloads differ in how the points are sliced: as one
' series, as one series per transmitter or receiver, or as one FFTSize-long block per
' receiver/transmitter pair. WriteMeanMinMax emits the column layout that the readers accept.
Imports MW_2007A
Imports MathWorks.MATLAB.NET.Arrays

Public Module MWSpecialConverters
    ''' <summary>
    ''' Three parallel arrays of equal length, where index i in each describes the same point.
    ''' </summary>
    Public Structure sMeanMinMax
        Public Min() As Single
        Public Mean() As Single
        Public Max() As Single
    End Structure
    ''' <summary>
    ''' Mean-only counterpart, filled by the sMean overload from the first row or column of the
    ''' source.
    ''' </summary>
    Public Structure sMean
        Public Mean() As Single
    End Structure


    ''' <summary>
    ''' Convenience overload that discards the point count reported by the three-argument version.
    ''' </summary>
    Public Sub ReadMeanMinMax(ByRef MWData As MWArray, ByRef MeanMinMax As sMeanMinMax)
        Dim ArraySize As Integer
        ReadMeanMinMax(MWData, MeanMinMax, ArraySize)
    End Sub

    ''' <summary>
    ''' Reads the real part as a vector and converts each element with CInt, which rounds halves to
    ''' even (2.5 becomes 2, 3.5 becomes 4) and throws OverflowException outside the Integer range.
    ''' An empty source has an upper bound of -1, so the result is an empty array.
    ''' </summary>
    Public Sub ReadIntVector(ByRef MWData As MWArray, ByRef Vector() As Integer)
        Dim VectorD() As Double
        Dim IdxVector As Integer

        VectorD = GetMWVector(MWData)
        ReDim Vector(VectorD.GetUpperBound(0))
        For IdxVector = 0 To VectorD.GetUpperBound(0)
            Vector(IdxVector) = CInt(VectorD(IdxVector))
        Next
    End Sub
    ''' <summary>
    ''' Returns, through ByRef, three freshly allocated arrays and the point count; any arrays the
    ''' caller passed in are replaced rather than filled.
    ''' </summary>
    Public Sub ReadMeanMinMax(ByRef MWData As MWArray, ByRef MeanMinMax As sMeanMinMax, ByRef ArraySize As Integer)
        Dim Matrix(,) As Double
        Dim IdxI, IdxJ As Integer


        Matrix = GetMWMatrix(MWData)

        ' A first dimension of exactly 3 selects the row layout, so a 3 by 3 input is always read
        ' as rows. For example, a 3 by 100 input gives ArraySize 100, with min, mean and max taken
        ' from rows 0, 1 and 2.
        If MWData.Dimensions(0) = 3 Then
            ArraySize = MWData.Dimensions(1)
            ReDim MeanMinMax.Mean(ArraySize - 1)
            ReDim MeanMinMax.Max(ArraySize - 1)
            ReDim MeanMinMax.Min(ArraySize - 1)
            For IdxI = 0 To ArraySize - 1
                MeanMinMax.Min(IdxI) = CSng(Matrix(0, IdxI))
                MeanMinMax.Mean(IdxI) = CSng(Matrix(1, IdxI))
                MeanMinMax.Max(IdxI) = CSng(Matrix(2, IdxI))
            Next
        Else
            ' Column layout: an N by 3 input gives N points from columns 0, 1 and 2, matching what
            ' WriteMeanMinMax produces.
            ArraySize = MWData.Dimensions(0)
            ReDim MeanMinMax.Mean(ArraySize - 1)
            ReDim MeanMinMax.Max(ArraySize - 1)
            ReDim MeanMinMax.Min(ArraySize - 1)
            For IdxJ = 0 To ArraySize - 1
                MeanMinMax.Min(IdxJ) = CSng(Matrix(IdxJ, 0))
                MeanMinMax.Mean(IdxJ) = CSng(Matrix(IdxJ, 1))
                MeanMinMax.Max(IdxJ) = CSng(Matrix(IdxJ, 2))
            Next
        End If
    End Sub
    ''' <summary>
    ''' Keeps only the middle row or column as a flat Single array, choosing the layout by the same
    ''' first-dimension test.
    ''' </summary>
    Public Sub ReadMeanMinMax(ByRef MWData As MWArray, ByRef MeanMinMax As Single())

        Dim Matrix(,) As Double
        Dim IdxI, IdxJ As Integer

        Matrix = GetMWMatrix(MWData)

        If MWData.Dimensions(0) = 3 Then

            ReDim MeanMinMax(MWData.Dimensions(1) - 1)
            For IdxI = 0 To MeanMinMax.GetUpperBound(0)
                MeanMinMax(IdxI) = CSng(Matrix(1, IdxI))
            Next
        Else

            ReDim MeanMinMax(MWData.Dimensions(0) - 1)
            For IdxJ = 0 To MeanMinMax.GetUpperBound(0)
                MeanMinMax(IdxJ) = CSng(Matrix(IdxJ, 1))
            Next
        End If
    End Sub
    ''' <summary>
    ''' Splits the points into TxRxCount consecutive equal blocks, one sMeanMinMax each. ArraySize
    ''' uses integer division, so leftover points are ignored: 10 points with TxRxCount 3 give
    ''' blocks from columns 0-2, 3-5 and 6-8, and column 9 is dropped. A TxRxCount of 0 throws
    ''' DivideByZeroException at the division.
    ''' </summary>
    Public Sub ReadMeanMinMax(ByRef MWData As MWArray, ByRef MeanMinMax() As sMeanMinMax, ByVal TxRxCount As Integer)
        Dim RawArraySize As Integer
        Dim ArraySize As Integer
        ' The cursor keeps running across blocks instead of restarting, which is what makes block
        ' k start at k times ArraySize.
        Dim StartInRawMatrix As Integer = 0
        Dim Matrix(,) As Double
        Dim IdxI, IdxJ As Integer

        Matrix = GetMWMatrix(MWData)
        ReDim MeanMinMax(TxRxCount - 1)
        If MWData.Dimensions(0) = 3 Then
            RawArraySize = MWData.Dimensions(1)
            ArraySize = RawArraySize \ TxRxCount
            For IdxI = 0 To MeanMinMax.GetUpperBound(0)
                ReDim MeanMinMax(IdxI).Mean(ArraySize - 1)
                ReDim MeanMinMax(IdxI).Max(ArraySize - 1)
                ReDim MeanMinMax(IdxI).Min(ArraySize - 1)
                For IdxJ = 0 To ArraySize - 1
                    MeanMinMax(IdxI).Min(IdxJ) = CSng(Matrix(0, StartInRawMatrix))
                    MeanMinMax(IdxI).Mean(IdxJ) = CSng(Matrix(1, StartInRawMatrix))
                    MeanMinMax(IdxI).Max(IdxJ) = CSng(Matrix(2, StartInRawMatrix))
                    StartInRawMatrix += 1
                Next
            Next
        Else
            RawArraySize = MWData.Dimensions(0)
            ArraySize = RawArraySize \ TxRxCount
            For IdxI = 0 To MeanMinMax.GetUpperBound(0)
                ReDim MeanMinMax(IdxI).Mean(ArraySize - 1)
                ReDim MeanMinMax(IdxI).Max(ArraySize - 1)
                ReDim MeanMinMax(IdxI).Min(ArraySize - 1)
                For IdxJ = 0 To ArraySize - 1
                    MeanMinMax(IdxI).Min(IdxJ) = CSng(Matrix(StartInRawMatrix, 0))
                    MeanMinMax(IdxI).Mean(IdxJ) = CSng(Matrix(StartInRawMatrix, 1))
                    MeanMinMax(IdxI).Max(IdxJ) = CSng(Matrix(StartInRawMatrix, 2))
                    StartInRawMatrix += 1
                Next
            Next
        End If
    End Sub
    ''' <summary>
    ''' Builds a square grid indexed (receiver, transmitter) whose side is the larger of TxCount and
    ''' RxCount. It reads FFTSize-long blocks in receiver-major order over the whole square; cells
    ''' outside the real counts still consume a block but leave their arrays as Nothing. For
    ''' example, TxCount 1, RxCount 2 and FFTSize 4: (0,0) reads points 0-3, (0,1) skips 4-7, (1,0)
    ''' reads 8-11 and (1,1) skips 12-15.
    ''' </summary>
    Public Sub ReadMeanMinMax(ByRef MWData As MWArray, ByRef MeanMinMax(,) As sMeanMinMax, ByVal TxCount As Integer, ByVal RxCount As Integer, ByVal FFTSize As Integer)
        Dim StartInRawMatrix As Integer = 0
        Dim Matrix(,) As Double
        Dim IdxI, IdxJ, IdxK As Integer

        Matrix = GetMWMatrix(MWData)

        If TxCount > RxCount Then
            ReDim MeanMinMax(TxCount - 1, TxCount - 1)
        Else
            ReDim MeanMinMax(RxCount - 1, RxCount - 1)
        End If

        If MWData.Dimensions(0) = 3 Then

            For IdxI = 0 To MeanMinMax.GetUpperBound(0)
                For IdxJ = 0 To MeanMinMax.GetUpperBound(0)
                    If IdxJ + 1 <= TxCount And IdxI + 1 <= RxCount Then
                        ReDim MeanMinMax(IdxI, IdxJ).Mean(FFTSize - 1)
                        ReDim MeanMinMax(IdxI, IdxJ).Max(FFTSize - 1)
                        ReDim MeanMinMax(IdxI, IdxJ).Min(FFTSize - 1)
                        For IdxK = 0 To FFTSize - 1
                            MeanMinMax(IdxI, IdxJ).Min(IdxK) = CSng(Matrix(0, StartInRawMatrix))
                            MeanMinMax(IdxI, IdxJ).Mean(IdxK) = CSng(Matrix(1, StartInRawMatrix))
                            MeanMinMax(IdxI, IdxJ).Max(IdxK) = CSng(Matrix(2, StartInRawMatrix))
                            StartInRawMatrix += 1
                        Next
                    Else
                        StartInRawMatrix += FFTSize
                    End If
                    ' Returns as soon as the cursor reaches the number of raw points, so any grid
                    ' cells not yet reached stay Nothing.
                    If StartInRawMatrix >= MWData.Dimensions(1) Then Exit Sub
                Next
            Next
        Else
            For IdxJ = 0 To MeanMinMax.GetUpperBound(0)
                For IdxI = 0 To MeanMinMax.GetUpperBound(0)
                    If IdxI + 1 <= TxCount And IdxJ + 1 <= RxCount Then
                        ReDim MeanMinMax(IdxJ, IdxI).Mean(FFTSize - 1)
                        ReDim MeanMinMax(IdxJ, IdxI).Max(FFTSize - 1)
                        ReDim MeanMinMax(IdxJ, IdxI).Min(FFTSize - 1)
                        For IdxK = 0 To FFTSize - 1
                            MeanMinMax(IdxJ, IdxI).Min(IdxK) = CSng(Matrix(StartInRawMatrix, 0))
                            MeanMinMax(IdxJ, IdxI).Mean(IdxK) = CSng(Matrix(StartInRawMatrix, 1))
                            MeanMinMax(IdxJ, IdxI).Max(IdxK) = CSng(Matrix(StartInRawMatrix, 2))
                            StartInRawMatrix += 1
                        Next
                    Else
                        StartInRawMatrix += FFTSize
                    End If
                    ' Same stop test, but against the row count, because here each point is a row.
                    If StartInRawMatrix >= MWData.Dimensions(0) Then Exit Sub
                Next
            Next
        End If
    End Sub
    ''' <summary>
    ''' Mean-only variant that walks blocks in transmitter-major order and reads each point from the
    ''' first row or column. The grid is still indexed (receiver, transmitter). For example, TxCount
    ''' 2, RxCount 1 and FFTSize 4: (0,0) reads points 0-3, 4-7 is skipped, (0,1) reads 8-11 and
    ''' 12-15 is skipped.
    ''' </summary>
    Public Sub ReadMeanMinMax(ByRef MWData As MWArray, ByRef MeanMinMax(,) As sMean, ByVal TxCount As Integer, ByVal RxCount As Integer, ByVal FFTSize As Integer)
        Dim StartInRawMatrix As Integer = 0
        Dim Matrix(,) As Double
        Dim IdxI, IdxJ, IdxK As Integer

        Matrix = GetMWMatrix(MWData)

        If TxCount > RxCount Then
            ReDim MeanMinMax(TxCount - 1, TxCount - 1)
        Else
            ReDim MeanMinMax(RxCount - 1, RxCount - 1)
        End If

        If MWData.Dimensions(0) = 3 Then

            For IdxI = 0 To MeanMinMax.GetUpperBound(0)
                For IdxJ = 0 To MeanMinMax.GetUpperBound(0)

                    If IdxI + 1 <= TxCount And IdxJ + 1 <= RxCount Then
                        ReDim MeanMinMax(IdxJ, IdxI).Mean(FFTSize - 1)
                        For IdxK = 0 To FFTSize - 1
                            MeanMinMax(IdxJ, IdxI).Mean(IdxK) = CSng(Matrix(0, StartInRawMatrix))

                            StartInRawMatrix += 1
                        Next
                    Else
                        StartInRawMatrix += FFTSize
                    End If
                    If StartInRawMatrix >= MWData.Dimensions(1) Then Exit Sub
                Next
            Next
        Else
            For IdxJ = 0 To MeanMinMax.GetUpperBound(0)
                For IdxI = 0 To MeanMinMax.GetUpperBound(0)
                    If IdxJ + 1 <= TxCount And IdxI + 1 <= RxCount Then
                        ReDim MeanMinMax(IdxI, IdxJ).Mean(FFTSize - 1)
                        For IdxK = 0 To FFTSize - 1
                            MeanMinMax(IdxI, IdxJ).Mean(IdxK) = CSng(Matrix(StartInRawMatrix, 0))

                            StartInRawMatrix += 1
                        Next
                    Else
                        StartInRawMatrix += FFTSize
                    End If
                    If StartInRawMatrix >= MWData.Dimensions(0) Then Exit Sub
                Next
            Next
        End If
    End Sub
    ''' <summary>
    ''' Packs three series into an N by 3 Single matrix with columns min, mean and max, the column
    ''' layout the readers accept. N comes from Mean alone, so a Min or Max shorter than Mean throws
    ''' IndexOutOfRangeException and a longer one is truncated; an empty Mean gives a 0 by 3 matrix.
    ''' </summary>
    Public Function WriteMeanMinMax(ByRef Mean() As Single, ByRef Min() As Single, ByRef Max() As Single) As MWArray
        Dim Matrix As MWNumericArray
        Dim MatrixD(,) As Single
        Dim IdxI As Integer
        Dim LimitLength As Integer

        LimitLength = Mean.Length

        ReDim MatrixD(LimitLength - 1, 2)
        For IdxI = 0 To LimitLength - 1
            MatrixD(IdxI, 0) = Min(IdxI)
            MatrixD(IdxI, 1) = Mean(IdxI)
            MatrixD(IdxI, 2) = Max(IdxI)
        Next
        Matrix = MW_2007A.Convert.Convert.CTStoMW(MatrixD, True)
        Return Matrix
    End Function

    ''' <summary>
    ''' Casts to MWNumericArray, which throws InvalidCastException for any other MWArray kind, and
    ''' returns only the real component as a Double vector.
    ''' </summary>
    Private Function GetMWVector(ByRef MWObject As MWArray) As Double()
        Dim MWNumResults As MWNumericArray
        Dim BufferD() As Double

        MWNumResults = CType(MWObject, MWNumericArray)
        BufferD = CType(MWNumResults.ToVector(MWArrayComponent.Real), Double())
        Return BufferD
    End Function

    ''' <summary>
    ''' Uses the same cast but keeps the two-dimensional shape; every ReadMeanMinMax overload
    ''' indexes the result as (row, column) and takes its bounds from the MWArray's own Dimensions.
    ''' </summary>
    Private Function GetMWMatrix(ByRef MWObject As MWArray) As Double(,)
        Dim MWNumResults As MWNumericArray
        Dim BufferD(,) As Double

        MWNumResults = CType(MWObject, MWNumericArray)
        BufferD = CType(MWNumResults.ToArray(MWArrayComponent.Real), Double(,))
        Return BufferD
    End Function
End Module
