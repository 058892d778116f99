' Holds the settings and status of a MATLAB interface: each public property reads or writes one
' field of the shared IntProp structure, which derived classes can also change directly. DSPValid
' has no setter, so only code inside the class or its subclasses can change it. The class also
' owns a cMW_Util instance with events, default debug file names and a crash flag for subclasses
' to use.
Option Explicit On 

Imports MathWorks.MATLAB.NET.Utility
Imports MathWorks.MATLAB.NET.Arrays

Public Class cMWInterface
#Region "internals"
    Public Enum eMATDebugDepth
        Off
        Compact
        Verbose
    End Enum

    ''' <summary>
    ''' Each field keeps its default until it is set: False for the flags, Nothing for the path, and
    ''' Off for the debug depth, since Off is the enum's zero value.
    ''' </summary>
    Protected Structure stIntProps
        Dim DSPValid As Boolean
        Dim Simulation As Boolean
        Dim UnloadAlways As Boolean
        Dim DumpMatInFiles As Boolean
        Dim DumpMatOutFiles As Boolean
        Dim DumpMATFilesPath As String
        Dim DebugDepth As eMATDebugDepth
        Dim IsReleaseVersion As Boolean
    End Structure

    ''' <summary>
    ''' IntProp is a structure field, so the property setters change it in place rather than a copy.
    ''' </summary>
    Protected IntProp As stIntProps
    Protected WithEvents MW_Debugger As New cMW_Util
    Protected InDebugFile As String = "DSPIn.debug"
    Protected OutDebugFile As String = "DSPOut.debug"
    Protected KernelCrash As Boolean


#End Region

#Region "Public Properties"
    Public ReadOnly Property DSPValid() As Boolean
        Get
            Return IntProp.DSPValid
        End Get
    End Property


    Public Property Simulation() As Boolean
        Get
            Return IntProp.Simulation

        End Get
        Set(ByVal Value As Boolean)
            IntProp.Simulation = Value

        End Set
    End Property


    Public Property DebugDepth() As eMATDebugDepth
        Get
            Return IntProp.DebugDepth
        End Get
        Set(ByVal Value As eMATDebugDepth)
            IntProp.DebugDepth = Value
        End Set
    End Property


    Public Property IsReleaseVersion() As Boolean
        Get
            Return IntProp.IsReleaseVersion
        End Get
        Set(ByVal Value As Boolean)
            IntProp.IsReleaseVersion = Value
        End Set
    End Property


    ''' <summary>
    ''' The DumpMATInStruct and DumpMATOutStruct properties map to the DumpMatInFiles and
    ''' DumpMatOutFiles fields.
    ''' </summary>
    Public Property DumpMATInStruct() As Boolean
        Get
            Return IntProp.DumpMatInFiles
        End Get
        Set(ByVal Value As Boolean)
            IntProp.DumpMatInFiles = Value
        End Set
    End Property

    Public Property DumpMATOutStruct() As Boolean
        Get
            Return IntProp.DumpMatOutFiles
        End Get
        Set(ByVal Value As Boolean)
            IntProp.DumpMatOutFiles = Value
        End Set
    End Property

    Public Property DumpMATFilesPath() As String
        Get
            Return IntProp.DumpMATFilesPath
        End Get
        Set(ByVal Value As String)
            IntProp.DumpMATFilesPath = Value
        End Set
    End Property

    Public Property UnloadAlways() As Boolean
        Get
            Return IntProp.UnloadAlways
        End Get
        Set(ByVal Value As Boolean)
            IntProp.UnloadAlways = Value
        End Set
    End Property
#End Region

End Class
