Option Strict Off
Option Explicit On
''' <summary>
''' Holds only the ECode enum. The leading hex digits classify a code: 0xD0xx to 0xD4xx are errors
''' during analysis, 0xD8xx status, 0xE0xx parameter, 0xE8xx dependency and 0xF0xx precheck.
''' </summary>
Public Class E_RS16
  Enum ECode
    ' ++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    E_RS_COMPONENT_ERROR = &HD000&

    ' ++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    ' Error Codes  (0xD...)
    ' ++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    ' Errors that occur during analysis (may result in stopping analysis)
    ' ++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    ' Errors returned from Interface
    E_RS16_OFDMA_ANALYSIS_RUNNING = &HD001&               ' Analysis already running, Startanalysis doesn't initiate a new analysis
    ''' <summary>
    ''' Numbers are not contiguous (0xD002, then 0xD00A). Keep existing values unchanged when adding
    ''' codes, since each value is what the engine reports.
    ''' </summary>
    E_RS16_OFDMA_ABORTED = &HD002&
    E_RS16_OFDMA_PROPS_TEST_FAILED = &HD00A&

    ' Special errors for debugging purposes
    E_RS16_OFDMA_SEVERE_KERNEL_ERROR = &HD400&   'Unexpected error menaing error in the Kernel -> bug
    E_RS16_OFDMA_WIN32_EXCEPTION = &HD401&

    ' Math-Array / Memory errors
    E_RS16_OFDMA_OUT_OF_MEM = &HD433&           'If system has not enough memory
    E_RS16_OFDMA_NULL_POINTER_ENCOUNTERED = &HD434&
    ''' <summary>
    ''' Belongs to the analysis range, unlike E_RS16_OFDMA_P_OUT_OF_RANGE, which is in the range of
    ''' errors that prevent analysis.
    ''' </summary>
    E_RS16_OFDMA_PARAMETER_OUT_OF_RANGE = &HD435&

    ' FFT-Utilities / Windows errors
    E_RS16_OFDMA_FFTSIZE = &HD46E&

    ' UTINSolve errors
    E_RS16_OFDMA_UTINSOLVE_SINGULAR_MATRIX = &HD478&
    E_RS16_OFDMA_UTI_GAUSS_DEC_MAT_TOO_LARGE = &HD479&

    ' Interpolator errors
    E_RS16_OFDMA_FFTSIZE_LT_FILTERLENGTH = &HD482&
    E_RS16_OFDMA_FILTERLENGTH = &HD48C&

    ' Memory errors
    E_RS16_OFDMA_MEM_NOT_INITALIZED = &HD496&
    E_RS16_OFDMA_MEM_INVALID_BLOCK_POINTER = &HD497&
    E_RS16_OFDMA_MEM_INVALID_BLOCK_SIZE = &HD498&
    E_RS16_OFDMA_MEM_BLOCK_OUT_OF_SEQ_DETECTED = &HD499&

    ' General errors
    E_RS16_OFDMA_NOT_ENOUGH_INPUT_SAMPLES = &HD4A0&
    E_RS16_OFDMA_TOO_MUCH_OUTPUT_SAMPLES = &HD4A1&
    E_RS16_OFDMA_INVALID_EPSILON = &HD4A2&

    ' file handling errors
    E_RS16_OFDMA_INI_FILE_NOT_FOUND = &HD4B5&
    E_RS16_OFDMA_INI_FILE_ERROR = &HD4B6&
    E_RS16_OFDMA_INTERPOLATOR_FILE_ERROR = &HD4B7&

    ' ++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    ' Status Codes  (0xD8...)
    ' ++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    ' "No error" conditions that don't result in the stopping of analysis
    S_RS16_OFDMA_STATUS_START_DEF = &HD800&
    S_RS16_OFDMA_NO_TXAREA_FOUND = &HD801&
    S_RS16_OFDMA_NO_SUBFRAME_FOUND = &HD802&
    S_RS16_OFDMA_NO_MAXIMUM_FOUND = &HD803&
    S_RS16_OFDMA_READ_MAP_FAILED = &HD804&
    S_RS16_OFDMA_STATUS_END_DEF = &HD8FF&

    ' ++++++++++++++++++++++++++++++++++++++++++
    ' Errors preventing analysis
    ' ++++++++++++++++++++++++++++++++++++++++++
    ' Parameter validation errors and analysis start precheck failure   (0xE...)
    ' ++++++++++++++++++++++++++++++++++++++++++
    ' Parameter errors
    E_RS16_OFDMA_P_OUT_OF_RANGE = &HE000&
    ''' <summary>
    ''' Each code from 0xE001 on names one parameter, numbered consecutively after the generic
    ''' 0xE000.
    ''' </summary>
    E_RS16_OFDMA_P_WIMAX_STANDARD = &HE001&
    E_RS16_OFDMA_P_CAP_LEN_NOF_SAMPLES = &HE002&
    E_RS16_OFDMA_P_MAX_NOF_RECOGNISED_ZONES = &HE003&
    E_RS16_OFDMA_P_MAX_NOF_RECOGNISED_BURSTS = &HE004&
    E_RS16_OFDMA_P_MAX_NOF_RECOGNISED_SYMBOLS = &HE005&
    E_RS16_OFDMA_P_SAMPLE_BUFFER_SIZE = &HE006&
    E_RS16_OFDMA_P_SAMPLE_BUFFER_CONTENT = &HE007&
    E_RS16_OFDMA_P_ANALYSIS_TYPE = &HE008&
    E_RS16_OFDMA_P_NOF_SUBFRAMES_TO_ANALYSE = &HE009&
    E_RS16_OFDMA_P_MIN_ZONE_LENGTH_TO_ANALYSE = &HE00A&
    E_RS16_OFDMA_P_MAX_ZONE_LENGTH_TO_ANALYSE = &HE00B&
    E_RS16_OFDMA_P_MODULATION_TO_ANALYSE = &HE00C&
    E_RS16_OFDMA_P_MOD_ANALYSIS_SCOPE = &HE00D&
    E_RS16_OFDMA_P_SYSTEM_SAMPLE_RATE = &HE00E&
    E_RS16_OFDMA_P_N_FFT = &HE00F&
    E_RS16_OFDMA_P_NB_NG = &HE010&
    E_RS16_OFDMA_P_NOF_SAMPLES_ADD_TO_COARSE = &HE011&
    E_RS16_OFDMA_P_DL_SUBCHANNEL_BITMAP_SIZE = &HE012&
    E_RS16_OFDMA_P_DL_SUBCHANNEL_BITMAP_CONTENT = &HE013&
    E_RS16_OFDMA_P_UL_SUBCHANNEL_BITMAP_SIZE = &HE014&
    E_RS16_OFDMA_P_ID_CELL = &HE015&
    E_RS16_OFDMA_P_PREAMBLE_INDEX_SIZE = &HE016&
    E_RS16_OFDMA_P_PREAMBLE_INDEX_CONTENT = &HE017&
    E_RS16_OFDMA_P_FRAME_NUMBER = &HE018&
    E_RS16_OFDMA_P_MAP_OF_ZONES_SIZE = &HE019&
    E_RS16_OFDMA_P_MAP_OF_BURSTS_SIZE = &HE01A&
    E_RS16_OFDMA_P_ANALYSE_DOM_TYPE = &HE01B&
    E_RS16_OFDMA_P_EVM_ANALYSE_DOM_WINDOW_SIZE = &HE01C&
    E_RS16_OFDMA_P_RSSI_CINR_AVERAGING_PAR = &HE01D&
    E_RS16_OFDMA_P_CHANNEL_ESTIMATION_RANGE = &HE01E&
    E_RS16_OFDMA_P_PILOT_SEQUENCE_RANGE = &HE01F&
    E_RS16_OFDMA_P_CARRIER_FREQUENCY = &HE020&

    ' Dependency errors
    E_RS16_OFDMA_P_DEPENDENCIES_ERROR = &HE800&
    E_RS16_OFDMA_P_SEGMENTS_USAGE = &HE801&
    E_RS16_OFDMA_P_BURSTS_ALLOCATION = &HE802&

    ' Precheck failure erors
    E_RS16_OFDMA_P_ZONE_PRECHECK_FAILED = &HF000&
  End Enum
End Class
