Imports System.Runtime.InteropServices

''' <summary>
''' Declare Ansi passes String arguments as single-byte ANSI text, which is why the string entry
''' points are aliased to their A-suffixed exports.
''' </summary>
Module TWXA
	'=======================================================================
	'		TWXA.DLL has been translated by VB6.exe from TWXA.h.
	'		Changes have been applied to some Subs&Functions, Enums &
	'		constants.
	'		1. Pointer value in TWXA_HW_EVENT
	'       1. id added to Listen
	'=======================================================================
	'	TWXA.h : Header file for Linking TWXA.dll
	'           TWX2219 I/0 Signal Driver Include file for C/C++/VB.Net
	'
	'TWX-N2219
	'*--  Status Define
	Public Enum TW_STATUS
		TW_OK                        = &H0      '//  Ok
		TW_INVALID_HANDLE            = &H1      '//  Handle invalid
		TW_DEVICE_NOT_FOUND          = &H2      '//  Device not found
		TW_DEVICE_NOT_OPENED         = &H3      '//  Device not opened
		TW_IO_ERROR                  = &H4      '//  I/O Error
		TW_INSUFFICIENT_RESOURCES    = &H5      '//  Insufficient Resource
		TW_INVALID_PARAMETER         = &H6      '//  Parameter Invalid
		TW_INVALID_BAUD_RATE         = &H7      '//  Baudrate Invalid
		TW_DEVICE_NOT_OPENED_FOR_ERASE = &H8      '//  Device not opened for elase
		TW_DEVICE_NOT_OPENED_FOR_WRITE = &H9      '//  Device not open for write
		TW_FAILED_TO_WRITE_DEVICE     = &HA      '//  Failed to write device
		TW_EEPROM_READ_FAILED         = &HB      '//  Eeprom read failed
		TW_EEPROM_WRITE_FAILED        = &HC      '//  Eeprom write failed
		TW_EEPROM_ERASE_FAILED        = &HD      '//  Eeprom erase failed
		TW_EEPROM_NOT_PRESENT         = &HE      '//  Eeprom not present
		TW_EEPROM_NOT_PROGRAMMED      = &HF      '//  Eeprom not programmed
		TW_INVALID_ARGS               = &H10     '//  args are invalid
		TW_NOT_SUPPORTED              = &H11     '//  function not supported
		TW_OTHER_ERROR                = &H12     '//  other error
		''' <summary>
		''' Hex literals without a suffix are Integer in Visual Basic, so the codes from here on are
		''' negative, e.g. &amp;HFFFF0001 is -65535. Test for failure with &lt;&gt; TW_OK, not &gt;
		''' 0.
		''' </summary>
		TW_TIMEOUT                    = &HFFFF0001            '//  Time out
		TW_FILE_ERROR                 = &HFFFF0002            '//  File erroe
		TW_MEMORY_ERROR               = &HFFFF0003            '//  Memory error
		TW_DATA_NOT_FOUND             = &HFFFF0004            '//  Data not found
		TW_SOCKET_ERROR               = &HFFFF0005            '//  Socket error
		TW_ACCESS_DENIED              = &HFFFF0006            '//  Access denied
		TW_NOT_SUPPORTED_MODE         = &HFFFF0007            '//  function not supported
		TW_FLASH_MODE_DEVICE          = &HFFFF0008            '//  FLASH mode device
		''' <summary>
		''' Bits 8 to 15 group these codes: &amp;HFFFF00xx general, &amp;HFFFF01xx attach-file,
		''' &amp;HFFFF02xx flash.
		''' </summary>
		TW_ATF_ERR_FILE_VERSION       = &HFFFF0101      '//  Decode error(where used)
		TW_ATF_ERR_ILLEGAL_FILE       = &HFFFF0102      '//  Illegal file
		TW_ATF_ERR_SERVICE_VERSION    = &HFFFF0103      '//  Version error throw SVC_VERSION
		TW_ATF_ERR_PASSWORD_REQUIRED  = &HFFFF0104      '//  Decord without password
		TW_FLASH_ERR_DOWNLOAD         = &HFFFF0201      '//  Download error
		TW_FLASH_ERR_INIT             = &HFFFF0202      '//  Initialize error
		TW_FLASH_ERR_ERASE            = &HFFFF0203      '//  Erase error
		TW_FLASH_ERR_WRITE            = &HFFFF0204      '//  Write error
		TW_FLASH_ERR_COMMAND          = &HFFFF0205      '//  Command error
		TW_FLASH_ERR_CHKSUM           = &HFFFF0206      '//  Checksum error
		TW_FLASH_ERR_SIZE             = &HFFFF0210     '//  Size error
		TW_FLASH_ERR_ADDRESS          = &HFFFF0211     '//  Address error
		TW_FLASH_ERR_NOT_ERASED       = &HFFFF0212     '//  Not erased sector
	End Enum
	'
	' * Error Code
	Public Const TW_ATF_STATUS As Integer = -512
	Public Const TW_USER_ERR As Integer = -256
	'
	' ***************************************************************************************************
	' *                          Function List
	' *
	' *  Create / Open / Close
	' *================================================================
	'*--  Open Option
	Public Enum TWXA_OPEN_OPT
		'/* Connection */
		IF_LAN = &H40000000
		IF_USB = &H20000000
		IF_ANY = &HFF000000
		''' <summary>
		''' ANY_DEVICE is IF_ANY Or TYPE_ANY: &amp;HFF000000 Or &amp;H00FF0000 = &amp;HFFFF0000,
		''' which matches every interface and device type.
		''' </summary>
		ANY_DEVICE     = &HFFFF0000
		''' <summary>
		''' Device types use bits 16 to 23 and interfaces the top byte, so one of each combines with
		''' Or. LIST_UPDATE is bit 0 and can be added to either.
		''' </summary>
		TYPE_N2219 = &H00010000
		TYPE_I2219 = &H00020000
		TYPE_ANY   = &H00FF0000
		LIST_UPDATE = &H00000001
	End Enum
	'
	'int TWX2219 TWXA.DLL EXPORT TWXA_Open( HANDLE *phDev, int Number, TWXA_OPEN_OPT );
	Public Declare Ansi Function TWXA_Open Lib "TWXA.dll" (ByRef phDev As IntPtr, Optional ByVal Number As Integer = 0, Optional ByVal Opt As TWXA_OPEN_OPT = TWXA_OPEN_OPT.ANY_DEVICE Or TWXA_OPEN_OPT.LIST_UPDATE) As Integer
	'
	'int TWX2219 TWXA.DLL EXPORT TWXA_OpenByAddress( HANDLE *phDev, char *pAddress, TWXA_OPEN_OPT Opt );
	Public Declare Ansi Function TWXA_OpenByAddress Lib "TWXA.dll" Alias "TWXA_OpenByAddressA" (ByRef phDev As IntPtr, Optional ByVal Address As String = Nothing, Optional ByVal Opt As TWXA_OPEN_OPT = TWXA_OPEN_OPT.ANY_DEVICE) As Integer
	'
	'int TWX2219 TWXA.DLL EXPORT TWXA_Close( HANDLE hDev );
	Public Declare Ansi Function TWXA_Close Lib "TWXA.dll" (ByVal hDev As IntPtr) As Integer
	'
	'int TWX2219 TWXA.DLL EXPORT TWXA_CloseAll();                   // v1.43
	Public Declare Ansi Function TWXA_CloseAll Lib "TWXA.dll" () As Integer
	'
	' *================================================================
	' *  Network Connection
	' *================================================================
	'int TWX2219 TWXA.DLL EXPORT TWXA_Listen( SOCKET *pListenSocket, char *pLocalIP, int PortNumber );
	Public Declare Ansi Function TWXA_Listen Lib "TWXA.dll" Alias "TWXA_ListenA" (ByRef pListenSocket As IntPtr, Optional ByVal pLocalIP As String = Nothing, Optional ByVal PortNumber As Integer = 50176) As Integer
	'
	'int TWX2219 TWXA.DLL EXPORT TWXA_CloseListenSocket( SOCKET ListenSocket );
	Public Declare Ansi Function TWXA_CloseListenSocket Lib "TWXA.dll" (ByVal ListenSocket As IntPtr) As Integer
	'
	'int TWX2219 TWXA.DLL EXPORT TWXA_Accept( SOCKET ListenSocket, HANDLE *phDev );
	Public Declare Ansi Function TWXA_Accept Lib "TWXA.dll" (ByVal ListenSocket As IntPtr, ByRef phDev As IntPtr) As Integer
	'
	' *================================================================
	' *  Port I/O
	' *================================================================
	Public Const TWXA_USER_AREA As Integer = &HFFBF20
	'*--  I/O PortNumber (write)
	Public Enum TWXA_WPORT
		USER_STATUS = &HFFE7F6 '/* User status register */
		DA0         = &HFFFF9C '/* D/A channel 0 */
		DA1         = &HFFFF9D '/* D/A channel 1 */
		POd         = &HFFFFD3 '/* Write port d */
		''' <summary>
		''' The negative numbers are selectors, not register addresses. TWXA_PortWrite carries only
		''' one Byte of data, so it cannot hold these 32-bit values.
		''' </summary>
		POe         = -1             '/* Write port e 32bit unsigned / only use LongWrite Function */
		POf         = -3             '/* Write port f 32bit unsigned / only use LongWrite Function */
	End Enum
	'*--  I/O PortNumber (read)
	Public Enum TWXA_RPORT
		''' <summary>
		''' The numbers match TWXA_WPORT, so each shared register uses the same number in both
		''' directions.
		''' </summary>
		USER_STATUS = &HFFE7F6             '/* User status register */
		DA0     = &HFFFF9C             '/* D/A channel 0 */
		DA1     = &HFFFF9D             '/* D/A channel 1 */
		PIa     = &HFFFFD0             '/* Read port a */
		PIb     = &HFFFFD1             '/* Read port b */
		''' <summary>
		''' -2 occurs only in this enum, so port c has no write counterpart.
		''' </summary>
		PIc     = -2             '/* Read port c */
		POd     = &HFFFFD3             '/* Read port d */
		POe     = -1             '/* Read port e 32bit unsigned / only use LongRead Function */
		POf     = -3             '/* Read port f 32bit unsigned / only use LongRead Function */
	End Enum
	'
	'int TWX2219 TWXA.DLL EXPORT TWXA_PortWrite( HANDLE hDev, TWXA_WPORT Port, BYTE Data, BYTE Mask );
	Public Declare Ansi Function TWXA_PortWrite Lib "TWXA.dll" (ByVal hDev As IntPtr, ByVal Port As TWXA_WPORT, ByVal Data As Byte, Optional ByVal Mask As Byte = 255) As Integer
	'
	'int TWX2219 TWXA.DLL EXPORT TWXA_PortRead( HANDLE hDev, TWXA_RPORT Port, BYTE *pData );
	Public Declare Ansi Function TWXA_PortRead Lib "TWXA.dll" (ByVal hDev As IntPtr, ByVal Port As TWXA_RPORT, ByRef pData As Byte) As Integer
	'
	' *--  A/D Channels
	'int TWX2219 TWXA.DLL EXPORT TWXA_ADRead( HANDLE hDev, int Ch, int *pData );
	Public Declare Ansi Function TWXA_ADRead Lib "TWXA.dll" (ByVal hDev As IntPtr, ByVal Ch As Integer, ByRef pData As Integer) As Integer
	' 
	' *--  Value Conversion Function
	'/*
	' *  8bit -> Voltage conversion Function
	' *   ( a/d convert channel0/1 return data and input Voltage) 
	' */
	'BYTE TWX2219 TWXA.DLL EXPORT TWXA_An8FromVolt( double *pData, int Opt );
	Public Declare Ansi Function TWXA_An8FromVolt Lib "TWXA.dll" (ByRef pData As Double, Optional ByVal Opt As Integer = 0) As Byte
	'
	'
	'/*
	' *  16bit -> Voltage conversion Function
	' *   ( AD convert channel2(AN2)/temperature(Ta) read data 
	' *     and input Voltage )
	' */
	'double TWX2219 TWXA.DLL EXPORT TWXA_An16ToVolt( int Data, int Opt );
	Public Declare Ansi Function TWXA_An16ToVolt Lib "TWXA.dll" (ByVal Data As Integer, Optional ByVal Opt As Integer = 0) As Double
	'
	' *================================================================
	' *  Counter
	' *================================================================
	'*--  PCMode
	Public Enum TWXA_PC_MODE
		COUNT_RISE          = 0
		COUNT_2PHASE        = 1
		COUNT_3PHASE        = 2
		COUNT_FALL          = 3
		''' <summary>
		''' COUNT_OFF_TO_ON shares 3 with COUNT_FALL, and COUNT_ON_TO_OFF shares 0 with COUNT_RISE.
		''' With duplicate values Enum.ToString may return either name, so compare by value.
		''' </summary>
		COUNT_OFF_TO_ON     = 3
		COUNT_ON_TO_OFF     = 0
	End Enum
	'
	'int TWX2219 TWXA.DLL EXPORT TWXA_PCSetMode( HANDLE hDev, int ChBits, TWXA_PC_MODE Mode );
	Public Declare Ansi Function TWXA_PCSetMode Lib "TWXA.dll" (ByVal hDev As IntPtr, ByVal ChBits As TWXA_PC_BITS, ByVal Mode As TWXA_PC_MODE) As Integer
	'
	'int TWX2219 TWXA.DLL EXPORT TWXA_PCStart( HANDLE hDev, int ChBits );
	Public Declare Ansi Function TWXA_PCStart Lib "TWXA.dll" (ByVal hDev As IntPtr, ByVal ChBits As TWXA_PC_BITS) As Integer
	'
	'int TWX2219 TWXA.DLL EXPORT TWXA_PCStop( HANDLE hDev, int ChBits );
	Public Declare Ansi Function TWXA_PCStop Lib "TWXA.dll" (ByVal hDev As IntPtr, ByVal ChBits As TWXA_PC_BITS) As Integer
	'
	'int TWX2219 TWXA.DLL EXPORT TWXA_PCReadCnt( HANDLE hDev, int ChBits, int *pCnt );
	Public Declare Ansi Function TWXA_PCReadCnt Lib "TWXA.dll" (ByVal hDev As IntPtr, ByVal ChBits As TWXA_PC_BITS, ByRef pCnt As Integer) As Integer
	'
	'int TWX2219 TWXA.DLL EXPORT TWXA_PCSetCnt( HANDLE hDev, int ChBits, int Cnt );
	Public Declare Ansi Function TWXA_PCSetCnt Lib "TWXA.dll" (ByVal hDev As IntPtr, ByVal ChBits As TWXA_PC_BITS, ByVal Cnt As Integer) As Integer
	''' <summary>
	''' The bits are not in channel order. They share no bit with TWXA_EVENT_PC0 to TWXA_EVENT_PC3
	''' (&amp;H01 to &amp;H08), so neither set can stand in for the other.
	''' </summary>
	Public Enum TWXA_PC_BITS
		PC0         = &H10
		PC1         = &H20
		PC2         = &H02
		PC3         = &H04
		''' <summary>
		''' PC0_PC1 is &amp;H30 and PC2_PC3 is &amp;H06.
		''' </summary>
		PC0_PC1     = PC0 Or PC1
		PC2_PC3     = PC2 Or PC3
		''' <summary>
		''' &amp;H10 Or &amp;H20 Or &amp;H02 Or &amp;H04 = &amp;H36.
		''' </summary>
		PC_ALL      = PC0 Or PC1 Or PC2 Or PC3
	End Enum
	' 
	' *================================================================
	' *  Timer
	' *================================================================
	'*--  TimerMode
	'            MODE(D8-D10) PWMBIT(D11-D13)
	'            010=PWM  001
	'*            100=Count(Rise)
	'*            011=Count(Fall)
	'*            000=Count(Fall/Rise)
	'*            101=Count(2phase)  ( only ch1 )
	Public Enum TWXA_TIMER_MODE
		DISABLE              = &H0
		PWM                  = &H01
		COUNT_RISE           = &H02
		COUNT_FALL           = &H03
		COUNT_BOTH           = &H04
		COUNT_2PHASE         = &H05
		'//
		COUNT_OFF_TO_ON      = &H03
		''' <summary>
		''' The aliasing follows TWXA_PC_MODE, but the numbers differ (rise is 2 here and 0 there),
		''' so never convert one mode enum to the other by value.
		''' </summary>
		COUNT_ON_TO_OFF      = &H02
	End Enum
	'
	'int TWX2219 TWXA.DLL EXPORT TWXA_TimerSetMode( HANDLE hDev, int Ch, TWXA_TIMER_MODE Mode );
	Public Declare Ansi Function TWXA_TimerSetMode Lib "TWXA.dll" (ByVal hDev As IntPtr, ByVal Ch As Integer, ByVal Mode As TWXA_TIMER_MODE) As Integer
	''' <summary>
	''' These are one bit per channel, while TWXA_TimerSetMode and the other Ch calls take a channel
	''' number. Channel 2 is Ch 2 there, but TIMER2 (&amp;H04) for TWXA_TimerStart and
	''' TWXA_TimerStop.
	''' </summary>
	Public Enum TWXA_TIMER_BITS
		TIMER0              = &H01
		TIMER1              = &H02
		TIMER2              = &H04
		TIMER_ALL           = &H07
	End Enum
	'*--  Timer channel numbers (Ch)
	Public Enum TWXA_TIMER_BITS_NAME
		TIMER0              = 0
		TIMER1              = 1
		TIMER2              = 2
	End Enum
	'
	'int TWX2219 TWXA.DLL EXPORT TWXA_TimerSetPwm( HANDLE hDev, int Ch, double *pFrequency, double *pDuty, double *pPhase );
	Public Declare Ansi Function TWXA_TimerSetPwm Lib "TWXA.dll" (ByVal hDev As IntPtr, ByVal Ch As Integer, ByRef pFrequency As Double, Optional ByRef pDuty As Double = 0, Optional ByRef pPhase As Double = 0) As Integer
	'
	'// for setting with extctrl bit.
	'int TWX2219 TWXA.DLL EXPORT TWXA_TimerSetPwmExt( HANDLE hDev, int Ch, double dClkFreq,
	'                                                double *pFrequency, double *pDuty, double *pPhase );
	Public Declare Ansi Function TWXA_TimerSetPwmExt Lib "TWXA.dll" (ByVal hDev As IntPtr, ByVal Ch As Integer, ByVal dClkFreq As Double, ByRef pFrequency As Double, Optional ByRef pDuty As Double = 0, Optional ByRef pPhase As Double = 0) As Integer
	'//
	'
	'int TWX2219 TWXA.DLL EXPORT TWXA_TimerStart( HANDLE hDev, int ChBits );
	Public Declare Ansi Function TWXA_TimerStart Lib "TWXA.dll" (ByVal hDev As IntPtr, ByVal ChBits As TWXA_TIMER_BITS) As Integer
	'
	'int TWX2219 TWXA.DLL EXPORT TWXA_TimerStop( HANDLE hDev, int ChBits );
	Public Declare Ansi Function TWXA_TimerStop Lib "TWXA.dll" (ByVal hDev As IntPtr, ByVal ChBits As TWXA_TIMER_BITS) As Integer
	'
	'int TWX2219 TWXA.DLL EXPORT TWXA_TimerReadCnt( HANDLE hDev, int Ch, short *pCnt );
	Public Declare Ansi Function TWXA_TimerReadCnt Lib "TWXA.dll" (ByVal hDev As IntPtr, ByVal Ch As Integer, ByRef pCnt As Short) As Integer
	'
	'int TWX2219 TWXA.DLL EXPORT TWXA_TimerReadCnt( HANDLE hDev, int Ch, ushort *pCnt );
	Public Declare Ansi Function TWXA_TimerReadCnt Lib "TWXA.dll" (ByVal hDev As IntPtr, ByVal Ch As Integer, ByRef pCnt As UShort) As Integer
	'
	'int TWX2219 TWXA.DLL EXPORT TWXA_TimerSetCnt( HANDLE hDev, int Ch, short Cnt );
	Public Declare Ansi Function TWXA_TimerSetCnt Lib "TWXA.dll" (ByVal hDev As IntPtr, ByVal Ch As Integer, ByVal Cnt As Short) As Integer
	'
	'int TWX2219 TWXA.DLL EXPORT TWXA_TimerSetCnt( HANDLE hDev, int Ch, ushort Cnt );
	Public Declare Ansi Function TWXA_TimerSetCnt Lib "TWXA.dll" (ByVal hDev As IntPtr, ByVal Ch As Integer, ByVal Cnt As UShort) As Integer
	'
	'int TWX2219 TWXA.DLL EXPORT TWXA_TimerSetNumOfPulse( HANDLE hDev, int Ch, int nPulse  );
	Public Declare Ansi Function TWXA_TimerSetNumOfPulse Lib "TWXA.dll" (ByVal hDev As IntPtr, ByVal Ch As Integer, Optional ByVal nPulse As Integer = -1) As Integer
	'
	'int TWX2219 TWXA.DLL EXPORT TWXA_TimerReadNumOfPulse( HANDLE hDev, int Ch, int *pnPulse );
	Public Declare Ansi Function TWXA_TimerReadNumOfPulse Lib "TWXA.dll" (ByVal hDev As IntPtr, ByVal Ch As Integer, ByRef pnPulse As Integer) As Integer
	'
	'int TWX2219 TWXA.DLL EXPORT TWXA_TimerReadStatus( HANDLE hDev, int *pStatus );
	Public Declare Ansi Function TWXA_TimerReadStatus Lib "TWXA.dll" (ByVal hDev As IntPtr, ByRef pStatus As Integer) As Integer
	'
	'int TWX2219 TWXA.DLL EXPORT TWXA_TimerSetLevel( HANDLE hDev, int ChBits );
	Public Declare Ansi Function TWXA_TimerSetLevel Lib "TWXA.dll" (ByVal hDev As IntPtr, ByVal ChBits As TWXA_TIMER_BITS) As Integer
	'
	' *================================================================
	' *  SIO
	' *================================================================
	'*--  SCI_MODE
	'                     7E2   (// 00= 7bit otherwize 8bit)
	'//*			    ||+--- stop bit ( 0:1bit, 1:2bit ) 
	'//*			    |+---- even/odd ( 0: -  , 1:even/odd ) 
	'//*			    +----- even   ( 0: odd, 1:even       ) 
	Public Enum TWXA_SCI_BAUD
		''' <summary>
		''' Each member carries the driver's setting code, not the rate: BAUD9600 is 80. Pass the
		''' member, never the bits-per-second number.
		''' </summary>
		BAUD300           = 674
		BAUD600           = 592
		BAUD1200          = 418
		BAUD2400          = 336
		BAUD4800          = 162
		BAUD9600          = 80
		BAUD14400         = 53
		BAUD19200         = 40
		BAUD38400         = 19
	End Enum
	'
	' * SCI Mode
	' *    Data Bit   Parity       Stop Bit
	Public Enum TWXA_SCI_MODE
		''' <summary>
		''' DATA8, NO_PARITY and STOP1 are 0, so they are what a mode gets when left out of an Or,
		''' and they cannot be detected with And. Members combine with Or, e.g. DATA7 Or EVEN Or
		''' STOP2 = &amp;H68.
		''' </summary>
		DATA8       = &H00
		DATA7       = &H40
		NO_PARITY   = &H00
		EVEN        = &H20
		''' <summary>
		''' ODD (&amp;H30) contains the EVEN bit &amp;H20, so Mode And EVEN is nonzero for ODD as
		''' well. Check parity with (Mode And &amp;H30) = ODD or = EVEN.
		''' </summary>
		ODD         = &H30
		STOP1       = &H00
		STOP2       = &H08
	End Enum
	'
	Public Declare Ansi Function TWXA_SCISetMode Lib "TWXA.dll" (ByVal hDev As IntPtr, ByVal Ch As Integer, Optional ByVal Mode As TWXA_SCI_MODE = TWXA_SCI_MODE.DATA8, Optional ByVal Baud As TWXA_SCI_BAUD = TWXA_SCI_BAUD.BAUD9600) As Integer
	'
	'int TWX2219 TWXA.DLL EXPORT TWXA_SCIReadStatus( HANDLE hDev, int Ch, unsigned char *pStatus, int *pnReceive );
	Public Declare Ansi Function TWXA_SCIReadStatus Lib "TWXA.dll" (ByVal hDev As IntPtr, ByVal Ch As Integer, ByRef pStatus As Byte, ByRef pnReceive As Integer) As Integer
	'
	'int TWX2219 TWXA.DLL EXPORT TWXA_SCIRead( HANDLE hDev, int Ch, void *pData, int nData, int *pnRead = NULL );
	Public Declare Ansi Function TWXA_SCIRead Lib "TWXA.dll" (ByVal hDev As IntPtr, ByVal Ch As Integer, <[In](), [Out](), MarshalAs(UnmanagedType.AsAny)> ByVal pData As Object, ByVal nData As Integer, Optional ByRef pnRead As Integer = 0) As Integer
	'
	'int TWX2219 TWXA.DLL EXPORT TWXA_SCIWrite( HANDLE hDev, int Ch, void *pData, int nData );
	Public Declare Ansi Function TWXA_SCIWrite Lib "TWXA.dll" (ByVal hDev As IntPtr, ByVal Ch As Integer, <MarshalAs(UnmanagedType.AsAny)> ByVal pData As Object, ByVal nData As Integer) As Integer
	'
	'int TWX2219 TWXA.DLL EXPORT TWXA_SCISetDelimiter( HANDLE hDev, int Ch, void *pData, int nData );
	Public Declare Ansi Function TWXA_SCISetDelimiter Lib "TWXA.dll" (ByVal hDev As IntPtr, ByVal Ch As Integer, ByVal pData() As Byte, ByVal nDelimiter As Integer) As Integer
	'int TWX2219 TWXA.DLL EXPORT TWXA_SCISetDelimiter( HANDLE hDev, int Ch, char *pData, int nDelimiter );
	Public Declare Ansi Function TWXA_SCISetDelimiter Lib "TWXA.dll" (ByVal hDev As IntPtr, ByVal Ch As Integer, ByVal pData As String, ByVal nDelimiter As Integer) As Integer
	'
	' *================================================================
	' *  ATF
	' *================================================================
	'
	'typedef struct	Attach file information
	<StructLayout(LayoutKind.Sequential, Pack:=4)>
	Public Structure TWXA_ATF_INFO
		''' <summary>
		''' Field order and sizes must match the native layout. With Pack 4 and Ansi strings the
		''' offsets are FormatVer 0, Description 8, Manufacture 40, ProgramVer 72, EncryptMode 88
		''' and MainAddress 92, for 96 bytes in all.
		''' </summary>
		Public FormatVer As Integer         '/*  Format version */
		Public FirmwareVer As Integer         '/*  Firmware version */
		''' <summary>
		''' ByValTStr with SizeConst 32 reserves 32 bytes in place, and text read back ends at the
		''' first null inside them.
		''' </summary>
		<System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=32)>   Public Description As String    '/*  Description */
		<System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=32)>   Public Manufacture As String      '/*  Manufacture */
		Public ProgramVer As Integer       '/*  Program version */
		Public AddressTop As Integer       '/*  Address top */
		Public AddressBottom As Integer       '/*  Address bottom */
		Public CommandAddress As Integer       '/*  Command address */
		Public EncryptMode As Short         '/*  Encryption method */
		Public wRsv As Short         '/*  Reserved */
		Public MainAddress As Integer       '/*  Main address */
	End Structure
	'
	'int TWX2219 TWXA.DLL EXPORT TWXA_ATFUserCommand( HANDLE hDev, unsigned short Command, int Param1 = 0, int Param2 = 0, void *pData = NULL, int nData = 0 );
	Public Declare Ansi Function TWXA_ATFUserCommand Lib "TWXA.dll" (ByVal hDev As IntPtr, ByVal Command As Short, Optional ByVal Param1 As Integer = 0, Optional ByVal Param2 As Integer = 0, <MarshalAs(UnmanagedType.AsAny)> Optional ByVal pData As Object = Nothing, Optional ByVal nData As Integer = 0) As Integer
	'
	'int TWX2219 TWXA.DLL EXPORT TWXA_ATFDownload( HANDLE hDev, char *FileName, char *Reserve=NULL );
	Public Declare Ansi Function TWXA_ATFDownload Lib "TWXA.dll" Alias "TWXA_ATFDownloadA" (ByVal hDev As IntPtr, ByVal FileName As String, Optional ByVal Reserve As String = Nothing) As Integer
	'
	'int TWX2219 TWXA.DLL EXPORT TWXA_ATFGetInfo( char *FileName, TWXA_ATF_INFO *pInfo );
	Public Declare Ansi Function TWXA_ATFGetInfo Lib "TWXA.dll" Alias "TWXA_ATFGetInfoA" (ByVal FileName As String, ByRef pInfo As TWXA_ATF_INFO) As Integer
	'
	' *================================================================
	' *  Trance mode (TWXA)
	' *================================================================
	Public Declare Ansi Function TWXA_Write Lib "TWXA.dll" (ByVal hDev As IntPtr, <MarshalAs(UnmanagedType.AsAny)> ByVal pData As Object, ByVal nData As Integer, ByRef pWritten As Integer) As Integer
	''' <summary>
	''' [In], [Out] on the AsAny buffer makes the marshaler copy what the driver wrote back into the
	''' caller's array. The write calls lack [Out] and only send data. Pass a buffer of at least
	''' nData bytes.
	''' </summary>
	Public Declare Ansi Function TWXA_Read Lib "TWXA.dll" (ByVal hDev As IntPtr, <[In](), [Out](), MarshalAs(UnmanagedType.AsAny)> ByVal pData As Object, ByVal nData As Integer, ByRef pRead As Integer) As Integer
	Public Declare Ansi Function TWXA_GetQueueStatus Lib "TWXA.dll" (ByVal hDev As IntPtr, ByRef pnQueue As Integer) As Integer
	Public Declare Ansi Function TWXA_PortBWrite Lib "TWXA.dll" (ByVal hDev As IntPtr, ByVal Port As Integer, <MarshalAs(UnmanagedType.AsAny)> ByVal pData As Object, ByVal nData As Integer) As Integer
	Public Declare Ansi Function TWXA_PortBRead Lib "TWXA.dll" (ByVal hDev As IntPtr, ByVal Port As Integer, <[In](), [Out](), MarshalAs(UnmanagedType.AsAny)> ByVal pData As Object, ByVal nData As Integer) As Integer
	Public Declare Ansi Function TWXA_Purge Lib "TWXA.dll" (ByVal hDev As IntPtr) As Integer
	'//
	' *================================================================
	' *  Flash Driver
	' *================================================================
	Public Declare Ansi Function TWXA_FlashAttachWriter Lib "TWXA.dll" (ByVal hDev As IntPtr) As Integer
	'
	'int TWX2219 TWXA EXPORT TWXA_FlashEraseBlk( HANDLE hDev, int Blk );
	Public Declare Ansi Function TWXA_FlashEraseBlk Lib "TWXA.dll" (ByVal hDev As IntPtr, ByVal Blk As Integer) As Integer
	'
	Public Declare Ansi Function TWXA_FlashWrite Lib "TWXA.dll" (ByVal hDev As IntPtr, ByVal Address As Integer, <MarshalAs(UnmanagedType.AsAny)> ByVal pData As Object, ByVal nData As Integer) As Integer
	'
	' *================================================================
	' *  Event  (No trance mode)
	' *================================================================
	'*--  HW_EVENT
	'struct	HW_EVENT_REC
	Public Structure TWXA_HW_EVENT
		''' <summary>
		''' IntPtr fields are 4 bytes in a 32-bit process and 8 in a 64-bit one. Every later offset
		''' depends on the process bitness, which must match the loaded TWXA.dll.
		''' </summary>
		Public hRecvWindow As IntPtr '// Receive window handle v1.40
		Public idRecvThread As Integer        '// Receive thread id  v1.40
		Public lpRsv As IntPtr               '// Pointer for option - Callback function  v1.49
		Public Message As Integer        '// Receive message
		Public EventBits As Integer         '// Event bit pattern (TWXA_EVENT_XXXXX)
		<System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=4)>   Public PCCnt() As Integer     '// Counter (PC0-3)
		<System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=4)>   Public PCCmp() As Integer     '// Comparison result  (PC0-3)
		<System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=4)>   Public ADVal() As Integer    '// Data (AD0-3)
		''' <summary>
		''' ADCmp holds 16-bit elements, unlike the Integer arrays before it, so changing its type
		''' changes the structure size.
		''' </summary>
		<System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=4)>   Public ADCmp() As Short         '// Comparison result  (AD0-3)
		''' <summary>
		''' ReDim x(3) gives indices 0 to 3, the four elements each SizeConst:=4 reserves. Call this
		''' before passing the structure to TWXA_SetHwEvent so every array exists at that length.
		''' </summary>
		Public Sub Initialize()
			ReDim PCCnt(3)
			ReDim PCCmp(3)
			ReDim ADVal(3)
			ReDim ADCmp(3)
		End Sub
		'//
	End Structure
	'
	'int TWX2219 TWXA.DLL EXPORT TWXA_SetHwEvent( HANDLE hDev, HW_EVENT_REC *pHwEvent );
	Public Declare Ansi Function TWXA_SetHwEvent Lib "TWXA.dll" (ByVal hDev As IntPtr, ByRef pHwEvent As TWXA_HW_EVENT) As Integer
	'
	'/* Bit pattern */
	'/* ANA pin interrupt */
	Public Const TWXA_EB1_TOP As Integer = &H1000
	Public Const TWXA_EB2_TOP As Integer = &H2000
	''' <summary>
	''' This equals TWXA_EB1_TOP Or TWXA_EB2_TOP (&amp;H1000 Or &amp;H2000), so a value And
	''' TWXA_EB1_TOP is nonzero for this code too. Compare these with =.
	''' </summary>
	Public Const TWXA_EB3_TOP As Integer = &H3000
	''' <summary>
	''' These event bits are numbered differently from TWXA_PC_BITS, where PC0 is &amp;H10.
	''' </summary>
	Public Const TWXA_EVENT_PC0 As Integer = &H01  '/* Host message interrupt TIMER0 */
	Public Const TWXA_EVENT_PC1 As Integer = &H02  '/* Host message interrupt TIMER1 */
	Public Const TWXA_EVENT_PC2 As Integer = &H04  '/* Host message interrupt TIMER2 */
	Public Const TWXA_EVENT_PC3 As Integer = &H08  '/* Host message interrupt TIMER3 */
	Public Const TWXA_EVENT_AD0 As Integer = &H10  '/* Host message interrupt ADC0 */
	Public Const TWXA_EVENT_AD1 As Integer = &H20  '/* Host message interrupt ADC1 */
	Public Const TWXA_EVENT_AD2 As Integer = &H40  '/* Host message interrupt ADC2 */
	Public Const TWXA_EVENT_AD3 As Integer = &H80  '/* Host message interrupt ADC3 */
	''' <summary>
	''' This is the sign bit, -2147483648 as an Integer. Test it with (EventBits And
	''' TWXA_EVENT_USER) &lt;&gt; 0.
	''' </summary>
	Public Const TWXA_EVENT_USER As Integer = &H80000000 '/* Host message interrupt Usercommand */
	Public Const TWXA_EVENT_PC_ALL As Integer = TWXA_EVENT_PC0 Or TWXA_EVENT_PC1 Or TWXA_EVENT_PC2 Or TWXA_EVENT_PC3   ' 0x0F
	Public Const TWXA_EVENT_AD_ALL As Integer = TWXA_EVENT_AD0 Or TWXA_EVENT_AD1 Or TWXA_EVENT_AD2 Or TWXA_EVENT_AD3  '0xF0
	'//
	Public Const TWXA_CMP_GE As Integer = &H7FFFFFFF
	Public Const TWXA_CMP_LE As Integer = &H80000000
	Public Const TWXA_CMP_NO As Integer = &H0
	'
	' *================================================================
	' *  System
	' *================================================================
	'*--  Initialize Options
	Public Enum TWXA_INIT_OPT
		''' <summary>
		''' &amp;HFFFFFFFF is -1 as an Integer and sets every bit, including bits that have no named
		''' member here.
		''' </summary>
		ALL         = &HFFFFFFFF
		PORT_DATA   = &H0002
		TIMER       = &H0010
		SCI         = &H0040
		PC          = &H0080
		DA          = &H0200
	End Enum
	'
	' *--  Initialize
	'int TWX2219 TWXA.DLL EXPORT TWXA_Initialize( HANDLE hDev, TWXA_INIT_OPT Opt );
	Public Declare Ansi Function TWXA_Initialize Lib "TWXA.dll" (ByVal hDev As IntPtr, Optional ByVal Opt As TWXA_INIT_OPT = TWXA_INIT_OPT.ALL) As Integer
	'
	'int TWX2219 TWXA.DLL EXPORT TWXA_ReadVersion( HANDLE hDev, int *pVersion );
	Public Declare Ansi Function TWXA_ReadVersion Lib "TWXA.dll" (ByVal hDev As IntPtr, ByRef pVersion As Integer) As Integer
	'
	' *================================================================
	' *	Additional Functions
	' *================================================================
	'Setup timeout of communication v1.43
	'int TWX2219 TWXA.DLL EXPORT TWXA_SetTimeouts( HANDLE hDev, int dwReadTimeout, int dwWriteTimeout );
	Public Declare Ansi Function TWXA_SetTimeouts Lib "TWXA.dll" (ByVal hDev As IntPtr, Optional ByVal dwReadTimeout As Integer = 5000, Optional ByVal dwWriteTimeout As Integer = 5000) As Integer
	'
	'int TWX2219 TWXA.DLL EXPORT TWXA_GetNumber( HANDLE hDev );
	Public Declare Ansi Function TWXA_GetNumber Lib "TWXA.dll" (ByVal hDev As IntPtr) As Integer
	'
	'int TWX2219 TWXA.DLL EXPORT TWXA_SetPassword( char *pPass = NULL );
	Public Declare Ansi Function TWXA_SetPassword Lib "TWXA.dll" Alias "TWXA_SetPasswordA" (Optional ByVal pPass As String = Nothing) As Integer
	'	
	'int TWX2219 TWXA.DLL EXPORT TWXA_SetNetworkPort( int PortNumber);
	Public Declare Ansi Function TWXA_SetNetworkPort Lib "TWXA.dll" (Optional ByVal PortNumber As Integer = 49152) As Integer
	'
	'LAN Version
	'	Return value: HANDLE of socket
	'                 -1 (TW_INVALID_SOCKET) if device not open.
	Public Const TW_INVALID_SOCKET As Integer = -1
	''' <summary>
	''' Compare the returned IntPtr with New IntPtr(TW_INVALID_SOCKET), since -1 is all ones at
	''' either pointer size.
	''' </summary>
	Public Declare Ansi Function TWXA_GetSocket Lib "TWXA.dll" (ByVal hDev As IntPtr) As IntPtr

End Module
