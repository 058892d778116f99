''' <summary>
''' Defines the enumerations and value structures that describe modulation, zones, bursts and
''' measurement selections, along with result records for subframes, zones and bursts, split into
''' receive and transmit parts. Each structure is a set of public fields with a constructor that
''' copies every argument into the field of the same name. Callers either fill a structure
''' positionally or start from the all-zero default and set fields one by one. The zone and burst
''' definitions are declared outside the module but use its enum types, and both carry RsZoneID and
''' SegmentNo fields.
''' </summary>
Public Module EnumDefs

    ''' <summary>
    ''' Zero is NOT_RECOGNISED, so any eModulation field left at its structure default reads as
    ''' unrecognised rather than as a real modulation.
    ''' </summary>
    Public Enum eModulation
        NOT_RECOGNISED = 0
        BASE_BPSK = 1
        BASE_QPSK = 2
        BASE_16QAM = 3
        BASE_64QAM = 4
        ''' <summary>
        ''' The low byte of every coded member equals one BASE_ value, so Value And &amp;HFF
        ''' recovers it: 514 is &amp;H202, giving 2 (BASE_QPSK), and 772 is &amp;H304, giving 4
        ''' (BASE_64QAM). All coded values exceed 255, so they never collide with the BASE_ members.
        ''' </summary>
        BPSK = 257
        QPSK1_2 = 258
        QPSK3_4 = 514
        QAM16_1_2 = 259
        QAM16_3_4 = 515
        QAM64_1_2 = 260
        QAM64_2_3 = 516
        QAM64_3_4 = 772
    End Enum

    ''' <summary>
    ''' Members take the values 0 to 3 in order, so PREAMBLE_ONLY is also what an unset field of
    ''' this type holds.
    ''' </summary>
    Public Enum eChannelEstimationRange
        PREAMBLE_ONLY
        PREAMBLE_AND_PAYLOAD
        PAYLOAD_ONLY
        PILOTS_ONLY
    End Enum
    ''' <summary>
    ''' Numbering starts at 1 and runs in sequence up to UL_AMC_2X3 = 9, so 0 matches no member, and
    ''' an OFDMAZoneType left at the structure default holds that 0.
    ''' </summary>
    Public Enum eZoneType
        DL_FUSC = 1
        DL_PUSC
        UL_PUSC
        DL_PUSC_ALL_SC
        DL_OFUSC
        AMC_2X3
        UL_PUSC_ALL_SC
        UL_OPUSC
        UL_AMC_2X3
    End Enum
    ''' <summary>
    ''' CLEAR_WRITE to UL_AUTO_DETECT take the values 0 to 2, while PROPS_TEST jumps to 10, leaving
    ''' 3 to 9 unassigned.
    ''' </summary>
    Public Enum eAnalysisType
        CLEAR_WRITE
        READ_MAP
        UL_AUTO_DETECT
        PROPS_TEST = 10
    End Enum

    ''' <summary>
    ''' FCH is 1 and the rest count up to Fast_Feedback = 7, so a BurstTypeSignalling left at its
    ''' default of 0 matches no member.
    ''' </summary>
    Public Enum eBurstType
        FCH = 1
        DL_Map
        UL_Map
        Payload
        Ranging
        HARQ
        Fast_Feedback
    End Enum

    ''' <summary>
    ''' Off is 0, so any structure whose STC mode field is never set reports Off.
    ''' </summary>
    Public Enum eSTCMOde
        Off
        MatrixA
        MatrixB
        DiagonalMatrix
    End Enum



    ''' <summary>
    ''' NOF_ELEMENTS evaluates to 3, the number of members before it, so it can size arrays indexed
    ''' by this enum. New flags must go above it to keep that count right.
    ''' </summary>
    Public Enum eMeasFlag
        FREQ_PHASE_VS_SAMPLE_GRAPH
        GROUP_DELAY_GRAPH
        IQ_IMBALANCE_ALL

        NOF_ELEMENTS
    End Enum
    ''' <summary>
    ''' Holds five power and crest-factor figures per subframe. The constructor only copies its
    ''' arguments, and Me. is required because each parameter shadows the field of the same name.
    ''' </summary>
    Public Structure sSubFrameResultRx
        Public PowerDLPreamble As Double
        Public TDPowerDLPreamble As Double
        Public TDPowerSubframe As Double
        Public TDPowerZone As Double
        Public CrestFactor As Double

        Public Sub New(ByVal PowerDLPreamble As Double, ByVal TDPowerDLPreamble As Double, ByVal TDPowerSubframe As Double, ByVal TDPowerZone As Double, ByVal CrestFactor As Double)
            Me.PowerDLPreamble = PowerDLPreamble
            Me.TDPowerDLPreamble = TDPowerDLPreamble
            Me.TDPowerSubframe = TDPowerSubframe
            Me.TDPowerZone = TDPowerZone
            Me.CrestFactor = CrestFactor
        End Sub
    End Structure
    ''' <summary>
    ''' Pairs the subframe's sample boundaries with the two estimates dfT_est and Xi_est, stored as
    ''' given. As a structure it is copied on every assignment, so edits to a copy do not reach the
    ''' original.
    ''' </summary>
    Public Structure sSubframeResult
        Public SubFrameStartSample As Integer
        Public SubFrameEndSample As Integer
        Public dfT_est As Double
        Public Xi_est As Double

        Public Sub New(ByVal SubFrameStartSample As Integer, ByVal SubFrameEndSample As Integer, ByVal dfT_est As Double, ByVal Xi_est As Double)
            Me.SubFrameStartSample = SubFrameStartSample
            Me.SubFrameEndSample = SubFrameEndSample
            Me.dfT_est = dfT_est
            Me.Xi_est = Xi_est
        End Sub
    End Structure
    ''' <summary>
    ''' Holds receive-side zone figures: powers for data, pilots, both together and null pilots, and
    ''' EVM over all, data and pilot carriers. The constructor takes eight Doubles in field order,
    ''' so two swapped arguments still compile.
    ''' </summary>
    Public Structure sZoneResultRx
        Public UnmodulatedSubcarrierErr As Double
        Public PowerData As Double
        Public PowerPilots As Double
        Public PowerDataAndPilots As Double
        Public PowerNullPilots As Double
        Public EVMAllCarriers As Double
        Public EVMDataCarriers As Double
        Public EVMPilotCarriers As Double

        Public Sub New(ByVal UnmodulatedSubcarrierErr As Double, ByVal PowerData As Double, ByVal PowerPilots As Double, ByVal PowerDataAndPilots As Double, ByVal PowerNullPilots As Double, ByVal EVMAllCarriers As Double, ByVal EVMDataCarriers As Double, ByVal EVMPilotCarriers As Double)
            Me.UnmodulatedSubcarrierErr = UnmodulatedSubcarrierErr
            Me.PowerData = PowerData
            Me.PowerPilots = PowerPilots
            Me.PowerDataAndPilots = PowerDataAndPilots
            Me.PowerNullPilots = PowerNullPilots
            Me.EVMAllCarriers = EVMAllCarriers
            Me.EVMDataCarriers = EVMDataCarriers
            Me.EVMPilotCarriers = EVMPilotCarriers
        End Sub
    End Structure
    ''' <summary>
    ''' Holds transmit-side zone figures: IQ gain imbalance, quadrature error, and IQ offset as real
    ''' and imaginary parts, both overall and per subcarrier, plus BER_Pilots.
    ''' </summary>
    Public Structure sZoneResultTx
        Public IQGainImbalance As Double
        Public IQQuadratureError As Double
        Public IQOffsetRe As Double
        Public IQOffsetIm As Double
        Public IQOffsetPerSubCarrierRe As Double
        Public IQOffsetPerSubCarrierIm As Double
        Public BER_Pilots As Double

        Public Sub New(ByVal IQGainImbalance As Double, ByVal IQQuadratureError As Double, ByVal IQOffsetRe As Double, ByVal IQOffsetIm As Double, ByVal IQOffsetPerSubCarrierRe As Double, ByVal IQOffsetPerSubCarrierIm As Double, ByVal BER_Pilots As Double)
            Me.IQGainImbalance = IQGainImbalance
            Me.IQQuadratureError = IQQuadratureError
            Me.IQOffsetRe = IQOffsetRe
            Me.IQOffsetIm = IQOffsetIm
            Me.IQOffsetPerSubCarrierRe = IQOffsetPerSubCarrierRe
            Me.IQOffsetPerSubCarrierIm = IQOffsetPerSubCarrierIm
            Me.BER_Pilots = BER_Pilots
        End Sub
    End Structure
    ''' <summary>
    ''' Holds per-zone bookkeeping: identity through RsZoneID and SegmentNo, the analysed flag, the
    ''' sample span, subchannel and symbol counts, and IdxBurstResultList with NofBursts exactly as
    ''' the filler stores them.
    ''' </summary>
    Public Structure sZoneResult
        Public RsZoneID As Integer
        Public SegmentNo As Integer
        Public Analyzed As Boolean
        Public ZoneStartSample As Integer
        Public ZoneEndSample As Integer
        Public NofZoneSubch As Integer
        Public NofSegmentSubch As Integer
        Public NofAnaSyms As Integer
        Public IdxBurstResultList As Integer
        Public NofBursts As Integer

        Public Sub New(ByVal RsZoneID As Integer, ByVal SegmentNo As Integer, ByVal Analyzed As Boolean, ByVal ZoneStartSample As Integer, ByVal ZoneEndSample As Integer, ByVal NofZoneSubch As Integer, ByVal NofSegmentSubch As Integer, ByVal NofAnaSyms As Integer, ByVal IdxBurstResultList As Integer, ByVal NofBursts As Integer)
            Me.RsZoneID = RsZoneID
            Me.SegmentNo = SegmentNo
            Me.Analyzed = Analyzed
            Me.ZoneStartSample = ZoneStartSample
            Me.ZoneEndSample = ZoneEndSample
            Me.NofZoneSubch = NofZoneSubch
            Me.NofSegmentSubch = NofSegmentSubch
            Me.NofAnaSyms = NofAnaSyms
            Me.IdxBurstResultList = IdxBurstResultList
            Me.NofBursts = NofBursts
        End Sub
    End Structure
    ''' <summary>
    ''' Holds per-burst receive figures together with the modulation used. The field and its
    ''' constructor parameter both reuse the enum's name, so Me. is what tells the field apart from
    ''' the parameter.
    ''' </summary>
    Public Structure sBurstResultRx
        Public eModulation As eModulation
        Public fBurstEVM As Double
        Public fBurstPowerData As Double
        Public fBurstPowerPilots As Double
        Public fBurstPowerDataAndPilots As Double
        Public fBurstPowerNullPilots As Double

        Public Sub New(ByVal eModulation As eModulation, ByVal fBurstEVM As Double, ByVal fBurstPowerData As Double, ByVal fBurstPowerPilots As Double, ByVal fBurstPowerDataAndPilots As Double, ByVal fBurstPowerNullPilots As Double)
            Me.eModulation = eModulation
            Me.fBurstEVM = fBurstEVM
            Me.fBurstPowerData = fBurstPowerData
            Me.fBurstPowerPilots = fBurstPowerPilots
            Me.fBurstPowerDataAndPilots = fBurstPowerDataAndPilots
            Me.fBurstPowerNullPilots = fBurstPowerNullPilots
        End Sub
    End Structure
    ''' <summary>
    ''' Holds per-burst identity and signalling: zone, segment and burst IDs, the analysed flag,
    ''' slot count, burst type and STC mode. A default instance carries BurstTypeSignalling 0, which
    ''' is not an eBurstType member.
    ''' </summary>
    Public Structure sBurstResult
        Public RsZoneID As Integer
        Public SegmentNo As Integer
        Public RsBurstID As Integer
        Public Analyzed As Boolean
        Public NofSlots As Integer
        Public BurstTypeSignalling As eBurstType
        Public STC_MODE As eSTCMOde

        Public Sub New(ByVal RsZoneID As Integer, ByVal SegmentNo As Integer, ByVal RsBurstID As Integer, ByVal Analyzed As Boolean, ByVal NofSlots As Integer, ByVal BurstTypeSignalling As eBurstType, ByVal STC_MODE As eSTCMOde)
            Me.RsZoneID = RsZoneID
            Me.SegmentNo = SegmentNo
            Me.RsBurstID = RsBurstID
            Me.Analyzed = Analyzed
            Me.NofSlots = NofSlots
            Me.BurstTypeSignalling = BurstTypeSignalling
            Me.STC_MODE = STC_MODE
        End Sub
    End Structure
