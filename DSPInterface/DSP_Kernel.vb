''' <summary>
''' Holds the shared cDSP instance and attaches empty handlers to its memory and timing information
''' events.
''' </summary>
Public Module DSP_Kernel

    Public WithEvents DSP As cDSP

    Private Sub DSP_Caller_NewMemoryInfo(ByVal text As String, ByVal Size As Integer) Handles DSP.NewMemoryInfo
    End Sub
    Private Sub DSP_Caller_NewTimingInfo(ByVal text As String, ByVal TimeInMS As Single) Handles DSP.NewTimingInfo
    End Sub

End Module
