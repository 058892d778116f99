' Writes a MATLAB array to a text file by collecting each line that the cMW_Util walk reports
' through its NewElement event; it also splits MATLAB error text into three parts.
Imports MathWorks.MATLAB.NET.Utility
Imports MathWorks.MATLAB.NET.Arrays

''' <summary>
''' Stores a MATLAB array in a debug file as the text lines of cMW_Util's verbose walk.
''' </summary>
Public Class cMatLoadStore
    Private WithEvents Walker As New cMW_Util
    Private Lines As New System.Collections.Generic.List(Of String)

    ''' <summary>
    ''' A fresh instance for each call makes Lines start empty, and WriteAllLines replaces any
    ''' existing file.
    ''' </summary>
    Public Shared Sub Store(ByVal Argument As MWArray, ByVal FileName As String)
        Dim Dump As New cMatLoadStore
        Dump.Walker.ParseMWArray(Argument, True)
        IO.File.WriteAllLines(FileName, Dump.Lines)
    End Sub

    Private Sub Walker_NewElement(ByVal Text As String) Handles Walker.NewElement
        Lines.Add(Text)
    End Sub
End Class

Namespace Util
Public Module HelperFunctions

    ''' <summary>
    ''' For the text A, CR, LF, B, LF, Error in =&gt; f, the result is A, then B with its line feed,
    ''' then Error in =&gt; f. A missing line feed or marker makes Substring throw, and the catch
    ''' then returns the whole text in the middle slot.
    ''' </summary>
    Public Function FormatMatLabError(ByVal Text As String) As String()
        Dim ReturnArray(2) As String
        Dim Store As String

        Store = Text
        Try
            ReturnArray(0) = Text.Substring(0, Text.IndexOf(Chr(10)) - 1)

            Text = Text.Substring(Text.IndexOf(Chr(10)) + 1)
            ReturnArray(1) = Text.Substring(0, Text.IndexOf("Error in =>"))

            Text = Text.Substring(Text.IndexOf("Error in =>"))
            ReturnArray(2) = Text
        Catch ex As Exception
            ReturnArray(0) = ""
            ReturnArray(1) = Store
            ReturnArray(2) = ""
        End Try
        Return ReturnArray
    End Function

End Module
End Namespace
