Imports MathWorks.MATLAB.NET.Arrays
Imports Xunit

Public Class MW2007ATests
    <Fact>
    Public Sub Convert_CarriesValuesBetweenDotNetAndMatlab()
        Dim Matrix(,) As Double = {{1, 2, 3}, {4, 5, 6}}
        Dim Back(,) As Double = Nothing
        Assert.True(MW_2007A.Convert.Convert.MWtoCTS(MW_2007A.Convert.Convert.CTStoMW(Matrix, True), Back))
        Assert.Equal(Matrix, Back)
        Assert.Equal(New Integer() {3, 2}, MW_2007A.Convert.Convert.CTStoMW(Matrix, False).Dimensions)
        ' Vectors become columns unless ColumnVector is False.
        Assert.Equal(New Integer() {3, 1}, MW_2007A.Convert.Convert.CTStoMW(New Integer() {1, 2, 3}).Dimensions)
        Assert.Equal(New Integer() {2, 1}, MW_2007A.Convert.Convert.CTStoMW(New Double() {1, 2}).Dimensions)

        Dim Value As Integer
        Assert.True(MW_2007A.Convert.Convert.MWtoCTS(MW_2007A.Convert.Convert.CTStoMW(42, True), Value))
        Assert.Equal(42, Value)
        ' One index counts column by column: 1, 4, 2, 5, ...
        Dim Element As Double
        MW_2007A.Convert.Convert.MWtoCTS_ByIndizes(MW_2007A.Convert.Convert.CTStoMW(Matrix, True), New Integer() {4}, Element)
        Assert.Equal(5.0, Element)
        Assert.Equal(2.0, CType(MW_2007A.Convert.Convert.Element(MW_2007A.Convert.Convert.CTStoMW(Matrix, True), New Integer() {3, 1}), MWNumericArray).ToScalarDouble)
        Assert.Null(MW_2007A.Convert.Convert.Element(MW_2007A.Convert.Convert.CTStoMW(Matrix, True), New Integer() {}))

        Dim Outer As New MWStructArray(1, 1, New String() {})
        Dim Inner As New MWStructArray(1, 1, New String() {"x"})
        Outer("Inner") = Inner
        Assert.Same(Inner, MW_2007A.Convert.Convert.GetStructElement(Outer, "Inner"))
        Assert.Equal(1, MW_2007A.Convert.Convert.BoolInMatLab(True))
        Assert.Equal(0, MW_2007A.Convert.Convert.BoolInMatLab(False))
    End Sub

    <Fact>
    Public Sub MWtoCTS_GivesFalseAndKeepsTheValueWhenTheCastFails()
        Dim Value As Integer = 7
        Assert.False(MW_2007A.Convert.Convert.MWtoCTS(New MWCharArray("text"), Value))
        Assert.Equal(7, Value)
        Dim Vector() As Single = Nothing
        Assert.False(MW_2007A.Convert.Convert.MWtoCTS(MW_2007A.Convert.Convert.CTStoMW(New Double() {1, 2}), Vector))
        Dim Empty() As Double = Nothing
        Assert.True(MW_2007A.Convert.Convert.MWtoCTS(New MWNumericArray(MWNumericType.Double), Empty))
        Assert.Empty(Empty)
    End Sub

    <Fact>
    Public Sub CTStoMW_IntegerVectorNothingGivesAnEmptyArray()
        Dim Nothing_() As Integer = Nothing
        Assert.True(MW_2007A.Convert.Convert.CTStoMW(Nothing_, True, True).IsEmpty)
    End Sub

    <Fact>
    Public Sub ParseMWArray_RaisesALinePerElement()
        Dim Data As New MWStructArray(1, 1, New String() {})
        Data("Values") = MW_2007A.Convert.Convert.CTStoMW(New Double() {1.5, -2})
        Data("Name") = New MWCharArray("abc")
        Dim Walker As New MW_2007A.cMW_Util
        Dim Lines As New List(Of String)
        AddHandler Walker.NewElement, Sub(Text) Lines.Add(Text)

        Walker.ParseMWArray(Data, True)
        Assert.Equal(New String() {"  - structure with 2 elements", "    > Values", "    - COLUMN VECTOR (nx1), LENGTH 2 of type Double REAL",
                                   "    [1:1]  <1.5>", "    [2:1]  <-2>", "    > Name", "    - character data", "      <abc>"}, Lines)
        Lines.Clear()
        Walker.ParseMWArray(Data, False)
        Assert.Equal(6, Lines.Count)
    End Sub

    <Fact>
    Public Sub FormatMatLabError_SplitsSummaryDetailsAndLocation()
        Assert.Equal(New String() {"??? Index exceeds matrix dimensions.", "Zone 2" & vbCrLf, "Error in => OFDMAMeasKernel.m"},
                     MW_2007A.Util.HelperFunctions.FormatMatLabError("??? Index exceeds matrix dimensions." & vbCrLf & "Zone 2" & vbCrLf & "Error in => OFDMAMeasKernel.m"))
        Assert.Equal(New String() {"", "no marker" & vbLf & "here", ""}, MW_2007A.Util.HelperFunctions.FormatMatLabError("no marker" & vbLf & "here"))
    End Sub

    Private Class Settings
        Inherits MW_2007A.cMWInterface
        Public ReadOnly Property InFile As String
            Get
                Return InDebugFile & " " & OutDebugFile
            End Get
        End Property
        Public ReadOnly Property DumpsIn As Boolean
            Get
                Return IntProp.DumpMatInFiles
            End Get
        End Property
    End Class

    <Fact>
    Public Sub cMWInterface_HoldsItsSettingsInIntProp()
        Dim S As New Settings
        Assert.Equal("DSPIn.debug DSPOut.debug", S.InFile)
        Assert.Equal(MW_2007A.cMWInterface.eMATDebugDepth.Off, S.DebugDepth)
        S.DumpMATInStruct = True
        Assert.True(S.DumpsIn)
    End Sub
End Class
