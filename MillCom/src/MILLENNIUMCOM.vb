Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports System.Threading
Imports System.Threading.Timer
Imports System.Timers
Imports System.Windows.Forms
Imports common

''' <summary>
''' Holds one device connection at a time: _devHandle and _devSerial identify it, and every reply
''' field below describes whatever that handle last answered. The parser state, the byte counters
''' and the error flag are plain shared fields carried from one call to the next, so commands run
''' strictly one after another, each finishing its read before the next write.
''' </summary>
Public Class MILLENNIUMCOM
#Region "Variables"

    'low level variables
    Private WithEvents timerSlaveTimeout As Timers.Timer
    ''' <summary>
    ''' Created on the first read in Get_Data with a 120000 ms (two-minute) interval. Its handler
    ''' only raises flTimeout, which the polling loop in Get_Data checks between queue-status calls.
    ''' </summary>
    Private WithEvents timerTimeout As Timers.Timer

    'DEVICE variables
    Private _devSchStatus As String = ""                   'new home schedule status
    Private _devSDSelNotFound As String = ""               'response if SD selection not found
    Private _devSDCardCOMStatus As String = ""             'response if SD card not initialized
    ''' <summary>
    ''' Filled from the reply to the "7" query: the first data byte lands here, and the next byte,
    ''' handled in parser state &amp;H21, goes to _devFlashSize.
    ''' </summary>
    Private _devFlashNum As Integer = 0                    'current flash chip in device
    Private _devFlashSize As Integer = 0                   'current flash chip size in device
    ''' <summary>
    ''' Single data byte of the "3" reply. unit_Bank_Checksum zeroes it before asking, so a failed
    ''' read leaves 0 rather than an earlier bank's checksum.
    ''' </summary>
    Private _devBankChecksum As Byte = 0                   'current bank checksum
    Private _devConcertMode As String = ""                 'Concert Mode Status
    ''' <summary>
    ''' The parser assigns the reply byte, an Integer, to these String fields, so each holds the
    ''' byte as decimal text; a byte of 7 reads back as "7".
    ''' </summary>
    Private _devVolL As String = ""                        'volume level of unit
    Private _devKeyPress As String = ""                    'Keypress value sent by unit remote
    ''' <summary>
    ''' Raw 34-character block read from the configuration bank by Get_Device_Configuration. The
    ''' option helpers pick characters at fixed offsets up to 33 out of it, so the block must be
    ''' complete before they run.
    ''' </summary>
    Private _devConf As String = "???"                     'description of device configuration
    ''' <summary>
    ''' Mode and status are rewritten by every status reply in parser state 1. The mode-switch loops
    ''' compare them against the literal strings "Normal", "Slave", "Ready", "Busy" and so on, so
    ''' the spellings set by the parser and those tested elsewhere must match exactly.
    ''' </summary>
    Private _devMode As String = "???"                     'device mode, i.e. normal, slave
    Private _devStatus As String = "???"                   'device status, i.e. busy, idle
    ''' <summary>
    ''' Zero until Open_Device or Open_Device_by_Index succeeds; every read, write and status call
    ''' passes this handle to the library.
    ''' </summary>
    Private _devHandle As Integer = 0                      'handle to currently connected device
    Private _devPInfo As String = "???"                    'description of device P Bank info
    Private _devUInfo As String = "???"                    'description of device User Bank info
    Private _devCInfo As String = "???"                    'description of device c bank info
    ''' <summary>
    ''' Bank counts are derived, not read: Set_Device_Info, set_device_sdbanks and
    ''' set_device_newbanks compute each one as end minus begin plus one from the range fields
    ''' below.
    ''' </summary>
    Private _devNumPBanks As Integer = 0                   'number of P memory banks
    Private _devNumUBanks As Integer = 0                   'number of User memory banks
    Private _devNumCBanks As Integer = 0                   'number of C Bank memory banks
    ''' <summary>
    ''' For models whose first two digits are 21 or less, Set_Device_Info picks these from the P
    ''' bank end; for other models they come from the last two bytes of the "T" reply.
    ''' </summary>
    Private _devCBeg As Integer = 0                        'Start of C banks
    Private _devCEnd As Integer = 0                        'End of C banks
    Private _devNumSDBanks As Integer = 0                  'number of SD memory banks
    Private _devNumUMidiBanks As Integer = 0               'number of User Midi banks
    ''' <summary>
    ''' First of the eleven bank numbers carried by the "T" reply. The parser stores the rest
    ''' through states 20 to &amp;H1D in this order: winter schedule, season, user season, user
    ''' group, user options, MIDI begin, MIDI end, user library, C begin and C end.
    ''' </summary>
    Private _devASchBank As Integer = 0                    'away schedule bank
    Private _devWSchBank As Integer = 0                    'winter schedule bank
    Private _devSeasnBank As Integer = 0                   'season bank
    Private _devUSeasnBank As Integer = 0                  'user season bank
    Private _devUGrpBank As Integer = 0                    'user group bank
    Private _devUOptsbank As Integer = 0                   'user options bank
    Private _devUMidiBankB As Integer = 0                  'user midi bank begin
    Private _devUMidiBankE As Integer = 0                  'user midi bank end
    Private _devULibBank As Integer = 0                    'user library bank
    ''' <summary>
    ''' Filled by the "S" reply, begin then end, with the third data byte going to _devSDFATopt;
    ''' set_device_sdbanks may then replace them for the 22SD model.
    ''' </summary>
    Private _devSDBankB As Integer = 0                     'SD bank begin
    Private _devSDBankE As Integer = 0                     'SD bank end
    ''' <summary>
    ''' Holds either the raw third byte of the "S" reply or, after Get_Device_Configuration,
    ''' &amp;H35 or 0 from Set_Device_SDOption, whichever ran last.
    ''' </summary>
    Private _devSDFATopt As Integer = 0                     'SD FAT option
    ''' <summary>
    ''' Filled by the "A" and "B" replies. _devPEnd + 1 is used as the configuration bank by
    ''' Get_Device_Configuration, and _devPEnd also selects the C bank layout in Set_Device_Info.
    ''' </summary>
    Private _devPBeg As Integer = 0                        'beginning bank of system memory
    Private _devPEnd As Integer = 0                        'end bank of system memory
    ''' <summary>
    ''' Filled by the "E" and "F" replies; Get_Device_Record reads from the first user bank,
    ''' _devUBeg.
    ''' </summary>
    Private _devUBeg As Integer = 0                        'beginning bank of user memory
    Private _devUEnd As Integer = 0                        'end bank of user memory
    ''' <summary>
    ''' Set to "Flash" when the "D" reply byte is &amp;H46 and to "Rom" otherwise;
    ''' Put_Unit_in_Slave_Mode and Set_All_Device_Conf_and_Info branch on this text.
    ''' </summary>
    Private _devFirmExec As String = "???"                 'device firmware executable, flash or rom
    ''' <summary>
    ''' Four characters built from the "R" reply; every firmware gate passes this text to
    ''' Basic.Good_Firmware.
    ''' </summary>
    Private _devRevision As String = "???"                 'device revision
    Private _devFRevision As String = "???"                'revision of a flash limited device
    ''' <summary>
    ''' Starts as "???", which Get_Device_Record treats as an unknown model. The "M" reply delivers
    ''' seven characters and only characters 3 to 6 are kept, so "xxx2201" becomes "2201".
    ''' </summary>
    Private _devModel As String = "???"                    'device model number
    ''' <summary>
    ''' Eight-character serial. Open_Device stores it only after a successful open, and Get_Data
    ''' reuses it to reopen the device after a queue-status failure.
    ''' </summary>
    Private _devSerial As String = "00000000"              'device serial number for connecting to device
    ''' <summary>
    ''' Holds 40 raw characters from the "O" reply, or 8 from the catalog read, until
    ''' Set_Device_Library replaces it with a trimmed name or with "INVALID!" or "Error!";
    ''' Get_Device_Library may also set "BadIndex".
    ''' </summary>
    Private _devLibrary As String = "???"                  'device library information
    ''' <summary>
    ''' Built one character at a time in parser state &amp;H20 after the "2" query; the state-4
    ''' handler clears it before the characters arrive.
    ''' </summary>
    Private _devFuncLabels As String = ""                   'device function labels
    Private _devVoice As String = "???"                    'device voice, based on library
    ''' <summary>
    ''' One character that Set_Device_Voice compares against fixed Chr codes. It comes from the last
    ''' byte of the "O" reply or, after Get_Device_Configuration, from the first configuration
    ''' character.
    ''' </summary>
    Private _devVoiceByte As String = Nothing              'device voice byte being processed
    ''' <summary>
    ''' Each is "Yes", "No" or "???"; the record option may also be "NA" for models that skip the
    ''' record read.
    ''' </summary>
    Private _devTopt As String = "???"                     'desc device tower option
    Private _devDopt As String = "???"                     'desc device dial reporting option
    Private _devROpt As String = "???"                     'desc device record option
    Private _epromSerial As String = "????????"            'serial number of eeprom mem
    ''' <summary>
    ''' Shared error flag. Most public methods clear it first and test it after their commands,
    ''' Get_Error_String sets it as a side effect, and WriteBuf and writeblk send nothing while it
    ''' is True, so one failure silences every later command until a caller clears it.
    ''' </summary>
    Private _flgerror As Boolean = False                   'flag indicating error if true
    ''' <summary>
    ''' Text for the last failure, either a library status name, a device error with a "MILL ERROR -
    ''' " prefix, or a message set directly by a method.
    ''' </summary>
    Private _errString As String = Nothing                 'error string if error flag is true
    'FT variables
    Private _readTimeout As Integer = 150
    Private _writeTimeout As Integer = 0
    ''' <summary>
    ''' Raw byte of the "U" reply, returned as is by Get_Mode_Status.
    ''' </summary>
    Private _devModeStatus As Integer = 0
    'TextString
    Private _currentStatus As Object = ""                  'currentstatus displayed by other objects
    ''' <summary>
    ''' Forty characters in two 20-character halves; the "P" reply replaces it with a first
    ''' character plus 39 more.
    ''' </summary>
    Private _devDisplay As String = "Millennium+ Carillon" & "Connecting...       "
    'set current status property
    Private _numCharsFlashing As Integer = 0
    Private _devFlashChars As String = ""
    ''' <summary>
    ''' Cursor position within the 40-character display string, after parser state &amp;HF maps
    ''' positions above 20 into the second half.
    ''' </summary>
    Private _cursLoc As Integer = 0
    ''' <summary>
    ''' True means the light is on; the parser sets False only for a reply byte of 1.
    ''' </summary>
    Private _devInsideLight As Boolean = False
    Private _devOutsideLight As Boolean = False

#End Region

#Region "DLL Constants - DO NOT MODIFY OR DELETE!"
    '///////////////////////////////////////////////////////////////////////////
    '////////////////// C I N T E R F A C E   P O N E N T S ////////////////////
    '///////////////////////////////////////////////////////////////////////////

    Private Const FT_OK As Integer = 0                                      '////////////////////////
    Private Const FT_INVALID_HANDLE As Integer = 1                          '////////////////////////
    Private Const FT_DEVICE_NOT_FOUND As Integer = 2                        '////////////////////////
    Private Const FT_DEVICE_NOT_OPENED As Integer = 3                       '////////////////////////
    Private Const FT_IO_ERROR As Integer = 4                                '////////////////////////
    Private Const FT_INSUFFICIENT_RESOURCES As Integer = 5                  '////////////////////////
    Private Const FT_INVALID_PARAMETER As Integer = 6                       '////////////////////////
    Private Const FT_INVALID_BAUD_RATE As Integer = 7                       '////////////////////////
    Private Const FT_DEVICE_NOT_OPENED_FOR_ERASE As Integer = 8             '////////////////////////
    Private Const FT_DEVICE_NOT_OPENED_FOR_WRITE As Integer = 9             '////////////////////////
    Private Const FT_FAILED_TO_WRITE_DEVICE As Integer = 10                 '////////////////////////
    Private Const FT_EEPROM_READ_FAILED As Integer = 11                     '////////////////////////
    Private Const FT_EEPROM_WRITE_FAILED As Integer = 12                    '////////////////////////
    Private Const FT_EEPROM_ERASE_FAILED As Integer = 13                    '////////////////////////
    Private Const FT_EEPROM_NOT_PRESENT As Integer = 14                     '////////////////////////
    Private Const FT_EEPROM_NOT_PROGRAMMED As Integer = 15                  '////////////////////////
    Private Const FT_INVALID_ARGS As Integer = 16                           '////////////////////////
    Private Const FT_OTHER_ERROR As Integer = 17                            '////////////////////////
    '////////////////////////////////////////////////////////////////////////////
    Private Const FT_OPEN_BY_SERIAL_NUMBER As Integer = 1                   '////////////////////////
    Private Const FT_OPEN_BY_DESCRIPTION As Integer = 2                     '////////////////////////
    Private Const FT_OPEN_BY_INDEX As Integer = 3                           '////////////////////////
    '////////////////////////////////////////////////////////////////////////////
    Private Const FT_LIST_NUMBER_ONLY As Integer = &H80000000               '////////////////////////
    Private Const FT_LIST_BY_INDEX As Integer = &H40000000                  '////////////////////////
    Private Const FT_LIST_ALL As Integer = &H20000000                       '////////////////////////
    '////////////////////////////////////////////////////////////////////////////
    Private Const FT_In_Buffer_Size As Integer = &H100000                   '////////////////////////
    Private Const FT_In_Buffer_Index As Integer = &HFFFFF                   '////////////////////////
    Private Const FT_Out_Buffer_Size As Integer = &H10000                   '////////////////////////
    Private Const FT_Out_Buffer_Index As Integer = &HFFFF                   '////////////////////////
    '////////////////////////////////////////////////////////////////////////////
    Private Const FT_BAUD_300 As Integer = 300                              '////////////////////////
    Private Const FT_BAUD_600 As Integer = 600                              '////////////////////////
    Private Const FT_BAUD_1200 As Integer = 1200                            '////////////////////////
    Private Const FT_BAUD_2400 As Integer = 2400                            '////////////////////////
    Private Const FT_BAUD_4800 As Integer = 4800                            '////////////////////////
    Private Const FT_BAUD_9600 As Integer = 9600                            '////////////////////////
    Private Const FT_BAUD_14400 As Integer = 14400                          '////////////////////////
    Private Const FT_BAUD_19200 As Integer = 19200                          '////////////////////////
    Private Const FT_BAUD_38400 As Integer = 38400                          '////////////////////////
    Private Const FT_BAUD_57600 As Integer = 57600                          '////////////////////////
    Private Const FT_BAUD_115200 As Integer = 115200                        '////////////////////////
    Private Const FT_BAUD_230400 As Integer = 230400                        '////////////////////////
    Private Const FT_BAUD_460800 As Integer = 460800                        '////////////////////////
    Private Const FT_BAUD_921600 As Integer = 921600                        '////////////////////////
    '////////////////////////////////////////////////////////////////////////////
    Private Const FT_DATA_BITS_7 As Integer = 7                             '////////////////////////
    Private Const FT_DATA_BITS_8 As Integer = 8                             '////////////////////////
    '////////////////////////////////////////////////////////////////////////////
    Private Const FT_STOP_BITS_1 As Integer = 0                             '////////////////////////
    Private Const FT_STOP_BITS_2 As Integer = 2                             '////////////////////////
    '////////////////////////////////////////////////////////////////////////////
    Private Const FT_PARITY_NONE As Integer = 0                             '////////////////////////
    Private Const FT_PARITY_ODD As Integer = 1                              '////////////////////////
    Private Const FT_PARITY_EVEN As Integer = 2                             '////////////////////////
    Private Const FT_PARITY_MARK As Integer = 3                             '////////////////////////
    Private Const FT_PARITY_SPACE As Integer = 4                            '////////////////////////
    '////////////////////////////////////////////////////////////////////////////
    Private Const FT_FLOW_NONE As Integer = 0                               '////////////////////////
    Private Const FT_FLOW_RTS_CTS As Integer = &H100                        '////////////////////////
    Private Const FT_FLOW_DTR_DSR As Integer = &H200                        '////////////////////////
    Private Const FT_FLOW_XON_XOFF As Integer = &H400                       '////////////////////////
    '////////////////////////////////////////////////////////////////////////////
    Private Const FT_MODEM_STATUS_CTS As Integer = &H10                     '////////////////////////
    Private Const FT_MODEM_STATUS_DSR As Integer = &H20                     '////////////////////////
    Private Const FT_MODEM_STATUS_RI As Integer = &H40                      '////////////////////////
    Private Const FT_MODEM_STATUS_DCD As Integer = &H80                     '////////////////////////
    '////////////////////////////////////////////////////////////////////////////
    Private Const FT_PURGE_RX As Integer = 1                                '////////////////////////
    Private Const FT_PURGE_TX As Integer = 2                                '////////////////////////
    '////////////////////////////////////////////////////////////////////////////
    Private Const FT_RESET_BITMODE As Integer = &H0                         '////////////////////////
    Private Const FT_ASYNCHRONOUS_BIT_BANG As Integer = &H1                 '////////////////////////
    Private Const FT_MPSSE As Integer = &H2                                 '////////////////////////
    Private Const FT_SYNCHRONOUS_BIT_BANG As Integer = &H4                  '////////////////////////
    Private Const FT_MCU_HOST As Integer = &H8                              '////////////////////////
    Private Const FT_OPTO_ISOLATE As Integer = &H10                         '////////////////////////
    '////////////////////////////////////////////////////////////////////////////
    Private Const FT_EVENT_RXCHAR As Integer = 1                            '////////////////////////
    Private Const FT_EVENT_MODEM_STATUS As Integer = 2                      '////////////////////////
    '////////////////////////////////////////////////////////////////////////////
    Private Const WAIT_ABANDONED As Integer = &H80                          '////////////////////////
    Private Const WAIT_OBJECT_0 As Integer = &H0                            '////////////////////////
    Private Const WAIT_TIMEOUT As Integer = &H102                           '////////////////////////
    Private Const INFINITE As Integer = &HFFFFFFFF                          '////////////////////////
    '///////////////////////////////////////////////////////////////////////////
    '/////////////////// V A R I A B L E    D E F I N I T I O N S ///////////////
    '///////////////////////////////////////////////////////////////////////////


#End Region

#Region "C Interface - DO NOT MODIFY THESE STATEMENTS!"
    '///////////////////////////////////////////////////////////////////////////
    '/////////////////// C I N T E R F A C E   S T A T E M E N T S /////////////
    '///////////////////////////////////////////////////////////////////////////

    '///////////////////////////////////////////////////////////////////////////
    '/////////////////// G E T    N U M B E R   O F    D E V I C E S ///////////
    '///////////////////////////////////////////////////////////////////////////
    Private Declare Function FT_GetNumberOfDevices Lib "FTD2XX.DLL" Alias "FT_ListDevices" (ByRef lngNumberOfDevices As Integer, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef pvArg2 As String, ByVal lngFlags As Integer) As Integer
    '///////////////////////////////////////////////////////////////////////////
    '/////////////////// G E T    D E V I C E    S T R I N G //////////////////
    '///////////////////////////////////////////////////////////////////////////
    Private Declare Function FT_GetDeviceString Lib "FTD2XX.DLL" Alias "FT_ListDevices" (ByVal lngDeviceIndex As Integer, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpszDeviceString As String, ByVal lngFlags As Integer) As Integer
    '///////////////////////////////////////////////////////////////////////////
    '/////////////////// G E T    D E V I C E    I N F O  /////////////////////
    '///////////////////////////////////////////////////////////////////////////
    Private Declare Function FT_GetDeviceInfo Lib "FTD2XX.DLL" (ByVal lngHandle As Integer, ByRef lngFT_Type As Integer, ByRef lngID As Integer, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef pucSerialNumber As String, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef pucDescription As String, ByRef pvDummy As Byte) As Integer
    '///////////////////////////////////////////////////////////////////////////
    '/////////////////// O P E N    B Y    I N D E X //////////////////////////
    '///////////////////////////////////////////////////////////////////////////
    Public Declare Function FT_OpenByIndex Lib "FTD2XX.DLL" Alias "FT_Open" (ByVal intDeviceNumber As Integer, ByRef lngHandle As Integer) As Integer
    '///////////////////////////////////////////////////////////////////////////
    '/////////////////// O P E N    B Y    S E R I A L N U M B E R ///////////////
    '///////////////////////////////////////////////////////////////////////////
    Private Declare Function FT_OpenBySerialNumber Lib "FTD2XX.DLL" Alias "FT_OpenEx" (<MarshalAs(UnmanagedType.VBByRefStr)> ByRef SerialNumber As String, ByVal lngFlags As Integer, ByRef lngHandle As Integer) As Integer
    '///////////////////////////////////////////////////////////////////////////
    '/////////////////// O P E N    B Y    D E S C R I P T I O N //////////////////
    '///////////////////////////////////////////////////////////////////////////
    Private Declare Function FT_OpenByDescription Lib "FTD2XX.DLL" Alias "FT_OpenEx" (<MarshalAs(UnmanagedType.VBByRefStr)> ByRef Description As String, ByVal lngFlags As Integer, ByRef lngHandle As Integer) As Integer
    '///////////////////////////////////////////////////////////////////////////
    '/////////////////// C L O S E ///////////////////////////////////////////
    '///////////////////////////////////////////////////////////////////////////
    Private Declare Function FT_Close Lib "FTD2XX.DLL" (ByVal lngHandle As Integer) As Integer
    '///////////////////////////////////////////////////////////////////////////
    '/////////////////// R E A D    S T R I N G ////////////////////////////////
    '///////////////////////////////////////////////////////////////////////////
    Private Declare Function FT_Read_String Lib "FTD2XX.DLL" Alias "FT_Read" (ByVal lngHandle As Integer, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpvBuffer As String, ByVal lngBufferSize As Integer, ByRef lngBytesReturned As Integer) As Integer
    '///////////////////////////////////////////////////////////////////////////
    '/////////////////// W R I T E    S T R I N G ///////////////////////////////
    '///////////////////////////////////////////////////////////////////////////
    Private Declare Function FT_Write_String Lib "FTD2XX.DLL" Alias "FT_Write" (ByVal lngHandle As Integer, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpvBuffer As String, ByVal lngBufferSize As Integer, ByRef lngBytesWritten As Integer) As Integer
    '///////////////////////////////////////////////////////////////////////////
    '/////////////////// R E A D    B Y T E ////////////////////////////////////
    '///////////////////////////////////////////////////////////////////////////
    Private Declare Function FT_Read_Bytes Lib "FTD2XX.DLL" Alias "FT_Read" (ByVal lngHandle As Integer, ByRef lpvBuffer As Byte, ByVal lngBufferSize As Integer, ByRef lngBytesReturned As Integer) As Integer
    '///////////////////////////////////////////////////////////////////////////
    '/////////////////// W R I T E    B Y T E ///////////////////////////////////
    '///////////////////////////////////////////////////////////////////////////
    Private Declare Function FT_Write_Bytes Lib "FTD2XX.DLL" Alias "FT_Write" (ByVal lngHandle As Integer, ByRef lpvBuffer As Byte, ByVal lngBufferSize As Integer, ByRef lngBytesWritten As Integer) As Integer
    '///////////////////////////////////////////////////////////////////////////
    '/////////////////// S E T    B A U D    R A T E /////////////////////////
    '///////////////////////////////////////////////////////////////////////////
    Private Declare Function FT_SetBaudRate Lib "FTD2XX.DLL" (ByVal lngHandle As Integer, ByVal lngBaudRate As Integer) As Integer
    '///////////////////////////////////////////////////////////////////////////
    '/////////////////// S E T    D I V I S O R ////////////////////////////////
    '///////////////////////////////////////////////////////////////////////////
    Private Declare Function FT_SetDivisor Lib "FTD2XX.DLL" (ByVal lngHandle As Integer, ByVal intDivisor As Integer) As Integer
    '///////////////////////////////////////////////////////////////////////////
    '/////////////////// S E T    D A T A    C H A R A C T E R I S T I C S /////
    '///////////////////////////////////////////////////////////////////////////
    Private Declare Function FT_SetDataCharacteristics Lib "FTD2XX.DLL" (ByVal lngHandle As Integer, ByVal byWordLength As Byte, ByVal byStopBits As Byte, ByVal byParity As Byte) As Integer
    '///////////////////////////////////////////////////////////////////////////
    '/////////////////// S E T    F L O W C O N T R O L //////////////////////////
    '///////////////////////////////////////////////////////////////////////////
    Private Declare Function FT_SetFlowControl Lib "FTD2XX.DLL" (ByVal lngHandle As Integer, ByVal intFlowControl As Integer, ByVal byXonChar As Byte, ByVal byXoffChar As Byte) As Integer
    '///////////////////////////////////////////////////////////////////////////
    '/////////////////// R E S E T   D E V I C E ///////////////////////////////
    '///////////////////////////////////////////////////////////////////////////
    Private Declare Function FT_ResetDevice Lib "FTD2XX.DLL" (ByVal lngHandle As Integer) As Integer
    '///////////////////////////////////////////////////////////////////////////
    '/////////////////// R E S E T   P O R T ///////////////////////////////////
    '///////////////////////////////////////////////////////////////////////////
    Private Declare Function FT_ResetPort Lib "FTD2XX.DLL" (ByVal lngHandle As Integer) As Integer
    '///////////////////////////////////////////////////////////////////////////
    '/////////////////// C Y C L E   P O R T ///////////////////////////////////
    '///////////////////////////////////////////////////////////////////////////
    Private Declare Function FT_CyclePort Lib "FTD2XX.DLL" (ByVal lngHandle As Integer) As Integer
    '///////////////////////////////////////////////////////////////////////////
    '/////////////////// R E L O A D   P O R T ///////////////////////////////////
    '///////////////////////////////////////////////////////////////////////////
    Private Declare Function FT_Reload Lib "FTD2XX.DLL" (ByVal Vid As Integer, ByVal Pid As Integer) As Integer
    '///////////////////////////////////////////////////////////////////////////
    '/////////////////// S E T    D T R //////////////////////////////////////
    '///////////////////////////////////////////////////////////////////////////
    Private Declare Function FT_SetDtr Lib "FTD2XX.DLL" (ByVal lngHandle As Integer) As Integer
    '///////////////////////////////////////////////////////////////////////////
    '/////////////////// C L R   D T R ///////////////////////////////////////
    '///////////////////////////////////////////////////////////////////////////
    Private Declare Function FT_ClrDtr Lib "FTD2XX.DLL" (ByVal lngHandle As Integer) As Integer
    '///////////////////////////////////////////////////////////////////////////
    '/////////////////// S E T    R T S //////////////////////////////////////
    '///////////////////////////////////////////////////////////////////////////
    Private Declare Function FT_SetRts Lib "FTD2XX.DLL" (ByVal lngHandle As Integer) As Integer
    '///////////////////////////////////////////////////////////////////////////
    '/////////////////// C L R   R T S ///////////////////////////////////////
    '///////////////////////////////////////////////////////////////////////////
    Private Declare Function FT_ClrRts Lib "FTD2XX.DLL" (ByVal lngHandle As Integer) As Integer
    '///////////////////////////////////////////////////////////////////////////
    '/////////////////// G E T    M O D E M    S T A T U S /////////////////////
    '///////////////////////////////////////////////////////////////////////////
    Private Declare Function FT_GetModemStatus Lib "FTD2XX.DLL" (ByVal lngHandle As Integer, ByRef lngModemStatus As Integer) As Integer
    '///////////////////////////////////////////////////////////////////////////
    '/////////////////// S E T    C H A R S //////////////////////////////////////
    '///////////////////////////////////////////////////////////////////////////
    Private Declare Function FT_SetChars Lib "FTD2XX.DLL" (ByVal lngHandle As Integer, ByVal byEventChar As Byte, ByVal byEventCharEnabled As Byte, ByVal byErrorChar As Byte, ByVal byErrorCharEnabled As Byte) As Integer
    '///////////////////////////////////////////////////////////////////////////
    '/////////////////// P U R G E ///////////////////////////////////////////
    '///////////////////////////////////////////////////////////////////////////
    Private Declare Function FT_Purge Lib "FTD2XX.DLL" (ByVal lngHandle As Integer, ByVal lngMask As Integer) As Integer
    '///////////////////////////////////////////////////////////////////////////
    '/////////////////// S E T    T I M E O U T S ////////////////////////////////
    '///////////////////////////////////////////////////////////////////////////
    Private Declare Function FT_SetTimeouts Lib "FTD2XX.DLL" (ByVal lngHandle As Integer, ByVal lngReadTimeout As Integer, ByVal lngWriteTimeout As Integer) As Integer
    '///////////////////////////////////////////////////////////////////////////
    '/////////////////// G E T    S T A T U S //////////////////////////////////
    '///////////////////////////////////////////////////////////////////////////
    Private Declare Function FT_GetQueueStatus Lib "FTD2XX.DLL" (ByVal lngHandle As Integer, ByRef lngRxBytes As Integer) As Integer
    '///////////////////////////////////////////////////////////////////////////
    '/////////////////// G E T    L A T E N C Y    T I M E R /////////////////////
    '///////////////////////////////////////////////////////////////////////////
    Private Declare Function FT_GetLatencyTimer Lib "FTD2XX.DLL" (ByVal lngHandle As Integer, ByRef ucTimer As Byte) As Integer
    '///////////////////////////////////////////////////////////////////////////
    '/////////////////// S E T    L A T E N C Y    T I M E R ////////////////////
    '///////////////////////////////////////////////////////////////////////////
    Private Declare Function FT_SetLatencyTimer Lib "FTD2XX.DLL" (ByVal lngHandle As Integer, ByVal ucTimer As Byte) As Integer
    '///////////////////////////////////////////////////////////////////////////
    '/////////////////// G E T    B I T    M O D E//////////////////////////////
    '///////////////////////////////////////////////////////////////////////////
    Private Declare Function FT_GetBitMode Lib "FTD2XX.DLL" (ByVal lngHandle As Integer, ByRef ucMode As Byte) As Integer
    '///////////////////////////////////////////////////////////////////////////
    '/////////////////// S E T    B I T    M O D E         //////////////////////////////
    '///////////////////////////////////////////////////////////////////////////
    Private Declare Function FT_SetBitMode Lib "FTD2XX.DLL" (ByVal lngHandle As Integer, ByVal ucMask As Byte, ByVal ucEnable As Byte) As Integer
    '///////////////////////////////////////////////////////////////////////////
    '/////////////////// S E T    U S B    P A R A M E T E R S    //////////////////////
    '///////////////////////////////////////////////////////////////////////////
    Private Declare Function FT_SetUSBParameters Lib "FTD2XX.DLL" (ByVal lngHandle As Integer, ByVal lngInTransferSize As Integer, ByVal lngOutTransferSize As Integer) As Integer
    '///////////////////////////////////////////////////////////////////////////
    '/////////////////// S E T    B R E A K    O N //////////////////////////////
    '///////////////////////////////////////////////////////////////////////////
    Private Declare Function FT_SetBreakOn Lib "FTD2XX.DLL" (ByVal lngHandle As Integer) As Integer
    '///////////////////////////////////////////////////////////////////////////
    '/////////////////// S E T    B R E A K    O F F //////////////////////////////
    '///////////////////////////////////////////////////////////////////////////
    Private Declare Function FT_SetBreakOff Lib "FTD2XX.DLL" (ByVal lngHandle As Integer) As Integer
    '///////////////////////////////////////////////////////////////////////////
    '/////////////////////////// G E T    S T A T U S  //////////////////////////
    '///////////////////////////////////////////////////////////////////////////
    Private Declare Function FT_GetStatus Lib "FTD2XX.DLL" (ByVal lngHandle As Integer, ByRef lngamountInRxQueue As Integer, ByRef lngAmountInTxQueue As Integer, ByRef lngEventStatus As Integer) As Integer
    '///////////////////////////////////////////////////////////////////////////
    '/////////////////// S E T    E V E N T    N O T I F I C A T I O N    E X //////////
    '///////////////////////////////////////////////////////////////////////////
    Private Declare Function FT_SetEventNotification Lib "FTD2XX.DLL" (ByVal lngHandle As Integer, ByVal lngEventMask As Integer, ByVal lngEvent As Integer) As Integer
    '///////////////////////////////////////////////////////////////////////////
    '/////////////////////////// E R A S E   E X //////////
    '///////////////////////////////////////////////////////////////////////////
    Private Declare Function FT_EraseEE Lib "FTD2XX.DLL" (ByVal lngHandle As Integer) As Integer
    '///////////////////////////////////////////////////////////////////////////
    '/////////////////////////// R E A D   E E   E X //////////
    '///////////////////////////////////////////////////////////////////////////
    Private Declare Function FT_EE_ReadEx Lib "FTD2XX.DLL" (ByVal lngHandle As Integer, ByRef lpData As FT_PROGRAM_DATA, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef pucManufacturer As String, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef pucManufacturerID As String, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef pucDescription As String, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef pucSerialNumber As String) As Integer
    '///////////////////////////////////////////////////////////////////////////
    '///////////////////////// R E A D   E E //////////
    '///////////////////////////////////////////////////////////////////////////
    Private Declare Function FT_EE_Read Lib "FTD2XX.DLL" (ByVal lngHandle As Integer, ByRef lpData As FT_PROGRAM_DATA) As Integer
    '///////////////////////////////////////////////////////////////////////////
    '///////////////////////// P R O G R A M   E E //////////
    '///////////////////////////////////////////////////////////////////////////
    Private Declare Function FT_EE_Program Lib "FTD2XX.DLL" (ByVal lngHandle As Integer, ByRef lpData As FT_PROGRAM_DATA) As Integer
    '///////////////////////////////////////////////////////////////////////////
    '///////////////////////// P R O G R A M   E E   E X //////////
    '///////////////////////////////////////////////////////////////////////////
    Private Declare Function FT_EE_ProgramEx Lib "FTD2XX.DLL" (ByVal lngHandle As Integer, ByRef lpData As FT_PROGRAM_DATA, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef pucManufacturer As String, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef pucManufacturerID As String, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef pucDescription As String, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef pucSerialNumber As String) As Integer
    '///////////////////////////////////////////////////////////////////////////
    '///////////////////////// R E A D   E E   U A S I Z E //////////
    '///////////////////////////////////////////////////////////////////////////
    Private Declare Function FT_EE_UASize Lib "FTD2XX.DLL" (ByVal lngHandle As Integer, ByRef lpdwSize As Integer) As Integer
    '///////////////////////////////////////////////////////////////////////////
    '///////////////////////// R E A D   E E   U A   /////////////////////////
    '///////////////////////////////////////////////////////////////////////////
    Private Declare Function FT_EE_UARead Lib "FTD2XX.DLL" (ByVal lngHandle As Integer, ByRef pucData As Byte, ByVal dwDataLen As Integer, ByRef lpdwBytesRead As Integer) As Integer
    '///////////////////////////////////////////////////////////////////////////
    '///////////////////////// W R I T E   E E   U A   /////////////////////////
    '///////////////////////////////////////////////////////////////////////////
    Private Declare Function FT_EE_UAWrite Lib "FTD2XX.DLL" (ByVal lngHandle As Integer, ByRef pucData As Byte, ByVal dwDataLen As Integer) As Integer

#Region "Variables for MILLENNIUM Driver"
    ' -----------------------------------------------------
    ' -----------------------------------------------------
    ' Global Variables for MILLENNIUM Driver
    ' -----------------------------------------------------
    ' -----------------------------------------------------
    '```````````````````````````````````````````````````````
    ' Global Variables for FTD2XX.DLL
    '```````````````````````````````````````````````````````
    Private FT_Status As Integer
    Private FT_Device_Count As Integer
    Private FT_Serial_Number As String
    Private FT_Description As String
    '------------------------------------------------------
    Private FT_Handle As Integer
    Private FT_Type As String
    Private FT_VID_PID As String
    Private FT_Current_Baud As Integer
    Private FT_Current_DataBits As Byte
    Private FT_Current_StopBits As Byte
    Private FT_Current_Parity As Byte
    Private FT_Current_FlowControl As Integer
    Private FT_Current_XOn_Char As Byte
    Private FT_Current_XOff_Char As Byte
    Private FT_ModemStatus As Integer
    Private FT_RxQ_Bytes As Integer
    Private FT_TxQ_Bytes As Integer
    Private FT_EventStatus As Integer
    Private FT_Event_On As Boolean
    Private FT_Error_On As Boolean
    Private FT_Event_Value As Byte
    Private FT_Error_Value As Byte
    ''' <summary>
    ''' Array bounds are size minus one because VB declares arrays by upper bound.
    ''' </summary>
    Private FT_In_Buffer(FT_In_Buffer_Size - 1) As Byte
    Private FT_Out_Buffer(FT_Out_Buffer_Size - 1) As Byte
    Private FT_Latency As Byte
    Private FT_EEPROM_DataBuffer As FT_PROGRAM_DATA
    Private FT_EEPROM_Manufacturer As String
    Private FT_EEPROM_ManufacturerID As String
    Private FT_EEPROM_Description As String
    Private FT_EEPROM_SerialNumber As String
    Private FT_UA_Size As Integer
    Private FT_UA_Data() As Byte
    Private Const RESPONDTIMEOUT As Integer = &H989680 '// 10000000
    Private MyDeviceWaitHandle As Threading.EventWaitHandle = New AutoResetEvent(True)
    ''' <summary>
    ''' Reply length Get_Data waits for. Write_Data copies it from tmpbytesToGet just before
    ''' reading, and Get_Data sets both it and rxbytes back to 0 when it finishes.
    ''' </summary>
    Private bytesToGet As Integer = 0
    ''' <summary>
    ''' Set by each unit_ command helper right before WriteBuf. Write_Data reads it only after the
    ''' write, so a helper that sends several commands must set it again before each one, as
    ''' unit_Init does.
    ''' </summary>
    Private tmpbytesToGet As Integer = 0
    ''' <summary>
    ''' Queue count that FT_GetStatus writes. It is nonzero only while Get_Data runs, so WriteBuf
    ''' treats a nonzero value on entry as an overlapping command and refuses to send.
    ''' </summary>
    Private rxbytes As Integer = 0
    Private byteFlashBank As Byte
    ''' <summary>
    ''' Payload for writeblk and unit_SetClockTime; Write_Block_to_Device and Set_Clock_Time store
    ''' it here before calling those helpers.
    ''' </summary>
    Private strFileData As String
    Private loopBank As Byte
    Private strWriteBuffer As String
    Private lngStrCS As Long
    Private lngPointer As Long
    Private lngBytesWritten As Integer
    Private strReadBuffer As String
    Private lngBytesRead As Integer
    Private lngTotalBytesRead As Long
    ''' <summary>
    ''' Current CmdParser state. It persists between calls and only the parser itself returns it to
    ''' 0 at the end of a reply.
    ''' </summary>
    Private instate As Long
    ''' <summary>
    ''' Command character echoed after a leading 5 byte. State 4 dispatches on its character code,
    ''' so Case 65 handles the reply to the "A" query and Case 85 the reply to "U".
    ''' </summary>
    Private EnqCmd As Integer
    Private currentbank As Byte
    ''' <summary>
    ''' unitchecksum is the checksum byte the device sends after a block; sentchecksum is the
    ''' running sum of the block's data bytes, compared modulo 256.
    ''' </summary>
    Private unitchecksum As Long
    Private sentchecksum As Long
    ''' <summary>
    ''' Data bytes of the last block read, one character per byte. The block-length case in state 4
    ''' clears it, and Read_Block_from_Device, Get_Device_Configuration, Get_Device_Record and
    ''' Get_Device_Library take their results from it.
    ''' </summary>
    Private strChrLoggerBuffer As String
    Private fl_holdWait As Boolean = False
    ''' <summary>
    ''' True while Write_Data is sending and reading; Write_Data clears it in its Finally block even
    ''' if an exception is thrown.
    ''' </summary>
    Private flgWaitResponse As Boolean = False
    Private fl_unitWaitResponse As Boolean
    Private fl_Start As Boolean
    Private fl_unitWaitBlank As Boolean
    Private fl_unitWaitGetBlock As Boolean
    Private flNeedToWriteUSB As Boolean
    Private flFlowControl As Boolean
    ''' <summary>
    ''' When True, block bytes are collected as hexadecimal text in ExStr instead of being summed
    ''' and appended to strChrLoggerBuffer.
    ''' </summary>
    Private flVerify As Boolean
    Private ExStr As String
    Private RdStr As String
    Private fileBufIndex As Long
    ''' <summary>
    ''' Two rows of 64 text slots indexed by bank; the verify path of the parser stores collected
    ''' text in unitBuf at currentbank.
    ''' </summary>
    Private fileBuf(1, 63) As String
    Private unitBuf(1, 63) As String
    ''' <summary>
    ''' Bank number echoed by the "6" query. Set_Flash_Bank and the other bank-selecting callers
    ''' compare it with the bank they asked for to confirm the switch.
    ''' </summary>
    Private MilBank As Byte
    ''' <summary>
    ''' Index bytes echoed by the "I" query; together they give MilIndexHi * 256 + MilIndexLo.
    ''' </summary>
    Private MilIndexLo As Byte
    Private MilIndexHi As Byte
    ''' <summary>
    ''' Byte from the "1" reply; Flash_Bank_Status_Blank counts the bank as blank only when this is
    ''' &amp;HFF.
    ''' </summary>
    Private MilBankStat As Byte
    ''' <summary>
    ''' Remaining byte count for whichever multi-byte reply is being parsed. Each counting state
    ''' decrements it and moves on when it reaches zero.
    ''' </summary>
    Private MilDownloadLen As Integer
    Private strDownloadLen As Integer
    ''' <summary>
    ''' 0 after a normal-mode status byte and &amp;HFF after a slave-mode one.
    ''' </summary>
    Private MilStat As Byte
    ''' <summary>
    ''' Condensed status code from the last status byte; &amp;HC8 marks a status the parser did not
    ''' recognise.
    ''' </summary>
    Private MilReady As Byte
    ''' <summary>
    ''' Last device error code received after a 21 lead byte.
    ''' </summary>
    Private MilNak As Byte
    ''' <summary>
    ''' Public; while True the slave idle timer still fires, but its handler leaves the unit's mode
    ''' alone.
    ''' </summary>
    Public flIgnoreResetSlave As Boolean = False
    ''' <summary>
    ''' Cleared each time the slave timer is restarted or its handler returns the unit to normal
    ''' mode.
    ''' </summary>
    Private flSlaveTimeout As Boolean = False
    ''' <summary>
    ''' Raised by timerTicks; Get_Data clears it before each wait and ends the wait with an error
    ''' once it is set.
    ''' </summary>
    Private flTimeout As Boolean = False

#End Region


#End Region


#Region "Properties"

    ''' <summary>
    ''' Widens the byte from the "3" reply to Integer.
    ''' </summary>
    Public ReadOnly Property DeviceBankChecksum() As Integer
        Get
            Return _devBankChecksum
        End Get
    End Property

    Public ReadOnly Property DeviceFlashNum() As Integer
        Get
            Return (_devFlashNum)
        End Get
    End Property
    Public ReadOnly Property DeviceFlashSize() As Integer
        Get
            Return (_devFlashSize)
        End Get
    End Property
    Public ReadOnly Property DeviceModeStatus() As Integer
        Get
            Return (_devModeStatus)
        End Get
    End Property
    Public ReadOnly Property DeviceScheduleStatus() As String
        Get
            Return (_devSchStatus)
        End Get
    End Property

    Public ReadOnly Property DeviceSDSelNotFoundStatus() As String
        Get
            Return (_devSDSelNotFound)
        End Get
    End Property

    Public ReadOnly Property DeviceSDCardCOMStatus() As String
        Get
            Return (_devSDCardCOMStatus)
        End Get
    End Property
    ''' <summary>
    ''' Returns the bank the device last echoed, which can differ from the bank last requested if
    ''' the switch failed.
    ''' </summary>
    Public ReadOnly Property DeviceCurrentBank() As Integer
        Get
            Return (MilBank)
        End Get
    End Property
    Public ReadOnly Property DeviceConfiguration() As String
        Get
            Return (_devConf)
        End Get
    End Property
    Public ReadOnly Property DeviceRecordOption() As String
        Get
            Return (_devROpt)
        End Get
    End Property
    ''' <summary>
    ''' Declared String over an Integer field, so the value comes back as decimal text; &amp;H35
    ''' reads as "53".
    ''' </summary>
    Public ReadOnly Property DeviceSDFATOption() As String
        Get
            Return (_devSDFATopt)
        End Get
    End Property
    Public ReadOnly Property DeviceStatus() As String
        Get
            Return (_devStatus)
        End Get
    End Property
    Public ReadOnly Property DeviceMode() As String
        Get
            Return (_devMode)
        End Get
    End Property
    ''' <summary>
    ''' The Integer handle returned as decimal text.
    ''' </summary>
    Public ReadOnly Property DeviceHandle() As String
        Get
            Return (_devHandle)
        End Get
    End Property
    ''' <summary>
    ''' This and the following bank properties are Integer fields returned as decimal text, e.g. 122
    ''' banks reads as "122".
    ''' </summary>
    Public ReadOnly Property DeviceNumberofPBanks() As String
        Get
            Return (_devNumPBanks)
        End Get
    End Property
    Public ReadOnly Property DeviceNumberofUBanks() As String
        Get
            Return (_devNumUBanks)
        End Get
    End Property
    Public ReadOnly Property DeviceNumberofSDBanks() As String
        Get
            Return (_devNumSDBanks)
        End Get
    End Property
    Public ReadOnly Property DeviceNumberofUMidiBanks() As String
        Get
            Return (_devNumUMidiBanks)
        End Get
    End Property
    Public ReadOnly Property DeviceASchBank() As String
        Get
            Return (_devASchBank)
        End Get
    End Property
    Public ReadOnly Property DeviceWSchBank() As String
        Get
            Return (_devWSchBank)
        End Get
    End Property
    Public ReadOnly Property DeviceSeasnBank() As String
        Get
            Return (_devSeasnBank)
        End Get
    End Property
    Public ReadOnly Property DeviceUSeasnBank() As String
        Get
            Return (_devUSeasnBank)
        End Get
    End Property
    Public ReadOnly Property DeviceUGrpBank() As String
        Get
            Return (_devUGrpBank)
        End Get
    End Property
    Public ReadOnly Property DeviceUOptsBank() As String
        Get
            Return (_devUOptsbank)
        End Get
    End Property
    Public ReadOnly Property DeviceUMidiBankBeg() As String
        Get
            Return (_devUMidiBankB)
        End Get
    End Property
    Public ReadOnly Property DeviceUMidiBankEnd() As String
        Get
            Return (_devUMidiBankE)
        End Get
    End Property
    Public ReadOnly Property DeviceULibBank() As String
        Get
            Return (_devULibBank)
        End Get
    End Property
    Public ReadOnly Property DeviceSDBankBeg() As String
        Get
            Return (_devSDBankB)
        End Get
    End Property
    Public ReadOnly Property DeviceSDBankEnd() As String
        Get
            Return (_devSDBankE)
        End Get
    End Property
    Public ReadOnly Property DevicePBankBeg() As String
        Get
            Return (_devPBeg)
        End Get
    End Property
    Public ReadOnly Property DevicePBankEnd() As String
        Get
            Return (_devPEnd)
        End Get
    End Property
    Public ReadOnly Property DevicePInfo() As String
        Get
            Return (_devPInfo)
        End Get
    End Property
    Public ReadOnly Property DeviceUBankBeg() As String
        Get
            Return (_devUBeg)
        End Get
    End Property
    Public ReadOnly Property DeviceUBankEnd() As String
        Get
            Return (_devUEnd)
        End Get
    End Property
    Public ReadOnly Property DeviceUInfo() As String
        Get
            Return (_devUInfo)
        End Get
    End Property
    Public ReadOnly Property DeviceCBankBeg() As String
        Get
            Return (_devCBeg)
        End Get
    End Property
    Public ReadOnly Property DeviceCBankEnd() As String
        Get
            Return (_devCEnd)
        End Get
    End Property
    Public ReadOnly Property DeviceNumberofCBanks() As String
        Get
            Return (_devNumCBanks)
        End Get
    End Property
    Public ReadOnly Property DeviceCInfo() As String
        Get
            Return (_devCInfo)
        End Get
    End Property
    Public ReadOnly Property DeviceFirmExec() As String
        Get
            Return (_devFirmExec)
        End Get
    End Property
    Public ReadOnly Property DeviceRevision() As String
        Get
            Return (_devRevision)
        End Get
    End Property
    ''' <summary>
    ''' Writable, unlike the other device properties; Set_All_Device_Conf_and_Info also sets it from
    ''' the revision when a unit in normal mode runs flash firmware.
    ''' </summary>
    Public Property DeviceFRevision() As String
        Get
            Return (_devFRevision)
        End Get
        Set(ByVal value As String)
            _devFRevision = value
        End Set
    End Property

    Public ReadOnly Property DeviceModel() As String
        Get
            Return (_devModel)
        End Get
    End Property
    Public ReadOnly Property DeviceSerial() As String
        Get
            Return (_devSerial)
        End Get
    End Property
    Public ReadOnly Property DeviceLibrary() As String
        Get
            Return (_devLibrary)
        End Get
    End Property
    Public ReadOnly Property DeviceFuncLabels() As String
        Get
            Return (_devFuncLabels)
        End Get
    End Property
    Public ReadOnly Property DeviceVoice() As String
        Get
            Return (_devVoice)
        End Get
    End Property
    Public ReadOnly Property DeviceTower() As String
        Get
            Return (_devTopt)
        End Get
    End Property
    Public ReadOnly Property DeviceDial() As String
        Get
            Return (_devDopt)
        End Get
    End Property
    ''' <summary>
    ''' Backed by an Object field; every value stored there by this class is a String.
    ''' </summary>
    Public Property CurrentStatus() As String
        Get
            Return _currentStatus
        End Get
        Set(ByVal value As String)
            _currentStatus = value
        End Set
    End Property
    Public ReadOnly Property DisplayString() As String
        Get
            Return _devDisplay
        End Get
    End Property
    ''' <summary>
    ''' Returns the Integer count as decimal text.
    ''' </summary>
    Public ReadOnly Property DisplayNumFlashingChars() As String
        Get
            Return _numCharsFlashing
        End Get
    End Property
    Public ReadOnly Property DisplayFlashingChars() As String
        Get
            Return _devFlashChars
        End Get
    End Property
    ''' <summary>
    ''' Already mapped by the parser: 0 to 19 address the first half of DisplayString and 20 upward
    ''' the second.
    ''' </summary>
    Public ReadOnly Property DisplayCursorLocation() As Integer
        Get
            Return _cursLoc
        End Get
    End Property
    Public ReadOnly Property DisplayInsideLight() As Boolean
        Get
            Return _devInsideLight
        End Get
    End Property
    Public ReadOnly Property DisplayOutsideLight() As Boolean
        Get
            Return _devOutsideLight
        End Get
    End Property
    Public Property ErrorString() As String
        Get
            Return _errString
        End Get
        Set(ByVal value As String)
            _errString = value
        End Set
    End Property
    ''' <summary>
    ''' Writes the same flag WriteBuf checks, so setting it True blocks every later command and
    ''' setting it False lets commands through again.
    ''' </summary>
    Public Property ErrorFlag() As Boolean
        Get
            Return _flgerror
        End Get
        Set(ByVal value As Boolean)
            _flgerror = value
        End Set
    End Property
    ''' <summary>
    ''' Read timeout in milliseconds for the next open; the default is 150.
    ''' </summary>
    Public Property FTReadTimeout() As Integer
        Get
            Return (_readTimeout)
        End Get
        Set(ByVal value As Integer)
            _readTimeout = value
        End Set
    End Property

    ''' <summary>
    ''' Write timeout in milliseconds for the next open; the default is 0.
    ''' </summary>
    Public Property FTWriteTimeout() As Integer
        Get
            Return (_writeTimeout)
        End Get
        Set(ByVal value As Integer)
            _writeTimeout = value
        End Set
    End Property
#End Region

#Region "Private Command Interface"


    ''' <summary>
    ''' Consumes one reply byte per call and advances instate. Get_Data calls it for every byte it
    ''' reads, in order, and the fields each state writes are what the public methods read back once
    ''' the reply is complete. A reply starts in state 0 with one of three lead bytes, and each
    ''' recognised reply ends by setting instate back to 0.
    ''' </summary>
    Private Sub CmdParser(ByVal indata As Integer)

        Select Case instate
            Case 0
                ' A lead byte of 6 comes before a single status byte, 21 before an error code, and
                ' 5 before an echoed command character and its data. Any other byte in state 0 is
                ' ignored.
                Select Case indata
                    Case 5
                        instate = 3
                    Case 6
                        instate = 1
                    Case 21
                        instate = 2
                End Select
            Case 1
                ' Status bytes below &HF0 come from normal mode. The tests run in order, so &H14
                ' reaches the &H10 test and reports "Cancel All", while &H08 alone reports
                ' "Booting".
                If indata < &HF0 Then     'Check if Normal Mode Status.
                    _devMode = "Normal"
                    MilStat = 0
                    ' A zero status byte is the only normal-mode value reported as "Ready".
                    If indata = 0 Then
                        MilReady = indata
                        _devStatus = "Ready"
                    ElseIf indata = &H8 Then
                        MilReady = indata
                        _devStatus = "Booting"
                    ElseIf indata = &H4 Then
                        MilReady = indata
                        _devStatus = "Busy"
                    ElseIf indata = &H2 Or indata = &H3 Or indata = &H6 Or indata = &H7 Then
                        MilReady = &H2
                        _devStatus = "Playing"
                    ElseIf indata = &H5 Or indata = &H1 Then
                        ' Values 1 and 5 both report a menu and store MilReady 1.
                        MilReady = &H1
                        _devStatus = "Menu"
                    ElseIf (indata And &H10) = &H10 Then
                        ' Any other value with the &H10 bit set, such as &H18, reports "Cancel
                        ' All".
                        MilReady = &H4
                        _devStatus = "Cancel All"
                    Else              'unknown mode, will need update
                        ' &HC8 (200) marks a normal-mode status that none of the tests above
                        ' matched.
                        MilReady = &HC8
                        _devStatus = "Unknown"
                    End If
                Else                    'Slave Mode
                    ' Bytes of &HF0 and above are slave-mode codes; only &HFF (busy) and &HF0
                    ' (ready) are recognised, and any other value in that range reports "Unknown".
                    _devMode = "Slave"
                    MilStat = &HFF
                    If indata = &HFF Then          'check if busy
                        MilReady = &HFF
                        _devStatus = "Busy"
                    ElseIf indata = &HF0 Then       'check if ready
                        MilReady = 0
                        _devStatus = "Ready"
                    Else                           'unkown mode, will need update
                        MilReady = &HC8
                        _devStatus = "Unknown"
                    End If
                End If
                Basic.Good_Firmware(_devRevision, "0712")
                instate = 0
            Case 2
                ' The byte after a 21 is a device error code. Get_Error_String(1, ...) turns it
                ' into text, e.g. 3 gives "MILL ERROR - Erase error", and also sets _flgerror,
                ' which stops Get_Data parsing the remaining bytes of this read.
                MilNak = indata
                _flgerror = True
                _errString = Get_Error_String(1, MilNak)
                instate = 0
            Case 3
                ' Stores the echoed command character; its data starts with the next byte in state
                ' 4.
                EnqCmd = indata
                instate = 4
            Case 4
                ' State 4 handles the first data byte after the echoed command. Cases that need
                ' more bytes move instate on; the rest leave it at 4 and the check after this
                ' Select returns it to 0.
                Select Case EnqCmd
                    Case 1

                        ' Length byte of a block reply; 0 stands for 256, matching unit_GetBlock,
                        ' which sends 0 when 256 bytes are requested.
                        MilDownloadLen = indata                        'get the length of data stream
                        If MilDownloadLen = 0 Then                     'if zero then 256 bytes
                            MilDownloadLen = 256
                        End If
                        ' Checksums and the block buffer start empty for each block, so one
                        ' block's bytes never mix into the next.
                        sentchecksum = 0
                        unitchecksum = 0
                        strChrLoggerBuffer = String.Empty            'clear chrLoggerBuffer buffer
                        instate = 6                                 'getting File Data stream
                    Case 49
                        ' Blank-check result for Flash_Bank_Status_Blank; instate stays 4 and is
                        ' reset after the Select.
                        MilBankStat = indata

                        fl_unitWaitBlank = False
                    Case 50

                        _devFuncLabels = ""
                        ' Number of label characters that follow. With unit_Get_Func_Labels
                        ' waiting for 51 bytes, the two lead bytes and this count leave 48 label
                        ' characters; with 27, 24.
                        MilDownloadLen = indata                       ' Get count bytes to collect.

                        instate = &H20

                    Case 51

                        ' Only one byte, so the bank checksum exposed by DeviceBankChecksum is
                        ' always in the range 0 to 255.
                        _devBankChecksum = indata
                        instate = 0
                    Case 54
                        ' Bank echo used by every bank-selecting caller to confirm its switch.
                        MilBank = indata
                    Case 55
                        ' First of two "7" reply bytes; state &H21 stores the next byte as the
                        ' flash size.
                        _devFlashNum = indata
                        instate = &H21
                    Case 65
                        _devPBeg = indata

                    Case 66
                        _devPEnd = indata


                    Case 68
                        ' A byte of &H46 marks flash firmware; any other value is taken as ROM.
                        If indata = &H46 Then
                            _devFirmExec = "Flash"
                        Else
                            _devFirmExec = "Rom"
                        End If

                    Case 69
                        _devUBeg = indata

                    Case 70
                        _devUEnd = indata

                    Case 73
                        ' High index byte of the "I" reply; state 9 takes the low byte next.
                        MilIndexHi = indata

                        instate = 9
                    Case 77
                        ' First model character; state 10 collects six more, seven in all.
                        _devModel = Chr(indata)
                        MilDownloadLen = 6

                        instate = 10
                    Case 79
                        ' First library character; state 12 takes 40 more bytes, appending the
                        ' first 39 to _devLibrary and storing the last as the voice byte, so the
                        ' library text ends up 40 characters long.
                        _devLibrary = Chr(indata)
                        MilDownloadLen = 40

                        instate = 12
                    Case 80
                        ' First of 40 display characters; state &HD collects 39 more, after which
                        ' the flashing count, the cursor byte, any flashing characters and two
                        ' light bytes follow.
                        _devDisplay = Chr(indata)
                        MilDownloadLen = 39

                        instate = 13
                    Case 82
                        ' First of four revision characters; state &HB collects three more.
                        _devRevision = Chr(indata)
                        MilDownloadLen = 3

                        instate = 11
                    Case 83
                        ' SD bank begin; state 19 takes the end and state &H1E the FAT option.
                        _devSDBankB = indata

                        instate = 19
                    Case 84
                        ' First byte of the 11-byte "T" reply; states 20 to &H1D store the other
                        ' ten.
                        _devASchBank = indata
                        instate = 20
                    Case 85
                        ' Single-byte replies: these cases store the byte and return straight to
                        ' idle.
                        _devModeStatus = indata
                        instate = 0
                    Case 86
                        _devVolL = indata
                        instate = 0
                    Case 87
                        _devKeyPress = indata
                        instate = 0
                    Case 88
                        _devConcertMode = indata
                        instate = 0
                    Case 89
                        ' The schedule status is stored as a character, unlike the other
                        ' single-byte replies, which are stored as numbers.
                        _devSchStatus = Chr(indata)
                        instate = 0
                End Select


                ' Cases that read one byte and set no other state fall back to idle here, so a
                ' reply with an unlisted command character is dropped after its first data byte.
                If instate = 4 Then instate = 0
            Case 6
                ' While data bytes remain, each is either logged as hexadecimal text for a verify
                ' pass or summed and appended to strChrLoggerBuffer; the byte after the last data
                ' byte is the device's checksum.
                If MilDownloadLen > 0 Then        'getting file data stream
                    If flVerify = True Then       'file compare
                        RdStr = Hex(indata)             ' you have unit block to compare.
                        ExStr = ExStr + RdStr + ","

                        fileBufIndex += 1
                        ' Only after the fifth compared byte is the collected text copied into
                        ' unitBuf for the current bank.
                        If fileBufIndex = 5 Then
                            unitBuf(0, currentbank) = ExStr
                        End If
                    Else                                      'writing to flash. get file checksum
                        ' Each character keeps the byte's code, so strChrLoggerBuffer has exactly
                        ' one character per data byte received.
                        sentchecksum += indata                  ' Calculate checksum of data from file.
                        strChrLoggerBuffer = strChrLoggerBuffer + Chr(indata)
                    End If
                Else                                            'getting Checksum from unit
                    unitchecksum = indata                       ' Get check sum from block.


                    ' Only the low byte of the running sum is compared: data bytes 200 and 100 sum
                    ' to 300, which becomes 44, so the device must send 44.
                    sentchecksum = sentchecksum Mod &H100
                    If sentchecksum <> unitchecksum Then        'if checksums not equal then error
                        _flgerror = True
                        _errString = "Checksums not equal!"
                    End If
                    ' State 7 then expects the closing byte 3.
                    instate = 7
                End If
                ' The decrement also runs on the checksum byte, so MilDownloadLen ends at -1 once
                ' a block is done.
                MilDownloadLen -= 1
                If MilDownloadLen = -1 Then
                    MilDownloadLen = -1
                End If

            Case 7

                ' A final byte of 3 completes the block; anything else flags an error even if the
                ' checksum matched.
                If indata = 3 Then   'If End Of Text Then
                    fl_unitWaitGetBlock = False
                    instate = 0
                Else
                    _flgerror = True
                    _errString = "ETX never sent while getting a block of data"
                    instate = 0             'error
                End If
            Case 8
                instate = 0
            Case 9
                ' Low index byte; the full index is MilIndexHi * 256 + MilIndexLo.
                MilIndexLo = indata
                instate = 0
            Case 10
                _devModel = _devModel + (Chr(indata))
                MilDownloadLen -= 1
                If (MilDownloadLen = 0) Then
                    ' Only a seven-character model is accepted, and characters 3 to 6 are kept;
                    ' any other length flags "Model not valid" and leaves the untrimmed text in
                    ' _devModel.
                    If _devModel.Length = 7 Then
                        _devModel = _devModel.Substring(3, 4)
                    Else
                        ErrorFlag = True
                        ErrorString = "Model not valid"
                    End If
                    instate = 0
                End If
                Exit Select
            Case &HB
                ' Three more revision characters follow the first, giving four in all.
                _devRevision = _devRevision + (Chr(indata))
                MilDownloadLen -= 1
                If (MilDownloadLen = 0) Then
                    instate = 0
                End If
            Case &HC
                ' The last byte of the run, seen when MilDownloadLen is 1, is the voice byte
                ' rather than library text.
                If MilDownloadLen > 1 Then
                    _devLibrary = _devLibrary + (Chr(indata))
                Else
                    _devVoiceByte = Chr(indata)
                End If

                MilDownloadLen -= 1
                If (MilDownloadLen = 0) Then
                    ' Cleared when the whole library reply has arrived.
                    fl_holdWait = False
                    instate = 0
                End If
            Case &HD
                ' After the 40th character the parser moves to state &HE for the flashing count.
                _devDisplay = _devDisplay + (Chr(indata))
                MilDownloadLen -= 1
                If (MilDownloadLen = 0) Then
                    instate += 1
                End If
            Case &HE
                ' Flashing-character count. MilDownloadLen is 0 here, so adding the count tells
                ' state &H10 exactly how many characters to collect.
                _numCharsFlashing = indata
                _devFlashChars = ""
                MilDownloadLen = MilDownloadLen + _numCharsFlashing
                instate += 1
            Case &HF
                _cursLoc = indata
                ' Positions above 20 are reduced by 44, so a cursor byte of 64 maps to 20, the
                ' start of the second 20-character half of the display string, and 70 maps to 26.
                If _cursLoc > 20 Then _cursLoc = _cursLoc - 44
                ' With no flashing characters, state 16 is skipped and the next byte is read as
                ' the inside light.
                If _numCharsFlashing = 0 Then
                    instate = 17
                Else
                    instate = 16
                End If
                Exit Select
            Case &H10
                ' After the last flashing character the parser moves to state &H11 for the light
                ' bytes.
                _devFlashChars = _devFlashChars + (Chr(indata))
                MilDownloadLen -= 1
                If (MilDownloadLen = 0) Then
                    instate += 1
                End If
            Case &H11
                ' A light byte of 1 means off; any other value means on.
                If indata = 1 Then
                    _devInsideLight = False
                Else
                    _devInsideLight = True
                End If
                instate += 1
            Case &H12
                ' The outside light byte is the last byte of the display reply, so the parser
                ' returns to idle after it.
                If indata = 1 Then
                    _devOutsideLight = False
                Else
                    _devOutsideLight = True
                End If
                instate = 0
            Case 19
                ' SD bank end; the parser then jumps to state &H1E, skipping the "T" reply's
                ' states, for the FAT option byte.
                _devSDBankE = indata
                instate = &H1E
            Case 20
                ' From here each "T" reply byte lands in the next bank field, one state per byte.
                _devWSchBank = indata   'winter schedule bank
                instate += 1
            Case &H15
                _devSeasnBank = indata
                instate += 1
            Case &H16
                _devUSeasnBank = indata
                instate += 1
            Case &H17
                _devUGrpBank = indata
                instate += 1
            Case &H18
                _devUOptsbank = indata
                instate += 1
            Case &H19
                _devUMidiBankB = indata
                instate += 1
            Case &H1A
                _devUMidiBankE = indata
                instate += 1
            Case &H1B
                _devULibBank = indata
                instate += 1
            Case &H1C
                _devCBeg = indata
                instate += 1
            Case &H1D
                _devCEnd = indata
                ' Last byte of the "T" reply.
                instate = 0
            Case &H1E   'get device SD FAT option
                ' Third and last byte of the "S" reply.
                _devSDFATopt = indata
                instate = 0
            Case &H1F
                'do nothing here
            Case &H20
                ' Label characters accumulate until the count from the state-4 handler runs out.
                _devFuncLabels = _devFuncLabels + (Chr(indata))
                MilDownloadLen -= 1
                If (MilDownloadLen = 0) Then
                    instate = 0
                End If

            Case &H21
                ' Second byte of the "7" reply.
                _devFlashSize = indata
                instate = 0
        End Select
    End Sub

    'USB interface
    Private Sub WriteBuf(ByVal USBdata As String)
        ' Sends one command and waits for its reply through Write_Data; it does nothing at all
        ' while _flgerror is set.
        If _flgerror = False Then
            ' Every command except the status query (5 then "C") restarts the five-minute slave
            ' idle timer, so status polling alone lets an idle slave unit time out back to normal
            ' mode.
            If USBdata.Equals(Chr(&H5) & "C") = False Then
                ' The timer is created lazily on the first command; later commands stop and
                ' restart it, which resets the five-minute count.
                If timerSlaveTimeout Is Nothing Then
                    timerSlaveTimeout = New Timers.Timer
                    timerSlaveTimeout.Interval = 300000
                Else
                    If Not timerSlaveTimeout Is Nothing Then
                        timerSlaveTimeout.Stop()
                    End If
                End If
                ' The flag is cleared with each restart, so it only describes the current idle
                ' period.
                flSlaveTimeout = False
                timerSlaveTimeout.Start()
            End If
            ' rxbytes is nonzero only while Get_Data runs, so a nonzero value here means a second
            ' send started before the previous reply was consumed; the command is dropped with an
            ' error.
            If rxbytes > 0 Then
                _flgerror = True
                _errString = "Thread asynchronous error"
                Exit Sub
            End If
            If rxbytes < bytesToGet Then        'this is an error, we haven't gathered everything up
                Get_Data()          'this error state should never get called
            End If
            ' The command text goes into the shared strWriteBuffer, which Write_Data sends.
            flgWaitResponse = True
            strWriteBuffer = USBdata
            Write_Data()
        End If
        Exit Sub

    End Sub

    ''' <summary>
    ''' Builds a slave block write: 27, 1, the length minus one, the data, the low byte of the data
    ''' sum, and 3. strFileData must already hold 1 to 256 characters, and the 2-byte reply is
    ''' parsed like any other.
    ''' </summary>
    Private Sub writeblk()
        If _flgerror = False Then
            If timerSlaveTimeout Is Nothing Then
                timerSlaveTimeout = New Timers.Timer
                timerSlaveTimeout.Interval = 300000
            Else
                If Not timerSlaveTimeout Is Nothing Then
                    timerSlaveTimeout.Stop()
                End If
            End If
            flSlaveTimeout = False
            timerSlaveTimeout.Start()
            flgWaitResponse = True
            strWriteBuffer = Chr(&H1B) & Chr(&H1) '  '/////////////////////// Slave begin block
            ' The length byte is one less than the data length, so a 256-character block sends 255
            ' and a single byte sends 0.
            strWriteBuffer = strWriteBuffer + Chr(Len(strFileData) - 1)

            strWriteBuffer += strFileData
            '////////////////////////////////Get Checksum for Data
            lngStrCS = 0
            lngPointer = 1
            ' Sums every character code of the data; "AB" gives 65 + 66 = 131, and a sum of 300
            ' would give a checksum byte of 44.
            Do
                lngStrCS += Asc(Mid(strFileData, lngPointer, 1))
                lngPointer = lngPointer + 1
            Loop While (lngPointer <= Len(strFileData))
            ' The low byte of the sum follows the data, then 3 closes the block.
            strWriteBuffer = strWriteBuffer & Chr(lngStrCS Mod &H100)
            strWriteBuffer = strWriteBuffer & Chr(&H3)    'End Of Text

            ' Block writes wait for a 2-byte reply.
            tmpbytesToGet = 2
            Write_Data()

        End If
    End Sub

    ''' <summary>
    ''' Writes strWriteBuffer as raw bytes, then hands over to Get_Data for the reply; callers must
    ''' set strWriteBuffer and tmpbytesToGet first.
    ''' </summary>
    Private Sub Write_Data()
        Dim bytes As Integer = 0
        Try
            'Excecuted in the main thread
            bytes = strWriteBuffer.Length

            ' Sent as bytes, one per character through Asc (the code page Chr uses), because
            ' Mono marshals a VBByRefStr string as UTF-8 cut at the first Chr(0).
            Dim outBytes(Math.Max(bytes, 1) - 1) As Byte
            ' The array always has at least one element, so outBytes(0) can be passed even for an
            ' empty buffer; the loop copies each character's code, masked to a byte.
            For k As Integer = 0 To bytes - 1
                outBytes(k) = CByte(Asc(strWriteBuffer(k)) And &HFF)
            Next
            ' The library writes bytes starting at outBytes(0) and reports how many went out in
            ' lngBytesWritten.
            FT_Status = FT_Write_Bytes(_devHandle, outBytes(0), bytes, lngBytesWritten)
            ' A failed write records the error text; a successful one clears _flgerror, so the
            ' read that follows starts without an error.
            If (FT_Status <> FT_OK) Then
                _flgerror = True
                _errString = Get_Error_String(0, FT_Status)
            Else
                _flgerror = False
            End If
            ' The reply length is taken only now, after the write, so the caller's tmpbytesToGet
            ' governs this command's reply.
            bytesToGet = tmpbytesToGet
            Get_Data()
            flgWaitResponse = False
        Catch ex As Exception

        Finally
            ' Cleared again in Finally because exceptions are swallowed by the empty Catch block.
            flgWaitResponse = False
        End Try

    End Sub

    ''' <summary>
    ''' Runs on a thread-pool thread each time the five-minute slave timer elapses, as
    ''' System.Timers.Timer does without a synchronizing object. It puts the unit back to normal
    ''' mode only when it is a ready slave and flIgnoreResetSlave is False, then stops the timer so
    ''' it stays quiet until the next command restarts it.
    ''' </summary>
    Private Sub timerSlaveTicks(ByVal sender As Object, ByVal e As ElapsedEventArgs) Handles timerSlaveTimeout.Elapsed
        If flIgnoreResetSlave = False Then
            If DeviceMode = "Slave" And DeviceStatus = "Ready" Then
                Put_Unit_in_Normal_Mode_NO_Ready()
                If Not timerSlaveTimeout Is Nothing Then             'if device has been idle too long then reset it to normal mode
                    timerSlaveTimeout.Stop()
                End If
                flSlaveTimeout = False
            End If
        End If

    End Sub
    ''' <summary>
    ''' Only raises flTimeout; Get_Data notices it on its next polling pass.
    ''' </summary>
    Private Sub timerTicks(ByVal sender As Object, ByVal e As ElapsedEventArgs) Handles timerTimeout.Elapsed
        flTimeout = True
    End Sub

    ''' <summary>
    ''' Waits until at least bytesToGet bytes are queued, reads everything queued, passes each byte
    ''' to CmdParser, and after an error drains what is left; it always ends with rxbytes and
    ''' bytesToGet at 0.
    ''' </summary>
    Private Sub Get_Data()
        Dim eventst As Integer
        Dim amtintxq As Integer
        Dim byte_value As Byte
        Dim i As Integer
        Do
            'Excecuted in the main thread
            Try
                Dim timeout As Integer
                timeout = RESPONDTIMEOUT
                ' The two-minute timer is created once and restarted on each call.
                If timerTimeout Is Nothing Then
                    timerTimeout = New Timers.Timer
                    timerTimeout.Interval = 120000
                End If
                ' Cleared before the timer starts so an expiry from an earlier read cannot end
                ' this one.
                flTimeout = False

                timerTimeout.Start()


                ' Polls the queue count with no delay between calls. With bytesToGet 0, as after a
                ' selection starting with "79", the loop is skipped and no reply is waited for.
                Do While (rxbytes < bytesToGet And _flgerror = False)

                    ' FT_GetStatus writes the number of queued bytes straight into rxbytes.
                    FT_Status = FT_GetStatus(_devHandle, rxbytes, amtintxq, eventst)

                    If (FT_Status <> FT_OK) Then
                        _flgerror = True
                        _errString = Get_Error_String(0, FT_Status)
                        ' An invalid handle usually means the device is gone, so the read ends
                        ' here without trying to reopen it.
                        If FT_Status = FT_INVALID_HANDLE Then
                            Exit Try
                        End If

                        ' Any other status failure closes and reopens the device by _devSerial;
                        ' the error stays set, so the current command still fails.
                        Close_Device()
                        Open_Device(_devSerial)
                        Exit Try
                    Else

                        ' The timeout is checked only after a successful status call, so it ends
                        ' the wait at most two minutes after it began.
                        If flTimeout = True Then
                            _flgerror = True
                            _errString = "No response, action terminated"
                            Exit Try
                        End If

                    End If


                Loop

                ' Read as bytes: Mono cannot marshal bytes of &H80 and above back into a
                ' VBByRefStr string. strReadBuffer gets one character per byte through Chr.
                Dim inBytes(Math.Max(rxbytes, 1) - 1) As Byte
                ' Reads every queued byte, which can be more than bytesToGet; all of them go to
                ' the parser.
                FT_Status = FT_Read_Bytes(_devHandle, inBytes(0), rxbytes, lngBytesRead)
                strReadBuffer = ""
                ' Builds strReadBuffer with one character per byte actually read.
                For k As Integer = 0 To Math.Min(lngBytesRead, rxbytes) - 1
                    strReadBuffer &= Chr(inBytes(k))
                Next
                ' An error is raised only when the call fails and the count also differs from what
                ' was queued.
                If ((FT_Status <> FT_OK) And (rxbytes <> lngBytesRead)) Then
                    _flgerror = True
                    _errString = Get_Error_String(0, FT_Status)
                Else
                    ' Bytes are parsed only when the whole queued count arrived. Parsing stops at
                    ' the first byte that sets _flgerror, such as an error code after a 21 lead
                    ' byte.
                    If rxbytes > 0 And rxbytes = lngBytesRead Then
                        For i = 1 To rxbytes
                            If _flgerror = False Then
                                byte_value = inBytes(i - 1)
                                CmdParser(byte_value)
                            End If
                        Next i
                    End If
                    ' Continue Do repeats the whole wait and read, with the timer restarted on the
                    ' next pass.
                    If (rxbytes < bytesToGet) And _flgerror = False Then   'didn't get full amount requested, so we loop again
                        Continue Do
                    Else
                        ' After an error, up to two more reads empty the receive queue so stale
                        ' bytes do not start the next reply in the parser.
                        FT_Status = FT_GetStatus(_devHandle, rxbytes, amtintxq, eventst)
                        If _flgerror = True And rxbytes > 0 Then
                            ReDim inBytes(rxbytes - 1)
                            FT_Read_Bytes(_devHandle, inBytes(0), rxbytes, lngBytesRead)
                            FT_Status = FT_GetStatus(_devHandle, rxbytes, amtintxq, eventst)
                            If rxbytes > 0 Then
                                ReDim inBytes(rxbytes - 1)
                                FT_Read_Bytes(_devHandle, inBytes(0), rxbytes, lngBytesRead)
                            End If
                        End If
                    End If
                End If
            Catch ex As Exception
                ' An exception ends the read; the Finally block still stops the timer.
                Exit Do
            Finally
                ' Stopping the timer here keeps an expiry after a completed read from leaving
                ' flTimeout set.
                If Not timerTimeout Is Nothing Then
                    timerTimeout.Stop()
                End If
            End Try
            ' Resetting both counters is what lets the rxbytes check in WriteBuf pass on the next
            ' command.
            rxbytes = 0
            bytesToGet = 0
            Exit Do
        Loop


    End Sub

    ''' <summary>
    ''' Relay commands send 27 followed by a letter, "a" to "j", or here "c" plus a relay byte; each
    ''' waits for a 2-byte reply.
    ''' </summary>
    Sub unit_Relay_USB_Toggle(ByVal Relay As Byte)
        tmpbytesToGet = 2
        WriteBuf(Chr(&H1B) + "c" + Chr(Relay))
    End Sub

    Sub unit_Relay_1_Toggle()
        tmpbytesToGet = 2
        WriteBuf(Chr(&H1B) + "a")
    End Sub

    Sub unit_Relay_2_Toggle()
        tmpbytesToGet = 2
        WriteBuf(Chr(&H1B) + "b")
    End Sub

    Sub unit_Relay_3_Toggle()
        tmpbytesToGet = 2
        WriteBuf(Chr(&H1B) + "c")
    End Sub

    Sub unit_Relay_4_Toggle()
        tmpbytesToGet = 2
        WriteBuf(Chr(&H1B) + "d")
    End Sub
    Sub unit_Relay_5_Toggle()
        tmpbytesToGet = 2
        WriteBuf(Chr(&H1B) + "e")
    End Sub
    Sub unit_Relay_6_Toggle()
        tmpbytesToGet = 2
        WriteBuf(Chr(&H1B) + "f")
    End Sub
    Sub unit_Relay_7_Toggle()
        tmpbytesToGet = 2
        WriteBuf(Chr(&H1B) + "g")
    End Sub
    Sub unit_Relay_8_Toggle()
        tmpbytesToGet = 2
        WriteBuf(Chr(&H1B) + "h")
    End Sub
    Sub unit_Relay_PWR_Toggle()
        tmpbytesToGet = 2
        WriteBuf(Chr(&H1B) + "i")
    End Sub
    Sub unit_Relay_ISP_Toggle()
        tmpbytesToGet = 2
        WriteBuf(Chr(&H1B) + "j")
    End Sub

    ''' <summary>
    ''' The "U" reply byte lands in _devModeStatus.
    ''' </summary>
    Private Sub unit_Get_ModeStatus()
        tmpbytesToGet = 2
        WriteBuf(Chr(&H5) + "U")

    End Sub

    Private Sub unit_Get_Func_Labels()
        ' Models starting "22" return 48 label characters and all others 24, so the wait is 51 or
        ' 27 bytes; _devModel must be read first, and "???" takes the 27-byte branch.
        If _devModel.Substring(0, 2) = "22" Then
            tmpbytesToGet = 51
        Else
            tmpbytesToGet = 27
        End If
        WriteBuf(Chr(&H5) + "2")
    End Sub
    ''' <summary>
    ''' Queries "V", "W", "X" and "Y" each store one reply byte in the field Case 86 to 89 of the
    ''' parser picks.
    ''' </summary>
    Private Sub unit_Get_VolL()
        tmpbytesToGet = 2
        WriteBuf(Chr(&H5) + "V")
    End Sub
    Private Sub unit_Get_Key_Press()
        tmpbytesToGet = 2
        WriteBuf(Chr(&H5) + "W")
    End Sub
    Private Sub unit_Get_Concert_Mode()
        tmpbytesToGet = 2
        WriteBuf(Chr(&H5) + "X")
    End Sub
    Private Sub unit_Get_Schedule_Status()
        tmpbytesToGet = 2
        WriteBuf(Chr(&H5) + "Y")
    End Sub

    ''' <summary>
    ''' Mute and unmute use 5 with "N", "Q", "4" and "5"; each waits for 2 reply bytes.
    ''' </summary>
    Public Sub unit_Mute_Inside()
        tmpbytesToGet = 2
        WriteBuf(Chr(&H5) + "N")
    End Sub

    Public Sub unit_Mute_Outside()
        tmpbytesToGet = 2
        WriteBuf(Chr(&H5) + "Q")
    End Sub

    Public Sub unit_unMute_Inside()
        tmpbytesToGet = 2
        WriteBuf(Chr(&H5) + "4")
    End Sub

    Public Sub unit_unMute_Outside()
        tmpbytesToGet = 2
        WriteBuf(Chr(&H5) + "5")
    End Sub

    ''' <summary>
    ''' Concert mode on and off use 27 with "L" and "M"; Jukebox_Concert_ON and Jukebox_Concert_OFF
    ''' gate them by firmware revision.
    ''' </summary>
    Private Sub unit_Concert_ON()
        tmpbytesToGet = 2
        WriteBuf(Chr(&H1B) + "L")
    End Sub

    Private Sub unit_Concert_OFF()
        tmpbytesToGet = 2
        WriteBuf(Chr(&H1B) + "M")
    End Sub


    Private Sub unit_PlaySel(ByVal sel As String)
        ' A selection beginning "79" waits for no reply, others for 2 bytes; sel must be at least
        ' two characters long or Substring throws.
        If sel.Substring(0, 2) = "79" Then
            tmpbytesToGet = 0
        Else
            tmpbytesToGet = 2
        End If

        WriteBuf(Chr(&H1B) + "S" + sel)

    End Sub

    Private Sub unit_CancelSel()
        tmpbytesToGet = 2
        WriteBuf(Chr(&H1B) + "X")
    End Sub

    Private Sub unit_Display()
        ' 46 bytes is two lead bytes, 40 display characters, the flashing count, the cursor byte
        ' and two light bytes, with no flashing characters.
        tmpbytesToGet = 46 'E508
        WriteBuf(Chr(&H5) + "P")
    End Sub

    ''' <summary>
    ''' The key text follows 27 and "K" unchanged.
    ''' </summary>
    Private Sub unit_KeyPress(ByRef key As String)
        tmpbytesToGet = 2
        WriteBuf(Chr(&H1B) + "K" + key)
    End Sub

    Private Sub unit_Status()
        ' The reply is 6 and one status byte, parsed in state 1; this is the only command that
        ' leaves the slave idle timer running.
        tmpbytesToGet = 2
        WriteBuf(Chr(&H5) + "C")
    End Sub

    Private Sub unit_FR()
        ' The "D" reply is 5, "D" and the firmware type byte.
        tmpbytesToGet = 3
        WriteBuf(Chr(&H5) + "D")
    End Sub

    ''' <summary>
    ''' Queries bank, index, P begin and end, U begin and end, model and revision in a fixed
    ''' sequence. Each wait is two lead bytes plus the data: 1 for bank, 2 for index, 7 for model, 4
    ''' for revision. After an error the later queries send nothing, because WriteBuf checks
    ''' _flgerror.
    ''' </summary>
    Private Sub unit_Init()
        tmpbytesToGet = 3
        WriteBuf(Chr(&H5) + "6")
        tmpbytesToGet = 4
        WriteBuf(Chr(&H5) + "I")
        tmpbytesToGet = 3
        WriteBuf(Chr(&H5) + "A")
        tmpbytesToGet = 3
        WriteBuf(Chr(&H5) + "B")
        tmpbytesToGet = 3
        WriteBuf(Chr(&H5) + "E")
        tmpbytesToGet = 3
        WriteBuf(Chr(&H5) + "F")
        tmpbytesToGet = 9
        WriteBuf(Chr(&H5) + "M")
        tmpbytesToGet = 6
        WriteBuf(Chr(&H5) + "R")

    End Sub
    Private Sub unit_SDBanks()
        ' Two lead bytes plus SD begin, SD end and the FAT option.
        tmpbytesToGet = 5
        WriteBuf(Chr(&H5) + "S")
    End Sub
    Private Sub unit_NewBanks()
        ' Two lead bytes plus the 11 bank numbers of the "T" reply.
        tmpbytesToGet = 13
        WriteBuf(Chr(&H5) + "T")
    End Sub

    ''' <summary>
    ''' Mode switches are single bytes: 1 for flash slave, 2 for slave, 3 for normal; the 2-byte
    ''' reply is a status.
    ''' </summary>
    Private Sub unit_FlashSlave()
        tmpbytesToGet = 2
        WriteBuf(Chr(&H1))
    End Sub
    Private Sub unit_Slave()
        tmpbytesToGet = 2
        WriteBuf(Chr(&H2))

    End Sub
    Private Sub unit_Normal()
        tmpbytesToGet = 2
        WriteBuf(Chr(&H3))
    End Sub

    Private Sub unit_GetBlock(ByVal numbytes)
        ' Waits for numbytes + 5 bytes: 5, 1, the length, the data, the checksum and 3, so 34 data
        ' bytes means 39. A request for 256 is sent as length 0, the same value CmdParser reads
        ' back as 256.
        tmpbytesToGet = numbytes + 5
        If numbytes = 256 Then
            numbytes = 0
        End If

        WriteBuf(Chr(&H5) & Chr(&H1) & Chr(numbytes))
    End Sub

    Private Sub unit_Index(ByVal i)
        ' Sets the index with 27, "I", high byte and low byte, then reads it back with the "I"
        ' query; 22258 is sent as 86 and 242 (86 * 256 + 242).
        tmpbytesToGet = 2
        WriteBuf(Chr(&H1B) + "I" + Chr(i \ 256) + Chr(i Mod 256))
        tmpbytesToGet = 4
        WriteBuf(Chr(&H5) + "I")
    End Sub
    ''' <summary>
    ''' Selects bank bbank, sets the index to 0, and reads both back: the "6" query sets MilBank and
    ''' the "I" query sets MilIndexHi and MilIndexLo, which callers compare to confirm.
    ''' </summary>
    Private Sub unit_Bank(ByVal bbank)

        tmpbytesToGet = 2
        WriteBuf(Chr(&H1B) & "6" & Chr(bbank))
        tmpbytesToGet = 2
        WriteBuf(Chr(&H1B) & "I" & Chr(&H0) & Chr(&H0)) 'this should set index to zero
        tmpbytesToGet = 3
        WriteBuf(Chr(&H5) + "6")
        tmpbytesToGet = 4
        WriteBuf(Chr(&H5) & "I")

    End Sub

    Private Sub unit_Bank_Checksum()
        ' Cleared first so a failed read cannot leave the previous bank's checksum behind.
        _devBankChecksum = 0
        tmpbytesToGet = 3
        WriteBuf(Chr(&H5) + "3")                        '/////////////////////// Checksum bank


    End Sub
    Private Sub unit_Bank_FlashTest()
        ' Flash test "8" waits for a 2-byte reply.
        tmpbytesToGet = 2
        WriteBuf(Chr(&H5) & "8")

    End Sub
    Private Sub unit_Flash_Chip_Info()
        ' Two lead bytes plus flash chip number and size.
        tmpbytesToGet = 4
        WriteBuf(Chr(&H5) & "7")

    End Sub

    ''' <summary>
    ''' 27, "N" and the control character, used by Write_to_Display before the message.
    ''' </summary>
    Private Sub unit_DispCtrl(ByRef ctrl As Char)
        tmpbytesToGet = 2
        WriteBuf(Chr(&H1B) + "N" + ctrl)
    End Sub
    ''' <summary>
    ''' One character per command; Write_to_Display calls this for each character.
    ''' </summary>
    Private Sub unit_DispChar(ByRef c As String)
        tmpbytesToGet = 2
        WriteBuf(Chr(&H1B) + "O" + c)
    End Sub

    ''' <summary>
    ''' Same sequence as unit_Bank but selects the bank with 27 "7"; the "6" query still reports the
    ''' bank in MilBank.
    ''' </summary>
    Private Sub unit_Bank_flash(ByVal bbank)
        tmpbytesToGet = 2                        '/////////////////////// Sets current flash bank.
        WriteBuf(Chr(&H1B) & "7" & Chr(bbank))
        tmpbytesToGet = 2
        WriteBuf(Chr(&H1B) & "I" & Chr(&H0) & Chr(&H0))
        tmpbytesToGet = 3
        WriteBuf(Chr(&H5) + "6")
        tmpbytesToGet = 4
        WriteBuf(Chr(&H5) & "I")
    End Sub

    Private Sub unit_Blank()

        ' The "1" reply carries the blank status into MilBankStat.
        tmpbytesToGet = 3
        WriteBuf(Chr(&H5) + "1")

    End Sub

    Private Sub unit_EraseBank()
        ' Erase bank uses 27 "0" on the current bank; erase chip uses the 5 "9" query.
        tmpbytesToGet = 2
        WriteBuf(Chr(&H1B) & "0")
    End Sub
    Private Sub unit_EraseChip()
        tmpbytesToGet = 2
        WriteBuf(Chr(&H5) + "9")

    End Sub

    Private Sub unit_GetVoiceLibrary()
        ' Two lead bytes, 40 library characters and the voice byte make 43.
        tmpbytesToGet = 43
        WriteBuf(Chr(&H5) + "O")
    End Sub

    Private Sub unit_SetClockTime()
        ' strFileData holds the 7 time bytes and a checksum byte built by Set_Clock_Time.
        tmpbytesToGet = 2
        WriteBuf(Chr(&H1B) & "T" & strFileData)
    End Sub

#End Region

#Region "Public Methods: OTB - FUNCTIONS"

    ''' <summary>
    ''' Applies _readTimeout and _writeTimeout to the open handle; on failure it records the error
    ''' and returns False.
    ''' </summary>
    Private Function Set_Timeouts() As Boolean
        _flgerror = False
        'Set read and write timouts
        FT_Status = FT_SetTimeouts(_devHandle, _readTimeout, _writeTimeout)
        If FT_Status <> FT_OK Then
            _flgerror = True
            _errString = Get_Error_String(0, FT_Status)
            Return (False)
        End If
        Return (True)
    End Function

    Public Function Get_Number_of_Devices() As Integer
        ' FT_ListDevices with FT_LIST_NUMBER_ONLY writes the count into ftNumdevices. Any failure
        ' also returns 0, so 0 covers both no devices and a failed query.
        Dim ftNumdevices As Integer = 0
        Dim ftArg2 As String = Chr(0)
        If Not FT_GetNumberOfDevices(ftNumdevices, ftArg2, FT_LIST_NUMBER_ONLY) = FT_OK Then
            Return (0)
        End If
        Return (ftNumdevices)
    End Function

    ''' <summary>
    ''' The signature fields carry the header values the structure needs. The string fields get
    ''' space-filled buffers of 32, 16, 64 and 16 characters. An exception from the read is
    ''' swallowed and FT_Status keeps its previous value. mftData changes only on FT_OK.
    ''' </summary>
    Public Function FTEEpromRead(ByVal ftHandle As Integer, ByRef mftData As FT_PROGRAM_DATA) As Integer
        Dim ftData As New FT_PROGRAM_DATA
        Dim ftManufacturer As String = Space(32)
        Dim ftManufacturerId As String = Space(16)
        Dim ftDescription As String = Space(64)
        Dim ftSerialNumber As String = Space(16)
        ftData.Signature1 = &H0
        ftData.Signature2 = &HFFFFFFFF
        ftData.Version = 1  'EEPROM structure with FT2232C extensions, the last that FT_PROGRAM_DATA holds
        ftData.Manufacturer = ftManufacturer
        ftData.ManufacturerID = ftManufacturerId
        ftData.Description = ftDescription
        ftData.SerialNumber = ftSerialNumber
        'Read the FT232R EEPROM
        Try
            FT_Status = FT_EE_Read(ftHandle, ftData)
        Catch ex As Exception
            Dim status As Integer = 0
        End Try


        If FT_Status = FT_OK Then
            mftData = ftData
        Else
            Return (FT_Status)
        End If
        Return (FT_Status)
    End Function

    ''' <summary>
    ''' Programs the EEPROM from a copy of mftData and returns the library status, also leaving it
    ''' in FT_Status.
    ''' </summary>
    Public Function FTEEpromWrite(ByVal ftHandle As Integer, ByVal mftData As FT_PROGRAM_DATA) As Integer
        'Write the FT232R EEPROM
        Dim ftData As FT_PROGRAM_DATA = mftData
        FT_Status = FT_EE_Program(ftHandle, ftData)
        Return FT_Status
    End Function

    ''' <summary>
    ''' Each of these thin wrappers stores the library status in FT_Status and returns it without
    ''' touching _flgerror.
    ''' </summary>
    Public Function FTEEErase(ByVal ftHandle As Integer) As Integer
        'erase eeprom
        FT_Status = FT_EraseEE(ftHandle)
        Return FT_Status
    End Function
    Public Function FTCyclePort(ByVal ftHandle As Integer) As Integer

        FT_Status = FT_CyclePort(ftHandle)
        Return FT_Status
    End Function

    ''' <summary>
    ''' Calls FT_Reload for two vendor and product ID pairs; the second call overwrites the first
    ''' call's status, so only that one is returned.
    ''' </summary>
    Public Function FTReload() As Integer
        FT_Status = FT_Reload(&H403, &HE868)
        FT_Status = FT_Reload(&H403, &H6001)
        Return FT_Status
    End Function

    ''' <summary>
    ''' Reads the serial string of the device at position index into an 8-space buffer. On failure
    ''' it records the error text and returns "00000000", which Get_Serial_Number rejects because
    ''' its Val is 0.
    ''' </summary>
    Public Function Get_Quick_Serial_Number(ByVal index As Integer) As String

        Dim dev_count As Integer = 0

        dev_count = Get_Number_of_Devices()

        _flgerror = False

        ' Create Device Information buffer
        Dim Serial_Number As String
        Serial_Number = Space(8)


        ' Excecuted in the main thread
        FT_Status = FT_GetDeviceString(index, Serial_Number, FT_LIST_BY_INDEX Or FT_OPEN_BY_SERIAL_NUMBER)

        If FT_Status <> FT_OK Then
            _errString = Get_Error_String(0, FT_Status)
            Return ("00000000")
        End If
        Return (Serial_Number)

    End Function


    ''' <summary>
    ''' Opens by serial number and applies the read and write timeouts. _devHandle and _devSerial
    ''' are cleared first, and the serial is stored only after both steps succeed, so a failed open
    ''' leaves _devSerial as "00000000".
    ''' </summary>
    Public Function Open_Device(ByVal serial As String) As Boolean
        ' Created so we initiated the serial number of the device that has the state
        _flgerror = False
        _devHandle = 0
        _devSerial = "00000000"
        Dim number As String = serial

        ' Call the wrapper subroutine to open the device
        FT_Status = FT_OpenBySerialNumber(serial, FT_OPEN_BY_SERIAL_NUMBER, _devHandle)
        ' Set the read and write timeout values
        If FT_Status <> FT_OK Then
            ErrorFlag = True
            ErrorString = Get_Error_String(0, FT_Status)
            Return (False)
        Else
            FT_Status = FT_SetTimeouts(_devHandle, _readTimeout, _writeTimeout)

            If FT_Status = FT_OK Then
                ' Comparing an Integer with Nothing compares with 0, so a zero handle returned
                ' with FT_OK still counts as failure.
                If _devHandle = Nothing Then
                    ErrorFlag = True
                    ErrorString = "Failed getting handle"
                    Return (False)
                Else
                    _devSerial = number
                    Return (True)
                End If
            Else
                ErrorFlag = True
                ErrorString = Get_Error_String(0, FT_Status)
                Return (False)
            End If
        End If

    End Function

    ''' <summary>
    ''' Same steps as Open_Device, but opens by list position, returns the handle or 0, and does not
    ''' touch _devSerial.
    ''' </summary>
    Public Function Open_Device_by_Index(ByVal index As Integer) As Integer
        ' Created so we initiated the serial number of the device that has the state
        _flgerror = False
        _devHandle = 0

        ' Call the wrapper subroutine to open the device
        FT_Status = FT_OpenByIndex(index, _devHandle)

        ' Set the read and write timeout values
        If FT_Status <> FT_OK Then
            ErrorFlag = True
            ErrorString = Get_Error_String(0, FT_Status)
            Return (0)
        Else

            FT_Status = FT_SetTimeouts(_devHandle, _readTimeout, _writeTimeout)

            If FT_Status = FT_OK Then
                If _devHandle = Nothing Then
                    ErrorFlag = True
                    ErrorString = "Failed getting handle"
                    Return (0)
                Else
                    Return (_devHandle)
                End If
            Else
                ErrorFlag = True
                ErrorString = Get_Error_String(0, FT_Status)
                Return (0)
            End If
        End If

    End Function

    ''' <summary>
    ''' Sends the status query and leaves the result in DeviceMode and DeviceStatus; the mode-switch
    ''' loops call it on every pass.
    ''' </summary>
    Public Function Set_Device_Status() As Boolean
        _flgerror = False
        unit_Status()
        If _flgerror = False Then
            Return (True)
        Else
            Return (False)
        End If
    End Function

    ''' <summary>
    ''' After success the display text, flashing characters, cursor and lights are in the Display
    ''' properties.
    ''' </summary>
    Public Function Get_Device_Display() As Boolean
        _flgerror = False
        unit_Display()
        If _flgerror = False Then
            Return (True)
        Else
            Return (False)
        End If
    End Function

    Public Function Get_Device_FunctionLabels() As Boolean
        _flgerror = False
        unit_Get_Func_Labels()
        If _flgerror = False Then
            Return (True)
        Else
            Return (False)
        End If
    End Function

    Public Function Send_KeyPressed(ByVal key As String) As Boolean
        _flgerror = False
        unit_KeyPress(key)
        If _flgerror = False Then
            Return (True)
        Else
            Return (False)
        End If
    End Function
    ''' <summary>
    ''' Runs the unit_Init query sequence and then the firmware type query, filling the bank ranges,
    ''' model, revision and firmware type that later configuration steps depend on.
    ''' </summary>
    Public Function Get_Device_Info() As Boolean
        _flgerror = False
        unit_Init()

        ' The firmware query is skipped if any init query failed.
        If _flgerror = False Then unit_FR()

        If _flgerror = False Then
            Return (True)
        Else
            Return (False)
        End If

    End Function
    ''' <summary>
    ''' Only after a good "S" reply are the SD range fields adjusted and the count derived.
    ''' </summary>
    Public Function Get_Device_SDBanks() As Boolean
        _flgerror = False
        unit_SDBanks()
        If _flgerror = False Then
            set_device_sdbanks()
            Return (True)
        Else
            Return (False)
        End If
    End Function
    Public Function Get_Device_Flash_Info() As Boolean
        _flgerror = False
        unit_Flash_Chip_Info()
        If _flgerror = False Then
            Return (True)
        Else
            Return (False)
        End If
    End Function
    Public Function Get_Device_Bank_Checksum() As Boolean
        _flgerror = False
        _errString = ""
        unit_Bank_Checksum()

        If _flgerror = True Then
            Return (False)
        Else
            Return (True)
        End If

    End Function
    Public Function Flash_Bank_Test() As Boolean
        _flgerror = False
        _errString = ""
        unit_Bank_FlashTest()

        If _flgerror = True Then
            Return (False)
        Else
            Return (True)
        End If

    End Function
    ''' <summary>
    ''' Sends the control character, then the message one character per command, then spaces up to
    ''' 20 characters; "HELLO" sends 5 characters and 15 spaces. A message longer than 20 is sent
    ''' whole with no padding.
    ''' </summary>
    Public Function Write_to_Display(ByVal ctrl As Char, ByVal message As String) As Boolean
        Dim ctrcbyte As Integer = 0
        Dim i As Integer
        _flgerror = False
        unit_DispCtrl(ctrl)
        If Not _flgerror Then
            ctrcbyte = 0
            For i = 0 To message.Length - 1
                unit_DispChar(message.Substring(i, 1))
                ctrcbyte += 1
                ' Stops at the first failed character and returns False.
                If _flgerror = True Then
                    Return (False)
                End If
            Next
            For i = ctrcbyte To 19
                unit_DispChar(" ")
            Next
        Else
            Return (False)
        End If
        Return (True)
    End Function

    ''' <summary>
    ''' The bank numbers come from the "T" reply; set_device_newbanks derives the MIDI and C bank
    ''' counts from them.
    ''' </summary>
    Public Function Get_Device_NewBanks() As Boolean
        _flgerror = False
        unit_NewBanks()
        If _flgerror = False Then
            set_device_newbanks()
            Return (True)
        Else
            Return (False)
        End If
    End Function
    ''' <summary>
    ''' These mode helpers do not clear _flgerror first, so an earlier failure makes them return
    ''' False without sending.
    ''' </summary>
    Private Function Put_Device_FlashSlave() As Boolean
        unit_FlashSlave()
        If _flgerror = True Then
            Return (False)
        Else
            Return (True)
        End If
    End Function
    Public Function Put_Device_Slave() As Boolean
        unit_Slave()
        If _flgerror = True Then
            Return (False)
        Else
            Return (True)
        End If
    End Function

    Public Function Put_Device_Normal() As Boolean
        unit_Normal()
        If _flgerror = True Then
            Return (False)
        Else
            Return (True)
        End If
    End Function

    ''' <summary>
    ''' Declared without a return type, so the Boolean result comes back as Object.
    ''' </summary>
    Public Function Play_Selection(ByVal sel As String)
        unit_PlaySel(sel)
        If _flgerror = True Then
            Return (False)
        Else
            Return (True)
        End If
    End Function

    Public Function Cancel_Selection()
        unit_CancelSel()
        If _flgerror = True Then
            Return (False)
        Else
            Return (True)
        End If
    End Function

    Public Function Close_Device() As Boolean

        ' Any nonzero close status is folded into -1, which Get_Error_String maps to "UNKNOWN
        ' ERROR".
        FT_Status = If(Not FT_Close(_devHandle) = FT_OK, -1, 0)

        If FT_Status <> FT_OK Then
            _flgerror = True
            _errString = Get_Error_String(0, FT_Status)
            Return (False)
        Else
            Return (True)
        End If
    End Function

    ''' <summary>
    ''' Reads the configuration block: bank _devPEnd + 1, index &amp;HFF00 (65280), 34 bytes.
    ''' Get_Device_Info must have run so _devPEnd is known, and the device must accept bank and
    ''' block commands.
    ''' </summary>
    Public Function Get_Device_Configuration() As Boolean
        'initialize variables
        Dim numbytes As Integer
        _flgerror = False
        _errString = ""
        '///////////////////////////////// GET CONFIGURATION INFORMATION
        unit_Bank(_devPEnd + 1)
        If _flgerror = True Then
            Return (False)
        Else
            ' The bank echo must match the requested bank, otherwise the block read is not
            ' attempted.
            If MilBank <> (_devPEnd + 1) Then
                _flgerror = True
                _errString = "Cannot set configuration bank!"
                Return (False)
            End If
        End If
        unit_Index(&HFF00)
        If _flgerror = True Then
            Return (False)
        End If
        numbytes = 34
        unit_GetBlock(numbytes)
        If _flgerror = True Then
            Return (False)
        Else
            ' The whole block is kept as text; the first character becomes the voice byte and the
            ' helpers below read other fixed offsets.
            _devConf = strChrLoggerBuffer
            _devVoiceByte = _devConf.Substring(0, 1)
            Set_Device_Voice()
            Set_TowerANDDialOption()
            Set_Device_SDOption()
        End If

        Return (True)

    End Function
    Private Sub Set_Device_SDOption()
        ' For models "2201" and "22SD", a "5" at offset 33 of the configuration block sets
        ' _devSDFATopt to &H35, the character code of "5"; any other model or character gives 0.
        If DeviceModel = "2201" Or DeviceModel = "22SD" Then

            If _devConf.Substring(33, 1) = "5" Then
                _devSDFATopt = &H35
            Else
                _devSDFATopt = 0
            End If
        Else
            _devSDFATopt = 0
        End If
    End Sub
    ''' <summary>
    ''' _devTopt is "Yes" when the character at offset 4 is below Chr(&amp;HFF); _devDopt is "Yes"
    ''' when the character at offset 3 is Chr(0).
    ''' </summary>
    Private Sub Set_TowerANDDialOption()

        If _devConf.Substring(4, 1) < Chr(&HFF) Then
            _devTopt = "Yes"
        Else
            _devTopt = "No"
        End If
        If _devConf.Substring(3, 1) = Chr(&H0) Then
            _devDopt = "Yes"
        Else
            _devDopt = "No"
        End If

    End Sub
    ''' <summary>
    ''' Maps model and voice byte to a voice label. Some model groups depend on the byte, others get
    ''' a fixed label, and unmatched cases give "???", except model "2100", where any unmatched byte
    ''' gives "M8".
    ''' </summary>
    Private Sub Set_Device_Voice()
        If _devModel = "2101" Or _devModel = "2201" Or _devModel = "2202" Then
            If _devVoiceByte = Chr(&HCC) Then
                _devVoice = "M6"
            ElseIf _devVoiceByte = Chr(&H3) Then
                _devVoice = "B1"
            ElseIf _devVoiceByte = Chr(&H30) Then
                _devVoice = "C1"
            ElseIf _devVoiceByte = Chr(&H33) Then
                _devVoice = "M3"
            ElseIf _devVoiceByte = Chr(&HEE) Then
                _devVoice = "M10"
            ElseIf _devVoiceByte = Chr(&HFF) Then
                _devVoice = "M12"
            Else
                _devVoice = "???"
            End If
        ElseIf _devModel = "2100" Then
            If _devVoiceByte = Chr(&H3) Then
                _devVoice = "B1"
            ElseIf _devVoiceByte = Chr(&H30) Then
                _devVoice = "C1"
            Else
                _devVoice = "M8"
            End If
        ElseIf _devModel = "21SS" Or _devModel = "21SD" Or _devModel = "22SD" Then
            If _devVoiceByte = Chr(&H3) Then
                _devVoice = "B1"
            ElseIf _devVoiceByte = Chr(&H30) Then
                _devVoice = "C1"
            ElseIf _devVoiceByte = Chr(&H33) Then
                _devVoice = "M3"
            Else
                _devVoice = "???"
            End If
        ElseIf _devModel = "2106" Or _devModel = "2206" Then
            _devVoice = "BC"
        ElseIf _devModel = "2108" Or _devModel = "2208" Or _devModel = "2209" Or _devModel = "2110" Or _devModel = "2210" Then
            _devVoice = "BC+"
        ElseIf _devModel = "2111" Or _devModel = "2211" Or _devModel = "2112" Or _devModel = "2212" Then
            If _devVoiceByte = Chr(&HEE) Then
                _devVoice = "M10"
            Else
                _devVoice = "???"
            End If
        Else
            _devVoice = "???"
        End If
    End Sub
    ''' <summary>
    ''' Derives bank counts from begin and end numbers, both inclusive: P banks 1 to 122 count 122.
    ''' A range whose begin and end are both 0 leaves the old count in place. _devModel must begin
    ''' with two digits, because Convert.ToInt16 throws on anything else, such as "??".
    ''' </summary>
    Private Sub Set_Device_Info()

        If _devPBeg = 0 And _devPEnd = 0 Then
        Else
            _devNumPBanks = _devPEnd - _devPBeg + 1
        End If
        If _devUBeg = 0 And _devUEnd = 0 Then
        Else
            _devNumUBanks = _devUEnd - _devUBeg + 1
        End If
        'calc number of c banks for 2101's and lower
        If Convert.ToInt16(DeviceModel.Substring(0, 2)) <= 21 Then
            ' For models 21 and below, the C banks are four banks placed by the P bank end.
            ' Examples: ends &H7A (122) and &H6D (109) both give 124 to 127, while ends 45, 50
            ' and 58 give 60 to 63. Any other end gives no C banks.
            If _devPEnd = &H7A Then
                _devCBeg = _devPEnd + 2
                _devCEnd = _devCBeg + 3
                _devNumCBanks = 4
            ElseIf _devPEnd = 50 Then
                _devCBeg = &H3C
                _devCEnd = &H3F
                _devNumCBanks = 4
            ElseIf _devPEnd = &H6D Then
                _devCBeg = _devPEnd + 15
                _devCEnd = _devCBeg + 3
                _devNumCBanks = 4
            ElseIf _devPEnd = 45 Then
                _devCBeg = _devPEnd + 15
                _devCEnd = _devCBeg + 3
                _devNumCBanks = 4
            ElseIf _devPEnd = 58 Then
                _devCBeg = _devPEnd + 2
                _devCEnd = _devCBeg + 3
                _devNumCBanks = 4
            Else
                _devCBeg = 0
                _devCEnd = 0
                _devNumCBanks = 0
            End If

        End If


        'recalc number of c banks for 2101's and lower now that end of c bank has been set above
        If _devCBeg = 0 And _devCEnd = 0 Then
        Else
            ' With C banks 124 to 127 this gives 4; for models above 21 it uses the C range from
            ' the "T" reply.
            _devNumCBanks = _devCEnd - _devCBeg + 1
        End If

    End Sub
    Private Sub set_device_sdbanks()
        ' For the 22SD model a reported begin of 2 is replaced by banks &HA to &H10 (10 to 16),
        ' giving 7 banks.
        If DeviceModel = "22SD" Then
            If _devSDBankB = 2 Then
                _devSDBankB = &HA    'pids don't open SD bank 1, doesn't exist in the M7 docs
                _devSDBankE = &H10
            End If
        End If

        'determine number of SD banks
        If Not (_devSDBankB = 0 And _devSDBankE = 0) Then
            ' Count is end minus begin plus one; begin 2 and end 8 give 7.
            _devNumSDBanks = _devSDBankE - _devSDBankB + 1
        ElseIf (_devSDBankB <> 0) Then
            _devNumSDBanks = 1
        Else
            _devNumSDBanks = 0
        End If
    End Sub

    ''' <summary>
    ''' Counts are recomputed only for ranges that are not both 0; a zero range leaves the previous
    ''' count.
    ''' </summary>
    Private Sub set_device_newbanks()
        If _devUMidiBankB = 0 And _devUMidiBankE = 0 Then
        Else
            _devNumUMidiBanks = _devUMidiBankE - _devUMidiBankB + 1
        End If

        'calc number of c banks
        If _devCBeg = 0 And _devCEnd = 0 Then
        Else
            _devNumCBanks = _devCEnd - _devCBeg + 1
        End If
    End Sub
    ''' <summary>
    ''' Uses the "O" query: the parser stores the 40 library characters and the trailing voice byte,
    ''' then the voice is mapped and the library text cut to its 8-character name at offset 32.
    ''' </summary>
    Public Function Get_Device_LibraryANDVoice() As Boolean
        _flgerror = False
        _errString = ""
        unit_GetVoiceLibrary()
        If _flgerror = True Then
            Return (False)
        End If
        Set_Device_Voice()
        If _devLibrary.Length > 0 Then
            Set_Device_Library()
        End If
        Return (True)
    End Function

    ''' <summary>
    ''' A first byte of &amp;HFF reports "INVALID!". A 40-character text keeps 8 characters from
    ''' offset 32, trimmed. An 8-character text, as read from the catalog, is only trimmed. Any
    ''' other length reports "Error!".
    ''' </summary>
    Private Sub Set_Device_Library()
        Dim bytearray() As Byte

        bytearray = Basic.StrToByteArray(_devLibrary)
        If bytearray(0) = &HFF Then
            _devLibrary = "INVALID!"
        ElseIf (_devLibrary.Length = 40) Then
            _devLibrary = _devLibrary.Substring(32, 8).Trim
        ElseIf (_devLibrary.Length = 8) Then
            _devLibrary = _devLibrary.Trim
        Else
            _devLibrary = "Error!"
        End If

    End Sub

    ''' <summary>
    ''' Reports whether the first user bank holds data: it selects bank _devUBeg at index 0, reads
    ''' 10 bytes and answers "Yes" unless the first byte is &amp;HFF. Models with "S" as third
    ''' character or "6" as fourth, such as "21SD" and "2106", skip the read and get "NA".
    ''' </summary>
    Public Function Get_Device_Record() As Boolean

        Dim jkb As String = ""
        Dim rdata As String = ""

        If _devModel = "???" Then
            _flgerror = True
            _errString = "Model unknown, get record option failed!"
            Return (False)
        End If
        If _devModel.Substring(2, 1) = "S" Or _devModel.Substring(3, 1) = "6" Then
            _devROpt = "NA"
            Return (True)
        End If


        _flgerror = False
        _errString = ""
        _devROpt = "???"
        unit_Bank(_devUBeg)
        If _flgerror = True Then
            Return (False)
        Else
            If MilBank <> _devUBeg Then
                _flgerror = True
                _errString = "Cannot set user bank!"
                Return (False)
            End If
        End If

        unit_Index(0)
        If _flgerror = True Then
            Return (False)
        End If

        rdata = Read_Block_from_Device(10)
        If _flgerror = True Then
            Return (False)
        End If

        If rdata = "" Then
            Return (False)
        End If

        ' Checks strChrLoggerBuffer, which holds the same 10 bytes just returned in rdata.
        If Not strChrLoggerBuffer(0) = Chr(&HFF) Then
            _devROpt = "Yes"
        Else
            _devROpt = "No"
        End If

        Return (True)

    End Function

    ''' <summary>
    ''' Finds the library name through a catalog in bank 0. The first 4 bytes hold a number as text;
    ''' the record index is that number * 54 - 10, and 8 bytes at that index give the name.
    ''' </summary>
    Public Function Get_Device_Library() As Boolean

        Dim catIndex As Integer
        Dim catVar As Double
        Dim numbytes As Byte
        Dim orgCatBank As Integer

        _flgerror = False
        _errString = ""
        unit_Bank(0)
        If _flgerror = True Then
            Return (False)
        Else
            ' unit_Bank sets the index to 0, so a nonzero index read back means the switch did not
            ' take.
            If (MilBank <> 0 Or (MilIndexHi <> 0 Or MilIndexLo <> 0)) Then
                _flgerror = True
                _errString = "Cannot set catalog bank!"
                Return (False)
            End If
        End If
        numbytes = 4
        unit_GetBlock(numbytes)
        If _flgerror = True Then
            Return (False)
        Else
            ' Val reads the leading number in the 4 characters; text with no leading digits gives
            ' 0.
            catVar = Val(strChrLoggerBuffer)
            catIndex = catVar
            ' For 22-series models other than 2209 to 2212, the thousands digit picks the catalog
            ' bank and the rest the record: "2003" selects bank 2 and index 3 * 54 - 10 = 152.
            ' Other models use the whole number in bank 0, so "0003" also gives 152.
            If DeviceModel.Substring(0, 2) = "22" And (Not (DeviceModel = "2209" Or DeviceModel = "2210" Or DeviceModel = "2211" Or DeviceModel = "2212")) Then
                orgCatBank = Int(catIndex / 1000)
                catIndex = catIndex Mod 1000
                catIndex = catIndex * 54 - 10   '/////////////////////// Adjust to point to library record.
                unit_Bank(orgCatBank)
                If _flgerror = True Then
                    Return (False)
                Else
                    If (MilBank <> orgCatBank Or (MilIndexHi <> 0 Or MilIndexLo <> 0)) Then
                        _flgerror = True
                        _errString = "Cannot set catalog bank!"
                        Return (False)
                    End If
                End If
            Else
                catIndex = catIndex * 54 - 10  '/////////////////////// Adjust to point to library record.

            End If


            ' Record 0 gives -10 and fails this check; the library is reported as "BadIndex" while
            ' the method still returns True.
            If catIndex < 1 Or catIndex > &H10000 Then
                _devLibrary = "BadIndex"
                Return (True)
            End If

            unit_Index(catIndex)
            If _flgerror = True Then
                Return (False)
            End If

            numbytes = 8 '/////////////////////// Master library record is 54 bytes long.
            unit_GetBlock(numbytes)
            If _flgerror = True Then
                Return (False)
            Else
                _devLibrary = strChrLoggerBuffer
                If _devLibrary.Length > 0 Then
                    Set_Device_Library()
                End If
                Return (True)
            End If
        End If


    End Function

    ''' <summary>
    ''' Writes up to 256 bytes at the current bank and index through writeblk; Set_Flash_Bank and
    ''' Set_Flash_Bank_Index must select the target first.
    ''' </summary>
    Public Function Write_Block_to_Device(ByVal dataBlock As String) As Boolean
        'initiate variables
        _flgerror = False
        _errString = ""
        'perform check on data block length
        If dataBlock.Length > &H100 Then
            _flgerror = True
            _errString = "Data block must be 256 bytes or less!"
            Return (False)
        End If
        strFileData = dataBlock
        writeblk()
        If _flgerror = True Then
            Return (False)
        Else
            Return (True)
        End If
    End Function

    ''' <summary>
    ''' Adds a checksum, the low byte of the sum of the 7 character codes, and sends all 8 bytes;
    ''' codes summing to 300 append Chr(44).
    ''' </summary>
    Public Function Set_Clock_Time(ByVal dataBlock As String) As Boolean
        Dim i As Integer
        Dim c As Integer

        _flgerror = False
        _errString = ""
        If dataBlock.Length <> 7 Then
            _flgerror = True
            _errString = "Data block must be 7 bytes!"
            Return (False)
        End If
        c = 0
        For i = 0 To 6
            c = c + Asc(dataBlock(i))
        Next i

        strFileData = dataBlock & Chr(c Mod &H100)
        unit_SetClockTime()
        If _flgerror = True Then
            Return (False)
        Else
            Return (True)
        End If
    End Function

    ''' <summary>
    ''' Reads numbytes at the current bank and index, up to 256, and returns them as text with one
    ''' character per byte; on error it returns an empty string.
    ''' </summary>
    Public Function Read_Block_from_Device(ByVal numbytes As Integer) As String
        'initiate variables
        _flgerror = False
        _errString = ""
        'perform check on data block length
        If numbytes > &H100 Then
            _flgerror = True
            _errString = "Data block must be 256 bytes or less!"
            Return ("")
        End If
        unit_GetBlock(numbytes)
        If _flgerror = True Then
            Return ("")
        End If
        Return (strChrLoggerBuffer)
    End Function

    ''' <summary>
    ''' Writes one byte, 1 for True or 0 for False, at bank 255, index 32738; the unit must be in a
    ''' mode that accepts block writes.
    ''' </summary>
    Public Function Set_Flash_Bootcold(ByVal bool As Boolean) As Boolean
        _flgerror = False
        _errString = ""
        If Set_Flash_Bank(255) = False Then
            Return (False)
        End If
        If Set_Flash_Bank_Index(32738) = False Then
            Return (False)
        End If
        Dim bufstr As String = Nothing
        Dim strindex As Integer = 0
        Dim bytarray(0) As Byte

        If bool = True Then
            bytarray(0) = 1
        Else
            bytarray(0) = 0
        End If

        ' Bytes 0 and 1 decode to Chr(0) and Chr(1), so the written block holds exactly the chosen
        ' value.
        bufstr = System.Text.Encoding.Default.GetString(bytarray)
        If Write_Block_to_Device(bufstr) = False Then
            Return (False)
        Else
            Return (True)
        End If
    End Function

    ''' <summary>
    ''' Writes a single 0 byte at bank 255, index 16460.
    ''' </summary>
    Public Function Reset_Seasn_Select() As Boolean
        _flgerror = False
        _errString = ""
        If Set_Flash_Bank(255) = False Then
            Return (False)
        End If
        If Set_Flash_Bank_Index(16460) = False Then
            Return (False)
        End If
        Dim bufstr As String = Nothing
        Dim strindex As Integer = 0
        Dim bytarray(0) As Byte

        bytarray(0) = 0
        bufstr = System.Text.Encoding.Default.GetString(bytarray)
        If Write_Block_to_Device(bufstr) = False Then
            Return (False)
        Else
            Return (True)
        End If
    End Function

    ''' <summary>
    ''' Writes schStatus at bank 255, index 22258, the same location Get_Schedule_Status_Byte reads.
    ''' </summary>
    Public Function Set_Schedule_Status_Byte(ByVal schStatus As String, ByVal fileName As String) As Boolean
        _flgerror = False
        _errString = ""
        If Set_Flash_Bank(255) = False Then
            Return (False)
        End If
        If Set_Flash_Bank_Index(22258) = False Then
            Return (False)
        End If
        If Write_Block_to_Device(schStatus) = False Then
            Return (False)
        Else
            Return (True)
        End If
    End Function

    Public Function Get_Schedule_Status_Byte() As Boolean
        _flgerror = False
        _errString = ""
        Dim schStatus As String = ""
        If Set_Flash_Bank(255) = False Then
            Return (False)
        End If

        If Set_Flash_Bank_Index(22258) = False Then
            Return (False)
        End If

        ' One byte from bank 255, index 22258; an empty result counts as failure.
        schStatus = Read_Block_from_Device(1)
        If schStatus = "" Then
            Return (False)
        Else


            _devSchStatus = schStatus
            Return (True)
        End If


    End Function

    ''' <summary>
    ''' Reads the status with the "Y" query instead of a bank read and leaves it in _devSchStatus as
    ''' one character.
    ''' </summary>
    Public Function Get_Schedule_Status_Byte_No_Slave() As Boolean
        _flgerror = False
        _errString = ""

        unit_Get_Schedule_Status()
        If _flgerror = True Then
            Return (False)
        End If

        Return (True)

    End Function

    ''' <summary>
    ''' Selects a bank and confirms it through the echoed MilBank; a mismatch sets "Cannot set
    ''' bank!".
    ''' </summary>
    Public Function Set_Flash_Bank(ByVal bank As Integer) As Boolean
        _flgerror = False
        _errString = ""
        unit_Bank(bank)
        If _flgerror = True Then
            Return (False)
        Else
            If MilBank <> bank Then
                _flgerror = True
                _errString = "Cannot set bank!"
                Return (False)
            Else
                Return (True)
            End If
        End If
    End Function

    ''' <summary>
    ''' Same check as Set_Flash_Bank, but selects through unit_Bank_flash.
    ''' </summary>
    Public Function Set_Flash_Bank_256(ByVal bank As Integer) As Boolean

        _flgerror = False
        _errString = ""
        unit_Bank_flash(bank)
        If _flgerror = True Then
            Return (False)
        Else
            If MilBank <> bank Then
                _flgerror = True
                _errString = "Cannot set flash bank!"
                Return (False)
            Else
                Return (True)
            End If
        End If
    End Function

    Public Function Set_Flash_Bank_Index(ByVal index As Integer) As Boolean
        _flgerror = False
        _errString = ""
        ' Indices must fit in 16 bits, because unit_Index sends them as a high and a low byte.
        If index < 0 Or index >= &H10000 Then
            _flgerror = True
            _errString = "Index is out of the valid range [0-65535]!"
            Return (False)
        End If
        unit_Index(index)
        If _flgerror = True Then
            Return (False)
        End If
        Return (True)
    End Function

    Public Function Flash_Bank_Status_Blank() As Boolean
        _flgerror = False
        _errString = ""
        unit_Blank()
        ' Only a status byte of exactly &HFF counts as blank, since MilBankStat is a Byte.
        If _flgerror = True Or MilBankStat < &HFF Then
            Return (False)
        Else
            Return (True)
        End If
    End Function

    Public Function Flash_Erase_Bank() As Boolean
        _flgerror = False
        _errString = ""
        unit_EraseBank()
        If _flgerror = True Then
            Return (False)
        End If
        Return (True)
    End Function

    Public Function Flash_Erase_Chip() As Boolean
        _flgerror = False
        _errString = ""
        unit_EraseChip()
        If _flgerror = True Then
            Return (False)
        Else
            Return (True)
        End If
    End Function

    ''' <summary>
    ''' Returns 0 on error, which cannot be told apart from a real mode status of 0.
    ''' </summary>
    Public Function Get_Mode_Status() As Integer
        _flgerror = False
        _errString = ""
        unit_Get_ModeStatus()
        If _flgerror = True Then
            Return (0)
        End If
        Return (_devModeStatus)
    End Function

    ''' <summary>
    ''' Each of these getters returns the stored reply text, or an empty string if the query failed.
    ''' </summary>
    Public Function Get_Inside_Volume() As String
        _flgerror = False
        _errString = ""
        unit_Get_VolL()
        If _flgerror = True Then
            Return ("")
        End If
        Return (_devVolL)
    End Function

    Public Function Get_Concert_Mode() As String
        _flgerror = False
        _errString = ""
        unit_Get_Concert_Mode()
        If _flgerror = True Then
            Return ("")
        End If
        Return (_devConcertMode)
    End Function

    Public Function Get_Key_Press() As String
        _flgerror = False
        _errString = ""
        unit_Get_Key_Press()
        If _flgerror = True Then
            Return ("")
        End If
        Return (_devKeyPress)
    End Function

    ''' <summary>
    ''' Mute and unmute wrappers clear the error state, send one command and report whether it
    ''' failed.
    ''' </summary>
    Public Function Mute_Inside() As Boolean
        _flgerror = False
        _errString = ""
        unit_Mute_Inside()
        If _flgerror = True Then
            Return (False)
        End If
        Return (True)
    End Function

    Public Function Mute_Outside() As Boolean
        _flgerror = False
        _errString = ""
        unit_Mute_Outside()
        If _flgerror = True Then
            Return (False)
        End If
        Return (True)
    End Function

    Public Function unMute_Inside() As Boolean
        _flgerror = False
        _errString = ""
        unit_unMute_Inside()
        If _flgerror = True Then
            Return (False)
        End If
        Return (True)
    End Function

    Public Function unMute_Outside() As Boolean
        _flgerror = False
        _errString = ""
        unit_unMute_Outside()
        If _flgerror = True Then
            Return (False)
        End If
        Return (True)
    End Function

    ''' <summary>
    ''' Sends the concert command only when Basic.Good_Firmware accepts the revision against "0509";
    ''' either way the error state is cleared and True is returned.
    ''' </summary>
    Public Function Jukebox_Concert_ON() As Boolean
        If Basic.Good_Firmware(DeviceRevision, "0509") = True Then
            _flgerror = False
            _errString = ""
            unit_Concert_ON()
        End If
        _flgerror = False
        _errString = ""
        Return (True)
    End Function

    Public Function Jukebox_Concert_OFF() As Boolean
        If Basic.Good_Firmware(DeviceRevision, "0509") = True Then
            _flgerror = False
            _errString = ""
            unit_Concert_OFF()
        End If
        _flgerror = False
        _errString = ""
        Return (True)
    End Function

    ' Function useful for an install and setup program.
    Public Function Initialize_Device(ByVal index As Integer) As Boolean
        ' Full connect by list position: serial lookup, open by serial, then
        ' Set_All_Device_Conf_and_Info with slave mode off, which leaves the unit in normal mode.
        Dim _slavemode As Boolean
        _slavemode = False
        _currentStatus = "getting serial number"
        If Get_Serial_Number(index) = False Then
            Return (False)
        End If

        _currentStatus = "opening device"
        If Open_Device(_devSerial) = False Then
            _currentStatus = ""
            Return (False)
        End If
        If Set_All_Device_Conf_and_Info(_slavemode) = False Then
            _currentStatus = ""
            Return (False)
        Else
            _currentStatus = ""
            Return (True)
        End If

    End Function

    ''' <summary>
    ''' Connect by a known serial; slave mode on makes Set_All_Device_Conf_and_Info put the unit in
    ''' slave mode and read the configuration.
    ''' </summary>
    Public Function Initialize_Device_serial(ByVal serial As String) As Boolean
        Dim _slavemode As Boolean
        _slavemode = True
        _devSerial = serial
        _currentStatus = "opening device"
        If Open_Device(_devSerial) = False Then
            _currentStatus = ""
            Return (False)
        End If
        If Set_All_Device_Conf_and_Info(_slavemode) = False Then
            _currentStatus = ""
            Return (False)
        Else
            _currentStatus = ""
            Return (True)
        End If

    End Function

    ''' <summary>
    ''' Accepts a serial only if it is 8 characters and Val gives a positive number. "00000000"
    ''' fails, and so does a serial starting with a letter, since Val stops at the first non-digit.
    ''' </summary>
    Public Function Get_Serial_Number(ByVal index As Integer) As Boolean
        Dim ser As String
        Dim serLong As Integer
        ser = Get_Quick_Serial_Number(index)
        If ser.Length = 8 Then
            serLong = Val(ser)
            If serLong > 0 Then
                _devSerial = ser
                Return (True)
            Else
                If ErrorString = "FT_DEVICE_NOT_FOUND" Then
                    ErrorString = "DEVICE NOT FOUND - Cycle USB Port!"
                ElseIf ErrorFlag = False Then
                    ErrorString = "Unknown Error Initializing"
                End If
                ErrorFlag = True
            End If
        Else
            ErrorFlag = True
            ErrorString = "Serial NOT Valid!"
        End If
        Return (False)
    End Function


    ''' <summary>
    ''' Reads everything in a fixed order: status and device info first, because the bank ranges,
    ''' model and revision they fill decide which later steps run and which banks they read.
    ''' Set_Device_Info runs last, once all ranges are known.
    ''' </summary>
    Public Function Set_All_Device_Conf_and_Info(ByVal slavemode As Boolean) As Boolean
        Set_Device_Status()
        _currentStatus = "getting device info"
        If Get_Device_Info() = False Then
            Return (False)
        End If


        ' Without slave mode the unit is forced to normal mode before the bank layout and library
        ' are read.
        If slavemode = False Then
            If Put_Unit_in_Normal_Mode_NO_Ready() = False Then
                Return (False)
            End If
        End If

        'get firmware revision if flash limited
        If slavemode = True Then
            ' In slave mode, a unit still in normal mode running flash firmware copies its
            ' revision into DeviceFRevision.
            If DeviceMode = "Normal" Then
                If DeviceFirmExec = "Flash" Then
                    _devFRevision = _devRevision
                Else
                    _devFRevision = "???"
                End If
            End If
        End If

        ' Exceptions in either firmware-gated block are swallowed and the method continues, so a
        ' failure there can still end with True.
        Try
            ' The SD and "T" bank queries run only when Basic.Good_Firmware accepts the revision
            ' against "0509".
            If Basic.Good_Firmware(DeviceRevision, "0509") = True Then
                If Get_Device_SDBanks() = False Then
                    Return (False)
                End If

                If Get_Device_NewBanks() = False Then
                    Return (False)
                End If
            ElseIf _devModel = "21SD" Then
                ' Model 21SD without those queries gets fixed SD banks 2 to 8 and a count of 1.
                _devNumSDBanks = 1
                _devSDBankB = 2
                _devSDBankE = 8
            End If
        Catch ex As Exception
        End Try

        Try
            ' Revisions accepted against "0406" read library and voice with the "O" query; others
            ' take the catalog path below.
            If Basic.Good_Firmware(DeviceRevision, "0406") = True Then
                If Get_Device_LibraryANDVoice() = False Then
                    Return (False)
                End If

                If slavemode = True Then
                    If Put_Unit_in_Slave_Mode(False, True) = False Then
                        Return (False)
                    End If
                End If
                ' Configuration, record option and schedule byte need the unit to be a ready
                ' slave, so they are skipped in normal mode.
                If DeviceMode = "Slave" And DeviceStatus = "Ready" Then
                    If Get_Device_Configuration() = False Then
                        Return (False)
                    End If


                    If Get_Device_Record() = False Then
                        Return (False)
                    End If

                    If Not ErrorFlag Then
                        Get_Schedule_Status_Byte()
                    End If

                End If
            Else
                ' Revisions not accepted against "0406" always go to slave mode and read the
                ' library from the catalog instead of the "O" query.
                If Put_Unit_in_Slave_Mode(False, True) = False Then
                    Return (False)
                End If
                If Get_Device_Configuration() = False Then
                    Return (False)
                End If
                If Get_Device_Record() = False Then
                    Return (False)
                End If
                If Get_Device_Library() = False Then
                    Return (False)
                End If
            End If

        Catch ex As Exception
            _currentStatus = ""
        End Try

        ' Counts are derived only now, after every range field has been filled.
        Set_Device_Info()
        _currentStatus = ""
        Return (True)

    End Function

    ''' <summary>
    ''' Polls status back to back, with no delay, until "Ready" or an error; any other status keeps
    ''' it looping.
    ''' </summary>
    Public Function Wait_Device_Ready() As Boolean
        Set_Device_Status()
        While DeviceStatus <> "Ready" And _flgerror = False
            Set_Device_Status()
        End While
    End Function
    ''' <summary>
    ''' Loops until the unit is a ready slave. flFlashSlave chooses the flash-slave command where
    ''' the firmware allows it, and flColdBoot writes the cold-boot byte once the unit is ready. Any
    ''' fall back to normal mode restarts the whole sequence; an error ends it with False.
    ''' </summary>
    Public Function Put_Unit_in_Slave_Mode(ByVal flColdBoot As Boolean, ByVal flFlashSlave As Boolean) As Boolean

        Do
            Set_Device_Status()

            If ErrorFlag = True Then
                Return (False)
            End If
            _currentStatus = "waiting for slave mode..."
            If flFlashSlave = False Then
                ' A plain slave was asked for but the unit is a slave running flash firmware, so
                ' it is first returned to normal mode.
                If DeviceMode = "Slave" And DeviceFirmExec = "Flash" Then
                    Put_Unit_in_Normal_Mode()
                    If ErrorFlag = True Then
                        Return (False)
                    End If
                End If
            End If
            System.Threading.Thread.Sleep(200)
            Wait_Device_Ready()    'wait till device is ready
            Get_Device_Info()
            Wait_Device_Ready()    'wait till device is ready
            Set_Device_Status()
            While Not (DeviceMode = "Slave" And DeviceStatus = "Ready") And ErrorFlag = False
                If flFlashSlave = True Then
                    ' The flash-slave command (1) is used only when Basic.Good_Firmware accepts
                    ' the revision against "0511"; otherwise the plain slave command (2) is sent.
                    If Basic.Good_Firmware(DeviceRevision, "0511") = True Then
                        Put_Device_FlashSlave()
                        Wait_Device_Ready()
                    Else
                        Put_Device_Slave()
                        Wait_Device_Ready()
                    End If
                Else
                    Put_Device_Slave()
                    Wait_Device_Ready()
                End If
                Set_Device_Status()

                _currentStatus = "waiting for slave mode..."
            End While

            System.Threading.Thread.Sleep(200)
            If ErrorFlag = True Then
                Return (False)
            End If

            ' If the unit dropped back to normal mode, the whole sequence starts again.
            If DeviceMode = "Normal" Then
                Continue Do
            End If

            While Not (DeviceMode = "Slave" And DeviceStatus = "Ready") And ErrorFlag = False
                _currentStatus = "waiting till ready..."
                Set_Device_Status()
                If DeviceMode = "Normal" Then
                    ' Continue Do leaves this While and restarts the outer loop.
                    Continue Do
                End If
            End While

            Try
                ' The cold-boot write needs the unit to be a ready slave, so it comes only after
                ' the loops above; its error is cleared so it cannot end the switch.
                If flColdBoot = True Then
                    If Basic.Good_Firmware(DeviceRevision, "0511") = True Then
                        Set_Flash_Bootcold(True)
                        ErrorFlag = False
                    End If
                End If
            Catch ex As Exception

            End Try

            System.Threading.Thread.Sleep(200)
            Wait_Device_Ready()    'wait till device is ready
            Get_Device_Info()
            Wait_Device_Ready()    'wait till device is ready
            ' Refreshes the schedule byte through a bank read, which needs slave mode.
            Get_Schedule_Status_Byte()
            Wait_Device_Ready()    'wait till device is ready
            Set_Device_Status()
            If DeviceMode = "Normal" Then
                Continue Do
            End If

            ' When a plain slave was asked for but the unit still runs flash firmware, the whole
            ' sequence repeats, starting with a switch back to normal mode.
            If flFlashSlave = False And DeviceFirmExec = "Flash" Then
                Continue Do
            End If
            Exit Do
        Loop
        Set_Device_Status()
        _currentStatus = ""
        If ErrorFlag = True Then
            Return (False)
        End If

        Return (True)
        'Unit is in slave mode and ready


    End Function

    ''' <summary>
    ''' Sends the normal command until the unit reports normal mode, waits one second, refreshes
    ''' device info, then waits for "Ready". A report of slave mode at any point restarts the loop.
    ''' </summary>
    Public Function Put_Unit_in_Normal_Mode() As Boolean
        Do

            Set_Device_Status()
            '/////////////////////// If device is not in normal mode then place unit into normal mode.
            _currentStatus = "waiting for normal mode"
            Do Until DeviceMode = "Normal" Or ErrorFlag = True '/////////////////////// Keep attempting to put unit in normal mode until
                Put_Device_Normal()  '/////////////////////// there is an error or the module is in normal mode.
                Set_Device_Status()
                _currentStatus = "waiting for normal mode"
            Loop
            ' One-second pause before the info queries.
            System.Threading.Thread.Sleep(1000)
            Get_Device_Info()
            Set_Device_Status()
            If ErrorFlag = True Then
                Return (False)
            End If

            If DeviceMode = "Slave" Then
                Continue Do
            End If

            While Not (DeviceMode = "Normal" And DeviceStatus = "Ready") And ErrorFlag = False
                Set_Device_Status()
                _currentStatus = "waiting till ready"
                If DeviceMode = "Slave" Then
                    Continue Do
                End If
            End While
            Exit Do
        Loop

        Set_Device_Status()
        _currentStatus = ""

        If ErrorFlag = True Then
            Return (False)
        End If

        Return (True)


    End Function

    ''' <summary>
    ''' Same as Put_Unit_in_Normal_Mode but stops once the mode is "Normal" without waiting for
    ''' "Ready"; the slave idle timer and non-slave setup use this version.
    ''' </summary>
    Public Function Put_Unit_in_Normal_Mode_NO_Ready() As Boolean
        Do

            Set_Device_Status()
            '/////////////////////// If device is not in normal mode then place unit into normal mode.
            _currentStatus = "waiting for normal mode"
            Do Until DeviceMode = "Normal" Or ErrorFlag = True '/////////////////////// Keep attempting to put unit in normal mode until
                Put_Device_Normal()  '/////////////////////// there is an error or the module is in normal mode.
                Set_Device_Status()
                _currentStatus = "waiting for normal mode"
            Loop
            System.Threading.Thread.Sleep(1000)
            Get_Device_Info()
            Set_Device_Status()
            If ErrorFlag = True Then
                Return (False)
            End If

            If DeviceMode = "Slave" Then
                Continue Do
            End If

            While DeviceMode <> "Normal" And ErrorFlag = False
                Set_Device_Status()
                If DeviceMode = "Slave" Then
                    Continue Do
                End If
            End While
            Exit Do

        Loop

        Set_Device_Status()
        _currentStatus = ""

        If ErrorFlag = True Then
            Return (False)
        End If

        Return (True)


    End Function


    ''' <summary>
    ''' Runs the full slave-mode configuration read on the already open device.
    ''' </summary>
    Public Function Get_Unknown_Configurations() As Boolean

        If Set_All_Device_Conf_and_Info(True) = False Then

            Return (False)
        End If

        Return (True)

    End Function
