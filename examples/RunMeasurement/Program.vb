Imports DSPInterface

''' <summary>
''' Does the loading application's part: fills the input, hands the I/Q samples of the file named on
''' the command line ("I Q" a line) to the kernel and prints the results.
''' </summary>
Module Program
    Function Main(ByVal Args() As String) As Integer
        If Args.Length <> 1 Then
            Console.WriteLine("usage: RunMeasurement <I/Q file>")
            Return 2
        End If
        Dim I As New List(Of Single), Q As New List(Of Single)
        For Each Line As String In IO.File.ReadAllLines(Args(0))
            Dim Pair() As String = Line.Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
            If Pair.Length = 2 Then
                I.Add(Single.Parse(Pair(0), Globalization.CultureInfo.InvariantCulture))
                Q.Add(Single.Parse(Pair(1), Globalization.CultureInfo.InvariantCulture))
            End If
        Next

        Dim DSP As New cDSP
        DSP_Kernel.DSP = DSP
        DSP.Input = New cDSP.stInput(0)
        DSP.Input.SystemSampleRate = 11200000.0
        DSP.Input.N_FFT = 1024
        DSP.Input.Nb_Ng = 8
        DSP.Input.NofSubframesToAnalyze = 3
        DSP.Input.MapOfZones = New sZoneDefinition() {New sZoneDefinition(1, True, eZoneType.DL_PUSC, 0, 0, 1, 0, 0, 0, 1, 1, 1)}
        DSP.Input.MapOfBursts = New sBurstDefinition() {New sBurstDefinition(1, 1, 0, 0, 0, 0, 1, 10, 0, eModulation.QPSK1_2, 0, 0, 0, eBurstType.Payload, eSTCMOde.Off)}

        If Not DSP.SwitchKernel(True) Then
            Console.WriteLine("Kernel not loaded: " & DSP.KernelLoadError)
            Return 1
        End If
        Console.WriteLine("Kernel version: " & DSP.KernelVersion)
        Console.WriteLine("Samples: " & I.Count & ", run valid: " & DSP.RunDSP(False, I.ToArray, Q.ToArray))
        With DSP.Output
            Console.WriteLine("Error code: " & .ErrorCode.ToString)
            Console.WriteLine("Subframes " & .NofLatestAnaSubFrames & ", zones " & .NofLatestAnaZones & ", bursts " & .NofLatestAnaBursts)
            For k As Integer = 0 To .NofLatestAnaSubFrames - 1
                Console.WriteLine("Subframe " & k & ": samples " & .SubFrameResultList(k).SubFrameStartSample & " to " & .SubFrameResultList(k).SubFrameEndSample & _
                                  ", subframe power " & .SubFrameResultListRx(0, k).TDPowerSubframe.ToString("0.00") & " dB")
            Next
            For k As Integer = 0 To .NofLatestAnaZones - 1
                Console.WriteLine("Zone " & .ZoneResultList(k).RsZoneID & ": samples " & .ZoneResultList(k).ZoneStartSample & " to " & .ZoneResultList(k).ZoneEndSample & _
                                  ", EVM " & .ZoneResultListRx(0, k).EVMAllCarriers.ToString("0.00") & " %")
            Next
            For k As Integer = 0 To .NofLatestAnaBursts - 1
                Console.WriteLine("Burst " & .BurstResultList(k).RsBurstID & " of zone " & .BurstResultList(k).RsZoneID & ": " & .BurstResultListRx(0, k).eModulation.ToString & _
                                  ", data power " & .BurstResultListRx(0, k).fBurstPowerData.ToString("0.00") & " dB")
            Next
            Console.WriteLine("RSSI: " & .RSSIMean(0).ToString("0.00") & " dB")
        End With
        DSP.SwitchKernel(False)
        Return 0
    End Function
End Module
