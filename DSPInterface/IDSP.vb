''' <summary>
''' Contract for a DSP component: run it on two Single arrays, optionally as a thread, switch a
''' kernel, and report kernel load status and error.
''' </summary>
Public Interface IDSP

    Function RunDSP(ByVal RunAsThread As Boolean, ByVal I0() As Single, ByVal Q0() As Single) As Boolean

    Function SwitchKernel(ByVal State As Boolean) As Boolean

    ReadOnly Property KernelLoaded() As Boolean
    ReadOnly Property KernelLoadError As String

End Interface
