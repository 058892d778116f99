''' <summary>
''' Converts a Boolean to an integer flag: True gives 1, False gives 0.
''' </summary>
Module ConvertTo
    Public Function eBOOL(ByVal Value As Boolean) As Integer
        If Value Then Return 1
        Return 0
    End Function
End Module
