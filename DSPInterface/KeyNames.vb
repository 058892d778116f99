' Holds the fixed string keys for the values passed into the analysis and read back from it, as
' two modules of Public String fields. Every input key starts with "Inp" and every output key
' starts with "OutOFDMA_", so no input key can equal an output key. The fields are Public
' variables, not constants, so an assignment anywhere in the process changes the key for every
' later reader.
Option Strict Off
Option Explicit On
''' <summary>
''' Each input string is "Inp" followed by the field name. The one exception is InpMeasFlag: its
''' field name already carries the prefix, so the field name and its string are the same.
''' </summary>
Public Module InputItemNames
  Public SampleBuffer As String = "InpSampleBuffer"
  Public AnalysisType As String = "InpAnalysisType"
  Public NofSubframesToAnalyze As String = "InpNofSubframesToAnalyze"
  Public CompensatePhase As String = "InpCompensatePhase"
  Public CompensateTiming As String = "InpCompensateTiming"
  Public CompensateGain As String = "InpCompensateGain"
  Public SystemSampleRate As String = "InpSystemSampleRate"
  Public N_FFT As String = "InpN_FFT"
  Public Nb_Ng As String = "InpNb_Ng"
  Public ExtTriggerOn As String = "InpExtTriggerOn"
  Public NofSamplesAddToCoarse As String = "InpNofSamplesAddToCoarse"
  Public DLSubchannelBitmap As String = "InpDLSubchannelBitmap"
  Public ULSubchannelBitmap As String = "InpULSubchannelBitmap"
  Public IDCell As String = "InpIDCell"
  Public PreambleIndex As String = "InpPreambleIndex"
  Public FrameNumber As String = "InpFrameNumber"
  Public ULControlRegionLength As String = "InpULControlRegionLength"
  Public MapOfZones As String = "InpMapOfZones"
  Public MapOfBursts As String = "InpMapOfBursts"
  Public RSSI_CINRAveragingPar As String = "InpRSSI_CINRAveragingPar"
  Public ChannelEstimationRange As String = "InpChannelEstimationRange"
  Public PilotSequenceRange As String = "InpPilotSequenceRange"
  Public InpMeasFlag As String = "InpMeasFlag"
  Public CarrierFrequency As String = "InpCarrierFrequency"
  Public AntMatrix As String = "InpAntMatrix"
  Public DiagonalDecoderOn As String = "InpDiagonalDecoderOn"
  ''' <summary>
  ''' The Config keys follow the same rule as the other inputs, so their strings begin with
  ''' "InpConfig".
  ''' </summary>
  Public ConfigWIMAXStandard As String = "InpConfigWIMAXStandard"
  Public ConfigCapLenNofSamples As String = "InpConfigCapLenNofSamples"
  Public ConfigMaxNofRecognisedZones As String = "InpConfigMaxNofRecognisedZones"
  Public ConfigMaxNofRecognisedBursts As String = "InpConfigMaxNofRecognisedBursts"
  Public ConfigMaxNofRecognisedSymbols As String = "InpConfigMaxNofRecognisedSymbols"
  Public MinZoneLengthToAnalyze As String = "InpMinZoneLengthToAnalyze"
  Public MaxZoneLengthToAnalyze As String = "InpMaxZoneLengthToAnalyze"
  Public ModulationToAnalyze As String = "InpModulationToAnalyze"
  Public ModAnalysisScope As String = "InpModAnalysisScope"
  Public AnalysisDomType As String = "InpAnalysisDomType"
  Public AnalysisDomWindowActive As String = "InpAnalysisDomWindowActive"
End Module

''' <summary>
''' Each output string is "OutOFDMA_" followed by the field name. Because the field name and the
''' string are separate, renaming a field leaves its string unchanged, and editing a string leaves
''' the field name unchanged.
''' </summary>
Public Module OutputItemNames
  Public ErrorCode As String = "OutOFDMA_ErrorCode"
  Public MeasurementValid As String = "OutOFDMA_MeasurementValid"

  Public NofLatestAnaSubFrames As String = "OutOFDMA_NofLatestAnaSubFrames"
  Public NofLatestAnaZones As String = "OutOFDMA_NofLatestAnaZones"
  Public NofLatestAnaBursts As String = "OutOFDMA_NofLatestAnaBursts"

  ''' <summary>
  ''' The plain, Rx and Tx result-list keys share a stem. StructureElements has one reader with the
  ''' matching name for each of these seven keys, for example ReadSubFrameResultList and
  ''' ReadZoneResultListTx.
  ''' </summary>
  Public SubFrameResultList As String = "OutOFDMA_SubFrameResultList"
  Public SubFrameResultListRx As String = "OutOFDMA_SubFrameResultListRx"
  Public ZoneResultList As String = "OutOFDMA_ZoneResultList"
  Public ZoneResultListRx As String = "OutOFDMA_ZoneResultListRx"
  Public ZoneResultListTx As String = "OutOFDMA_ZoneResultListTx"
  Public BurstResultList As String = "OutOFDMA_BurstResultList"
  Public BurstResultListRx As String = "OutOFDMA_BurstResultListRx"

  Public CarrierMapping As String = "OutOFDMA_CarrierMapping"
  Public PilotMapping As String = "OutOFDMA_PilotMapping"

  Public RSSIMean As String = "OutOFDMA_RSSIMean"
  Public RSSIStdDev As String = "OutOFDMA_RSSIStdDev"
  Public CINRMean As String = "OutOFDMA_CINRMean"
  Public CINRStdDev As String = "OutOFDMA_CINRStdDev"

  Public EVMVsSymbolOverall As String = "OutOFDMA_EVMVsSymbolOverall"
  Public EVMVsCarrierOverall As String = "OutOFDMA_EVMVsCarrierOverall"

  Public ErrFreqVsSample As String = "OutOFDMA_ErrFreqVsSample"
  Public ErrPhaseVsSample As String = "OutOFDMA_ErrPhaseVsSample"
  Public FlatVsCarrier As String = "OutOFDMA_FlatVsCarrier"
  Public FlatDiffVsCarrier As String = "OutOFDMA_FlatDiffVsCarrier"
  Public GroupDelay As String = "OutOFDMA_GroupDelay"
  Public ChannelImpulseResponse As String = "OutOFDMA_ChannelImpulseResponse"
  Public ChannelFrequencyResponse As String = "OutOFDMA_ChannelFrequencyResponse"
  Public IQGainImbalVsSubband As String = "OutOFDMA_IQGainImbalVsSubband"
  Public IQQuadErrorVsSubband As String = "OutOFDMA_IQQuadErrorVsSubband"

  Public SymbolsRLK As String = "OutOFDMA_SymbolsRLK"
  Public SymbolsBLK As String = "OutOFDMA_SymbolsBLK"

  ''' <summary>
  ''' Any new output key should keep the "OutOFDMA_" prefix so that it stays distinct from every
  ''' input key.
  ''' </summary>
  Public KernelVersion As String = "OutOFDMA_KernelVersion"
End Module
