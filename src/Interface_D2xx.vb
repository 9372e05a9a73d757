' Exchanges byte frames with a device attached through the FTD2XX USB serial driver. Each exchange
' function opens a device by index 0 or by description, sets a fixed baud rate, writes, polls the
' receive queue a bounded number of times, reads the reply into a caller buffer and closes the
' device again, so no handle stays open between calls. The device handle is kept in the shared
' Variablen_Strukturen_sonstige.handlenumber: each open writes it and every later driver call in
' the same function passes it on. That module also holds the progress and countdown counters that
' interface_communication_mcu updates while bytes move. The kernel32 declarations and the DCB,
' COMMTIMEOUTS and OVERLAPPED structures describe the Win32 serial API for COM port handles.
Option Strict Off
Option Explicit On
Module Interface_D2xx

	''' <summary>
	''' Five 32-bit fields in Win32 order, so the structure can be marshalled as the overlapped
	''' argument of ReadFile as declared below.
	''' </summary>
	Public Structure OVERLAPPED
		Dim Internal As Integer
		Dim InternalHigh As Integer
		Dim offset As Integer
		Dim OffsetHigh As Integer
		Dim hEvent As Integer
	End Structure
	''' <summary>
	''' Field order must match the Win32 COMMTIMEOUTS layout, because GetCommTimeouts and
	''' SetCommTimeouts marshal it by reference.
	''' </summary>
	Public Structure COMMTIMEOUTS
		Dim ReadIntervalTimeout As Integer
		Dim ReadTotalTimeoutMultiplier As Integer
		Dim ReadTotalTimeoutConstant As Integer
		Dim WriteTotalTimeoutMultiplier As Integer
		Dim WriteTotalTimeoutConstant As Integer
	End Structure

	''' <summary>
	''' Field order and sizes must match the Win32 DCB, because GetCommState and SetCommState
	''' marshal it by reference. The native flag bits are packed into the single fBitFields integer.
	''' Win32 expects DCBlength to hold the structure size.
	''' </summary>
	Public Structure DCB
		Dim DCBlength As Integer
		Dim BaudRate As Integer
		Dim fBitFields As Integer
		Dim wReserved As Short

		Dim XonLim As Short
		Dim XoffLim As Short
		Dim ByteSize As Byte
		Dim Parity As Byte
		Dim StopBits As Byte
		Dim XonChar As Byte
		Dim XoffChar As Byte
		Dim ErrorChar As Byte
		Dim EofChar As Byte
		Dim EvtChar As Byte
		Dim wReserved1 As Short
	End Structure


	''' <summary>
	''' With FT_LIST_NUMBER_ONLY, the driver writes the number of attached devices into the first
	''' argument. Every FTD2XX declaration loads the library from the relative path
	''' setup_files\FTD2XX.DLL.
	''' </summary>
	Private Declare Function FT_ListDevices Lib "setup_files\FTD2XX.DLL" (ByRef arg1 As Long, ByRef arg2 As Long, ByVal dwFlags As Integer) As Integer
	Public Const FT_OPEN_BY_SERIAL_NUMBER As Integer = 1
	Public Const FT_OPEN_BY_DESCRIPTION As Integer = 2
	''' <summary>
	''' With FT_OPEN_BY_DESCRIPTION, pArg1 is a zero-terminated byte string that is compared against
	''' the device description. On success the call returns 0 and fills pHandle.
	''' </summary>
	Public Declare Function FT_OpenEx Lib "setup_files\FTD2XX.DLL" (ByVal pArg1 As Byte(), ByVal Flags As Integer, ByRef pHandle As IntPtr) As Integer
	''' <summary>
	''' Opens by device index; index 0 is the first attached device. The functions below always pass
	''' 0.
	''' </summary>
	Private Declare Function FT_Open Lib "setup_files\FTD2XX.DLL" (ByVal intDeviceNumber As Short, ByRef i32Handle As IntPtr) As Integer
	Private Declare Function FT_Close Lib "setup_files\FTD2XX.DLL" (ByVal i32Handle As IntPtr) As Integer
	Private Declare Function FT_SetBaudRate Lib "setup_files\FTD2XX.DLL" (ByVal i32Handle As IntPtr, ByVal lngBaudRate As Integer) As Integer
	''' <summary>
	''' Reports how many bytes are waiting in the receive queue without taking them out. Every
	''' function below polls it to decide when to read.
	''' </summary>
	Private Declare Function FT_GetQueueStatus Lib "setup_files\FTD2XX.DLL" (ByVal i32Handle As IntPtr, ByRef lngRXBytes As Integer) As Integer
	Private Declare Function FT_Write Lib "setup_files\FTD2XX.DLL" (ByVal i32Handle As IntPtr, ByVal lpszBuffer As Byte(), ByVal lngBufferSize As Integer, ByRef i32BytesWritten As Integer) As Integer
	''' <summary>
	''' Copies up to lngBufferSize bytes into the array, so the array must be at least that long.
	''' </summary>
	Private Declare Function FT_Read Lib "setup_files\FTD2XX.DLL" (ByVal i32Handle As IntPtr, ByVal lpszBuffer As Byte(), ByVal lngBufferSize As Integer, ByRef i32BytesReturned As Integer) As Integer

	''' <summary>
	''' Auto lets the runtime choose the ANSI or Unicode entry point for these kernel32 functions.
	''' </summary>
	Public Declare Auto Function CreateFile Lib "kernel32.dll" (ByVal lpFileName As String, ByVal dwDesiredAccess As Integer, ByVal dwShareMode As Integer, ByVal lpSecurityAttributes As IntPtr, ByVal dwCreationDisposition As Integer, ByVal dwFlagsAndAttributes As Integer, ByVal hTemplateFile As IntPtr) As IntPtr
	Public Declare Auto Function GetCommState Lib "kernel32.dll" (ByVal nCid As IntPtr, ByRef lpDCB As DCB) As Boolean
	Public Declare Auto Function SetCommState Lib "kernel32.dll" (ByVal nCid As IntPtr, ByRef lpDCB As DCB) As Boolean
	Public Declare Auto Function GetCommTimeouts Lib "kernel32.dll" (ByVal hFile As IntPtr, ByRef lpCommTimeouts As COMMTIMEOUTS) As Boolean
	Public Declare Auto Function SetCommTimeouts Lib "kernel32.dll" (ByVal hFile As IntPtr, ByRef lpCommTimeouts As COMMTIMEOUTS) As Boolean
	Public Declare Auto Function WriteFile Lib "kernel32.dll" (ByVal hFile As IntPtr, ByVal lpBuffer As Byte(), ByVal nNumberOfBytesToWrite As Integer, ByRef lpNumberOfBytesWritten As Integer, ByVal lpOverlapped As IntPtr) As Boolean
	Public Declare Auto Function ReadFile Lib "kernel32.dll" (ByVal hFile As IntPtr, ByVal lpBuffer As Byte(), ByVal nNumberOfBytesToRead As Integer, ByRef lpNumberOfBytesRead As Integer, ByVal lpOverlapped As OVERLAPPED) As Boolean
	Public Declare Auto Function CloseHandle Lib "kernel32.dll" (ByVal hObject As IntPtr) As Boolean

	''' <summary>
	''' Sends a single byte on a COM handle ahead of any output that is still pending.
	''' </summary>
	Public Declare Function TransmitCommChar Lib "kernel32.dll" (ByVal nCid As IntPtr, ByVal kuk As Byte) As Integer

	''' <summary>
	''' As an Integer, &amp;H80000000 is the most negative 32-bit value. Its bit pattern reaches the
	''' driver unchanged through the ByVal Integer flag argument.
	''' </summary>
	Public Const FT_LIST_NUMBER_ONLY As Integer = &H80000000
	Public Const LIST_BY_NUMBER_ONLY As Integer = FT_LIST_NUMBER_ONLY

	Public Const FT_LIST_BY_INDEX As Integer = &H40000000
	Public Const FT_LIST_ALL As Integer = &H20000000

	''' <summary>
	''' Driver status codes. The functions below test only for 0, and they compare the value
	''' directly.
	''' </summary>
	Private Const OK As Integer = 0
	Private Const INVALID_HANDLE As Integer = 1
	Private Const DEVICE_NOT_FOUND As Integer = 2
	Private Const DEVICE_NOT_OPENED As Integer = 3
	Private Const IO_ERROR As Integer = 4
	Private Const INSUFFICIENT_RESOURCES As Integer = 5
	Private Const INVALID_PARAMETER As Integer = 6
	Private Const INVALID_BAUD_RATE As Integer = 7
	Private Const DEVICE_NOT_OPENED_FOR_ERASE As Integer = 8
	Private Const DEVICE_NOT_OPENED_FOR_WRITE As Integer = 9
	Private Const FAILED_TO_WRITE_DEVICE As Integer = 10
	Private Const EEPROM_READ_FAILED As Integer = 11
	Private Const EEPROM_WRITE_FAILED As Integer = 12
	Private Const EEPROM_ERASE_FAILED As Integer = 13
	Private Const EEPROM_NOT_PRESENT As Integer = 14
	Private Const EEPROM_NOT_PROGRAMMED As Integer = 15
	Private Const INVALID_ARGS As Integer = 16
	Private Const OTHER_ERROR As Integer = 17

	''' <summary>
	''' The S suffix makes these literals Short; they widen to Integer without changing their value.
	''' </summary>
	Private Const FLOW_NONE As Integer = &H0S
	Private Const FLOW_RTS_CTS As Integer = &H100S
	Private Const FLOW_DTR_DSR As Integer = &H200S
	Private Const FLOW_XON_XOFF As Integer = &H400S

	Private Const PURGE_RX As Integer = 1
	Private Const PURGE_TX As Integer = 2

	Private Const OPEN_BY_SERIAL_NUMBER As Integer = 1
	Private Const OPEN_BY_DESCRIPTION As Integer = 2
	Private Const LIST_BY_INDEX As Integer = &H40000000
	Private Const LIST_ALL As Integer = &H20000000

	''' <summary>
	''' Bit masks for the modem status word.
	''' </summary>
	Private Const MODEM_STATUS_CTS As Integer = &H10S
	Private Const MODEM_STATUS_DSR As Integer = &H20S
	Private Const MODEM_STATUS_Rm As Integer = &H40S
	Private Const MODEM_STATUS_DCD As Integer = &H80S

	Private Const EVENT_RXCHAR As Integer = 1
	Private Const EVENT_MODEM_STATUS As Integer = 2

	Private Const BAUD_300 As Integer = 300
	Private Const BAUD_600 As Integer = 600
	Private Const BAUD_1200 As Integer = 1200
	Private Const BAUD_2400 As Integer = 2400
	Private Const BAUD_4800 As Integer = 4800
	Private Const BAUD_9600 As Integer = 9600
	Private Const BAUD_14400 As Integer = 14400
	Private Const BAUD_19200 As Integer = 19200
	Private Const BAUD_38400 As Integer = 38400
	Private Const BAUD_57600 As Integer = 57600
	Private Const BAUD_115200 As Integer = 115200
	Private Const BAUD_230400 As Integer = 230400
	Private Const BAUD_460800 As Integer = 460800
	Private Const BAUD_921600 As Integer = 921600

	Private Const BITS_8 As Integer = 8
	Private Const BITS_7 As Integer = 7
	Private Const BITS_6 As Integer = 6
	Private Const BITS_5 As Integer = 5

	''' <summary>
	''' Code 0 means one stop bit, 1 means one and a half, and 2 means two.
	''' </summary>
	Private Const STOP_BITS_1 As Integer = 0
	Private Const STOP_BITS_1_5 As Integer = 1
	Private Const STOP_BITS_2 As Integer = 2

	Private Const PARITY_NONE As Integer = 0
	Private Const PARITY_ODD As Integer = 1
	Private Const PARITY_EVEN As Integer = 2
	Private Const PARITY_MARK As Integer = 3
	Private Const PARITY_SPACE As Integer = 4

	''' <summary>
	''' Nominal driver buffer sizes in bytes.
	''' </summary>
	Public Const FT_In_Buffer_Size As Integer = 1024
	Public Const FT_Out_Buffer_Size As Integer = 1024

	''' <summary>
	''' Asks the driver for the number of attached devices and writes that count, the raw status and
	''' the contents of two scratch arrays to the debug output. It assigns no return value, so
	''' callers receive Nothing.
	''' </summary>
	Public Function List_CXI()
		Dim FT_Device_Count As Long
		Dim arg1(100) As Byte
		Dim arg2(100) As Byte
		Dim porteingabe_CXI As String
		Dim lngFlag As Long
		Dim ueberprft_List_ft As Integer
		Dim State As Integer
		Dim FT_HANDLE As Long
		Dim uartvalues_area_0 As Byte()

		'initialize
		State = 1
		' Only the first thirteen entries are set here; any new .NET array already starts zeroed.
		arg1(0) = 0
		arg1(1) = 0
		arg1(2) = 0
		arg1(3) = 0
		arg1(4) = 0
		arg1(5) = 0
		arg1(6) = 0
		arg1(7) = 0
		arg1(8) = 0
		arg1(9) = 0
		arg1(10) = 0
		arg1(11) = 0
		arg1(12) = 0

		arg2(0) = 0
		arg2(1) = 0
		arg2(2) = 0
		arg2(3) = 0
		arg2(4) = 0
		arg2(5) = 0
		arg2(6) = 0
		arg2(7) = 0
		arg2(8) = 0
		arg2(9) = 0
		arg2(10) = 0
		arg2(11) = 0
		arg2(12) = 0

		stat_1: 'Get List of available CXi devices

		lngFlag = 0

		' On success the status is 0 and FT_Device_Count holds the device count.
		ueberprft_List_ft = FT_ListDevices(FT_Device_Count, lngFlag, FT_LIST_NUMBER_ONLY)

		System.Diagnostics.Debug.WriteLine(" ")

		System.Diagnostics.Debug.WriteLine("FT_LIST_NUMBER_ONLY: " & CStr(FT_LIST_NUMBER_ONLY))
		System.Diagnostics.Debug.WriteLine("FT_Device_Count: " & CStr(FT_Device_Count))
		System.Diagnostics.Debug.WriteLine(" ")
		System.Diagnostics.Debug.WriteLine("FT_ListDevices_integer: " & CStr(ueberprft_List_ft))
		System.Diagnostics.Debug.WriteLine(" ")

		' The scratch arrays are never passed to the driver, so these lines print the values set
		' above.
		System.Diagnostics.Debug.WriteLine("arg1(0) = " & CStr(arg1(0)))
		System.Diagnostics.Debug.WriteLine("arg1(1) = " & CStr(arg1(1)))
		System.Diagnostics.Debug.WriteLine("arg1(2) = " & CStr(arg1(2)))
		System.Diagnostics.Debug.WriteLine("arg1(3) = " & CStr(arg1(3)))
		System.Diagnostics.Debug.WriteLine("arg1(4) = " & CStr(arg1(4)))
		System.Diagnostics.Debug.WriteLine("arg1(5) = " & CStr(arg1(5)))
		System.Diagnostics.Debug.WriteLine("arg1(6) = " & CStr(arg1(6)))
		System.Diagnostics.Debug.WriteLine("arg1(7) = " & CStr(arg1(7)))
		System.Diagnostics.Debug.WriteLine("arg1(8) = " & CStr(arg1(8)))
		System.Diagnostics.Debug.WriteLine("arg1(9) = " & CStr(arg1(9)))
		System.Diagnostics.Debug.WriteLine("arg1(10) = " & CStr(arg1(10)))
		System.Diagnostics.Debug.WriteLine("arg1(11) = " & CStr(arg1(11)))

		System.Diagnostics.Debug.WriteLine(" ")

		System.Diagnostics.Debug.WriteLine("arg2(0) = " & CStr(arg2(0)))
		System.Diagnostics.Debug.WriteLine("arg2(1) = " & CStr(arg2(1)))
		System.Diagnostics.Debug.WriteLine("arg2(2) = " & CStr(arg2(2)))
		System.Diagnostics.Debug.WriteLine("arg2(3) = " & CStr(arg2(3)))
		System.Diagnostics.Debug.WriteLine("arg2(4) = " & CStr(arg2(4)))
		System.Diagnostics.Debug.WriteLine("arg2(5) = " & CStr(arg2(5)))
		System.Diagnostics.Debug.WriteLine("arg2(6) = " & CStr(arg2(6)))
		System.Diagnostics.Debug.WriteLine("arg2(7) = " & CStr(arg2(7)))
		System.Diagnostics.Debug.WriteLine("arg2(8) = " & CStr(arg2(8)))
		System.Diagnostics.Debug.WriteLine("arg2(9) = " & CStr(arg2(9)))
		System.Diagnostics.Debug.WriteLine("arg2(10) = " & CStr(arg2(10)))
		System.Diagnostics.Debug.WriteLine("arg2(11) = " & CStr(arg2(11)))

		FT_HANDLE = 0
		' New Byte(16) allocates 17 elements, indices 0 to 16.
		uartvalues_area_0 = New Byte(16) {}
		uartvalues_area_0(0) = &H50S
		uartvalues_area_0(1) = &H68S
		uartvalues_area_0(2) = &H6FS
		uartvalues_area_0(3) = &H63S
		uartvalues_area_0(4) = &H6FS
		uartvalues_area_0(5) = &H73S
		uartvalues_area_0(6) = &H20S
		uartvalues_area_0(7) = &H43S
		uartvalues_area_0(8) = &H58S
		uartvalues_area_0(9) = &H2DS
		uartvalues_area_0(10) = &H49S
		uartvalues_area_0(11) = &H20S
		uartvalues_area_0(12) = &H20S
		uartvalues_area_0(13) = &H56S
		uartvalues_area_0(14) = &H31S
		uartvalues_area_0(15) = &H2ES
		uartvalues_area_0(16) = &H30S

		System.Diagnostics.Debug.WriteLine(" ")
		System.Diagnostics.Debug.WriteLine(" ")

	End Function

	''' <summary>
	''' Returns 0 on success, 1 when neither description can be opened, and 2 when an echo byte or
	''' the reply does not arrive.
	''' </summary>
	Public Function interface_communication_mcu(ByVal write_byte_all As Byte(), ByVal number_of_sending_bytes As Integer, ByRef echo_byte As Byte(), ByVal with_echo As Boolean, ByRef read_bytes As Byte(), ByVal number_of_receiving_bytes As Integer) As Integer

		' Defaults to success; the open-failure and timeout branches overwrite it with 1 or 2.
		interface_communication_mcu = 0
		' fortschrittsnummer is a shared progress value. Inside the loops it is recomputed as
		' fortschrittsbalken_max_value minus Countdown, so the single increments between stages
		' only nudge it.
		Variablen_Strukturen_sonstige.fortschrittsnummer = Variablen_Strukturen_sonstige.fortschrittsnummer + 1

		Dim sendebytes As Integer
		Dim esendebytes As Integer
		Dim esendebytes_comport As Integer
		Dim gesendete_datenbytes As Integer
		Dim error_status_1 As Short, error_status_2 As Short, error_status_3 As Short, error_status_4 As Short, error_status_6 As Short
		Dim n_1, n_2, n_3, n_4, n_5, n As Integer
		Dim i_1, i_4, i_7 As Integer
		Dim antwortwartezeit As Integer
		Dim antwortwartezeit_read As Integer
		Dim echowartezeit As Integer
		Dim read_byte_After_send_USB As Integer
		Dim read_byte_After_send_comport As Integer
		Dim echoabweichung As Integer
		Dim check_echoabweichung As Integer
		Dim error_status As String
		Dim anzahl As Integer
		Dim read_i As Integer
		Dim lngFlag As Long
		Dim lngRXBytes As Integer
		Dim lngWintries As Integer
		Dim data As Short
		Dim FT_HANDLE As Long
		Dim FT_HANDLE_1 As Long
		Dim FT_HANDLE_cp_open As Long
		Dim FT_HANDLE_cp As Long
		Dim FT_OPENBYDESCRIPTION As Long
		Dim FT_PORTDESCRIPTION
		Dim uartvalues_area As Byte()
		Dim eread_single_byte As Byte()
		Dim single_byte As Integer
		Dim eret_1 As Integer
		Dim eret_4 As Integer
		Dim eret_5 As Integer
		Dim FT_OP_RESULT As Long
		Dim handle_count As Long
		Dim myPort As IO.Ports.SerialPort
		Dim String_hex As String
		Dim Counter_writebytes As Integer
		Dim Volt_Dezimal As Integer
		Dim ausgabestring As String
		Dim ISR_Level As Integer
		Dim Eingabestringteile() As String
		Dim temper_string As String
		Dim volt As Integer
		Dim Digital_1_2 As Integer
		Dim Digital As Long
		Dim antwortintervall As Integer
		Dim antwortintervall_anzahl As Integer

		' These literals are replaced at once by the shared USB defaults. The values count
		' FT_GetQueueStatus polls, not time units, so the actual wait depends on how fast each
		' driver call returns.
		antwortwartezeit = 10000000
		echowartezeit = 2000000
		echowartezeit = Variablen_Strukturen_sonstige.echowartezeit_vorgabe_USB
		antwortwartezeit = Variablen_Strukturen_sonstige.antwortwartezeit_vorgabe_USB
		' 999 marks a status as not yet set by a driver call.
		FT_HANDLE = 999
		error_status_2 = 999
		error_status_3 = 999
		error_status_4 = 999
		error_status_6 = 999
		' Two elements are allocated, but only index 0 receives the echo byte.
		eread_single_byte = New Byte(1) {}

		Dim i_3, n_00, i_5 As Integer
		Dim write_byte(1) As Byte

		Dim hexString As String

		Dim xstring As String

		n_00 = 0

		' Dim (17) allocates 18 elements. Index 17 stays 0 and ends the zero-terminated
		' description that FT_OpenEx compares.
		Dim uartvalues_area_0(17) As Byte
		uartvalues_area_0(0) = &H50S
		uartvalues_area_0(1) = &H68S
		uartvalues_area_0(2) = &H6FS
		uartvalues_area_0(3) = &H63S
		uartvalues_area_0(4) = &H6FS
		uartvalues_area_0(5) = &H73S
		uartvalues_area_0(6) = &H20S
		uartvalues_area_0(7) = &H43S
		uartvalues_area_0(8) = &H58S
		uartvalues_area_0(9) = &H2DS
		uartvalues_area_0(10) = &H49S
		uartvalues_area_0(11) = &H20S
		uartvalues_area_0(12) = &H20S
		uartvalues_area_0(13) = &H56S
		uartvalues_area_0(14) = &H31S
		uartvalues_area_0(15) = &H2ES
		uartvalues_area_0(16) = &H30S

		' First tries to open the device whose description matches these bytes. FT_HANDLE receives
		' the status code, not a handle; the handle goes into the shared handlenumber.
		FT_HANDLE = FT_OpenEx(uartvalues_area_0, FT_OPEN_BY_DESCRIPTION, Variablen_Strukturen_sonstige.handlenumber)
		If Not (FT_HANDLE = 0) Then
			' Zeroes indices 0 to 15 only. The zero now at index 3 ends the string, so the second
			' open compares just the three bytes set below.
			Array.Clear(uartvalues_area_0, 0, 16)
			uartvalues_area_0(0) = &H4DS
			uartvalues_area_0(1) = &H58S
			uartvalues_area_0(2) = &H49S

			FT_HANDLE = FT_OpenEx(uartvalues_area_0, FT_OPEN_BY_DESCRIPTION, Variablen_Strukturen_sonstige.handlenumber)
			' Both descriptions failed. The function returns 1 and jumps past FT_Close, because no
			' device is open.
			If Not (FT_HANDLE = 0) Then
				interface_communication_mcu = 1
				GoTo Ausgang_goto_word_modul
			End If
		End If

		Variablen_Strukturen_sonstige.fortschrittsnummer = Variablen_Strukturen_sonstige.fortschrittsnummer + 1
		' The baud rate is fixed at 19200 and its status is not checked.
		error_status_1 = FT_SetBaudRate(Variablen_Strukturen_sonstige.handlenumber, BAUD_19200)
		Variablen_Strukturen_sonstige.fortschrittsnummer = Variablen_Strukturen_sonstige.fortschrittsnummer + 1
		i_3 = 0
		' Sends one byte per pass, so each echo can be collected before the next byte goes out.
		' write_byte_all needs at least number_of_sending_bytes entries; a count of 0 skips the
		' loop.
		Do Until i_3 = number_of_sending_bytes
			write_byte(0) = write_byte_all(i_3)
			error_status_6 = FT_Write(Variablen_Strukturen_sonstige.handlenumber, write_byte, 1, sendebytes)
			Variablen_Strukturen_sonstige.fortschrittsnummer = Variablen_Strukturen_sonstige.fortschrittsnummer + 1
			' One unit is subtracted per byte sent. Example: with fortschrittsbalken_max_value 100
			' and 40 bytes still to go, Countdown is 40 and progress becomes 60.
			Variablen_Strukturen_sonstige.Data_until_transmission_finished = Variablen_Strukturen_sonstige.Data_until_transmission_finished - 1
			Variablen_Strukturen_sonstige.Countdown = Variablen_Strukturen_sonstige.Data_until_transmission_finished
			Variablen_Strukturen_sonstige.fortschrittsnummer = Variablen_Strukturen_sonstige.fortschrittsbalken_max_value - Variablen_Strukturen_sonstige.Countdown


			If with_echo = True Then
				anzahl = 0
				lngRXBytes = 0
				' Polls until at least one byte is queued or echowartezeit polls have been used.
				Do Until lngRXBytes >= 1 Or anzahl = echowartezeit
					error_status_2 = FT_GetQueueStatus(Variablen_Strukturen_sonstige.handlenumber, lngRXBytes)
					anzahl = anzahl + 1
				Loop

				' Reaching the poll limit means the echo did not come. The function returns 2 but
				' still goes to schliessen, so the open device is closed.
				If anzahl > (echowartezeit - 1) Then
					interface_communication_mcu = 2 'No incoming characters
					GoTo schliessen
				End If

				' Takes exactly one queued byte as the echo of the byte just sent. echo_byte must
				' hold at least number_of_sending_bytes elements, because it is indexed by i_3.
				error_status_3 = FT_Read(Variablen_Strukturen_sonstige.handlenumber, eread_single_byte, 1, esendebytes)
				echo_byte(i_3) = eread_single_byte(0)
				Variablen_Strukturen_sonstige.fortschrittsnummer = Variablen_Strukturen_sonstige.fortschrittsnummer + 1
			End If

			n_00 = 0
			' Without echo polling, a 1 ms pause separates consecutive single-byte writes.
			If with_echo = False Then
				System.Threading.Thread.Sleep(1)
			End If
			i_3 = i_3 + 1
		Loop


		i_5 = 0
		n_2 = 0

		' i_5 is overwritten with the queue count on each poll. The loop ends early once the
		' queue holds at least number_of_receiving_bytes.
		Do Until i_5 >= number_of_receiving_bytes Or n_2 = antwortwartezeit
			error_status_2 = FT_GetQueueStatus(Variablen_Strukturen_sonstige.handlenumber, i_5)
			n_2 = n_2 + 1
			' Queuenumber is a multi-line diagnostic text rebuilt on every poll from the queue
			' count, the expected count, the poll number and the remaining data.
			Variablen_Strukturen_sonstige.Queuenumber = "Queue_zahl: " & CStr(i_5) & vbLf & "number_of_receiving_bytes:  " & CStr(number_of_receiving_bytes) & vbLf & "n_2= " & CStr(n_2) & vbLf & "fortschrittsnummer: " & CStr(Variablen_Strukturen_sonstige.fortschrittsnummer) & vbLf & "Data_until_transmission_finished: " & CStr(Variablen_Strukturen_sonstige.Data_until_transmission_finished - i_5)
			' Bytes already queued count as progress. Example: with 50 units remaining and 20
			' bytes queued, Countdown is 30.
			Variablen_Strukturen_sonstige.Countdown = Variablen_Strukturen_sonstige.Data_until_transmission_finished - i_5
			Variablen_Strukturen_sonstige.fortschrittsnummer = Variablen_Strukturen_sonstige.fortschrittsbalken_max_value - Variablen_Strukturen_sonstige.Countdown
		Loop

		' The expected reply length is subtracted even when the reply does not arrive.
		Variablen_Strukturen_sonstige.Data_until_transmission_finished = Variablen_Strukturen_sonstige.Data_until_transmission_finished - number_of_receiving_bytes

		' On timeout the port is closed without reading. read_bytes keeps its old contents and the
		' return value is 2.
		If i_5 < number_of_receiving_bytes Then
			interface_communication_mcu = 2 'No incoming characters
			GoTo schliessen
		End If

		Variablen_Strukturen_sonstige.fortschrittsnummer = Variablen_Strukturen_sonstige.fortschrittsnummer + 1
		' Waits one second once enough bytes are queued. FT_Read still takes only
		' number_of_receiving_bytes, and read_bytes must hold at least that many.
		System.Threading.Thread.Sleep(1000)
		error_status_3 = FT_Read(Variablen_Strukturen_sonstige.handlenumber, read_bytes, number_of_receiving_bytes, sendebytes)

		System.Diagnostics.Debug.WriteLine(" ")
		System.Diagnostics.Debug.WriteLine("read_bytes(0): " & CStr(read_bytes(0)))
		System.Diagnostics.Debug.WriteLine(" ")

		' A second one-second pause before closing. Together with the first, each successful
		' exchange takes at least two seconds beyond the transfer itself.
		System.Threading.Thread.Sleep(1000)