#End Region


#Region "Error Handling"
    ''' <summary>
    ''' Asks the user whether to keep waiting; returns DialogResult.Retry or DialogResult.Cancel.
    ''' </summary>
    Private Function Mill_Not_Responding() As DialogResult
        Return MessageBox.Show("The device is taking longer to respond than expected!" & _
                               vbCrLf & vbCrLf & _
                               "Retry - continue to wait for device to respond" & vbCrLf & _
                               "Cancel - terminate current action", _
                               "Device NOT responding...", _
                               MessageBoxButtons.RetryCancel, _
                               MessageBoxIcon.Exclamation, _
                               MessageBoxDefaultButton.Button1)
    End Function
    ''' <summary>
    ''' Refreshes status and shows a message for "Playing", "Menu", "Booting" or "Busy"; any other
    ''' status, including "Ready", "Cancel All" and "Unknown", returns True.
    ''' </summary>
    Public Function Check_Device_Ready() As Boolean
        Set_Device_Status()

        If DeviceStatus = "Playing" Then
            MessageBox.Show("The device is currently playing.  This action cannot be performed at this time.", "Device busy...", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return (False)
        ElseIf DeviceStatus = "Menu" Then
            MessageBox.Show("The device is currently in a menu.  This action cannot be performed at this time.", "Device busy...", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return (False)
        ElseIf DeviceStatus = "Booting" Then
            MessageBox.Show("The device is currently booting.  This action cannot be performed at this time.", "Device busy...", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return (False)
        ElseIf DeviceStatus = "Busy" Then
            MessageBox.Show("The device is currently busy.  This action cannot be performed at this time.", "Device busy...", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return (False)
        Else
            Return (True)

        End If
    End Function
    ''' <summary>
    ''' Sets _flgerror as a side effect, so building an error text also marks the call as failed.
    ''' Type 0 maps library status codes and type 1 maps device error codes with a "MILL ERROR - "
    ''' prefix; other types and unlisted library codes give "UNKNOWN ERROR".
    ''' </summary>
    Private Function Get_Error_String(ByVal ErrorType As Integer, ByVal ErrorCode As Integer) As String
        _flgerror = True
        If ErrorType = 0 Then


            Select Case ErrorCode

                Case FT_INVALID_HANDLE
                    Return ("Device disconnected or powered off")
                Case FT_DEVICE_NOT_FOUND
                    Return ("USB connection failure")
                Case FT_DEVICE_NOT_OPENED
                    Return ("FT_DEVICE_NOT_OPENED")
                Case FT_IO_ERROR
                    Return ("FT_IO_ERROR")
                Case FT_INSUFFICIENT_RESOURCES
                    Return ("FT_INSUFFICIENT_RESOURCES")
                Case FT_INVALID_PARAMETER
                    Return ("FT_INVALID_PARAMETER")
                Case FT_INVALID_BAUD_RATE
                    Return ("FT_INVALID_BAUD_RATE")

                Case FT_DEVICE_NOT_OPENED_FOR_ERASE
                    Return ("FT_DEVICE_NOT_OPENED_FOR_ERASE")
                Case FT_DEVICE_NOT_OPENED_FOR_WRITE
                    Return ("FT_DEVICE_NOT_OPENED_FOR_WRITE")
                Case FT_FAILED_TO_WRITE_DEVICE
                    Return ("FT_FAILED_TO_WRITE_DEVICE")
                Case FT_EEPROM_READ_FAILED
                    Return ("FT_EEPROM_READ_FAILED")
                Case FT_EEPROM_WRITE_FAILED
                    Return ("FT_EEPROM_WRITE_FAILED")
                Case FT_EEPROM_ERASE_FAILED
                    Return ("FT_EEPROM_ERASE_FAILED")
                Case FT_EEPROM_NOT_PRESENT
                    Return ("FT_EEPROM_NOT_PRESENT")
                Case FT_EEPROM_NOT_PROGRAMMED
                    Return ("FT_EEPROM_NOT_PROGRAMMED")
                Case FT_INVALID_ARGS
                    Return ("FT_INVALID_ARGS")
                Case FT_OTHER_ERROR
                    Return ("FT_UNKNOWN_ERROR")

            End Select
        ElseIf ErrorType = 1 Then
            Dim sRet As String = Nothing
            Select Case ErrorCode

                Case 1
                    sRet = "Programming error"
                Case 2
                    sRet = "Flash block NOT blank"
                Case 3
                    sRet = "Erase error"
                Case 4
                    sRet = "Chip hardware failure"
                Case 5
                    sRet = "No chip detected for specified block"
                Case 6
                    sRet = "Programmed checksum does NOT match"
                Case 7
                    sRet = "Transmission checksum or length error"
                Case 8
                    sRet = "Slave idle time expired, renew or reset"
                Case 9
                    sRet = "Slave idle time NOT renewed, resetting"
                Case 10
                    sRet = "Invalid command"
                Case 11
                    sRet = "Command invalid in this mode or if busy"
                ' Code 14 returns its text without the prefix; unlisted codes such as 12 give
                ' "MILL ERROR - Unknown error: 12".
                Case 14
                    sRet = "Selection Not Found"
                    Return (sRet)


                Case Else
                    sRet = "Unknown error: " & Convert.ToString(ErrorCode).Trim
            End Select
            Return ("MILL ERROR - " & sRet)

        End If

        Return ("UNKNOWN ERROR")
    End Function
