' Turns a MATLAB MWArray into an indented text listing and hands each line to listeners through an
' event instead of returning a string. ParseMWArray and ParseMWStruct call each other: a
' structure's fields are listed by ParseMWStruct, which passes each field value back to
' ParseMWArray. The Indent field widens by two spaces when ParseMWArray starts and narrows by two
' when it ends, so indentation follows nesting depth. Numeric arrays report their size and type,
' and list every element when Verbose is set.
Imports MathWorks.MATLAB.NET.Arrays
''' <summary>
''' Walks an MWArray recursively and raises NewElement once per text line; Indent is shared
''' across calls, so one instance should run one walk at a time.
''' </summary>
Public Class cMW_Util
    ''' <summary>
    ''' Listeners receive the lines in the order they are produced, with the indentation already
    ''' applied.
    ''' </summary>
    Event NewElement(ByVal Text As String)

    ''' <summary>
    ''' Starts as Nothing, which concatenation treats as empty, so top-level lines begin with two
    ''' spaces.
    ''' </summary>
    Dim Indent As String

    '- PUBLIC SUBS -----------------------------------------------------------------------
    Public Sub ParseMWArray(ByRef Argument As MWArray, ByVal Verbose As Boolean)
        Indent &= "  "
        Dim MWDouble As Double
        Dim MWDoubleImag As Double
        Dim MWString As String
        Dim Dimensions As String
        Dim i As Integer
        Dim j As Integer
        Dim MWInt32 As Int32
        Dim MWInt32Imag As Int32
        Dim MWCharArray As MWCharArray
        Dim MWLogicalArray As MWLogicalArray
        Dim MWNumericArray As MWNumericArray
        Dim MWStructArray As MWStructArray
        Dim MWNumericArrayCurrentElement As MWNumericArray
        Dim MWSingle As Single
        Dim MWSingleImag As Single
        Dim MWNumericType_text As String

        With Argument
            Select Case .ArrayType
                Case MWArrayType.Structure
                    MWStructArray = CType(Argument, MWStructArray)
                    ' The word is pluralised only when the field count exceeds 1: 3 fields gives
                    ' "3 elements", 1 field gives "1 element".
                    RaiseEvent NewElement(Indent & "- structure with " & MWStructArray.NumberOfFields.ToString & " element" & CStr(IIf(MWStructArray.NumberOfFields > 1, "s", "")))
                    ParseMWStruct(MWStructArray, Verbose)

                    '- MATLAB array
                Case MWArrayType.Numeric
                    MWNumericArray = CType(Argument, MWNumericArray)
                    Dimensions = Helper.GetDimText(MWNumericArray.Dimensions)
                    MWNumericType_text = Helper.GetNumText(MWNumericArray)

                    RaiseEvent NewElement(Indent & "- " & Dimensions & " of type " & MWNumericType_text)

                    If Verbose Then
                        ' Only the first two dimensions are walked, using MATLAB's 1-based
                        ' indices; a 2x3 array yields six lines, [1:1] through [2:3].
                        For i = 1 To MWNumericArray.Dimensions(0)
                            For j = 1 To MWNumericArray.Dimensions(1)
                                MWNumericArrayCurrentElement = MWNumericArray(i, j)
                                MWString = Indent
                                ' A 1x1 array prints its value without an [i:j] position prefix.
                                If MWNumericArray.Dimensions(0) > 1 Or MWNumericArray.Dimensions(1) > 1 Then
                                    MWString = MWString & "[" & Trim(Str(i)) & ":" & Trim(Str(j)) & "]"
                                End If

                                ' Element types other than Double, Int32 and Single match no case,
                                ' so their line shows only the indent and position.
                                Select Case MWNumericArrayCurrentElement.NumericType
                                    Case MWNumericType.Double
                                        ' The Boolean returned by MWtoRealImag picks the format:
                                        ' False prints only the real part, as <3>, and True prints
                                        ' both parts, as <3 +i* 4>.
                                        If MW_2007A.Convert.Convert.MWtoRealImag(MWNumericArrayCurrentElement, MWDouble, MWDoubleImag) = False Then
                                            MWString = MWString & "  <" & Trim(Str(MWDouble)) & ">"
                                        Else
                                            MWString = MWString & "  <" & Trim(Str(MWDouble)) & " +i* " & Trim(Str(MWDoubleImag)) & ">"
                                        End If

                                    Case MWNumericType.Int32
                                        If MW_2007A.Convert.Convert.MWtoRealImag(MWNumericArrayCurrentElement, MWInt32, MWInt32Imag) = False Then
                                            MWString = MWString & "  <" & Trim(Str(MWInt32)) & ">"
                                        Else
                                            MWString = MWString & "  <" & Trim(Str(MWInt32)) & " +i* " & Trim(Str(MWInt32Imag)) & ">"
                                        End If

                                    Case MWNumericType.Single
                                        If MW_2007A.Convert.Convert.MWtoRealImag(MWNumericArrayCurrentElement, MWSingle, MWSingleImag) = False Then
                                            MWString = MWString & "  <" & Trim(Str(MWSingle)) & ">"
                                        Else
                                            MWString = MWString & "  <" & Trim(Str(MWSingle)) & " +i* " & Trim(Str(MWSingleImag)) & ">"
                                        End If
                                End Select

                                RaiseEvent NewElement(MWString)
                            Next
                        Next
                    End If

                    '- Character
                Case MWArrayType.Character
                    ' Character and logical data are printed whole through ToString, whether or
                    ' not Verbose is set.
                    RaiseEvent NewElement(Indent & "- character data")
                    MWCharArray = CType(Argument, MWCharArray)
                    RaiseEvent NewElement(Indent & "  <" & MWCharArray.ToString & ">")

                    '- Logical
                Case MWArrayType.Logical
                    RaiseEvent NewElement(Indent & "- logical data")
                    MWLogicalArray = CType(Argument, MWLogicalArray)
                    RaiseEvent NewElement(Indent & "  <" & MWLogicalArray.ToString & ">")

                Case Else
                    '- unsupported type
                    RaiseEvent NewElement(Indent & "- unsupported type")
            End Select
        End With

        ' Removes the two spaces added on entry, so the caller carries on at its own depth.
        Indent = Mid(Indent, 1, Len(Indent) - 2)

    End Sub

    Public Sub ParseMWStruct(ByRef MStruct As MWStructArray, ByVal Verbose As Boolean)
        Dim i As Integer

        ' Each field name is printed two spaces deeper than the current Indent, and the nested
        ' ParseMWArray call adds another two spaces for the field's value.
        For i = LBound(MStruct.FieldNames) To UBound(MStruct.FieldNames)
            RaiseEvent NewElement(Indent & "  > " & MStruct.FieldNames(i))
            ' Looks up the field value by name and sends it back through ParseMWArray, so
            ' structures nested inside fields are walked as well.
            ParseMWArray(MStruct(MStruct.FieldNames(i)), Verbose)
        Next

    End Sub

End Class
