''' <summary>
''' The AHid USB HID library's functions and the state that the forms and modules share while
''' they talk to the meter.
''' </summary>
Module ahid

    '************************************************************************************************
    'AHid.dll functions. A pipe is registered once per direction and named by the handle it returns.
    ''' <summary>
    ''' Returns 0 when the library is ready. Device events and read reports go to hwnd.
    ''' </summary>
    Declare Function AHid_Init Lib "AHid.dll" (ByVal hwnd As IntPtr, ByVal auth() As Byte) As Integer
    ''' <summary>
    ''' type 0 registers a read pipe and 1 a write pipe; the pipe's handle comes back in intf.
    ''' </summary>
    Declare Function AHid_Register Lib "AHid.dll" (ByRef intf As Integer, ByVal vid As Integer, ByVal pid As Integer, ByVal mi As Integer, ByVal report_id As Integer, ByVal report_size As Integer, ByVal type As Integer) As Integer
    Declare Function AHid_Deregister Lib "AHid.dll" (ByVal intf As Integer) As Integer
    ''' <summary>
    ''' Returns 0 when a device that fits the pipe is present.
    ''' </summary>
    Declare Function AHid_Find Lib "AHid.dll" (ByVal intf As Integer) As Integer
    ''' <summary>
    ''' Reads a WM_DEVICECHANGE message for the pipe: 1 the device arrived, 2 it was removed,
    ''' anything else is not this pipe's device.
    ''' </summary>
    Declare Function AHid_Attached Lib "AHid.dll" (ByVal intf As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    ''' <summary>
    ''' Both return 0 when a whole report was moved.
    ''' </summary>
    Declare Function AHid_Read Lib "AHid.dll" (ByVal intf As Integer, <Runtime.InteropServices.Out()> ByVal buffer() As Byte, ByVal size As UInt32, ByRef count As UInt32) As Integer
    Declare Function AHid_Write Lib "AHid.dll" (ByVal intf As Integer, ByVal buffer() As Byte, ByVal size As UInt32, ByRef count As UInt32) As Integer
    '************************************************************************************************

    ''' <summary>
    ''' The meter's USB ids in its normal mode. Its bootloader has its own (BootloaderForm).
    ''' </summary>
    Public Vid As Integer = &H1CBE
    Public Pid As Integer = &H175

    Public IntfRec As Integer
    Public IntfTrans As Integer
    ''' <summary>
    ''' 64-byte reports; byte 35 is the command.
    ''' </summary>
    Public BufferIn(63) As Byte
    Public BufferOut(63) As Byte

    ''' <summary>
    ''' Character codes of the meter's display table; CharMap fills it for the code page.
    ''' </summary>
    Public char_array(255) As Integer
    Public codepage As Integer = 0
    Public fw_version As String = "0"

    'Meter data
    Public serialnumber As Integer
    Public month As Integer
    Public day As Integer
    Public year As Integer
    Public number_of_measurements_in_memory As String = "0"
    Public current_software_model As String = ""
    Public current_software_version As String = ""
    Public current_grain_model As String = ""
    Public current_grain_version As String = ""
    Public Processor_hwid As String = ""
    Public Scale_start As Long

    'Update files
    Public software_update_filename As String = ""
    Public grain_update_filename As String = ""

    'States and flags
    Public tab_lock As Integer = 1
    Public completed As Boolean
    Public Connected As Boolean
    Public Start_update As Boolean
    Public attached As Boolean
    Public file_loaded As Boolean
    Public programming As Boolean
    Public program_completed As Boolean
    Public update_ready As Boolean
    Public sft_check As Boolean
    Public exteedata_received As Boolean
    Public up_button_pressed As Boolean
    Public UsbCommTout As Boolean
    Public ExitThread As Boolean
    Public Reboot As Boolean
    Public Read_processor As Boolean
    Public skip_connect_tab As Boolean
    Public disable_device_detection As Boolean
    Public delete_sw_file_ok As Boolean
    Public buffercheck As Integer
    Public sw_result As Integer

    'Timer counters
    Public usb_timeout As Integer
    Public ftp_timeout As Integer
    Public update_timeout As Integer
    Public working_timeout As Integer
    Public fw_timeout As Integer
    Public stopped_update_counter As Integer
    Public OldFLASHbuffIndex As Integer

    ''' <summary>
    ''' The bootloader driver. Its window is never shown (Opacity 0).
    ''' </summary>
    Public boot As New BootloaderForm

End Module
