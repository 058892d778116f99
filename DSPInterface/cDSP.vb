' Wraps a compiled MATLAB measurement kernel for COM and .NET callers: callers fill the public
' Input structure, call RunDSP with I/Q sample vectors, and read results from the public Output
' structure. RunDSP drives a fixed sequence. It converts Input into an MWStructArray, pins the I/Q
' arrays and hands their addresses to the native DspSwIfc.dll, optionally dumps the input, runs
' the kernel through the MIMOModel class, and unpacks the returned MWStructArray into typed arrays
' inside Output. SwitchKernel loads the kernel on demand and, when UnloadAlways is set, unloads it
' after every run. Run status is shared through fields such as KernelCrash and IntProp.DSPValid,
' and progress and timing are reported through events.
Imports Microsoft.VisualBasic
Imports DSPInterface.E_RS16
Imports DSPInterface.EnumDefs
Imports DSPInterface.MWSpecialConverters
Imports System.Runtime.InteropServices
''' <summary>
''' ComClass exposes the public members to COM under the three GUIDs below. Inheriting
''' MarshalByRefObject lets callers use the object by reference across application domain boundaries
''' through .NET remoting.
''' </summary>
<ComClass(cDSP.ClassId, cDSP.InterfaceId, cDSP.EventsId)> _
Public Class cDSP
    Inherits MarshalByRefObject
    Implements IDSP




#Region " COM GUIDs "
    ' These  GUIDs provide the COM identity for this class 
    ' and its COM interfaces. If you change them, existing 
    ' clients will no longer be able to access the class.
    Public Const ClassId As String = "836ECD47-A1B7-4f05-BD82-50FD6943B053"
    Public Const InterfaceId As String = "AA784F39-763F-4b3e-8A0B-9B23785DD8DE"
    Public Const EventsId As String = "8E4FC6E6-6308-40a8-AE77-4D0EF24AA45A"
#End Region


#Region "Definition of class members"
    ''' <summary>
    ''' Holds the settings and status that the public properties wrap. DSPValid is cleared at the
    ''' start of each run and then set from the kernel outcome. The Dump fields decide whether the
    ''' input and output structures are written below DumpMATFilesPath.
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
    ''' Kernel parameters filled by the caller. CreateInputStructure copies the user-accessible
    ''' fields into the MATLAB input structure on every run, so the kernel sees the values present
    ''' at the moment RunDSP is called.
    ''' </summary>
    Structure stInput


#Region "User accessible"
        ' ***  In Part "Programm control" ***
        Public SystemSampleRate As Double
    
        Public N_FFT As Integer
        Public Nb_Ng As Integer
        Public IDCell As Integer
        Public ExtTriggerOn As Boolean
        Public ULControlRegionLength As Integer
        ''' <summary>
        ''' PreambleIndex, MeasFlag, the subchannel bitmaps and AntMatrix are passed to the kernel
        ''' as vectors. MapOfZones and MapOfBursts are flattened into numeric matrices by
        ''' MapOfZonesToMWTypes and MapOfBurstsToMWTypes.
        ''' </summary>
        Public PreambleIndex As Integer()
        Public ConfigWIMAXStandard As Integer
        Public ConfigCapLenNofSamples As Integer
        Public ConfigMaxNofRecognisedZones As Integer
        Public ConfigMaxNofRecognisedBursts As Integer
        Public ConfigMaxNofRecognisedSymbols As Integer
        Public AnalysisType As eAnalysisType
        Public NofSubframesToAnalyze As Integer
        Public MinZoneLengthToAnalyze As Integer
        Public MaxZoneLengthToAnalyze As Integer
        Public ModulationToAnalyze As eModulation
        Public ModAnalysisScope As Integer
        Public NofSamplesAddToCoarse As Integer
        Public FrameNumber As Integer
        Public AnalysisDomType As Integer
        Public AnalysisDomWindowActive As Boolean
        Public RSSI_CINRAveragingPar As Double

        ' *** In Part "Channel Estimation  ***
        Public ChannelEstimationRange As eChannelEstimationRange
        Public PilotSequenceRange As Integer

        ' ***  In Part "Measurement flag" ***
        Public MeasFlag() As Integer

        Public CarrierFrequency As Double

        ' ***  In Part "Antenna matrix" ***
        Public AntMatrix() As Integer

        ' *** In OFDMA PHY ***
        Public DiagonalDecoderOn As Boolean

        ' ***  In OFDMA PHY ***
        Public MapOfZones() As sZoneDefinition
        ' ***  In Part "DL-MAP Info" ***
        Public MapOfBursts() As sBurstDefinition

        ' ***  In Part "UL-MAP Info" ***
        Public DLSubchannelBitmap() As Integer
        Public ULSubchannelBitmap() As Integer

        Public CompensatePhase As Boolean
        Public CompensateTiming As Boolean
        Public CompensateGain As Boolean

#End Region

#Region "Internals"
        Friend RecSignalTimeI() As Single
        Friend RecSignalTimeQ() As Single
