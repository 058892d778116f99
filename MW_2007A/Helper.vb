' Turns MATLAB numeric array metadata into short text labels: one function classifies a shape from
' its dimension sizes, the other names the element type and whether the values are complex.
Option Explicit On 

Imports MathWorks.MATLAB.NET.Arrays
Imports MathWorks.MATLAB.NET.Utility

Module Helper

#Region "Set Text Functions"

    ''' <summary>
    ''' Counts the sizes other than 1 and picks a label from that count: {1,1} gives an empty
    ''' string, {1,1,1} gives RANK 3 MATRIX WITH 1 ENTRY, and {1,5,1} gives RANK 3 MATRIX WITH 1
    ''' VECTOR.
    ''' </summary>
    Friend Function GetDimText(ByRef Dimensions() As Integer) As String
        Dim idx As Integer      ' index 
        Dim DimCount As Integer = 0 ' number of sizes other than 1
        For idx = 0 To Dimensions.Length - 1
            If Dimensions(idx) <> 1 Then DimCount += 1
        Next

		Select Case DimCount
			Case 0
				'special case where dim count could equal zero
				If Dimensions.Length > 2 Then
					GetDimText = "RANK " & Dimensions.Length.ToString & " MATRIX WITH 1 ENTRY"
				Else
					GetDimText = ""
				End If
			Case 1
				'vector
				If Dimensions.Length = 2 Then
					If Dimensions(1) = 1 Then
						GetDimText = "COLUMN VECTOR (nx1), LENGTH " & Dimensions(0).ToString
					Else
						GetDimText = "ROW VECTOR (1xn), LENGTH " & Dimensions(1).ToString
					End If
				Else
					GetDimText = "RANK " & Dimensions.Length.ToString & " MATRIX WITH 1 VECTOR"
				End If
			' Two or more sizes other than 1 list every dimension, so {2,3} gives MATRIX 2x3.
			Case Else
				GetDimText = "MATRIX " & Dimensions(0).ToString
				For idx = 1 To Dimensions.Length - 1
					GetDimText = GetDimText & "x" & Dimensions(idx)
				Next
		End Select
    End Function

    Friend Function GetNumText(ByRef NumArray As MWNumericArray) As String
        Dim idx As Integer      ' Index variable
        Dim DimArr() As Integer

        ' An all-ones subscript addresses the first element, because MATLAB indexing starts at 1;
        ' type and complexity come from that element unless the array is empty.
        ReDim DimArr(NumArray.Dimensions.Length - 1)
        For idx = 0 To NumArray.Dimensions.Length - 1
            DimArr(idx) = 1
        Next
        If Not NumArray.IsEmpty Then
            GetNumText = NumArray(DimArr).NumericType.ToString & IIf(NumArray(DimArr).IsComplex, " COMPLEX", " REAL")
        Else
            GetNumText = NumArray.NumericType.ToString & IIf(NumArray.IsComplex, " COMPLEX", " REAL")
        End If
    End Function

#End Region

End Module
