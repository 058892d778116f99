Imports DSPInterface
Imports Xunit

' The kernel path changes the process's working directory and shares the runtime stand-in.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class cDSPTests
    Private I() As Single, Q() As Single

    ''' <summary>A cDSP set up as the loading application does, with two zones and three bursts.</summary>
    Private Function NewDSP(Optional ByVal N_FFT As Integer = 512) As cDSP
        Dim DSP As New cDSP
        DSP_Kernel.DSP = DSP
        DSP.Input = New cDSP.stInput(0)
        DSP.Input.N_FFT = N_FFT
        DSP.Input.Nb_Ng = 8
        DSP.Input.NofSubframesToAnalyze = 4
        DSP.Input.MapOfZones = New sZoneDefinition() {
            New sZoneDefinition(1, True, EnumDefs.eZoneType.DL_PUSC, 0, 0, 1, 0, 0, 0, 1, 1, 1),
            New sZoneDefinition(2, False, EnumDefs.eZoneType.DL_PUSC, 1, 1, 2, 0, 0, 0, 2, 2, 2)}
        DSP.Input.MapOfBursts = New sBurstDefinition() {
            New sBurstDefinition(10, 1, 0, 0, 0, 0, 1, 5, 0, EnumDefs.eModulation.QPSK1_2, 0, 0, 0, EnumDefs.eBurstType.FCH, EnumDefs.eSTCMOde.Off),
            New sBurstDefinition(20, 2, 1, 0, 0, 0, 1, 6, 3, EnumDefs.eModulation.QAM16_3_4, 0, 0, 0, EnumDefs.eBurstType.Payload, EnumDefs.eSTCMOde.MatrixA),
            New sBurstDefinition(30, 2, 1, 0, 0, 0, 1, 7, 0, EnumDefs.eModulation.QAM64_2_3, 0, 0, 0, EnumDefs.eBurstType.Payload, EnumDefs.eSTCMOde.MatrixA)}
        ReDim I(1999) : ReDim Q(1999)
        For k As Integer = 0 To 1999
            I(k) = CSng(2 * Math.Cos(k / 10.0))
            Q(k) = CSng(2 * Math.Sin(k / 10.0))
        Next
        DSP.SwitchKernel(True)
        Return DSP
    End Function

    <Fact>
    Public Sub SwitchKernel_LoadsAndUnloads()
        Dim DSP As cDSP = NewDSP()
        Assert.True(DSP.SwitchKernel(False))
        Assert.False(DSP.KernelLoaded)
        Assert.True(DSP.SwitchKernel(True))
        Assert.True(DSP.KernelLoaded)
        Assert.Equal("", DSP.KernelLoadError)
        Assert.False(String.IsNullOrEmpty(DSP.KernelVersion))
        Assert.Equal("MIMOModel", DSP.DLLAssembly.GetName.Name)
        Assert.True(DSP.DLLFileInfo.Exists)
    End Sub

    <Fact>
    Public Sub RunDSP_MeasuresAndOutputHoldsTheResults()
        Dim DSP As cDSP = NewDSP()
        Dim Steps As New List(Of String)
        AddHandler DSP.DSPStepInfo, Sub(S) Steps.Add(S)
        Assert.True(DSP.RunDSP(True, I, Q))
        Assert.True(DSP.DSPValid)
        Assert.Equal("Return", Steps.Last)
        Assert.Contains("Kernel DONE", Steps)

        With DSP.Output
            Assert.Equal(0, CInt(.ErrorCode))
            Assert.Equal(4, .NofLatestAnaSubFrames)
            Assert.Equal(2, .NofLatestAnaZones)
            Assert.Equal(3, .NofLatestAnaBursts)
            Assert.Equal(500, DSP.Output(1).SubFrameStartSample)
            Assert.Equal(10 * Math.Log10(4), .SubFrameResultListRx(0, 3).TDPowerSubframe, 3)
            Assert.Equal(2, .ZoneResultList(1).RsZoneID)
            Assert.False(.ZoneResultList(1).Analyzed)
            Assert.Equal(576, .ZoneResultList(1).ZoneStartSample)
            Assert.Equal(30, .BurstResultList(2).RsBurstID)
            Assert.Equal(EnumDefs.eSTCMOde.MatrixA, .BurstResultList(1).STC_MODE)
            Assert.Equal(EnumDefs.eModulation.QAM64_2_3, .BurstResultListRx(0, 2).eModulation)
            Assert.Equal(1, .RxAntennas)
            Assert.Equal(2, .TxAntennas)
            Assert.Equal(512, .FFTSize)
            Assert.NotNull(.ZoneResultListTx(1, 1))
            Assert.Equal(512, .EVMVsCarrierOverall(0).Mean.Length)
            Assert.Equal(512, .FlatVsCarrier(0, 1).Mean.Length)
            Assert.Equal(512, .GroupDelay(0, 0).Max.Length)
            Assert.Equal(512, .FlatDiffVsCarrier(0, 0).Min.Length)
            Assert.Equal(512, .ChannelFrequencyResponse(0, 0).Mean.Length)
            Assert.Equal(512, .ChannelImpulseResponse(0, 0).Mean.Length)
            Assert.Equal(4, .IQGainImbalVsSubband.Mean.Length)
            Assert.Equal(512, .CarrierMapping.Length)
            Assert.Equal(512, .PilotMapping.Length)
            Assert.Equal(10 * Math.Log10(4), .RSSIMean(0), 3)
            Assert.Single(.CINRMean)
            Assert.NotEqual(IntPtr.Zero, .BLKPtr)
            Assert.NotEqual(IntPtr.Zero, .RLKPtr)
        End With
    End Sub

    <Fact>
    Public Sub Output_IndexOutOfRangeThrowsThePropertysError()
        Dim DSP As cDSP = NewDSP()
        Assert.True(DSP.RunDSP(False, I, Q))
        Assert.Equal("Subframe number out of range.", Assert.Throws(Of Exception)(Function() DSP.Output(4)).Message)
        Assert.Equal("Subframe number out of range.", Assert.Throws(Of Exception)(Function() DSP.Output.SubFrameResultListRx(0, 4)).Message)
        Assert.Equal("Rx antenna number out of range.", Assert.Throws(Of Exception)(Function() DSP.Output.ZoneResultListRx(1, 0)).Message)
        Assert.Equal("Tx antenna number out of range.", Assert.Throws(Of Exception)(Function() DSP.Output.ZoneResultListTx(2, 0)).Message)
        Assert.Equal("Burst number out of range.", Assert.Throws(Of Exception)(Function() DSP.Output.BurstResultList(3)).Message)
        Assert.Equal("Zone number out of range.", Assert.Throws(Of Exception)(Function() DSP.Output.ZoneResultList(-1)).Message)
    End Sub

    <Fact>
    Public Sub RunDSP_ShowsKernelErrorsAndExceptions()
        Dim DSP As cDSP = NewDSP(100)
        Assert.True(DSP.RunDSP(False, I, Q))
        Assert.Equal(E_RS16.ECode.E_RS16_OFDMA_P_N_FFT, DSP.Output.ErrorCode)

        DSP = NewDSP()
        DSP.Input.MapOfZones(1).NofBursts = 3
        Assert.False(DSP.RunDSP(False, I, Q))
        Assert.False(DSP.DSPValid)
    End Sub

    <Fact>
    Public Sub RunDSP_FailsWithoutRunningAKernelThatDidNotLoad()
        ' A file where the runtime lays out the component folder stops the kernel's first load, which
        ' a new application domain over a copy of the assemblies repeats.
        Dim Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "DSPInterfaceNoKernel")
        IO.Directory.CreateDirectory(IO.Path.Combine(Folder, "MIMOModel_mcr", "IEEE802_16a", "OFDMA16e", "MIMO_Model", "Kernel"))
        For Each File As String In IO.Directory.GetFiles(AppDomain.CurrentDomain.BaseDirectory)
            IO.File.Copy(File, IO.Path.Combine(Folder, IO.Path.GetFileName(File)), True)
        Next
        IO.File.WriteAllText(IO.Path.Combine(Folder, "MIMOModel_mcr", "MIMOModel"), "")
        Dim Domain As AppDomain = AppDomain.CreateDomain("NoKernel", Nothing, New AppDomainSetup With {.ApplicationBase = Folder})
        Domain.DoCallBack(AddressOf RunWithoutKernel)
        Assert.Equal("False False False", Domain.GetData("Result"))
        AppDomain.Unload(Domain)
    End Sub

    Private Shared Sub RunWithoutKernel()
        Dim Test As New cDSPTests
        Dim DSP As cDSP = Test.NewDSP()
        DSP.UnloadAlways = True
        AppDomain.CurrentDomain.SetData("Result", DSP.KernelLoaded & " " & DSP.RunDSP(False, Test.I, Test.Q) & " " & DSP.DSPValid)
    End Sub

    <Fact>
    Public Sub DebugDepth_TracesTheKernelOutput()
        Dim DSP As cDSP = NewDSP()
        Dim Lines As New List(Of String)
        AddHandler DSP.NewMATDebugElement, Sub(Text) Lines.Add(Text)
        DSP.DebugDepth = cDSP.eMATDebugDepth.Compact
        DSP.RunDSP(False, I, Q)
        Assert.Contains("    > OutOFDMA_ErrorCode", Lines)
        Dim Compact As Integer = Lines.Count
        Lines.Clear()
        DSP.DebugDepth = cDSP.eMATDebugDepth.Verbose
        DSP.RunDSP(False, I, Q)
        Assert.Contains("      <0>", Lines)
        Assert.True(Lines.Count > Compact)
    End Sub

    <Fact>
    Public Sub UnloadAlways_UnloadsAfterEachRun()
        Dim DSP As cDSP = NewDSP()
        DSP.UnloadAlways = True
        Assert.True(DSP.RunDSP(False, I, Q))
        Assert.False(DSP.KernelLoaded)
        Assert.True(DSP.RunDSP(False, I, Q))
        Assert.False(DSP.KernelLoaded)
    End Sub

    <Fact>
    Public Sub DumpMATStructs_WriteTheDebugFiles()
        Dim Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "DSPInterfaceDumps")
        IO.Directory.CreateDirectory(Folder)
        IO.File.WriteAllText(IO.Path.Combine(Folder, "DSPIn.debug"), "earlier dump")
        Dim DSP As cDSP = NewDSP()
        DSP.DumpMATFilesPath = Folder
        DSP.DumpMATInStruct = True
        DSP.DumpMATOutStruct = True
        Assert.True(DSP.RunDSP(False, I, Q))
        Assert.Contains("    > InpN_FFT", IO.File.ReadAllLines(IO.Path.Combine(Folder, "DSPIn.debug")))
        Assert.Contains("    > OutOFDMA_ErrorCode", IO.File.ReadAllLines(IO.Path.Combine(Folder, "DSPOut.debug")))
    End Sub

    <Fact>
    Public Sub RunDSP_RaisesTimingForTheNamedSteps()
        Dim DSP As cDSP = NewDSP()
        Dim Captions As New List(Of String)
        AddHandler DSP.NewTimingInfo, Sub(Text, Ms) Captions.Add(Text)
        DSP.RunDSP(False, I, Q)
        Assert.Equal(New String() {"create kernel input", "run kernel", "parse kernel outputs"}, Captions)
    End Sub
End Class