#End Region

        ''' <summary>
        ''' VB structures cannot declare a parameterless Sub New, and the unused argument is what
        ''' makes this constructor possible. A default-initialised stInput leaves MeasFlag and
        ''' AntMatrix as Nothing.
        ''' </summary>
        Public Sub New(ByVal Dummy As Integer)
            ' ReDim takes the upper bound, so MeasFlag gets four elements (0 to 3) and AntMatrix
            ' below gets eighteen (0 to 17).
            ReDim Me.MeasFlag(3)
            ReDim Me.AntMatrix(17)
        End Sub
    End Structure
    ''' <summary>
    ''' Sizes used to shape the parsed outputs. CreateOutputStructure fills Zones, Bursts, Subframes
    ''' and FFTSize from the lengths of parsed arrays. It only reads RxAntennas and TxAntennas, so
    ''' they must hold the right counts before a run is parsed.
    ''' </summary>
    Structure stDerived
        Public RxAntennas As Integer
        Public TxAntennas As Integer
        Public FFTSize As Integer
        Public Zones As Integer
        Public Bursts As Integer
        Public Subframes As Integer
    End Structure
    ''' <summary>
    ''' Results of the latest parsed run. KernelRaw holds the raw MATLAB output, and
    ''' CreateOutputStructure fills the typed lists from it. Any list whose field could not be read
    ''' is left as Nothing.
    ''' </summary>
    Structure stOutput

#Region "Kernel"
        ' The complete data set resulting from a call to the kernel.
        Friend KernelRaw As MathWorks.MATLAB.NET.Arrays.MWStructArray
#End Region

#Region "Derived properties"
        ''' <summary>
        ''' The derived counts are kept next to the data they describe and are exposed through the
        ''' TxAntennas, RxAntennas and FFTSize properties.
        ''' </summary>
        Friend Derived As stDerived

#End Region

#Region "Output lists (helper structs)"

        ' The following structures depend on the number
        ' of antennas of the radio which is unknown for the DSP since it
        ' root just passes a MWStruct to MATLAB which creates this strucute.
        ' Having e.g. a matrix in that case will result in a special
        ' case when the original data should be written into this matrix
        ' by VB. In that case the C++ code would be direclty put (compiled)
        ' into the MATLAB exe (which is coded in e.g. C++) and being
        ' called to write back this data.
        ' This is will NOT work and therefore, these type matrice are
        ' chosen such that a MWStrcut can be easily copied into them.
        ' Like that it is rather easy to write back simple values like
        ' doubles, int, sigle, bool, ... into them.


        Friend MySubFrameResultList() As sSubframeResult
        Friend MySubFrameResultListRx(,) As sSubFrameResultRx

        ' *** In Part "Zone process status" ***
        Friend MyZoneResultList() As sZoneResult
        Friend MyZoneResultListRx(,) As sZoneResultRx
        Friend MyZoneResultListTx(,) As sZoneResultTx


        ' *** In Part "Burst process status" ***
        Friend MyBurstResultList() As sBurstResult
        Friend MyBurstResultListRx(,) As sBurstResultRx

        ' ***  In Part "Flat per carrier" ***
        Friend MyFlatVsCarrier(,) As sMeanMinMax
        Friend MyFlatDiffVsCarrier(,) As sMeanMinMax
        Friend MyGroupDelay(,) As sMeanMinMax

#End Region

        ' *** In Part "Evm vs. ..." ***
        Public EVMVsSymbolOverall() As sMeanMinMax
        Public EVMVsCarrierOverall() As sMeanMinMax

        ' *** IN Part  "Channel Impulse Response" ***
        Public ChannelImpulseResponse(,) As sMean

        ' *** IN Part  "Channel Frequency Response" ***
        Public ChannelFrequencyResponse(,) As sMean

        ' *** IN Part  "I/Q related errors" ***
        Public IQGainImbalVsSubband As sMeanMinMax
        Public IQQuadErrorVsSubband As sMeanMinMax

        ' No of Rx and Tx antennas have to be equal to IQModData (I&Q)
        Public BLKPtr As IntPtr
        Public RLKPtr As IntPtr

        ' *** In Part "Positions" ***
        Public CarrierMapping() As Integer
        Public PilotMapping() As Integer

        Public RSSIMean() As Single
        Public RSSIStdDev() As Single

        Public CINRMean() As Single
        Public CINRStdDev() As Single

        ''' <summary>
        ''' Reads the kernel's error field on every access. Any failure, including a Nothing
        ''' KernelRaw or a missing field, is reported as E_RS16_OFDMA_SEVERE_KERNEL_ERROR instead of
        ''' being thrown.
        ''' </summary>
        Public ReadOnly Property ErrorCode() As E_RS16.eCode
            Get
                Dim errcode As E_RS16.eCode
                Try
                    Dim MeasError As Int32
                    Dim measres As MathWorks.MATLAB.NET.Arrays.MWArray
                    measres = KernelRaw.GetField(OutputItemNames.ErrorCode)
                    MW_2007A.Convert.Convert.MWtoCTS(measres, MeasError)
                    errcode = MeasError
                Catch ex As Exception
                    errcode = eCode.E_RS16_OFDMA_SEVERE_KERNEL_ERROR
                End Try
                Return errcode
            End Get
        End Property

        ''' <summary>
        ''' Unlike ErrorCode, this counter and the two below have no Try, so a missing field or a
        ''' Nothing KernelRaw throws to the caller. CreateOutputStructure passes these counts to the
        ''' Rx and Tx readers, where such a throw is caught and leaves the matching list Nothing.
        ''' </summary>
        Public ReadOnly Property NofLatestAnaSubFrames() As Integer
            Get
                Dim SubFrames As Int32
                Dim mRes As MathWorks.MATLAB.NET.Arrays.MWArray
                mRes = KernelRaw.GetField(OutputItemNames.NofLatestAnaSubFrames)
                MW_2007A.Convert.Convert.MWtoCTS(mRes, SubFrames)
                Return SubFrames
            End Get
        End Property
        Public ReadOnly Property NofLatestAnaZones() As Integer
            Get
                Dim Zones As Int32
                Dim mRes As MathWorks.MATLAB.NET.Arrays.MWArray
                mRes = KernelRaw.GetField(OutputItemNames.NofLatestAnaZones)
                MW_2007A.Convert.Convert.MWtoCTS(mRes, Zones)
                Return Zones
            End Get
        End Property
        Public ReadOnly Property NofLatestAnaBursts() As Integer
            Get
                Dim Bursts As Int32
                Dim mRes As MathWorks.MATLAB.NET.Arrays.MWArray
                mRes = KernelRaw.GetField(OutputItemNames.NofLatestAnaBursts)
                MW_2007A.Convert.Convert.MWtoCTS(mRes, Bursts)
                Return Bursts
            End Get
        End Property

        Public ReadOnly Property TxAntennas() As Integer
            Get
                Return Derived.TxAntennas
            End Get
        End Property
        Public ReadOnly Property RxAntennas() As Integer
            Get
                Return Derived.RxAntennas
            End Get
        End Property
        Public ReadOnly Property FFTSize() As Integer
            Get
                Return Derived.FFTSize
            End Get
        End Property


        ''' <summary>
        ''' Default indexer, so Output(n) returns the n-th subframe result. The index is zero based
        ''' and checked against the upper bound: with five parsed subframes the valid range is 0 to
        ''' 4, and 5 throws. When the list was never parsed or could not be read, Nothing (the
        ''' type's default) is returned instead of an exception.
        ''' </summary>
        Default Public ReadOnly Property SubFrameResultList(ByVal SubFrame As Integer) As sSubframeResult
            Get
                If IsNothing(MySubFrameResultList) = False Then
                    If SubFrame < 0 Or _
                       SubFrame > MySubFrameResultList.GetUpperBound(0) Then Throw New System.Exception("Subframe number out of range.")
                    Return MySubFrameResultList(SubFrame)
                Else
                    Return Nothing
                End If
            End Get
        End Property
        ''' <summary>
        ''' The first index selects the Rx antenna (dimension 0) and the second the subframe
        ''' (dimension 1). Each is checked against its own upper bound, so the exception message
        ''' names which one was out of range.
        ''' </summary>
        Public ReadOnly Property SubFrameResultListRx(ByVal RxAntenna As Integer, ByVal SubFrame As Integer) As sSubFrameResultRx
            Get
                If IsNothing(MySubFrameResultListRx) = False Then
                    If RxAntenna < 0 Or _
                       RxAntenna > MySubFrameResultListRx.GetUpperBound(0) Then Throw New System.Exception("Rx antenna number out of range.")
                    If SubFrame < 0 Or _
                       SubFrame > MySubFrameResultListRx.GetUpperBound(1) Then Throw New System.Exception("Subframe number out of range.")
                    Return MySubFrameResultListRx(RxAntenna, SubFrame)
                Else
                    Return Nothing
                End If
            End Get
        End Property
        ''' <summary>
        ''' Same zero-based range check and the same Nothing-when-unparsed rule as
        ''' SubFrameResultList.
        ''' </summary>
        Public ReadOnly Property ZoneResultList(ByVal Zone As Integer) As sZoneResult
            Get
                If IsNothing(MyZoneResultList) = False Then
                    If Zone < 0 Or _
                       Zone > MyZoneResultList.GetUpperBound(0) Then Throw New System.Exception("Zone number out of range.")
                    Return MyZoneResultList(Zone)
                Else
                    Return Nothing
                End If
            End Get
        End Property
        ''' <summary>
        ''' Antenna first and zone second, matching the dimension order of MyZoneResultListRx.
        ''' </summary>
        Public ReadOnly Property ZoneResultListRx(ByVal RxAntenna As Integer, ByVal Zone As Integer) As sZoneResultRx
            Get
                If IsNothing(MyZoneResultListRx) = False Then
                    If RxAntenna < 0 Or _
                       RxAntenna > MyZoneResultListRx.GetUpperBound(0) Then Throw New System.Exception("Rx antenna number out of range.")
                    If Zone < 0 Or _
                       Zone > MyZoneResultListRx.GetUpperBound(1) Then Throw New System.Exception("Zone number out of range.")
                    Return MyZoneResultListRx(RxAntenna, Zone)
                Else
                    Return Nothing
                End If
            End Get
        End Property
        ''' <summary>
        ''' Indexed by Tx antenna instead of Rx antenna; otherwise the checks are the same as in
        ''' ZoneResultListRx.
        ''' </summary>
        Public ReadOnly Property ZoneResultListTx(ByVal TxAntenna As Integer, ByVal Zone As Integer) As sZoneResultTx
            Get
                If IsNothing(MyZoneResultListTx) = False Then
                    If TxAntenna < 0 Or _
                       TxAntenna > MyZoneResultListTx.GetUpperBound(0) Then Throw New System.Exception("Tx antenna number out of range.")
                    If Zone < 0 Or _
                       Zone > MyZoneResultListTx.GetUpperBound(1) Then Throw New System.Exception("Zone number out of range.")
                    Return MyZoneResultListTx(TxAntenna, Zone)
                Else
                    Return Nothing
                End If
            End Get
        End Property
        ''' <summary>
        ''' Zero-based burst index, checked the same way as the subframe and zone lists.
        ''' </summary>
        Public ReadOnly Property BurstResultList(ByVal Burst As Integer) As sBurstResult
            Get
                If IsNothing(MyBurstResultList) = False Then
                    If Burst < 0 Or _
                       Burst > MyBurstResultList.GetUpperBound(0) Then Throw New System.Exception("Burst number out of range.")
                    Return MyBurstResultList(Burst)
                Else
                    Return Nothing
                End If
            End Get
        End Property
        Public ReadOnly Property BurstResultListRx(ByVal RxAntenna As Integer, ByVal Burst As Integer) As sBurstResultRx
            Get
                If IsNothing(MyBurstResultListRx) = False Then
                    If RxAntenna < 0 Or _
                       RxAntenna > MyBurstResultListRx.GetUpperBound(0) Then Throw New System.Exception("Rx antenna number out of range.")
                    If Burst < 0 Or _
                       Burst > MyBurstResultListRx.GetUpperBound(1) Then Throw New System.Exception("Burst number out of range.")
                    Return MyBurstResultListRx(RxAntenna, Burst)
                Else
                    Return Nothing
                End If
            End Get
        End Property

        ''' <summary>
        ''' The Rx antenna selects dimension 0 and the Tx antenna dimension 1 of the flatness array
        ''' filled in CreateOutputStructure.
        ''' </summary>
        Public ReadOnly Property FlatVsCarrier(ByVal RxAntenna As Integer, ByVal TxAntenna As Integer) As sMeanMinMax
            Get
                If IsNothing(MyFlatVsCarrier) = False Then
                    If RxAntenna < 0 Or _
                       RxAntenna > MyFlatVsCarrier.GetUpperBound(0) Then Throw New System.Exception("Rx antenna number out of range.")
                    If TxAntenna < 0 Or _
                       TxAntenna > MyFlatVsCarrier.GetUpperBound(1) Then Throw New System.Exception("Tx antenna number out of range.")
                    Return MyFlatVsCarrier(RxAntenna, TxAntenna)
                Else
                    Return Nothing
                End If
            End Get
    End Property
        ''' <summary>
        ''' Same (Rx, Tx) indexing and Nothing rule as FlatVsCarrier, applied to the flatness
        ''' difference array.
        ''' </summary>
        Public ReadOnly Property FlatDiffVsCarrier(ByVal RxAntenna As Integer, ByVal TxAntenna As Integer) As sMeanMinMax
            Get
                If IsNothing(MyFlatDiffVsCarrier) = False Then
                    If RxAntenna < 0 Or _
                       RxAntenna > MyFlatDiffVsCarrier.GetUpperBound(0) Then Throw New System.Exception("Rx antenna number out of range.")
                    If TxAntenna < 0 Or _
                       TxAntenna > MyFlatDiffVsCarrier.GetUpperBound(1) Then Throw New System.Exception("Tx antenna number out of range.")
                    Return MyFlatDiffVsCarrier(RxAntenna, TxAntenna)
                Else
                    Return Nothing
                End If
            End Get
        End Property

        ''' <summary>
        ''' Same (Rx, Tx) indexing and Nothing rule as FlatVsCarrier, applied to the group delay
        ''' array.
        ''' </summary>
        Public ReadOnly Property GroupDelay(ByVal RxAntenna As Integer, ByVal TxAntenna As Integer) As sMeanMinMax
            Get
                If IsNothing(MyGroupDelay) = False Then
                    If RxAntenna < 0 Or _
                       RxAntenna > MyGroupDelay.GetUpperBound(0) Then Throw New System.Exception("Rx antenna number out of range.")
                    If TxAntenna < 0 Or _
                       TxAntenna > MyGroupDelay.GetUpperBound(1) Then Throw New System.Exception("Tx antenna number out of range.")
                    Return MyGroupDelay(RxAntenna, TxAntenna)
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Structure

    Public Enum eBufferFormat As Integer
        [Double] = 0
        Float = 1
    End Enum
    ''' <summary>
    ''' Selects how ParseKernelOutputs walks the raw output through MW_Debugger. Off (0) skips it,
    ''' while Compact (1) and Verbose (2) pass False and True as the second argument of
    ''' ParseMWArray.
    ''' </summary>
    Public Enum eMATDebugDepth As Integer
        Off
        Compact
        Verbose
    End Enum

#End Region

#Region "Inner members"
    ''' <summary>
    ''' The compiled kernel object. It is Nothing until SwitchKernel(True) succeeds and again after
    ''' SwitchKernel(False). DLLAssembly, DLLFileInfo and RunKernel dereference it and so need the
    ''' kernel loaded.
    ''' </summary>
    Private DSP_Link As MIMOModel.MIMOModelClass

    ''' <summary>
    ''' Load state and last load error, maintained only by SwitchKernel. The error text is cleared
    ''' before each load attempt and kept after a failure until the next attempt.
    ''' </summary>
    Private DLL_LOADED As Boolean
    Private DLL_LOADERROR As String

    ''' <summary>
    ''' Input structure for the current run. CreateInputStructure builds it, RunKernel passes it to
    ''' the kernel, and DisposeMWObjects disposes it and sets it to Nothing at the end of RunDSP.
    ''' </summary>
    Dim MWInput As MathWorks.MATLAB.NET.Arrays.MWStructArray
    ''' <summary>
    ''' The I/Q vectors whose addresses the DLL holds, pinned by GetPtr and freed by DisposeMWObjects.
    ''' </summary>
    Dim PinnedIQ As New System.Collections.Generic.List(Of GCHandle)
    ''' <summary>
    ''' Captured when the kernel loads and not cleared on unload, so it still reports the last
    ''' loaded version after SwitchKernel(False).
    ''' </summary>
    Dim MyKernelVersion As String

    Protected IntProp As stIntProps
    ''' <summary>
    ''' File names only. StoreInputForDebug and StoreOutputForDebug join them to DumpMATFilesPath
    ''' with a backslash, so every run overwrites the same two files.
    ''' </summary>
    Protected InDebugFile As String = "DSPIn.debug"
    Protected OutDebugFile As String = "DSPOut.debug"
    ''' <summary>
    ''' Set by RunKernel, or by RunDSPRoutine when the kernel cannot load, and read afterwards to
    ''' skip output dumping and parsing. It reflects the last run only.
    ''' </summary>
    Protected KernelCrash As Boolean
#End Region

#Region "Accessible members"
    ''' <summary>
    ''' A public field instead of a property: callers set its members in place before RunDSP, and
    ''' the values persist between runs.
    ''' </summary>
    Public Input As stInput

    ''' <summary>
    ''' After a crashed run Output is not parsed again, so its lists still hold the previous run's
    ''' results. Check the return value of RunDSP or DSPValid before reading them.
    ''' </summary>
    Public Output As stOutput
#End Region

#Region "DLL and class info"
    ''' <summary>
    ''' Calling GetType on DSP_Link means this property and DLLFileInfo throw a
    ''' NullReferenceException unless the kernel is loaded.
    ''' </summary>
    Public ReadOnly Property DLLAssembly() As System.Reflection.Assembly
        Get
            Return System.Reflection.Assembly.GetAssembly(DSP_Link.GetType)
        End Get
    End Property

    Public ReadOnly Property DLLFileInfo() As System.IO.FileInfo
        Get
            Return New IO.FileInfo(System.Reflection.Assembly.GetAssembly(DSP_Link.GetType).Location)
        End Get
    End Property
    Public ReadOnly Property KernelLoaded() As Boolean Implements IDSP.KernelLoaded
        Get
            Return DLL_LOADED
        End Get
    End Property
    Public ReadOnly Property KernelLoadError() As String Implements IDSP.KernelLoadError
        Get
            Return DLL_LOADERROR
        End Get

    End Property

    Public ReadOnly Property KernelVersion() As String
        Get
            Return MyKernelVersion
        End Get

    End Property
    ''' <summary>
    ''' Runs one complete measurement and returns True only when the kernel loaded and ran without
    ''' an exception. The steps depend on their order: the input structure and pinned I/Q buffers
    ''' must exist before the kernel starts, output is parsed only after it finishes, and the pins
    ''' are released only after that. A DSPStepInfo event follows each step, so listeners can see
    ''' where a run stopped if an exception escapes.
    ''' </summary>
    Public Function RunDSP(ByVal RunAsThread As Boolean, ByVal I0() As Single, ByVal Q0() As Single) As Boolean Implements IDSP.RunDSP
        Dim retval As Boolean

        ' Clearing DSPValid first means that an exception from any later step leaves the object
        ' marked invalid instead of showing the previous run's status.
        InvalidateAll()
        RaiseEvent DSPStepInfo("Invalidate all")

        CreateKernelInput() : RaiseEvent DSPStepInfo("Load kernel parameters")

        ' Pins I0 and Q0 and passes their addresses to the native DLL. The DLL receives addresses
        ' inside the caller's own arrays, not copies, and the arrays stay pinned until
        ' DisposeMWObjects.
        SetIQInput(I0, Q0) : RaiseEvent DSPStepInfo("Load IQ data")

        StoreInputForDebug() : RaiseEvent DSPStepInfo("Store debug info - IN") ' For PC_DSP Sim 
        ' Asks the DLL for its two output symbol buffer addresses and stores them in Output.BLKPtr
        ' and Output.RLKPtr before the kernel starts.
        SetBLKRLKBufferPtr() : RaiseEvent DSPStepInfo("Store BLK RLK pointer - IN")

        RaiseEvent DSPStepInfo("Kernel START")
        ' Loads the kernel if needed and returns only after it finishes. The result is also copied
        ' into DSPValid.
        retval = RunDSPRoutine(RunAsThread) : RaiseEvent DSPStepInfo("Kernel DONE")

        StoreOutputForDebug() : RaiseEvent DSPStepInfo("Store debug info - OUT")
        ' A crashed run leaves KernelRaw holding the previous output or Nothing, so parsing is
        ' skipped instead of mixing stale data into Output.
        If Me.KernelCrash = False Then ParseKernelOutputs()
        RaiseEvent DSPStepInfo("Parsing output")

        ' Frees the MATLAB input and unpins the I/Q buffers. This step must stay after the kernel
        ' call, because the DLL reads the samples through the pinned addresses.
        DisposeMWObjects() : RaiseEvent DSPStepInfo("Dispose all")
        RaiseEvent DSPStepInfo("Switch kernel off")
        ' With UnloadAlways set, the next run reloads the kernel through SwitchKernel(True) in
        ' RunDSPRoutine. "Switch kernel off" is reported even when the kernel stays loaded or
        ' never loaded.
        If IntProp.UnloadAlways And DSP_Link IsNot Nothing Then SwitchKernel(False)
        RaiseEvent DSPStepInfo("Return")

        Return retval
    End Function


    ''' <summary>
    ''' Wraps CreateInputStructure with a stopwatch and reports the elapsed milliseconds through
    ''' NewTimingInfo. It always returns True, so errors surface only as exceptions.
    ''' </summary>
    Private Function CreateKernelInput() As Boolean
        Dim Caption As String
        Caption = "create kernel input"
        Dim Watch As System.Diagnostics.Stopwatch = System.Diagnostics.Stopwatch.StartNew()

        CreateInputStructure()
        RaiseEvent NewTimingInfo(Caption, CSng(Watch.Elapsed.TotalMilliseconds))
        Return True
    End Function

    ''' <summary>
    ''' When input dumping is on, the old dump is deleted and the current MWInput is written by
    ''' cMatLoadStore.Store. This runs before the kernel, so the dump exists even if the kernel then
    ''' fails.
    ''' </summary>
    Private Function StoreInputForDebug() As Boolean
        If IntProp.DumpMatInFiles And _
       IO.File.Exists(IntProp.DumpMATFilesPath & "\" & InDebugFile) Then IO.File.Delete(IntProp.DumpMATFilesPath & "\" & InDebugFile)
        If IntProp.DumpMatInFiles Then
            MW_2007A.cMatLoadStore.Store(MWInput, IntProp.DumpMATFilesPath & "\" & InDebugFile)
        End If
        Return True
    End Function

    ''' <summary>
    ''' The old output dump is deleted whenever dumping is on, but a new one is written only for a
    ''' run without a crash. After a crash no output file is left, so a stale file cannot be
    ''' mistaken for this run's result.
    ''' </summary>
    Private Function StoreOutputForDebug() As Boolean
        If IntProp.DumpMatOutFiles And _
       IO.File.Exists(IntProp.DumpMATFilesPath & "\" & OutDebugFile) Then IO.File.Delete(IntProp.DumpMATFilesPath & "\" & OutDebugFile)
        If Me.KernelCrash = False And IntProp.DumpMatOutFiles Then
            MW_2007A.cMatLoadStore.Store(Output.KernelRaw, IntProp.DumpMATFilesPath & "\" & OutDebugFile)
        End If
        Return True
    End Function

    ''' <summary>
    ''' Times the whole load-and-run step, including any kernel load. It stores the outcome in
    ''' DSPValid as well as returning it.
    ''' </summary>
    Private Function RunDSPRoutine(ByVal RunAsThread As Boolean) As Boolean
        Dim Caption As String
        Caption = "run kernel"
        Dim Watch As System.Diagnostics.Stopwatch = System.Diagnostics.Stopwatch.StartNew()

        ' The kernel is loaded on demand here; if it is already loaded, nothing happens.
        ' A kernel that does not load is not run, and the run counts as a kernel crash.
        ' Either way this method returns only after the kernel has finished. RunAsThread chooses
        ' the thread and its priority, not whether the caller blocks.
        If Not SwitchKernel(True) Then
            Me.KernelCrash = True
        ElseIf RunAsThread Then
            Dim t As New System.Threading.Thread(AddressOf RunKernel)
            t.Priority = Threading.ThreadPriority.Highest
            t.Start()
            ' The empty loop spins on the calling thread until the worker ends, so the Join that
            ' follows returns at once. The calling thread stays busy for the whole kernel run.
            While t.IsAlive
            End While
            t.Join()
        Else
            RunKernel()
        End If

        Dim ok As Boolean = Not KernelCrash
        IntProp.DSPValid = ok
        RaiseEvent NewTimingInfo(Caption, CSng(Watch.Elapsed.TotalMilliseconds))
        Return ok
    End Function

    ''' <summary>
    ''' Optionally walks the raw output through MW_Debugger, whose NewElement events are re-raised
    ''' as NewMATDebugElement. It then unpacks KernelRaw into Output and reports the time taken.
    ''' </summary>
    Private Function ParseKernelOutputs() As Boolean
        Dim Caption As String = "parse kernel outputs"
        Dim Watch As System.Diagnostics.Stopwatch = System.Diagnostics.Stopwatch.StartNew()

        Select Case DebugDepth
            Case eMATDebugDepth.Off
            Case eMATDebugDepth.Compact : MW_Debugger.ParseMWArray(Output.KernelRaw, False)
            Case eMATDebugDepth.Verbose : MW_Debugger.ParseMWArray(Output.KernelRaw, True)
        End Select
        CreateOutputStructure()
        RaiseEvent NewTimingInfo(Caption, CSng(Watch.Elapsed.TotalMilliseconds))

        Return True
    End Function


    ''' <summary>
    ''' Runs once per RunDSP after the kernel has finished. Every handle in PinnedIQ is freed and
    ''' the list is emptied, so handles left over from a run that threw before this point are also
    ''' released on the next completed run. MWInput.Dispose is called directly, so this needs the
    ''' structure that CreateInputStructure built.
    ''' </summary>
    Private Function DisposeMWObjects() As Boolean
        MathWorks.MATLAB.NET.Arrays.MWStructArray.DisposeArray(MWInput)
        MWInput.Dispose()
        MWInput = Nothing
        For Each Handle As GCHandle In PinnedIQ
            Handle.Free()
        Next
        PinnedIQ.Clear()

        Return True
    End Function

    ''' <summary>
    ''' Worker for both the threaded and the direct path. It switches the working directory to the
    ''' kernel assembly's folder, which changes it for the whole process, then calls the kernel once
    ''' with MWInput. Any exception marks the run as crashed.
    ''' </summary>
    Private Sub RunKernel()
        Dim sa As String()
        ' Prepare the directory
        Dim a As System.Reflection.Assembly = System.Reflection.Assembly.GetAssembly(DSP_Link.GetType)
        Dim fi As New System.IO.FileInfo(a.Location)
        ' Set the working directory
        ChDir(fi.DirectoryName)
        ' The execution
        Try
            ' KernelRaw is assigned only when the call returns, so after an exception it still
            ' holds the previous run's output, or Nothing.
            Me.Output.KernelRaw = DSP_Link.OFDMAMeasKernel(MWInput)
            Me.KernelCrash = False
        Catch ex As Exception
            sa = MW_2007A.Util.HelperFunctions.FormatMatLabError(ex.Message)
            Me.KernelCrash = True
        End Try
    End Sub

    ''' <summary>
    ''' Builds a 1x1 MATLAB structure from Input, one named field per setting, with the names taken
    ''' from InputItemNames. Enumerations are cast to Integer before conversion. MapOfZones and
    ''' MapOfBursts must not be Nothing, because their converters read Length.
    ''' </summary>
    Private Sub CreateInputStructure()
        ' Create the entire parameter structure

        MWInput = New MathWorks.MATLAB.NET.Arrays.MWStructArray(1, 1, New String() {})
        ' Programm control
        MWInput(InputItemNames.DLSubchannelBitmap) = MW_2007A.Convert.Convert.CTStoMW(Input.DLSubchannelBitmap, True, True)
        MWInput(InputItemNames.ULSubchannelBitmap) = MW_2007A.Convert.Convert.CTStoMW(Input.ULSubchannelBitmap, True, True)
        MWInput(InputItemNames.SystemSampleRate) = MW_2007A.Convert.Convert.CTStoMW(Input.SystemSampleRate)
        MWInput(InputItemNames.N_FFT) = MW_2007A.Convert.Convert.CTStoMW(Input.N_FFT, True)
        MWInput(InputItemNames.Nb_Ng) = MW_2007A.Convert.Convert.CTStoMW(Input.Nb_Ng, True)
        MWInput(InputItemNames.IDCell) = MW_2007A.Convert.Convert.CTStoMW(Input.IDCell, True)
        ' In VB, CInt(True) is -1 and CInt(False) is 0, so ExtTriggerOn and
        ' AnalysisDomWindowActive reach the kernel as -1 or 0. The Compensate flags go through
        ' ConvertTo.eBOOL instead, and DiagonalDecoderOn is passed as a Boolean.
        MWInput(InputItemNames.ExtTriggerOn) = MW_2007A.Convert.Convert.CTStoMW(CInt(Input.ExtTriggerOn), True)
        MWInput(InputItemNames.ULControlRegionLength) = MW_2007A.Convert.Convert.CTStoMW(Input.ULControlRegionLength, True)
        MWInput(InputItemNames.PreambleIndex) = MW_2007A.Convert.Convert.CTStoMW(Input.PreambleIndex, True, True)
        MWInput(InputItemNames.ConfigWIMAXStandard) = MW_2007A.Convert.Convert.CTStoMW(Input.ConfigWIMAXStandard, True)
        MWInput(InputItemNames.ConfigCapLenNofSamples) = MW_2007A.Convert.Convert.CTStoMW(Input.ConfigCapLenNofSamples, True)
        MWInput(InputItemNames.ConfigMaxNofRecognisedZones) = MW_2007A.Convert.Convert.CTStoMW(Input.ConfigMaxNofRecognisedZones, True)
        MWInput(InputItemNames.ConfigMaxNofRecognisedBursts) = MW_2007A.Convert.Convert.CTStoMW(Input.ConfigMaxNofRecognisedBursts, True)
        MWInput(InputItemNames.ConfigMaxNofRecognisedSymbols) = MW_2007A.Convert.Convert.CTStoMW(Input.ConfigMaxNofRecognisedSymbols, True)
        MWInput(InputItemNames.AnalysisType) = MW_2007A.Convert.Convert.CTStoMW(CType(Input.AnalysisType, Integer), True)
        MWInput(InputItemNames.NofSubframesToAnalyze) = MW_2007A.Convert.Convert.CTStoMW(Input.NofSubframesToAnalyze, True)
        MWInput(InputItemNames.MinZoneLengthToAnalyze) = MW_2007A.Convert.Convert.CTStoMW(Input.MinZoneLengthToAnalyze, True)
        MWInput(InputItemNames.MaxZoneLengthToAnalyze) = MW_2007A.Convert.Convert.CTStoMW(Input.MaxZoneLengthToAnalyze, True)

        MWInput(InputItemNames.CompensatePhase) = MW_2007A.Convert.Convert.CTStoMW(ConvertTo.eBOOL(Input.CompensatePhase), True)
        MWInput(InputItemNames.CompensateTiming) = MW_2007A.Convert.Convert.CTStoMW(ConvertTo.eBOOL(Input.CompensateTiming), True)
        MWInput(InputItemNames.CompensateGain) = MW_2007A.Convert.Convert.CTStoMW(ConvertTo.eBOOL(Input.CompensateGain), True)

        MWInput(InputItemNames.ChannelEstimationRange) = MW_2007A.Convert.Convert.CTStoMW(CType(Input.ChannelEstimationRange, Integer), True)
        MWInput(InputItemNames.ModulationToAnalyze) = MW_2007A.Convert.Convert.CTStoMW(CType(Input.ModulationToAnalyze, Integer), True)
        MWInput(InputItemNames.ModAnalysisScope) = MW_2007A.Convert.Convert.CTStoMW(Input.ModAnalysisScope, True)
        MWInput(InputItemNames.NofSamplesAddToCoarse) = MW_2007A.Convert.Convert.CTStoMW(Input.NofSamplesAddToCoarse, True)
        MWInput(InputItemNames.FrameNumber) = MW_2007A.Convert.Convert.CTStoMW(Input.FrameNumber, True)
        MWInput(InputItemNames.AnalysisDomType) = MW_2007A.Convert.Convert.CTStoMW(Input.AnalysisDomType, True)
        MWInput(InputItemNames.AnalysisDomWindowActive) = MW_2007A.Convert.Convert.CTStoMW(CInt(Input.AnalysisDomWindowActive), True)
        MWInput(InputItemNames.RSSI_CINRAveragingPar) = MW_2007A.Convert.Convert.CTStoMW(Input.RSSI_CINRAveragingPar)

        MWInput(InputItemNames.PilotSequenceRange) = MW_2007A.Convert.Convert.CTStoMW(Input.PilotSequenceRange, True)

        ' Measurement flags
        MWInput(InputItemNames.InpMeasFlag) = MW_2007A.Convert.Convert.CTStoMW(Input.MeasFlag, True, True)

        ' Carrier frequency
        MWInput(InputItemNames.CarrierFrequency) = MW_2007A.Convert.Convert.CTStoMW(Input.CarrierFrequency)

        ' Antenna matrix
        MWInput(InputItemNames.AntMatrix) = MW_2007A.Convert.Convert.CTStoMW(Input.AntMatrix, True, False)

        ' Diagonal decoder on - Fast hack - at ofdma_phy
        MWInput(InputItemNames.DiagonalDecoderOn) = MW_2007A.Convert.Convert.CTStoMW(Input.DiagonalDecoderOn)

        ' Map of allocated zones 
        MWInput(InputItemNames.MapOfZones) = MapOfZonesToMWTypes(Input.MapOfZones)

        ' map of bursts
        MWInput(InputItemNames.MapOfBursts) = MapOfBurstsToMWTypes(Input.MapOfBursts)

    End Sub

    ''' <summary>
    ''' Changes the process working directory to the kernel folder beside the MIMOModel assembly,
    ''' then registers the I/Q buffers with the native DLL. A failed directory change is rethrown
    ''' with the original as its inner exception, before anything is pinned.
    ''' </summary>
    Private Sub SetIQInput(ByRef I() As Single, ByRef Q() As Single)
        Dim BasePath As String
        BasePath = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetAssembly(GetType(MIMOModel.MIMOModelClass)).Location)
        Dim ShareDLLPath As String = "\MIMOModel_mcr\IEEE802_16a\OFDMA16e\MIMO_Model\Kernel"
        Try
            ChDir(BasePath & ShareDLLPath)
        Catch ex As Exception
            Throw New System.Exception("Changing the directory to the shared DLL did NOT work!", ex)
        End Try
        ' The buffers are described as one row of I.Length columns, and Q's own length is not
        ' passed. For example, 20000 samples give NofRows 1 and NofCols 20000. Each GetPtr call
        ' adds a pinned handle to PinnedIQ.
        DspSwIfcSetInpSampleBufferRecord(GetPtr(I), GetPtr(Q), 1, I.Length)
    End Sub

    Private Sub SetBLKRLKBufferPtr()

        ' Each call writes an address into the IntPtr field passed by reference. Nothing in this
        ' class allocates or frees the memory those addresses point to.
        cDSP.DspSwIfcGetOutOFDMA_SymbolsBLK(Output.BLKPtr)
        cDSP.DspSwIfcGetOutOFDMA_SymbolsRLK(Output.RLKPtr)

    End Sub

    ''' <summary>
    ''' Each output field is read in its own Try. A missing or malformed field leaves only that
    ''' member as Nothing, and its derived count at 0, while the others are still parsed. Resetting
    ''' to Nothing in each Catch keeps values from a previous run from surviving. Order matters:
    ''' Derived.FFTSize is set from EVMVsCarrierOverall before the flatness, group delay and channel
    ''' response readers use it as a size.
    ''' </summary>
    Private Sub CreateOutputStructure()
        Dim ID As String
        ' ----------------------------
        ' Evaluating subframe results
        ' ----------------------------
        ID = OutputItemNames.SubFrameResultList
        Try
            Output.MySubFrameResultList = StructureElements.ReadSubFrameResultList( _
            Output.KernelRaw.GetField(ID))
            ' Subframes, and Zones and Bursts below, are the lengths of the parsed lists. Each is
            ' 0 exactly when its list is Nothing, since a Nothing result makes Length throw into
            ' the Catch.
            Output.Derived.Subframes = Output.MySubFrameResultList.Length
        Catch ex As Exception
            Output.MySubFrameResultList = Nothing
            Output.Derived.Subframes = 0
        End Try
        ID = OutputItemNames.SubFrameResultListRx
        Try
            ' The Rx list is shaped with NofLatestAnaSubFrames from the kernel output and the
            ' preset Derived.RxAntennas. A throw while reading that count also lands in this
            ' Catch.
            Output.MySubFrameResultListRx = StructureElements.ReadSubFrameResultListRx( _
            Output.KernelRaw.GetField(ID), _
            Output.NofLatestAnaSubFrames, _
            Output.Derived.RxAntennas)
        Catch ex As Exception
            Output.MySubFrameResultListRx = Nothing
        End Try

        ' ------------------------
        ' Evaluating zone results
        ' ------------------------
        ID = OutputItemNames.ZoneResultList
        Try
            Output.MyZoneResultList = StructureElements.ReadZoneResultList( _
            Output.KernelRaw.GetField(ID))
            Output.Derived.Zones = Output.MyZoneResultList.Length

        Catch ex As Exception
            Output.MyZoneResultList = Nothing
            Output.Derived.Zones = 0
        End Try
        ID = OutputItemNames.ZoneResultListRx
        Try
            Output.MyZoneResultListRx = StructureElements.ReadZoneResultListRx( _
            Output.KernelRaw.GetField(ID), Output.Derived.RxAntennas)
        Catch ex As Exception
            Output.MyZoneResultListRx = Nothing
        End Try

        ID = OutputItemNames.ZoneResultListTx
        Try
            ' Unlike the Rx zone reader, the Tx reader also receives NofLatestAnaZones from the
            ' kernel output.
            Output.MyZoneResultListTx = StructureElements.ReadZoneResultListTx( _
            Output.KernelRaw.GetField(ID), Output.NofLatestAnaZones, Output.Derived.TxAntennas)
        Catch ex As Exception
            Output.MyZoneResultListTx = Nothing
        End Try

        ID = OutputItemNames.BurstResultList
        Try
            Output.MyBurstResultList = StructureElements.ReadBurstResultList( _
            Output.KernelRaw.GetField(ID))
            Output.Derived.Bursts = Output.MyBurstResultList.Length
        Catch ex As Exception
            Output.MyBurstResultList = Nothing
            Output.Derived.Bursts = 0
        End Try
        ID = OutputItemNames.BurstResultListRx
        Try
            Output.MyBurstResultListRx = StructureElements.ReadBurstResultListRx( _
            Output.KernelRaw.GetField(ID), Output.Derived.RxAntennas)
        Catch ex As Exception
            Output.MyBurstResultListRx = Nothing
        End Try


        ' ReadIntVector fills CarrierMapping by reference. On failure the field is reset, so no
        ' mapping from an earlier run remains.
        ID = OutputItemNames.CarrierMapping
        Try
            MWSpecialConverters.ReadIntVector(Output.KernelRaw.GetField(ID), Output.CarrierMapping)
        Catch ex As Exception
            Output.CarrierMapping = Nothing
        End Try

        ID = OutputItemNames.PilotMapping
        Try
            MWSpecialConverters.ReadIntVector(Output.KernelRaw.GetField(ID), Output.PilotMapping)
        Catch ex As Exception
            Output.PilotMapping = Nothing
        End Try

        'Result
        ID = OutputItemNames.EVMVsCarrierOverall
        Try
            MWSpecialConverters.ReadMeanMinMax( _
            Output.KernelRaw.GetField(ID), Output.EVMVsCarrierOverall, _
            Output.Derived.RxAntennas)
            ' FFTSize is the length of the first antenna's Mean vector, so 1024 carrier values
            ' give 1024. If the read fails or the array is empty, indexing element 0 throws and
            ' FFTSize falls back to 0. That 0 is then passed to the readers below as the carrier
            ' count.
            Output.Derived.FFTSize = Output.EVMVsCarrierOverall(0).Mean.Length
        Catch ex As Exception
            Output.EVMVsCarrierOverall = Nothing
            Output.Derived.FFTSize = 0
        End Try
        ID = OutputItemNames.EVMVsSymbolOverall
        Try
            MWSpecialConverters.ReadMeanMinMax( _
            Output.KernelRaw.GetField(ID), Output.EVMVsSymbolOverall, _
            Output.Derived.RxAntennas)
        Catch ex As Exception
            Output.EVMVsSymbolOverall = Nothing
        End Try
        ID = OutputItemNames.IQGainImbalVsSubband
        Try
            MWSpecialConverters.ReadMeanMinMax( _
            Output.KernelRaw.GetField(ID), Output.IQGainImbalVsSubband)
        Catch ex As Exception
            Output.IQGainImbalVsSubband = Nothing
        End Try
        ID = OutputItemNames.IQQuadErrorVsSubband
        Try
            MWSpecialConverters.ReadMeanMinMax( _
            Output.KernelRaw.GetField(ID), Output.IQQuadErrorVsSubband)
        Catch ex As Exception
            Output.IQQuadErrorVsSubband = Nothing
        End Try
        ID = OutputItemNames.FlatVsCarrier
        Try
            ' The Tx count, Rx count and FFTSize passed here size the two-dimensional array that
            ' FlatVsCarrier later indexes as (Rx, Tx).
            MWSpecialConverters.ReadMeanMinMax( _
            Output.KernelRaw.GetField(ID), Output.MyFlatVsCarrier, _
            Output.Derived.TxAntennas, Output.Derived.RxAntennas, Output.Derived.FFTSize)


        Catch ex As Exception
            Output.MyFlatVsCarrier = Nothing
        End Try
        ID = OutputItemNames.FlatDiffVsCarrier
        Try
            MWSpecialConverters.ReadMeanMinMax( _
            Output.KernelRaw.GetField(ID), Output.MyFlatDiffVsCarrier, _
            Output.Derived.TxAntennas, Output.Derived.RxAntennas, Output.Derived.FFTSize)
        Catch ex As Exception
            Output.MyFlatDiffVsCarrier = Nothing
        End Try
        ID = OutputItemNames.GroupDelay
        Try
            MWSpecialConverters.ReadMeanMinMax( _
            Output.KernelRaw.GetField(ID), Output.MyGroupDelay, _
            Output.Derived.TxAntennas, Output.Derived.RxAntennas, Output.Derived.FFTSize)
        Catch ex As Exception
            Output.MyGroupDelay = Nothing
        End Try
        ID = OutputItemNames.ChannelImpulseResponse
        Try
            MWSpecialConverters.ReadMeanMinMax( _
            Output.KernelRaw.GetField(ID), Output.ChannelImpulseResponse, _
            Output.Derived.TxAntennas, Output.Derived.RxAntennas, Output.Derived.FFTSize)

        Catch ex As Exception
            Output.ChannelImpulseResponse = Nothing
        End Try
        ID = OutputItemNames.ChannelFrequencyResponse
        Try
            MWSpecialConverters.ReadMeanMinMax( _
            Output.KernelRaw.GetField(ID), Output.ChannelFrequencyResponse, _
            Output.Derived.TxAntennas, Output.Derived.RxAntennas, Output.Derived.FFTSize)

        Catch ex As Exception
            Output.ChannelFrequencyResponse = Nothing
        End Try

        ' The RSSI and CINR statistics use a ReadMeanMinMax overload that takes no counts and
        ' fills a plain Single array.
        ID = OutputItemNames.RSSIMean
        Try
            MWSpecialConverters.ReadMeanMinMax(
                Output.KernelRaw.GetField(ID), Output.RSSIMean)
        Catch ex As Exception
            Output.RSSIMean = Nothing
        End Try
        ID = OutputItemNames.RSSIStdDev
        Try
            MWSpecialConverters.ReadMeanMinMax(
                Output.KernelRaw.GetField(ID), Output.RSSIStdDev)
        Catch ex As Exception
            Output.RSSIStdDev = Nothing
        End Try

        ID = OutputItemNames.CINRMean
        Try
            MWSpecialConverters.ReadMeanMinMax(
                Output.KernelRaw.GetField(ID), Output.CINRMean)
        Catch ex As Exception
            Output.CINRMean = Nothing
        End Try
        ID = OutputItemNames.CINRStdDev
        Try
            MWSpecialConverters.ReadMeanMinMax(
                Output.KernelRaw.GetField(ID), Output.CINRStdDev)
        Catch ex As Exception
            Output.CINRStdDev = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Flattens the zone list into a Zones.Length by 12 numeric matrix for the kernel, one row per
    ''' zone in a fixed column order. MATLAB indexing is one based, so row i holds Zones(i - 1):
    ''' three zones give a 3 x 12 matrix whose row 1 comes from Zones(0). Every value is converted
    ''' to Double, and AnalyzeThisZone goes through ConvertTo.eBOOL first. An empty array gives a 0
    ''' x 12 matrix, while Nothing throws on Length.
    ''' </summary>
    Friend Function MapOfZonesToMWTypes(ByRef Zones() As sZoneDefinition) As MathWorks.MATLAB.NET.Arrays.MWNumericArray
        Dim MapOfZones As MathWorks.MATLAB.NET.Arrays.MWNumericArray
        Dim i As Integer
        ' 12 * N_zones
        MapOfZones = New MathWorks.MATLAB.NET.Arrays.MWNumericArray(New Integer() {Zones.Length, 12})
        ' Reordering these columns changes the meaning of every later column for the receiving
        ' kernel.
        For i = 1 To Zones.Length
            MapOfZones(i, 1) = New MathWorks.MATLAB.NET.Arrays.MWNumericArray(CDbl(Zones(i - 1).RsZoneID))
            MapOfZones(i, 2) = New MathWorks.MATLAB.NET.Arrays.MWNumericArray(CDbl(ConvertTo.eBOOL(Zones(i - 1).AnalyzeThisZone)))
            MapOfZones(i, 3) = New MathWorks.MATLAB.NET.Arrays.MWNumericArray(CDbl(Zones(i - 1).OFDMAZoneType))
            MapOfZones(i, 4) = New MathWorks.MATLAB.NET.Arrays.MWNumericArray(CDbl(Zones(i - 1).SegmentNo))
            MapOfZones(i, 5) = New MathWorks.MATLAB.NET.Arrays.MWNumericArray(CDbl(Zones(i - 1).ZoneStart))
            MapOfZones(i, 6) = New MathWorks.MATLAB.NET.Arrays.MWNumericArray(CDbl(Zones(i - 1).ZoneLength))
            MapOfZones(i, 7) = New MathWorks.MATLAB.NET.Arrays.MWNumericArray(CDbl(Zones(i - 1).Permutation))
            MapOfZones(i, 8) = New MathWorks.MATLAB.NET.Arrays.MWNumericArray(CDbl(Zones(i - 1).PermBase))
            MapOfZones(i, 9) = New MathWorks.MATLAB.NET.Arrays.MWNumericArray(CDbl(Zones(i - 1).PRBS_ID))
            MapOfZones(i, 10) = New MathWorks.MATLAB.NET.Arrays.MWNumericArray(CDbl(Zones(i - 1).IdxMapBursts))
            MapOfZones(i, 11) = New MathWorks.MATLAB.NET.Arrays.MWNumericArray(CDbl(Zones(i - 1).NofBursts))
            MapOfZones(i, 12) = New MathWorks.MATLAB.NET.Arrays.MWNumericArray(CDbl(Zones(i - 1).NofTxAntennas))
        Next
        Return MapOfZones
    End Function

    ''' <summary>
    ''' Uses the same scheme for bursts with 15 columns: row i comes from Bursts(i - 1), so two
    ''' bursts give a 2 x 15 matrix. An empty array yields a 0 x 15 matrix and no iterations, while
    ''' Nothing throws on Length.
    ''' </summary>
    Friend Function MapOfBurstsToMWTypes(ByRef Bursts() As sBurstDefinition) As MathWorks.MATLAB.NET.Arrays.MWNumericArray
        Dim MapOfBursts As MathWorks.MATLAB.NET.Arrays.MWNumericArray
        Dim i As Integer
        MapOfBursts = New MathWorks.MATLAB.NET.Arrays.MWNumericArray(New Integer() {Bursts.Length, 15})
        For i = 1 To Bursts.Length
            MapOfBursts(i, 1) = New MathWorks.MATLAB.NET.Arrays.MWNumericArray(CDbl(Bursts(i - 1).RsBurstID))
            MapOfBursts(i, 2) = New MathWorks.MATLAB.NET.Arrays.MWNumericArray(CDbl(Bursts(i - 1).RsZoneID))
            MapOfBursts(i, 3) = New MathWorks.MATLAB.NET.Arrays.MWNumericArray(CDbl(Bursts(i - 1).SegmentNo))
            MapOfBursts(i, 4) = New MathWorks.MATLAB.NET.Arrays.MWNumericArray(CDbl(Bursts(i - 1).RectSymbolOffset))
            MapOfBursts(i, 5) = New MathWorks.MATLAB.NET.Arrays.MWNumericArray(CDbl(Bursts(i - 1).RectSubchOffset))
            MapOfBursts(i, 6) = New MathWorks.MATLAB.NET.Arrays.MWNumericArray(CDbl(Bursts(i - 1).RectOffsetInside))
            MapOfBursts(i, 7) = New MathWorks.MATLAB.NET.Arrays.MWNumericArray(CDbl(Bursts(i - 1).RectNofSymbols))
            MapOfBursts(i, 8) = New MathWorks.MATLAB.NET.Arrays.MWNumericArray(CDbl(Bursts(i - 1).RectNofOFDMASlots))

            ' BoostingParameterdB is passed to the MWNumericArray constructor as it is, without
            ' the CDbl the other columns use.
            MapOfBursts(i, 9) = New MathWorks.MATLAB.NET.Arrays.MWNumericArray(Bursts(i - 1).BoostingParameterdB)
            MapOfBursts(i, 10) = New MathWorks.MATLAB.NET.Arrays.MWNumericArray(CDbl(Bursts(i - 1).ModulationOfLayer1))
            MapOfBursts(i, 11) = New MathWorks.MATLAB.NET.Arrays.MWNumericArray(CDbl(Bursts(i - 1).ModulationOfLayer2))
            MapOfBursts(i, 12) = New MathWorks.MATLAB.NET.Arrays.MWNumericArray(CDbl(Bursts(i - 1).ModulationOfLayer3))
            MapOfBursts(i, 13) = New MathWorks.MATLAB.NET.Arrays.MWNumericArray(CDbl(Bursts(i - 1).ModulationOfLayer4))
            MapOfBursts(i, 14) = New MathWorks.MATLAB.NET.Arrays.MWNumericArray(CDbl(Bursts(i - 1).BurstTypeSignalling))
            MapOfBursts(i, 15) = New MathWorks.MATLAB.NET.Arrays.MWNumericArray(CDbl(Bursts(i - 1).STCMode))

        Next
        Return MapOfBursts
    End Function

    ' API function load samples I/Q into dll Sampleinterface
    Declare Ansi Sub DspSwIfcSetInpSampleBufferRecord Lib "DspSwIfc.dll" ( _
    ByVal I As System.IntPtr, ByVal Q As System.IntPtr, _
    ByVal NofRows As Integer, ByVal NofCols As Integer)

    ''' <summary>
    ''' Declare Ansi binds these subs to exports of DspSwIfc.dll. Each of these two fills the ByRef
    ''' IntPtr with an address.
    ''' </summary>
    Declare Ansi Sub DspSwIfcGetOutOFDMA_SymbolsRLK Lib "DspSwIfc.dll" ( _
    ByRef PointAdr As System.IntPtr)

    Declare Ansi Sub DspSwIfcGetOutOFDMA_SymbolsBLK Lib "DspSwIfc.dll" ( _
    ByRef PointAdr As System.IntPtr)

    ''' <summary>
    ''' Always throws, wrapping ex as the inner exception under a message that names PropName.
    ''' </summary>
    Private Sub AppendResGenError(ByVal PropName As String, ByRef ex As Exception)
        Throw New System.Exception("Reading property " & PropName & " caused an exception.", ex)
    End Sub
#End Region

#Region "Public interface functions"
    ''' <summary>
    ''' Loads or unloads the kernel and returns whether the requested state was reached. A load
    ''' happens only when the kernel is not already loaded: it creates the kernel object,
    ''' initialises the MATLAB runtime, and reads the kernel version. Any exception leaves the
    ''' kernel unloaded, with its message in KernelLoadError. For example, a failing
    ''' SwitchKernel(True) leaves DLL_LOADED False, and False = True yields False.
    ''' </summary>
    Public Function SwitchKernel(ByVal State As Boolean) As Boolean Implements IDSP.SwitchKernel
        Dim sa As String() = {""}
        If State Then
            If Me.DLL_LOADED = False Then
                Me.DLL_LOADERROR = ""
                Try
                    DSP_Link = New MIMOModel.MIMOModelClass
                    MathWorks.MATLAB.NET.Utility.MWMCR.InitializeApplication(sa)
                    MyKernelVersion = DSP_Link.GetKernelVersion.ToString
                    Me.DLL_LOADED = True
                Catch ex As Exception
                    Me.DLL_LOADED = False
                    Me.DLL_LOADERROR = ex.Message
                End Try
            End If
        Else
            ' Unloading has no loaded check, so DSP_Link.Dispose throws when the kernel was never
            ' loaded; RunDSP tests DSP_Link before calling this.
            DSP_Link.Dispose()
            DSP_Link = Nothing

            ' The MATLAB runtime is shut down along with the kernel object. DLL_LOADED is cleared,
            ' so the next SwitchKernel(True) goes through the full load again.
            MathWorks.MATLAB.NET.Utility.MWMCR.TerminateApplication()
            Me.DLL_LOADED = False
        End If
        Return Me.DLL_LOADED = State
    End Function

    ''' <summary>
    ''' Only DSPValid is reset here. Output keeps its previous contents until CreateOutputStructure
    ''' overwrites them.
    ''' </summary>
    Friend Sub InvalidateAll()
        Me.IntProp.DSPValid = False
    End Sub
    ''' <summary>
    ''' Forwards each element that MW_Debugger reports during ParseMWArray to this class's own
    ''' listeners.
    ''' </summary>
    Private Sub MW_Debugger_NewElement(ByVal Text As String) Handles MW_Debugger.NewElement
        RaiseEvent NewMATDebugElement(Text)
    End Sub
    ''' <summary>
    ''' Pins the array so the garbage collector cannot move it while the native DLL holds its
    ''' address. It records the handle for DisposeMWObjects to free and returns the address of
    ''' element 0.
    ''' </summary>
    Private Function GetPtr(ByRef Vector() As Single) As IntPtr
        PinnedIQ.Add(GCHandle.Alloc(Vector, GCHandleType.Pinned))
        Return Runtime.InteropServices.Marshal.UnsafeAddrOfPinnedArrayElement(Vector, 0)
    End Function
    ''' <summary>
    ''' Double overload with the same pinning and the same handle bookkeeping.
    ''' </summary>
    Private Function GetPtr(ByRef Vector() As Double) As IntPtr
        PinnedIQ.Add(GCHandle.Alloc(Vector, GCHandleType.Pinned))
        Return Runtime.InteropServices.Marshal.UnsafeAddrOfPinnedArrayElement(Vector, 0)
    End Function

    ''' <summary>
    ''' WithEvents lets MW_Debugger_NewElement handle the NewElement event. The instance is created
    ''' with the object and reused for every run.
    ''' </summary>
    Protected WithEvents MW_Debugger As New MW_2007A.cMW_Util
#End Region

#Region "Public properties"
    ''' <summary>
    ''' True only after a run in which the kernel loaded and returned without an exception. It is
    ''' cleared at the start of each RunDSP.
    ''' </summary>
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

    ''' <summary>
    ''' ParseKernelOutputs reads this on each run, so a change takes effect on the next RunDSP.
    ''' </summary>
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
    ''' This switch and the next decide whether StoreInputForDebug and StoreOutputForDebug write
    ''' their dumps into DumpMATFilesPath.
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

    ''' <summary>
    ''' When True, RunDSP unloads the kernel and the MATLAB runtime after every run, and the next
    ''' run loads them again.
    ''' </summary>
    Public Property UnloadAlways() As Boolean
        Get
            Return IntProp.UnloadAlways
        End Get
        Set(ByVal Value As Boolean)
            IntProp.UnloadAlways = Value
        End Set
    End Property
#End Region

#Region "Events"
    ''' <summary>
    ''' Raised with a caption and the elapsed milliseconds by CreateKernelInput, RunDSPRoutine and
    ''' ParseKernelOutputs.
    ''' </summary>
    Public Event NewTimingInfo(ByVal text As String, ByVal TimeInMS As Single)
    Public Event NewMATDebugElement(ByVal text As String)
    Public Event NewMemoryInfo(ByVal text As String, ByVal Size As Integer)
    ''' <summary>
    ''' Raised on the thread that called RunDSP, between its steps, with a short text naming the
    ''' step just completed or about to start.
    ''' </summary>
    Public Event DSPStepInfo(ByVal CurrentStep As String)
#End Region

End Class