#End Region


#Region "Public Functions - Serial port comms"


    ''' <summary>
    ''' Sequential layout so the fields line up with the native structure FT_EE_Read and
    ''' FT_EE_Program take; fields must not be reordered or resized, and the LPStr strings are
    ''' marshalled as pointers to ANSI text.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)> _
    Structure FT_PROGRAM_DATA                   '
        Public Signature1 As Integer            '   Header - must be 0x00000000
        Public Signature2 As Integer            '   Header - must be 0xffffffff
        Public Version As Integer               '   Header - FT_PROGRAM_DATA version
        '   0 = original
        '   1 = FT2232C extensions
        '   2 = FT232R extensions
        '   3 = FT2232H extensions
        Public VendorID As Short                '   0x0403
        Public ProductID As UShort               '   0x6001
        <MarshalAs(UnmanagedType.LPStr)> Public Manufacturer As String      '   "FTDI"
        <MarshalAs(UnmanagedType.LPStr)> Public ManufacturerID As String    '   "FT"
        <MarshalAs(UnmanagedType.LPStr)> Public Description As String       '   "USB HS Serial Converter"
        <MarshalAs(UnmanagedType.LPStr)> Public SerialNumber As String      '   "FT000001" if fixed, or NULL
        Public MaxPower As Short                '   0 < MaxPower <= 500
        Public PnP As Short                     '   0 = disabled, 1 = enabled
        Public SelfPowered As Short             '   0 = bus powered, 1 = self powered
        Public RemoteWakeup As Short            '   0 = not capable, 1 = capable
        'Rev4 (FT232B) extensions
        Public Rev4 As Byte                     '   non-zero if type FT232B EEPROM format
        Public IsoIn As Byte                    '   non-zero if in endpoint is isochronous
        Public IsoOut As Byte                   '   non-zero if out endpoint is isochronous
        Public PullDownEnable As Byte           '   non-zero if pull down enabled
        Public SerNumEnable As Byte             '   non-zero if serial number to be used
        Public USBVersionEnable As Byte         '   non-zero if chip uses USBVersion
        Public USBVersion As Short              '   BCD (0x0200 => USB2)
        'Rev 5 (FT2232C) extensions
        Public Rev5 As Byte                     '   non-zero if type FT2232C EEPROM format
        Public IsoInA As Byte                   '   non-zero if in endpoint is isochronous
        Public IsoInB As Byte                   '   non-zero if in endpoint is isochronous
        Public IsoOutA As Byte                  '   non-zero if out endpoint is isochronous
        Public IsoOutB As Byte                  '   non-zero if out endpoint is isochronous
        Public PullDownEnable5 As Byte          '   non-zero if pull down enabled
        Public SerNumEnable5 As Byte            '   non-zero if serial number to be used
        Public USBVersionEnable5 As Byte        '   non-zero if chip uses USBVersion
        Public USBVersion5 As Short             '   BCD (0x0200 => USB2)
        Public AIsHighCurrent As Byte           '   non-zero if interface is high current
        Public BIsHighCurrent As Byte           '   non-zero if interface is high current
        Public IFAIsFifo As Byte                '   non-zero if interface is 245 FIFO
        Public IFAIsFifoTar As Byte             '   non-zero if interface is 245 FIFO CPU target
        Public IFAIsFastSer As Byte             '   non-zero if interface is Fast serial
        Public AIsVCP As Byte                   '   non-zero if interface is to use VCP drivers
        Public IFBIsFifo As Byte                '   non-zero if interface is 245 FIFO
        Public IFBIsFifoTar As Byte             '   non-zero if interface is 245 FIFO CPU target
        Public IFBIsFastSer As Byte             '   non-zero if interface is Fast serial
        Public BIsVCP As Byte                   '   non-zero if interface is to use VCP drivers
    End Structure
#End Region

End Class