End Module

''' <summary>
''' Declared at namespace level next to the module, yet it names eZoneType directly, because members
''' of a VB module are visible without qualification. It holds one zone's placement, permutation
''' settings, PRBS_ID, IdxMapBursts, NofBursts and antenna count.
''' </summary>
Public Structure sZoneDefinition
    Public RsZoneID As Integer
    Public AnalyzeThisZone As Boolean
    Public OFDMAZoneType As eZoneType
    Public SegmentNo As Integer
    Public ZoneStart As Integer
    Public ZoneLength As Integer
    Public Permutation As Integer
    Public PermBase As Integer
    Public PRBS_ID As Integer
    Public IdxMapBursts As Integer
    Public NofBursts As Integer
    Public NofTxAntennas As Integer

    ''' <summary>
    ''' The twelve arguments map one to one onto the fields in declaration order with no validation,
    ''' so a zero or negative ZoneLength passes through unchanged.
    ''' </summary>
    Public Sub New(ByVal RsZoneID As Integer, ByVal AnalyzeThisZone As Boolean, ByVal OFDMAZoneType As eZoneType, ByVal SegmentNo As Integer, ByVal ZoneStart As Integer, ByVal ZoneLength As Integer, _
                   ByVal Permutation As Integer, ByVal PermBase As Integer, ByVal PRBS_ID As Integer, ByVal IdxMapBursts As Integer, ByVal NofBursts As Integer, ByVal NofTxAntennas As Integer)
        Me.RsZoneID = RsZoneID
        Me.AnalyzeThisZone = AnalyzeThisZone
        Me.OFDMAZoneType = OFDMAZoneType
        Me.SegmentNo = SegmentNo
        Me.ZoneStart = ZoneStart
        Me.ZoneLength = ZoneLength
        Me.Permutation = Permutation
        Me.PermBase = PermBase
        Me.PRBS_ID = PRBS_ID
        Me.IdxMapBursts = IdxMapBursts
        Me.NofBursts = NofBursts
        Me.NofTxAntennas = NofTxAntennas
    End Sub
End Structure

''' <summary>
''' Holds one burst's setup: owning zone and segment, its rectangle given as symbol and subchannel
''' offsets, an inside offset, its size in symbols and OFDMA slots, boosting in whole dB, a
''' modulation per layer, burst type and STC mode.
''' </summary>
Public Structure sBurstDefinition
    Public RsBurstID As Integer
    Public RsZoneID As Integer
    Public SegmentNo As Integer
    Public RectSymbolOffset As Integer
    Public RectSubchOffset As Integer
    Public RectOffsetInside As Integer
    Public RectNofSymbols As Integer
    Public RectNofOFDMASlots As Integer
    Public BoostingParameterdB As Integer
    ''' <summary>
    ''' Each layer has its own field, and in a default-built instance all four read NOT_RECOGNISED
    ''' because that member is 0.
    ''' </summary>
    Public ModulationOfLayer1 As eModulation
    Public ModulationOfLayer2 As eModulation
    Public ModulationOfLayer3 As eModulation
    Public ModulationOfLayer4 As eModulation
    Public BurstTypeSignalling As eBurstType
    Public STCMode As eSTCMOde


    ''' <summary>
    ''' The fifteen arguments are copied in field order with no checks. BoostingParameterdB is an
    ''' Integer, so fractional dB values cannot be stored.
    ''' </summary>
    Public Sub New(ByVal RsBurstID As Integer, ByVal RsZoneID As Integer, ByVal SegmentNo As Integer, ByVal RectSymbolOffset As Integer, ByVal RectSubchOffset As Integer, ByVal RectOffsetInside As Integer, _
                   ByVal RectNofSymbols As Integer, ByVal RectNofOFDMASlots As Integer, ByVal BoostingParameterdB As Integer, ByVal ModulationOfLayer1 As eModulation, ByVal ModulationOfLayer2 As eModulation, ByVal ModulationOfLayer3 As eModulation, _
                   ByVal ModulationOfLayer4 As eModulation, ByVal BurstTypeSignalling As eBurstType, ByVal STCMode As eSTCMOde)
        Me.RsBurstID = RsBurstID
        Me.RsZoneID = RsZoneID
        Me.SegmentNo = SegmentNo
        Me.RectSymbolOffset = RectSymbolOffset
        Me.RectSubchOffset = RectSubchOffset
        Me.RectOffsetInside = RectOffsetInside
        Me.RectNofSymbols = RectNofSymbols
        Me.RectNofOFDMASlots = RectNofOFDMASlots
        Me.BoostingParameterdB = BoostingParameterdB
        Me.ModulationOfLayer1 = ModulationOfLayer1
        Me.ModulationOfLayer2 = ModulationOfLayer2
        Me.ModulationOfLayer3 = ModulationOfLayer3
        Me.ModulationOfLayer4 = ModulationOfLayer4
        Me.BurstTypeSignalling = BurstTypeSignalling
        Me.STCMode = STCMode
    End Sub
End Structure
