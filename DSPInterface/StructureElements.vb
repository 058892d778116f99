' Converts numeric matrices held in the MATLAB .NET array types into arrays of EnumDefs
' structures. Each matrix row becomes one structure, and each field is taken from a fixed column
' position. Every reader casts the MWArray to MWNumericArray, copies its real part into a 2-D
' Double array and then walks the rows. The plain readers return 1-D arrays, while the Rx and Tx
' readers return 2-D arrays indexed by antenna and then item, with rows stored one antenna block
' after another. The Rx zone and burst readers need an antenna count, which
' ReadSubFrameResultListRx derives and hands back through its ByRef argument.
Imports MathWorks.MATLAB.NET.Arrays
Imports DSPInterface.EnumDefs
Public Module StructureElements

  Public Function ReadSubFrameResultList(ByRef Result As MWArray) As EnumDefs.sSubframeResult()
    ' The cast throws InvalidCastException if the array is not numeric. Any imaginary part is
    ' dropped, because only the real component is copied.
    Dim Values(,) As Double = CType(CType(Result, MWNumericArray).ToArray(MWArrayComponent.Real), Double(,))
    ' The declared bound is the last row index, so the result holds exactly one entry per row.
    Dim Results(Values.GetUpperBound(0)) As EnumDefs.sSubframeResult
    For k As Integer = 0 To Results.GetUpperBound(0)
      ' CInt rounds to the nearest integer and sends halves to the even value, so 2.5 becomes 2
      ' and 3.5 becomes 4. Columns 2 and 3 are passed on as Double.
      Results(k) = New EnumDefs.sSubframeResult(CInt(Values(k, 0)), CInt(Values(k, 1)), Values(k, 2), Values(k, 3))
    Next
    Return Results
  End Function

  Public Function ReadSubFrameResultListRx(ByRef Result As MWArray, ByVal SubframeCount As Integer, ByRef RxAntennas As Integer) As EnumDefs.sSubFrameResultRx(,)
    Dim Values(,) As Double = CType(CType(Result, MWNumericArray).ToArray(MWArrayComponent.Real), Double(,))
    ' Integer division splits the rows into one block per antenna. With 6 rows and SubframeCount
    ' 3, RxAntennas is 2: rows 0 to 2 go to antenna 0 and rows 3 to 5 go to antenna 1. With 7 rows
    ' the extra row is ignored, and SubframeCount 0 raises DivideByZeroException.
    RxAntennas = (Values.GetUpperBound(0) + 1) \ SubframeCount
    Dim Results(RxAntennas - 1, SubframeCount - 1) As EnumDefs.sSubFrameResultRx
    Dim k As Integer = 0  'Counter for 0 based array
    For RxAnt As Integer = 0 To RxAntennas - 1
      For Area As Integer = 0 To SubframeCount - 1
        ' k keeps counting across antenna blocks, so the loops must stay in the order subframe
        ' within antenna to match the row layout.
        Results(RxAnt, Area) = New EnumDefs.sSubFrameResultRx(Values(k, 0), Values(k, 1), Values(k, 2), Values(k, 3), Values(k, 4))
        k += 1
      Next
    Next
    Return Results
  End Function

  Public Function ReadZoneResultList(ByRef Result As MWArray) As EnumDefs.sZoneResult()
    Dim Values(,) As Double = CType(CType(Result, MWNumericArray).ToArray(MWArrayComponent.Real), Double(,))
    Dim Results(Values.GetUpperBound(0)) As EnumDefs.sZoneResult
    For k As Integer = 0 To Results.GetUpperBound(0)
      ' CBool makes column 2 True for any nonzero value and False only for 0.
      Results(k) = New EnumDefs.sZoneResult(CInt(Values(k, 0)), CInt(Values(k, 1)), CBool(Values(k, 2)), CInt(Values(k, 3)), CInt(Values(k, 4)), _
                                            CInt(Values(k, 5)), CInt(Values(k, 6)), CInt(Values(k, 7)), CInt(Values(k, 8)), CInt(Values(k, 9)))
    Next
    Return Results
  End Function

  Public Function ReadZoneResultListRx(ByRef Result As MWArray, ByVal RxAntennas As Integer) As EnumDefs.sZoneResultRx(,)
    Dim Values(,) As Double = CType(CType(Result, MWNumericArray).ToArray(MWArrayComponent.Real), Double(,))
    ' Here the antenna count is passed in and the zone count is derived. For example, 8 rows with
    ' 2 antennas gives 4 zones per antenna.
    Dim ZoneCount As Integer = (Values.GetUpperBound(0) + 1) \ RxAntennas
    Dim Results(RxAntennas - 1, ZoneCount - 1) As EnumDefs.sZoneResultRx
    Dim k As Integer = 0  'Counter for 0 based array
    For RxAnt As Integer = 0 To RxAntennas - 1
      For Area As Integer = 0 To ZoneCount - 1
        Results(RxAnt, Area) = New EnumDefs.sZoneResultRx(Values(k, 0), Values(k, 1), Values(k, 2), Values(k, 3), Values(k, 4), Values(k, 5), Values(k, 6), Values(k, 7))
        k += 1
      Next
    Next
    Return Results
  End Function

  Public Function ReadZoneResultListTx(ByRef Result As MWArray, ByVal ZoneCount As Integer, ByRef TxAntennas As Integer) As EnumDefs.sZoneResultTx(,)
    Dim Values(,) As Double = CType(CType(Result, MWNumericArray).ToArray(MWArrayComponent.Real), Double(,))
    ' The zone count is passed in, and the transmit antenna count is derived and returned by
    ' reference, in the same way as ReadSubFrameResultListRx. For example, 6 rows with ZoneCount 2
    ' gives TxAntennas 3.
    TxAntennas = (Values.GetUpperBound(0) + 1) \ ZoneCount
    Dim Results(TxAntennas - 1, ZoneCount - 1) As EnumDefs.sZoneResultTx
    Dim k As Integer = 0  'Counter for 0 based array
    For TxAnt As Integer = 0 To TxAntennas - 1
      For Area As Integer = 0 To ZoneCount - 1
        Results(TxAnt, Area) = New EnumDefs.sZoneResultTx(Values(k, 0), Values(k, 1), Values(k, 2), Values(k, 3), Values(k, 4), Values(k, 5), Values(k, 6))
        k += 1
      Next
    Next
    Return Results
  End Function

  Public Function ReadBurstResultList(ByRef Result As MWArray) As EnumDefs.sBurstResult()
    Dim Values(,) As Double = CType(CType(Result, MWNumericArray).ToArray(MWArrayComponent.Real), Double(,))
    Dim Results(Values.GetUpperBound(0)) As EnumDefs.sBurstResult
    For k As Integer = 0 To Results.GetUpperBound(0)
      ' Columns 5 and 6 are cast to enums without any range check, so a number that has no named
      ' member is kept as that raw value.
      Results(k) = New EnumDefs.sBurstResult(CInt(Values(k, 0)), CInt(Values(k, 1)), CInt(Values(k, 2)), CBool(Values(k, 3)), CInt(Values(k, 4)), _
                                             CType(CInt(Values(k, 5)), EnumDefs.eBurstType), CType(CInt(Values(k, 6)), EnumDefs.eSTCMOde))
    Next
    Return Results
  End Function

  Public Function ReadBurstResultListRx(ByRef Result As MWArray, ByVal RxAntennas As Integer) As EnumDefs.sBurstResultRx(,)
    Dim Values(,) As Double = CType(CType(Result, MWNumericArray).ToArray(MWArrayComponent.Real), Double(,))
    Dim BurstCount As Integer = (Values.GetUpperBound(0) + 1) \ RxAntennas
    Dim Results(RxAntennas - 1, BurstCount - 1) As EnumDefs.sBurstResultRx
    Dim l As Integer = 0
    For RxAnt As Integer = 0 To RxAntennas - 1
      For Area As Integer = 0 To BurstCount - 1
        Dim Modulation As EnumDefs.eModulation
        Try
          ' CInt throws OverflowException for NaN or for a value outside the Integer range. The
          ' enum cast itself never throws, so only those two cases fall back to NOT_RECOGNISED.
          Modulation = CType(CInt(Values(l, 0)), EnumDefs.eModulation)
        Catch ex As Exception
          Modulation = EnumDefs.eModulation.NOT_RECOGNISED
        End Try
        Results(RxAnt, Area) = New EnumDefs.sBurstResultRx(Modulation, Values(l, 1), Values(l, 2), Values(l, 3), Values(l, 4), Values(l, 5))
        l += 1
      Next
    Next
    Return Results
  End Function

End Module