' Reached by falling through after a read or by a jump after a timeout. In both cases the device
' opened above is closed here.
schliessen:
		error_status_4 = FT_Close(Variablen_Strukturen_sonstige.handlenumber)

' The open-failure path enters here directly and skips FT_Close.
Ausgang_goto_word_modul:

		System.Diagnostics.Debug.WriteLine("--- Übertragung fertig --- ")

	End Function

	''' <summary>
	''' Passes the shared handle first to the COM port module's close routine and then to FT_Close.
	''' The status from FT_Close is kept in hd and not examined, and the function assigns no return
	''' value.
	''' </summary>
	Public Function close_ports_before_finishing_software()

		Interface_ComPort_neu.interface_close_comport(Variablen_Strukturen_sonstige.handlenumber)
		Dim hd As Integer = Interface_D2xx.FT_Close(Variablen_Strukturen_sonstige.handlenumber)

	End Function

	''' <summary>
	''' Opens device index 0 at 19200 baud and sends the whole frame in one write. It waits for one
	''' echo byte, then waits for the reply and reads it, and closes on every path after a
	''' successful open. No return value is assigned, so callers can only tell the outcome from the
	''' buffers.
	''' </summary>
	Public Function interface_communication_mcu_(ByVal ea_write_byte As Byte(), ByVal number_of_sending_bytes As Integer, ByRef ea_read_echo_byte As Byte(), ByRef ea_read_byte As Byte(), ByVal number_of_receiving_bytes As Integer)
		Dim zeiger_array As Integer
		Dim uartvalues_area As Byte()
		Dim echo_byte As Byte()
		Dim eread_byte As Byte()
		Dim sendebytes As Integer
		Dim esendebytes As Integer
		Dim esendebytes_comport As Integer
		Dim gesendete_datenbytes As Integer
		Dim n_1, n_2, n_3, n_4, n_5, n As Integer
		Dim i_1, i_4, i_7 As Integer
		Dim antwortwartezeit As Integer
		Dim antwortwartezeit_read As Integer
		Dim echowartezeit As Integer
		Dim read_byte_After_send_USB As Integer
		Dim read_byte_After_send_comport As Integer
		Dim echoabweichung As Integer
		Dim check_echoabweichung As Integer
		Dim error_status As String
		Dim anzahl As Integer
		Dim read_i As Integer
		Dim lngFlag As Long
		Dim lngRXBytes As Integer
		Dim lngWintries As Integer
		Dim data As Short
		Dim FT_HANDLE As Long = 999
		Dim FT_HANDLE_1 As Long
		Dim FT_HANDLE_cp_open As Long
		Dim FT_HANDLE_cp As Long
		Dim FT_HANDLE_5 As Short = 999
		Dim FT_HANDLE_3 As Short = 999
		Dim FT_HANDLE_4 As Short = 999
		Dim FT_HANDLE_0 As Short
		Dim FT_HANDLE_2 As Short = 999
		Dim FT_OPENBYDESCRIPTION As Long
		Dim FT_PORTDESCRIPTION

		Dim eread_single_byte As Byte()
		Dim single_byte As Integer
		Dim eret_1 As Integer
		Dim eret_4 As Integer
		Dim eret_5 As Integer
		Dim FT_OP_RESULT As Long
		Dim handle_count As Long
		Dim myPort As IO.Ports.SerialPort
		Dim String_hex As String
		Dim Counter_writebytes As Integer
		Dim Volt_Dezimal As Integer
		Dim ausgabestring As String
		Dim ISR_Level As Integer
		Dim Eingabestringteile() As String
		Dim temper_string As String
		Dim volt As Integer
		Dim Digital_1_2 As Integer
		Dim Digital As Long
		' A nonzero status means the open failed. The function exits without FT_Close, because
		' there is no handle to close.
		FT_HANDLE = FT_Open(0, Variablen_Strukturen_sonstige.handlenumber)
		If Not (FT_HANDLE = 0) Then
			Exit Function
		End If
		FT_HANDLE_0 = FT_SetBaudRate(Variablen_Strukturen_sonstige.handlenumber, BAUD_19200)

		Counter_writebytes = 0
		' The counter starts at 0 and must reach 1, so the body runs exactly once.
		Do Until Counter_writebytes = 1
			' Writes all number_of_sending_bytes bytes at once. Unlike
			' interface_communication_mcu, only one echo byte is read afterwards, not one per sent
			' byte.
			FT_HANDLE_2 = FT_Write(Variablen_Strukturen_sonstige.handlenumber, ea_write_byte, number_of_sending_bytes, sendebytes)
			lngWintries = 0
			lngRXBytes = 0
			Do Until lngRXBytes >= 1 Or lngWintries = 1000
				System.Diagnostics.Debug.WriteLine("Queue_zahl_1: " & CStr(lngRXBytes))
				System.Diagnostics.Debug.WriteLine("n_1: " & CStr(lngWintries))
				FT_HANDLE_4 = FT_GetQueueStatus(Variablen_Strukturen_sonstige.handlenumber, lngRXBytes)
				lngWintries = lngWintries + 1
			Loop
			' Reaching the poll limit with nothing queued counts as failure.
			If lngRXBytes < 1 Then
				GoTo schliessen_1
			End If
			' Places a single echo byte in ea_read_echo_byte(0).
			FT_HANDLE_3 = FT_Read(Variablen_Strukturen_sonstige.handlenumber, ea_read_echo_byte, 1, sendebytes)
			Counter_writebytes = Counter_writebytes + 1
		Loop

		n_4 = 0
		n_5 = 0

		System.Diagnostics.Debug.WriteLine("number_of_receiving_bytes: " & CStr(number_of_receiving_bytes))

		' The loop stops only on an exact count match or after 1000 polls. Example: if 5 bytes are
		' expected and 7 are queued, polling continues to the limit, the check below passes, and 5
		' bytes are read.
		Do Until n_5 = number_of_receiving_bytes Or n_4 = 1000
			System.Diagnostics.Debug.WriteLine("Queue_zahl: " & CStr(n_5))
			System.Diagnostics.Debug.WriteLine("n_2: " & CStr(n_4))
			FT_HANDLE_4 = FT_GetQueueStatus(Variablen_Strukturen_sonstige.handlenumber, n_5)
			n_4 = n_4 + 1
		Loop

		If n_5 < number_of_receiving_bytes Then
			GoTo schliessen_1
		End If

		' ea_read_byte must hold at least number_of_receiving_bytes elements.
		FT_HANDLE_3 = FT_Read(Variablen_Strukturen_sonstige.handlenumber, ea_read_byte, number_of_receiving_bytes, sendebytes)

schliessen_1:
		' Closes the device on both the success path and the timeout path.
		FT_HANDLE_5 = FT_Close(Variablen_Strukturen_sonstige.handlenumber)

	End Function

	''' <summary>
	''' Opens device index 0 at 19200 baud, resets the shared buffers and both local byte buffers to
	''' filler bytes, and writes. If the expected count arrives within 1000 polls it reads the
	''' reply; it then closes. No return value is assigned.
	''' </summary>
	Public Function interface_communication_mcu__(ByVal ea_write_byte As Byte(), ByVal number_of_sending_bytes As Integer, ByRef ea_read_byte As Byte(), ByVal number_of_receiving_bytes As Integer)
		Dim zeiger_array As Integer
		Dim echo_byte As Byte()
		Dim eread_byte As Byte()
		Dim sendebytes As Integer
		Dim gesendete_datenbytes As Integer
		Dim eret_1 As Integer
		Dim eret_4 As Integer
		Dim eret_5 As Integer
		Dim n_2 As Integer
		Dim FT_HANDLE As Long = 999
		Dim uartvalues_area As Byte()
		Dim dataloggervalues_area As Byte()
		Dim FT_HANDLE_4 As Short = 999
		Dim FT_HANDLE_3 As Short = 999
		Dim FT_HANDLE_5 As Short = 999
		Dim FT_HANDLE_0 As Short
		Dim FT_HANDLE_2 As Short = 999
		Dim lngWintries As Integer
		Dim lngRXBytes As Integer

		FT_HANDLE = FT_Open(0, Variablen_Strukturen_sonstige.handlenumber)
		If Not (FT_HANDLE = 0) Then
			' If the open fails, the function returns before any buffer is reset, so ea_read_byte
			' is left as the caller passed it.
			Exit Function
		End If
		FT_HANDLE_0 = FT_SetBaudRate(Variablen_Strukturen_sonstige.handlenumber, BAUD_19200)

		Dim asciiEncoder As New System.Text.ASCIIEncoding()
		Dim ascii As System.Text.Encoding

		' Code page 1252 maps each of these characters to exactly one byte, so each array below is
		' as long as its string.
		ascii = System.Text.Encoding.GetEncoding(1252) ' Initielisierung des Encoding 1252 -> deutsche Sonderzeichen z.B. "ä" = 228

		' Replaces the shared uartvalues_area and dataloggervalues_area with new arrays of filler
		' bytes, one per character.
		Variablen_Strukturen_sonstige.uartvalues_area = ascii.GetBytes("aaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaa")
		Variablen_Strukturen_sonstige.dataloggervalues_area = ascii.GetBytes("aaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaa") ' Postiere Byte-format zu ascii-format
		' ea_write_byte now holds 64 bytes of ASCII '0', so number_of_sending_bytes must not
		' exceed 64.
		ea_write_byte = ascii.GetBytes("0000000000000000000000000000000000000000000000000000000000000000")
		' Because the parameter is ByRef, the caller receives this 64-byte filler array. If no
		' reply is read, it keeps all 64 filler bytes.
		ea_read_byte = ascii.GetBytes("0000000000000000000000000000000000000000000000000000000000000000")

		FT_HANDLE_2 = FT_Write(Variablen_Strukturen_sonstige.handlenumber, ea_write_byte, number_of_sending_bytes, gesendete_datenbytes)
		lngWintries = 0
		n_2 = 0
		' The read below runs only when the expected count arrived.
		Do Until n_2 = number_of_receiving_bytes Or lngWintries = 1000
			FT_HANDLE_5 = FT_GetQueueStatus(Variablen_Strukturen_sonstige.handlenumber, n_2)
			lngWintries = lngWintries + 1
		Loop

		If n_2 >= number_of_receiving_bytes Then
			FT_HANDLE_3 = FT_Read(Variablen_Strukturen_sonstige.handlenumber, ea_read_byte, number_of_receiving_bytes, sendebytes)
		End If
		' Reached whether or not the read ran, so the device is closed after every successful
		' open.
		FT_HANDLE_4 = FT_Close(Variablen_Strukturen_sonstige.handlenumber)
	End Function

	''' <summary>
	''' Opens device index 0 at 9600 baud, sends one command byte chosen from Sendebefehl, waits for
	''' a 24-byte reply and closes. It returns 1 only when the open fails; on every other path no
	''' value is assigned.
	''' </summary>
	Public Function interface_communication(ByVal Sendebefehl As String, ByRef ea_read_byte As Byte())
		Dim zeiger_array As Integer
		Dim uartvalues_area As Byte()
		Dim dataloggervalues_area As Byte()
		Dim write_byte As Byte()
		Dim anzahl_datenbytes As Integer
		Dim error_status_Val As Short = 999
		Dim error_status_Val_3 As Short = 999
		Dim error_status_Val_1 As Short = 999
		Dim n_1, n_2, n_3, n_4, n_5, n_00 As Integer
		Dim error_status_Val_5 As Short
		Dim lngWintries As Integer
		Dim lngRXBytes As Integer
		Dim gesendete_datenbytes As Integer
		Dim i_5 As Integer
		Dim FT_HANDLE As Long = 999
		Dim FT_HANDLE_0 As Short
		Dim error_status_Val_2 As Short = 999

		'initialize
		FT_HANDLE = FT_Open(0, Variablen_Strukturen_sonstige.handlenumber)
		If Not (FT_HANDLE = 0) Then
			interface_communication = 1
			Exit Function
		End If
		' 9600 baud here, while the other exchange functions use 19200.
		FT_HANDLE_0 = FT_SetBaudRate(Variablen_Strukturen_sonstige.handlenumber, BAUD_9600)

		Dim asciiEncoder As New System.Text.ASCIIEncoding()
		Dim ascii As System.Text.Encoding

		ascii = System.Text.Encoding.GetEncoding(1252) ' Initielisierung des Encoding 1252 -> deutsche Sonderzeichen z.B. "ä" = 228

		Variablen_Strukturen_sonstige.uartvalues_area = ascii.GetBytes("aaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaa") ' Postiere Byte-format zu ascii-format
		Variablen_Strukturen_sonstige.dataloggervalues_area = ascii.GetBytes("aaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaa")
		' Only byte 0 of this 64-byte filler array is sent.
		write_byte = ascii.GetBytes("0000000000000000000000000000000000000000000000000000000000000000")
		ea_read_byte = ascii.GetBytes("0000000000000000000000000000000000000000000000000000000000000000")

		' For "Momentandaten" the command byte becomes 0x20. Any other string still sends the
		' unchanged filler byte, ASCII '0'.
		If Sendebefehl = "Momentandaten" Then

			write_byte(0) = &H20

		End If

		' start of communication
		error_status_Val_2 = FT_Write(Variablen_Strukturen_sonstige.handlenumber, write_byte, 1, gesendete_datenbytes)
		lngWintries = 0
		lngRXBytes = 0
		' The loop needs exactly 24 queued bytes to stop early. If more arrive, polling runs all
		' 1000 times before the check below.
		Do Until lngRXBytes = 24 Or lngWintries = 1000
			error_status_Val_1 = FT_GetQueueStatus(Variablen_Strukturen_sonstige.handlenumber, lngRXBytes)
			lngWintries = lngWintries + 1
		Loop


		' Reads 24 bytes only when at least 24 are queued. Bytes 24 to 63 keep the 0x30 filler.
		If lngRXBytes >= 24 Then
			error_status_Val_3 = FT_Read(Variablen_Strukturen_sonstige.handlenumber, ea_read_byte, 24, anzahl_datenbytes)
		End If

		' Closes the device whether or not 24 bytes were read.
		error_status_Val = FT_Close(Variablen_Strukturen_sonstige.handlenumber)

	End Function

End Module
