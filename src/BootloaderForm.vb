' Finds a USB device by matching a hardware ID among present interfaces of one class GUID, opens
' separate read and write handles to its path, and reopens or drops them as device-change messages
' arrive. A background worker loop sends at most one 65-byte request per pass, picked from a set
' of Boolean flags, and stores each reply as a row in a circular buffer. A UI timer drains that
' buffer one row at a time into Dlg_OnDataReceived, whose parsing sets further flags that choose
' the next request. Images loaded from a binary or HEX file fill a 0xFF-initialised flash image,
' get bytes 4-7 and a 20-byte vector patched, and are then erased and written 1 KB per request.
' The flags, indices and image are shared between the UI thread and the worker, and
' bootloader_start must run first to reset them and start the worker.
Imports System.Runtime.InteropServices
Imports Microsoft.Win32.SafeHandles
Imports System.Threading


''' <summary>
''' The form owns every piece of bootloader state as fields, so the timer, the message handler, the
''' file loaders and the worker all communicate only by reading and setting these fields.
''' </summary>
Public Class BootloaderForm
    '***************************************
    'GLOBAL VARIABLE AND CONST DECLARATIONS
    '***************************************
    Private DeviceIDToFind As String = "Vid_1CBE&Pid_0176"
    ''' <summary>
    ''' Intel HEX record types that Hexopen_FileOk acts on; type 4 supplies the upper 16 bits of
    ''' later data addresses, type 1 ends parsing, type 0 carries data bytes.
    ''' </summary>
    Const HEX_FILE_EXTENDED_LINEAR_ADDRESS As System.Int32 = 4
    Const HEX_FILE_EOF As System.Int32 = 1
    Const HEX_FILE_DATA As System.Int32 = 0
    Const HEX_FILE_BYTES_PER_LINE As System.Int32 = 16
    'Relevant const from the Win32 API
    Const DIGCF_PRESENT As UInt32 = &H2
    ''' <summary>
    ''' Combined with DIGCF_PRESENT when enumerating, so only interfaces of devices currently
    ''' plugged in are returned.
    ''' </summary>
    Const DIGCF_DEVICEINTERFACE As UInt32 = &H10
    Const FILE_ATTRIBUTE_NORMAL As Int16 = &H80
    Const INVALID_HANDLE_VALUE As Int16 = -1
    Const GENERIC_READ As UInt32 = &H80000000UI
    Const GENERIC_WRITE As UInt32 = &H40000000
    Const CREATE_NEW As UInt32 = 1
    Const CREATE_ALWAYS As UInt32 = 2
    Const OPEN_EXISTING As UInt32 = 3
    Const FILE_SHARE_READ As UInt32 = &H1
    Const FILE_SHARE_WRITE As UInt32 = &H2
    ''' <summary>
    ''' Message and event codes tested in WndProc; any of the four event codes triggers a recheck of
    ''' the device.
    ''' </summary>
    Const WM_DEVICECHANGE As UInt32 = &H219
    Const DBT_DEVICEARRIVAL As UInt32 = &H8000
    Const DBT_DEVICEREMOVEPENDING As UInt32 = &H8003
    Const DBT_DEVICEREMOVECOMPLETE As UInt32 = &H8004
    Const DBT_CONFIGCHANGED As UInt32 = &H18
    Const DBT_DEVTYP_DEVICEINTERFACE As UInt32 = &H5
    Const DEVICE_NOTIFY_WINDOW_HANDLE As UInt32 = &H0
    ''' <summary>
    ''' Compared with Marshal.GetLastWin32Error after each CreateFile; a Declare in Visual Basic
    ''' records the last Win32 error, which is what makes those reads meaningful.
    ''' </summary>
    Const ERROR_SUCCESS As UInt32 = &H0
    ''' <summary>
    ''' Error code checked after interface enumeration when no interface exists at the current
    ''' index.
    ''' </summary>
    Const ERROR_NO_MORE_ITEMS As UInt32 = &H103
    ''' <summary>
    ''' Property code passed to SetupDiGetDeviceRegistryProperty to fetch the hardware ID string
    ''' that is matched against DeviceIDToFind.
    ''' </summary>
    Const SPDRP_HARDWAREID As UInt32 = &H1

    ''' <summary>
    ''' The same class GUID is used both for the notification filter and for enumerating interfaces,
    ''' so notifications and lookups cover the same set of devices.
    ''' </summary>
    Dim InterfaceClassGuid As System.Guid = New System.Guid("4D1E55B2-F16F-11CF-88CB-001111000030")
    ''' <summary>
    ''' Gates all worker I/O and the enabled state of the form's buttons; set only after both
    ''' handles opened.
    ''' </summary>
    Public AttachedState As Boolean = False
    ''' <summary>
    ''' True when the device was found but at least one handle failed to open; the timer then treats
    ''' the device as absent.
    ''' </summary>
    Dim AttachedButBroken As Boolean = False
    Dim DetailedInterfaceDataStructure As SP_DEVICE_INTERFACE_DETAIL_DATA = New SP_DEVICE_INTERFACE_DETAIL_DATA
    Dim ReadHandleToUSBDevice As SafeFileHandle
    Dim WriteHandleToUSBDevice As SafeFileHandle
    ''' <summary>
    ''' Written by CheckIfPresentAndGetUSBDevicePath on a match and passed to both CreateFile calls.
    ''' </summary>
    Dim DevicePath As String
    Dim ADCValue As Integer = 0
    Dim PushbuttonPressed = False
    Dim BLmode As Boolean = False
    ''' <summary>
    ''' Transfer length of every read and write: byte 0 is always sent as 0 and dropped on read,
    ''' leaving 64 payload bytes.
    ''' </summary>
    Const BufferSize As UInt32 = 65
    ''' <summary>
    ''' Highest row index of Readbuffer; since Visual Basic bounds are inclusive there are 513 rows,
    ''' and both indices wrap to 0 only after using row 512.
    ''' </summary>
    Const CircBuffSize As UInt16 = 512
    ''' <summary>
    ''' Holds the 65 payload bytes of the reply row currently being parsed; index 0 is the first
    ''' payload byte.
    ''' </summary>
    Dim BufferIn(64) As Byte
    Dim BufferOut(64) As Byte
    Dim buffercheck As Integer
    ''' <summary>
    ''' Flash image indexed by target address (131073 bytes); bootloader_start fills it with 0xFF so
    ''' addresses no file supplies are sent as 0xFF.
    ''' </summary>
    Dim FLASHbuffer(131072) As Byte
    Dim TempBuff(131072) As Byte
    Dim TempBuffStr As String

    ''' <summary>
    ''' Twenty bytes (indexes 0-19) are used; bootloader_start sets the template, and the file
    ''' loaders patch some nibbles before copying it just below BootAddress.
    ''' </summary>
    Dim ResetVector(20) As Byte
    ''' <summary>
    ''' Boot start address reported by the device; writing stops here, erase covers everything below
    ''' it, and the vector occupies its last 20 bytes.
    ''' </summary>
    Dim BootAddress As Long
    Dim tmpstr As String
    Dim AddressString As String
    ''' <summary>
    ''' Little-endian 32-bit value read from image bytes 4-7 before they are overwritten; its hex
    ''' digits are spread into ResetVector.
    ''' </summary>
    Dim MainStartAddress As Long
    ''' <summary>
    ''' Flash address of the next byte the worker sends; after an info reply it briefly holds the
    ''' boot start address.
    ''' </summary>
    Public FLASHbuffIndex As Long
    Dim WriteVector As Boolean
    Dim WriteEnable As Boolean
    ''' <summary>
    ''' Each request flag is cleared by the worker when it sends that request, so setting one queues
    ''' exactly one request.
    ''' </summary>
    Dim Program As Boolean
    Dim Sync As Boolean
    Dim EraseBlock As Boolean
    Dim Write64 As Boolean
    ''' <summary>
    ''' Set whenever a request expecting a reply is sent; on the next pass the worker reads one
    ''' reply before sending anything else.
    ''' </summary>
    Dim ExpectAck As Boolean
    ''' <summary>
    ''' Makes the next reply parse as device information instead of a control reply; cleared after
    ''' one reply whatever it contains.
    ''' </summary>
    Dim ExpectInfo As Boolean
    ''' <summary>
    ''' Consumer index used by the timer; the buffer is empty when it equals writeindex.
    ''' </summary>
    Dim readindex As UInt16

    Dim GetInfo As Boolean
    ''' <summary>
    ''' Producer index advanced by the worker after storing a reply row.
    ''' </summary>
    Dim writeindex As UInt16
    ''' <summary>
    ''' Reply rows of 65 bytes each, written by the worker thread and read by the UI timer.
    ''' </summary>
    Dim Readbuffer(CircBuffSize, 64) As Byte
    ''' <summary>
    ''' Ensures the programming prompt is written once per attach rather than on every timer tick.
    ''' </summary>
    Dim oneshot As Boolean
    Dim eeindex As UInt16
    Dim EEpromdata(16384) As Byte

    'Patcher
    Dim varbuff(256) As UInt32
    Dim varbuffindex As Byte
    ''' <summary>
    ''' Counts sync replies; after 250 the next sync reply announces readiness instead of asking for
    ''' another sync.
    ''' </summary>
    Dim syncbuffer As Integer = 0
    Dim synctimeout As Integer
    ''' <summary>
    ''' Receives the whole file read in patch_grain_scales before part of it is copied into
    ''' FLASHbuffer.
    ''' </summary>
    Dim Patchbuffer(131072) As Byte
    Public completed As Boolean
    '************************************************************************************************
    'Structures used by the SetupAPI and device notification calls
    Public Structure SP_DEVICE_INTERFACE_DATA
        ''' <summary>
        ''' cbSize must be set to Marshal.SizeOf of the structure before each enumeration call, as
        ''' done at the top of the search loop.
        ''' </summary>
        Public cbSize As UInt32
        Public InterfaceClassGuid As System.Guid
        Public Flags As UInt32
        Private Reserved As IntPtr
    End Structure
    ''' <summary>
    ''' The path is read straight from the unmanaged buffer at offset 4 rather than through
    ''' DevicePath, so only cbSize of this structure is marshalled.
    ''' </summary>
    Public Structure SP_DEVICE_INTERFACE_DETAIL_DATA
        Public cbSize As UInt32
        Public DevicePath() As Char
    End Structure
    ''' <summary>
    ''' Notification filter handed to RegisterDeviceNotification; dbcc_size is taken from
    ''' Marshal.SizeOf of this managed layout.
    ''' </summary>
    Public Structure DEV_BROADCAST_DEVICEINTERFACE
        Public dbcc_size As UInt32
        Public dbcc_devicetype As UInt32
        Public dbcc_reserved As UInt32
        Public dbcc_classguid As System.Guid
        Public dbcc_name() As Char
    End Structure
    ''' <summary>
    ''' Identifies one device in the info set so its hardware ID property can be fetched.
    ''' </summary>
    Public Structure SP_DEVINFO_DATA
        Public cbSize As UInt32
        Public ClassGuid As System.Guid
        Public DevInst As UInt32
        Private Reserved As IntPtr
    End Structure
    '************************************************************************************************
    'Windows API functions called from this program are imported here:
    Declare Unicode Function SetupDiGetClassDevs Lib "setupapi.dll" Alias "SetupDiGetClassDevs" (ByRef ClassGuid As System.Guid, ByVal Enumerator As IntPtr, ByVal hwndParent As IntPtr, ByVal Flags As UInt32) As IntPtr
    Declare Unicode Function SetupDiEnumDeviceInterfaces Lib "setupapi.dll" Alias "SetupDiEnumDeviceInterfaces" (ByVal DeviceInfoSet As IntPtr, ByVal DeviceInfoData As IntPtr, ByRef InterfaceClassGuid As System.Guid, ByVal MemberIndex As UInt32, ByRef DeviceInterfaceData As SP_DEVICE_INTERFACE_DATA) As Boolean
    Declare Unicode Function SetupDiDestroyDeviceInfoList Lib "setupapi.dll" Alias "SetupDiDestroyDeviceInfoList" (ByVal DeviceInfoSet As IntPtr) As Boolean
    Declare Unicode Function SetupDiEnumDeviceInfo Lib "setupapi.dll" Alias "SetupDiEnumDeviceInfo" (ByVal DeviceInfoSet As IntPtr, ByVal MemberIndex As UInt32, ByRef DeviceInterfaceData As SP_DEVINFO_DATA) As Boolean
    ''' <summary>
    ''' Called twice per device: first with a null buffer and size 0 to learn RequiredSize, then
    ''' with a buffer of that size.
    ''' </summary>
    Declare Unicode Function SetupDiGetDeviceRegistryProperty Lib "setupapi.dll" Alias "SetupDiGetDeviceRegistryProperty" (ByVal DeviceInfoSet As IntPtr, ByRef DeviceInfoData As SP_DEVINFO_DATA, ByVal dwProperty As UInt32, ByRef PropertyRegDataType As UInt32, ByVal PropertyBuffer As IntPtr, ByVal PropertyBufferSize As UInt32, ByRef RequiredSize As UInt32) As Boolean
    ''' <summary>
    ''' This overload returns RequiredSize by reference and serves the size query; the next one
    ''' takes an IntPtr so IntPtr.Zero can be passed once the size is known.
    ''' </summary>
    Declare Unicode Function SetupDiGetDeviceInterfaceDetail Lib "setupapi.dll" Alias "SetupDiGetDeviceInterfaceDetail" (ByVal DeviceInfoSet As IntPtr, ByRef DeviceInterfaceData As SP_DEVICE_INTERFACE_DATA, ByVal DeviceInterfaceDetailData As IntPtr, ByVal DeviceInterfaceDetailDataSize As UInt32, ByRef RequiredSize As UInt32, ByVal DeviceInfoData As IntPtr) As Boolean
    Declare Unicode Function SetupDiGetDeviceInterfaceDetail Lib "setupapi.dll" Alias "SetupDiGetDeviceInterfaceDetail" (ByVal DeviceInfoSet As IntPtr, ByRef DeviceInterfaceData As SP_DEVICE_INTERFACE_DATA, ByVal DeviceInterfaceDetailData As IntPtr, ByVal DeviceInterfaceDetailDataSize As UInt32, ByVal RequiredSize As IntPtr, ByVal DeviceInfoData As IntPtr) As Boolean
    Declare Unicode Function RegisterDeviceNotification Lib "user32.dll" Alias "RegisterDeviceNotification" (ByVal hRecipient As IntPtr, ByVal NotificationFilter As IntPtr, ByVal Flags As UInt32) As IntPtr
    Declare Unicode Function CreateFile Lib "kernel32.dll" Alias "CreateFile" (ByVal FileName As String, ByVal dwDesiredAccess As UInt32, ByVal dwShareMode As UInt32, ByVal lpSecurityAttributes As IntPtr, ByVal dwCreationDisposition As UInt32, ByVal dwFlagsAndAttributes As UInt32, ByVal hTemplateFile As IntPtr) As SafeFileHandle
    ''' <summary>
    ''' WriteFile takes the managed array directly, so requests are sent from DataIn without
    ''' copying.
    ''' </summary>
    Declare Unicode Function WriteFile Lib "kernel32.dll" Alias "WriteFile" (ByVal hFile As SafeFileHandle, ByVal Buffer() As Byte, ByVal nNumberOfBytesToWrite As UInt32, ByRef lpNumberOfBytesWritten As UInt32, ByVal lpOverlapped As IntPtr) As Boolean
    ''' <summary>
    ''' ReadFile takes a raw pointer, so reads go through ReadFileManagedBuffer, which copies into a
    ''' managed array.
    ''' </summary>
    Declare Unicode Function ReadFile Lib "kernel32.dll" Alias "ReadFile" (ByVal hFile As SafeFileHandle, ByVal lpBuffer As IntPtr, ByVal nNumberOfBytesToWrite As UInt32, ByRef lpNumberOfBytesRead As UInt32, ByVal lpOverlapped As IntPtr) As Boolean
    'End Windows API functions
    '************************************************************************************************

    '************************************************************************************************

    ''---------------------call me to initialize bootloader
    Public Sub bootloader_start(ByVal only_init_values As Boolean)

        ' Resets every flag, index and label, registers for device notifications, opens the
        ' handles if the device is present and starts the worker; with only_init_values True it
        ' skips registration and worker start, so it can be called again to reset state.
        Reset.Enabled = False
        Reset.Select()
        Prog.Enabled = False
        Loadfile.Enabled = False
        LoadFileHex.Enabled = False

        Dim DeviceBroadcastHeaderBuffer As IntPtr

        ' Every address starts as 0xFF; file loads then overwrite only the bytes they supply.
        For i = 0 To FLASHbuffer.Length - 1
            FLASHbuffer(i) = &HFF
        Next

        Binopen.InitialDirectory = Application.StartupPath

        ' Equal indices mean no reply rows are waiting, so stale rows from earlier sessions are
        ' never parsed.
        readindex = 0
        writeindex = 0
        eeindex = 0
        FLASHbuffIndex = 0
        ' Clearing Reboot stops a reset request queued before initialisation from being sent.
        Reboot = False

        GetInfo = False
        Sync = False
        BLmode = False
        ExpectAck = False
        ' The first reply after start is parsed as device information.
        ExpectInfo = True
        Write64 = False
        EraseBlock = False
        oneshot = False

        Filenamepath.Text = ""

        Program = False
        Bootstart.Text = ""
        Bootrev.Text = ""
        MCUsize.Text = ""

        Device.Text = ""
        MCUtype.Text = ""
        Status.Text = "Waiting for device!"
        Main.Soft_update_status.Text = "Waiting for device!"
        Main.Soft_update_status.Refresh()
        syncbuffer = 0
        ' Template vector; bytes 10, 12, 13 and 16 are partly overwritten from the image's start
        ' address when a file loads, and byte 0 may be replaced after the info reply.
        ResetVector(0) = &H45
        ResetVector(1) = &HF6
        ResetVector(2) = &HFC
        ResetVector(3) = &H70
        ResetVector(4) = &HC2
        ResetVector(5) = &HF2
        ResetVector(6) = &H0
        ResetVector(7) = &H0
        ResetVector(8) = &H85
        ResetVector(9) = &H46
        ResetVector(10) = &H40
        ResetVector(11) = &HF2
        ResetVector(12) = &H59
        ResetVector(13) = &H60
        ResetVector(14) = &HC0
        ResetVector(15) = &HF2
        ResetVector(16) = &H0
        ResetVector(17) = &H0
        ResetVector(18) = &H0
        ResetVector(19) = &H47

        ''''''''''
        imgON.Visible = False

        '***************************************************************************************************************************************************************
        'Register this window for device change notifications, so that attachment of the USB device is rechecked in WndProc
        'whenever the device is plugged in or removed.

        Dim DeviceBroadcastHeader As New DEV_BROADCAST_DEVICEINTERFACE
        DeviceBroadcastHeader.dbcc_devicetype = DBT_DEVTYP_DEVICEINTERFACE
        DeviceBroadcastHeader.dbcc_size = CType(Marshal.SizeOf(DeviceBroadcastHeader), UInt32)
        DeviceBroadcastHeader.dbcc_reserved = 0
        DeviceBroadcastHeader.dbcc_classguid = InterfaceClassGuid
        ' The filter is copied into unmanaged memory because RegisterDeviceNotification takes a
        ' pointer.
        DeviceBroadcastHeaderBuffer = Marshal.AllocHGlobal(Marshal.SizeOf(DeviceBroadcastHeader))
        Marshal.StructureToPtr(DeviceBroadcastHeader, DeviceBroadcastHeaderBuffer, False)
        ' Registered on the first call only; a repeat call (only_init_values) keeps that registration.
        If Not only_init_values Then RegisterDeviceNotification(Me.Handle, DeviceBroadcastHeaderBuffer, DEVICE_NOTIFY_WINDOW_HANDLE)
        Marshal.FreeHGlobal(DeviceBroadcastHeaderBuffer)
        'At this point the device is registered to assign notifications.
        'When WM_DEVICECHANGE notifications are generated, the WndProc method of this form will be called to process the messages.
        '***************************************************************************************************************************************************************

        If (CheckIfPresentAndGetUSBDevicePath()) Then 'True if the device is present
            'Save to the WriteHandleToUSBDevice class variable
            'Don't specify FileOverlapped for the Write handle
            'The write overlapped structure is not used for this application

            WriteHandleToUSBDevice = CreateFile(DevicePath, GENERIC_WRITE, (FILE_SHARE_READ Or FILE_SHARE_WRITE), IntPtr.Zero, OPEN_EXISTING, 0, IntPtr.Zero)
            ' The error code is captured right after each CreateFile, before the next call
            ' replaces it.
            Dim ErrorStatusWrite As UInt32 = CType(Marshal.GetLastWin32Error, UInt32)
            ReadHandleToUSBDevice = CreateFile(DevicePath, GENERIC_READ, (FILE_SHARE_READ Or FILE_SHARE_WRITE), IntPtr.Zero, OPEN_EXISTING, 0, IntPtr.Zero)
            Dim ErrorStatusRead As UInt32 = CType(Marshal.GetLastWin32Error, UInt32)

            ' Both handles must open for the device to count as attached; otherwise only the
            ' handles that opened are closed.
            If (ErrorStatusWrite = ERROR_SUCCESS) And (ErrorStatusRead = ERROR_SUCCESS) Then
                AttachedState = True
                AttachedButBroken = False
                StatusBox_txtbx.Text = "Connected"
            Else
                AttachedState = False
                AttachedButBroken = True
                If (ErrorStatusWrite = ERROR_SUCCESS) Then WriteHandleToUSBDevice.Close()
                If (ErrorStatusRead = ERROR_SUCCESS) Then ReadHandleToUSBDevice.Close()
            End If
        Else
            AttachedState = False
            AttachedButBroken = False
        End If
        If AttachedState = True Then
            StatusBox_txtbx.Text = "Connected"
        Else
            StatusBox_txtbx.Text = "Device not found"
            Main.Soft_update_status.Text = "Waiting for device!"
            Main.Soft_update_status.Refresh()

        End If
        ' The worker is started once; calling RunWorkerAsync on a BackgroundWorker that is still
        ' busy throws.
        If Not only_init_values = True Then
            ReadWriteThread.RunWorkerAsync()
        End If
    End Sub
    Private Sub BootloaderForm_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Queues the reset request so the worker sends it on its next pass while the device is
        ' attached.
        Reboot = True
    End Sub
    '************************************************************************************************
    'Rechecks the USB device when Windows reports a device change, such as the device being plugged in or unplugged.
    Protected Overrides Sub WndProc(ByRef m As Message)
        ' Only the four device-change events below trigger a recheck; other messages pass straight
        ' to the base handler.
        If (m.Msg = WM_DEVICECHANGE) Then
            If (m.WParam = DBT_DEVICEARRIVAL) Or (m.WParam = DBT_DEVICEREMOVEPENDING) Or (m.WParam = DBT_DEVICEREMOVECOMPLETE) Or (m.WParam = DBT_CONFIGCHANGED) Then
                ' Handles are reopened only while Start_update or Read_processor is set.
                ' Read_processor is cleared once a reopen is tried, so it acts as a one-time
                ' request. In every other case the device is treated as gone.
                If (CheckIfPresentAndGetUSBDevicePath() And Start_update = True) Or CheckIfPresentAndGetUSBDevicePath() And Read_processor = True Then 'True if device is present
                    'Save to the WriteHandleToUSBDevice class variable
                    'Don't specify FileOverlapped for the Write handle
                    'The write overlapped structure is not used for this application
                    If (AttachedState = False) Or (AttachedButBroken = True) Then
                        Read_processor = False
                        ' Handles are reopened only when the form was detached or broken, so an
                        ' event for an already attached device leaves the open handles in place.
                        WriteHandleToUSBDevice = CreateFile(DevicePath, GENERIC_WRITE, FILE_SHARE_READ Or (FILE_SHARE_WRITE), IntPtr.Zero, OPEN_EXISTING, 0, IntPtr.Zero)
                        Dim ErrorStatusWrite As UInt32 = CType(Marshal.GetLastWin32Error, UInt32)
                        ReadHandleToUSBDevice = CreateFile(DevicePath, GENERIC_READ, FILE_SHARE_READ Or (FILE_SHARE_WRITE), IntPtr.Zero, OPEN_EXISTING, 0, IntPtr.Zero)
                        Dim ErrorStatusRead As UInt32 = CType(Marshal.GetLastWin32Error, UInt32)
                        If (ErrorStatusWrite = ERROR_SUCCESS) And (ErrorStatusRead = ERROR_SUCCESS) Then
                            AttachedState = True
                            AttachedButBroken = False
                            StatusBox_txtbx.Text = "Connected"
                            ' Brings the form to the front once the device is connected again.
                            Activate()
                        Else
                            AttachedState = False
                            AttachedButBroken = True
                            If (ErrorStatusWrite = ERROR_SUCCESS) Then WriteHandleToUSBDevice.Close()
                            If (ErrorStatusRead = ERROR_SUCCESS) Then ReadHandleToUSBDevice.Close()
                        End If
                    End If
                Else
                    ' Closes the handles only when they were opened, then marks the device absent.
                    If AttachedState Then
                        AttachedState = False
                        WriteHandleToUSBDevice.Close()
                        ReadHandleToUSBDevice.Close()
                    End If
                    AttachedState = False
                    AttachedButBroken = False
                End If
            End If
        End If
        ' Every message, including device changes, still reaches the base form so normal window
        ' handling continues.
        MyBase.WndProc(m)
    End Sub
    '*********************************************************************************************************************************
    'Function for checking if the device is attached. If attached, it stores the device path for opening the handles.
    Public Function CheckIfPresentAndGetUSBDevicePath() As Boolean
        'Check if the USB device is attached
        Dim Result As Boolean = False
        ' Enumerates present interfaces of the class GUID one index at a time, fetches each
        ' device's hardware ID and, on the first match, stores the interface path in DevicePath
        ' and returns True; any exception yields False.
        Try
            Dim DeviceInfoSet As IntPtr = IntPtr.Zero
            Dim DeviceInterfaceData As New SP_DEVICE_INTERFACE_DATA
            Dim FunctionClassDeviceData As New SP_DEVICE_INTERFACE_DETAIL_DATA
            Dim DeviceInfoData As New SP_DEVINFO_DATA
            Dim MemberIndex As UInt32 = 0
            Dim StoredDeviceInterfaceDetailDataSize As UInt32 = 0
            Dim PropertyRegDataType As UInt32 = 0
            Dim RequiredSize As UInt32 = 0
            Dim PropertyValueBuffer As IntPtr
            Dim LoopCounter As UInt32 = 0
            Dim StoredDeviceHardwareID As String

            Dim reg_hwid As String = DeviceIDToFind

            DeviceInfoSet = SetupDiGetClassDevs(InterfaceClassGuid, IntPtr.Zero, IntPtr.Zero, DIGCF_PRESENT Or DIGCF_DEVICEINTERFACE)
            'Get the DeviceInfoSet for communication with the device.

            If DeviceInfoSet <> IntPtr.Zero Then 'Returns 0 if there is no device available
                Dim ErrorStatus As UInt32
                Do
                    DeviceInterfaceData.cbSize = Marshal.SizeOf(DeviceInterfaceData)
                    ' A False return jumps to ErrorHandler, which frees the info set and reports
                    ' not found.
                    If SetupDiEnumDeviceInterfaces(DeviceInfoSet, IntPtr.Zero, InterfaceClassGuid, MemberIndex, DeviceInterfaceData) = False Then GoTo ErrorHandler
                    ErrorStatus = Marshal.GetLastWin32Error()
                    If ErrorStatus = ERROR_NO_MORE_ITEMS Then 'Did not find a device at the specified MemberIndex (zero based). "NO_MORE_ITEMS" is expected if looking for a specific device by its Hardware ID
                        SetupDiDestroyDeviceInfoList(DeviceInfoSet)
                        Return False
                    End If

                    DeviceInfoData.cbSize = Marshal.SizeOf(DeviceInfoData)
                    SetupDiEnumDeviceInfo(DeviceInfoSet, MemberIndex, DeviceInfoData)

                    ' The size query fills RequiredSize in bytes, which sizes the unmanaged buffer
                    ' allocated next.
                    SetupDiGetDeviceRegistryProperty(DeviceInfoSet, DeviceInfoData, SPDRP_HARDWAREID, PropertyRegDataType, IntPtr.Zero, 0, RequiredSize)
                    PropertyValueBuffer = Marshal.AllocHGlobal(CType(RequiredSize, Integer))
                    SetupDiGetDeviceRegistryProperty(DeviceInfoSet, DeviceInfoData, SPDRP_HARDWAREID, PropertyRegDataType, PropertyValueBuffer, RequiredSize, Nothing)
                    ErrorStatus = Marshal.GetLastWin32Error()

                    ' Hardware IDs are stored as a list of null-terminated strings; PtrToStringUni
                    ' stops at the first null, so only the first ID is compared.
                    StoredDeviceHardwareID = Marshal.PtrToStringUni(PropertyValueBuffer) 'Make sure this is a vendor-defined Hardware ID.
                    Marshal.FreeHGlobal(PropertyValueBuffer)

                    ' Both strings are lowered so the substring test ignores case, e.g. an ID
                    ' containing VID_1CBE&PID_0176 in capitals still matches.
                    Dim StoredDeviceHardwareIDTest = StoredDeviceHardwareID.ToLowerInvariant
                    reg_hwid = reg_hwid.ToLowerInvariant
                    If StoredDeviceHardwareIDTest.Contains(reg_hwid) Then

                        'Device found. Begin communication with the device.
                        'Get the device path for open handles and care for device-removal.

                        FunctionClassDeviceData.cbSize = Marshal.SizeOf(FunctionClassDeviceData)
                        ' Size query for the detail data; the buffer allocated from RequiredSize
                        ' then receives cbSize followed by the path.
                        SetupDiGetDeviceInterfaceDetail(DeviceInfoSet, DeviceInterfaceData, IntPtr.Zero, 0, RequiredSize, IntPtr.Zero)

                        Dim DeviceInterfaceDetailDataBuffer As IntPtr = IntPtr.Zero
                        DeviceInterfaceDetailDataBuffer = Marshal.AllocHGlobal(CType(RequiredSize, Integer))

                        FunctionClassDeviceData.cbSize = 6
                        Marshal.StructureToPtr(FunctionClassDeviceData, DeviceInterfaceDetailDataBuffer, False) 'Copy to the allocated unmanaged memory
                        If SetupDiGetDeviceInterfaceDetail(DeviceInfoSet, DeviceInterfaceData, DeviceInterfaceDetailDataBuffer, RequiredSize, IntPtr.Zero, IntPtr.Zero) Then 'Success
                            ' The path follows the 4-byte cbSize field. The offset is added to the
                            ' pointer itself, so it holds for 32- and 64-bit addresses. The cbSize
                            ' of 6 above assumes a 32-bit process; a 64-bit process uses a
                            ' detail-data size of 8.
                            Dim pdevicePathName As IntPtr = IntPtr.Add(DeviceInterfaceDetailDataBuffer, 4)
                            ' Reads the null-terminated wide-character path that starts right
                            ' after the cbSize field.
                            DevicePath = Marshal.PtrToStringUni(pdevicePathName)
                            'assign device path here
                            SetupDiDestroyDeviceInfoList(DeviceInfoSet)
                            Marshal.FreeHGlobal(DeviceInterfaceDetailDataBuffer)
                            Return True
                        Else 'Failure to get the detailed data
                            ErrorStatus = Marshal.GetLastWin32Error()
                            SetupDiDestroyDeviceInfoList(DeviceInfoSet)
                            Marshal.FreeHGlobal(DeviceInterfaceDetailDataBuffer)
                            Return False
                        End If
                    Else 'Device is not the desired Vendor ID and Product Identifier.
                        ' Non-matching devices move the search to the next interface index.
                        MemberIndex = MemberIndex + 1 'Keep looking: increment the counter and make another pass through the loop
                        LoopCounter = LoopCounter + 1
                    End If
                Loop Until LoopCounter = 10000000 'Enter a reasonable upper limit on the number of iterations. This test will become True if there is a problem with the code in the Do loop.
                ' Reached only if the iteration limit ends the loop without a match.
                Return False
ErrorHandler:
                ErrorStatus = Marshal.GetLastWin32Error()
                SetupDiDestroyDeviceInfoList(DeviceInfoSet)
                Return False
            Else 'if DeviceInfoSet = 0, then there were no connected devices returned
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
        Return Result
    End Function
    '*********************************************************************************************************************************
    Private Sub FormUpdateTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FormUpdateTimer.Tick
        ' One reply row is handled per tick (6 ms interval) while readindex trails writeindex.
        If AttachedState = True Then
            ' While attached, the controls are enabled on every tick, and the programming prompt
            ' is shown once per attach through oneshot.
            StatusBox_txtbx.Text = "Connected"
            If Not oneshot Then
                Status.Text = "Load File and Program Or Reset" + vbCrLf + "Do NOT unplug or power off Device while programming"
                oneshot = True
            End If
            imgON.Visible = True
            Reset.Enabled = True
            Prog.Enabled = True
            Loadfile.Enabled = True
            LoadFileHex.Enabled = True
        End If
        ' Whenever the device is absent or broken, the display and progress are cleared and
        ' GetInfo and BLmode are queued, so after the next attach the worker first asks for device
        ' information, then sends the bootloader request.
        If AttachedState = False Or AttachedButBroken = True Then
            StatusBox_txtbx.Text = "Device Not Detected"
            imgON.Visible = False
            Reset.Enabled = False
            Prog.Enabled = False
            Loadfile.Enabled = False
            LoadFileHex.Enabled = False
            Device.Text = ""
            MCUtype.Text = ""
            Bootstart.Text = ""
            Bootrev.Text = ""
            MCUsize.Text = ""
            oneshot = False
            Status.Text = "Waiting for device!"
            syncbuffer = 0
            PerComp.Value = 0
            Main.UpdateProgressBar(0)
            FLASHbuffIndex = 0

            WriteVector = False
            GetInfo = True
            BLmode = True
        End If
        If AttachedState = True Then
            ' Unequal indices mean at least one unread reply row; only one row is handled per
            ' tick.
            If readindex <> writeindex Then
                'process data
                For i = 0 To 64
                    BufferIn(i) = Readbuffer(readindex, i)
                Next

                ' Wraps with the same rule the worker uses, so both indices visit rows 0 through
                ' 512 in order.
                If readindex = CircBuffSize Then
                    readindex = 0
                Else
                    readindex += 1
                End If

                Dlg_OnDataReceived()

            End If
        End If


    End Sub

    ''' <summary>
    ''' Parses one reply in BufferIn; the first reply after an info request is decoded as device
    ''' information, every later one as a control reply whose code answers the request the worker
    ''' sent.
    ''' </summary>
    Private Sub Dlg_OnDataReceived()

        ' BufferIn(1) = 1 marks an information reply, and BufferIn(2) selects the device family
        ' shown in MCUtype.
        If ExpectInfo = True Then
            If BufferIn(1) = 1 Then
                If BufferIn(2) = &H1F Then
                    MCUtype.Text = "STELLARIS M3"
                    Scale_start = &H17400
                    Device.Text = ""
                    Processor_hwid = "0.0.0.0"
                    ' Name characters run from index 33 to BufferIn(0) - 1; if BufferIn(0) is 33
                    ' or less the name stays empty.
                    For i As Byte = 33 To BufferIn(0) - 1
                        Device.Text &= Chr(BufferIn(i))
                    Next
                    MCUsize.Text = Hex(BufferIn(11)) & Hex(BufferIn(10)) & Hex(BufferIn(9)) & Hex(BufferIn(8)) & Hex(BufferIn(7)) & Hex(BufferIn(6))
                    Bootrev.Text = Hex(BufferIn(23)) & Hex(BufferIn(22)) & Hex(BufferIn(21))
                    Bootstart.Text = Hex(BufferIn(31)) & Hex(BufferIn(30)) & Hex(BufferIn(29)) & Hex(BufferIn(28)) & Hex(BufferIn(27))

                    tmpstr = Bootstart.Text
                    ' The boot start text is read back as hex and becomes both the write limit
                    ' BootAddress and the current index.
                    FLASHbuffIndex = Convert.ToInt32(tmpstr, 16)
                    BootAddress = FLASHbuffIndex
                    ' Queues a sync request so the sync exchange starts right after the
                    ' information is shown.
                    Sync = True
                ElseIf BufferIn(2) = 1 Then
                    MCUtype.Text = "PIC16,18,18FJ,24"
                    Device.Text = ""
                    For i As Byte = 33 To BufferIn(0) - 1
                        Device.Text &= Chr(BufferIn(i))
                    Next
                ElseIf BufferIn(2) = 10 Then
                    MCUtype.Text = "DSPIC"
                    Device.Text = ""
                    For i As Byte = 33 To BufferIn(0) - 1
                        Device.Text &= Chr(BufferIn(i))
                    Next
                ElseIf BufferIn(2) = 20 Then
                    MCUtype.Text = "PIC32"
                    Device.Text = ""
                    For i As Byte = 33 To BufferIn(0) - 1
                        Device.Text &= Chr(BufferIn(i))
                    Next
                ElseIf BufferIn(2) = 30 Then
                    MCUtype.Text = "ARM"
                    Device.Text = ""
                    For i As Byte = 33 To BufferIn(0) - 1
                        Device.Text &= Chr(BufferIn(i))
                    Next
                ElseIf BufferIn(2) = 32 Then
                    ' For this family the first vector byte is set to &H47 instead of the
                    ' template's &H45 before any file is loaded.
                    ResetVector(0) = &H47
                    MCUtype.Text = "STELLARIS M4"
                    Device.Text = ""
                    Scale_start = &H17000
                    Processor_hwid = "1.0.0.0"
                    For i As Byte = 33 To BufferIn(0) - 1
                        Device.Text &= Chr(BufferIn(i))
                    Next
                    ResetVector(0) = &H47
                    MCUsize.Text = Hex(BufferIn(11)) & Hex(BufferIn(10)) & Hex(BufferIn(9)) & Hex(BufferIn(8)) & Hex(BufferIn(7)) & Hex(BufferIn(6))
                    Bootrev.Text = Hex(BufferIn(23)) & Hex(BufferIn(22)) & Hex(BufferIn(21))
                    Bootstart.Text = Hex(BufferIn(31)) & Hex(BufferIn(30)) & Hex(BufferIn(29)) & Hex(BufferIn(28)) & Hex(BufferIn(27))
                    tmpstr = Bootstart.Text
                    FLASHbuffIndex = Convert.ToInt32(tmpstr, 16)
                    BootAddress = FLASHbuffIndex
                    Sync = True

                End If
            End If

            ' Cleared even for an unrecognised reply, so everything after the first reply is
            ' parsed as a control reply.
            ExpectInfo = False
            Exit Sub
        End If

        ' A control reply has &HF in byte 0 and the answered request code in byte 1, matching the
        ' codes the worker puts in DataIn(2).
        Select Case BufferIn(0)
            Case &HF 'Control transfer
                Select Case BufferIn(1)
                    Case &H0
                        Console.WriteLine("Idle")
                    Case &H1
                        Console.WriteLine("Sync")
                        ' Each sync reply queues another sync until 250 have been counted; the
                        ' following reply resets the count, reports readiness and queues nothing.
                        If syncbuffer < 250 Then
                            syncbuffer += 1
                            Sync = True
                        Else
                            syncbuffer = 0
                            Main.Soft_update_status.Text = "Device is ready!"
                            Main.Soft_update_status.Refresh()
                        End If

                    Case &H3
                        Console.WriteLine("Boot")
                    Case &HB
                        Console.WriteLine("Write " & PerComp.Value.ToString)
                        ' Each write reply queues the next 1 KB block while PerComp is below
                        ' Maximum; the reply to the last block reports completion instead.
                        If PerComp.Value < PerComp.Maximum Then
                            Write64 = True
                            PerComp.Value += 1
                            Main.UpdateProgressBar(PerComp.Value)
                        Else
                            Console.WriteLine("Vector Wrote")
                            Status.Text += vbCrLf + "Software update complete!"
                            Main.Soft_update_status.Text = "Software update complete!"
                            Main.Soft_update_status.Refresh()
                        End If
                    Case &H15
                        Console.WriteLine("Erase")
                        Status.Text += vbCrLf + "Device Erased..."
                        Main.Soft_update_status.Text = "Updating software!"
                        Main.Soft_update_status.Refresh()

                        ' The erase reply starts the first 1 KB block from PerComp 0, and each write
                        ' reply starts another until PerComp reaches Maximum. Example: BootAddress
                        ' 0x17400 gives Maximum = Fix(95231/1024) = 92, so 93 blocks (95232 bytes)
                        ' are written, ending exactly at BootAddress.
                        PerComp.Maximum = Fix((BootAddress - 1) / 1024)
                        PerComp.Value = 0
                        Main.SetupProgressBar(0, Fix((BootAddress - 1) / 1024), 10)
                        ' Writing always restarts from flash address 0 after an erase.
                        FLASHbuffIndex = 0
                        Write64 = True

                    Case Else
                        Console.WriteLine("Error recieving data")
                End Select

            Case Else
                Console.WriteLine("Error recieving data STX")
        End Select

    End Sub
    ''' <summary>
    ''' Keeps only the low 16 bits and widens to Long, e.g. -1 gives 65535 and 70000 (0x11170) gives
    ''' 4464 (0x1170).
    ''' </summary>
    Function bw_ConvertFromUnsignedInteger(ByVal Uint As Integer) As Long
        Return Uint And &HFFFF
    End Function
    '***********************************************************************************************
    'Read thread worker
    '************************************************************************************************
    Public Sub ReadWriteThread_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles ReadWriteThread.DoWork

        ' Arrays declared with bound BufferSize have 66 elements; only the first 65 are sent or
        ' filled.
        Dim DataIn(BufferSize) As Byte
        Dim DataOut(BufferSize) As Byte
        Dim NumberOfBytesWritten As UInt32 = 0
        Dim NumberOfBytesRead As UInt32 = 0

        Console.Write("READ")

        ' Each pass first reads a pending reply, then sends at most one request, in the order
        ' GetInfo, BLmode, Sync, Write64, EraseBlock, Reboot. The handles are not overlapped, so
        ' ReadFile blocks until the device answers, which paces every request to its reply.
        ' Exceptions are swallowed so one failed transfer does not end the loop.
        Do While ExitThread = False


            Try
                ' While detached no I/O is attempted and the loop sleeps 2 ms per pass, so queued
                ' flags wait for the next attach.
                If AttachedState Then 'No read or write when not attached
                    ' The reply is read before the next request is chosen, so every reply is
                    ' stored before another request can be sent.
                    If ExpectAck Then
                        ExpectAck = False
                        DataOut(0) = 0

                        ' The reply is stored one position lower, dropping byte 0, so row index 0
                        ' holds the first payload byte.
                        If ReadFileManagedBuffer(ReadHandleToUSBDevice, DataOut, BufferSize, NumberOfBytesRead, IntPtr.Zero) Then
                            Console.Write("Read")
                            For i = 0 To 64
                                Readbuffer(writeindex, i) = DataOut(i + 1)
                            Next

                            If writeindex = CircBuffSize Then
                                writeindex = 0
                            Else
                                writeindex += 1
                            End If
                        End If
                    End If

                    ' Request code 2 asks for device information; ExpectInfo makes the timer
                    ' decode the reply as such.
                    If GetInfo Then 'get devics mcu info
                        GetInfo = False
                        ExpectAck = True
                        ExpectInfo = True
                        DataIn(0) = 0
                        DataIn(1) = &HF
                        DataIn(2) = 2
                        WriteFile(WriteHandleToUSBDevice, DataIn, BufferSize, NumberOfBytesWritten, IntPtr.Zero)

                    ElseIf BLmode Then 'reset to bootloader mode
                        BLmode = False
                        ExpectAck = True
                        DataIn(0) = 0
                        DataIn(1) = &HF
                        DataIn(2) = &H3
                        WriteFile(WriteHandleToUSBDevice, DataIn, BufferSize, NumberOfBytesWritten, IntPtr.Zero)

                    ElseIf Sync Then 'trigger sync
                        Sync = False
                        ExpectAck = True
                        DataIn(0) = 0
                        DataIn(1) = &HF
                        DataIn(2) = &H1
                        WriteFile(WriteHandleToUSBDevice, DataIn, BufferSize, NumberOfBytesWritten, IntPtr.Zero)

                    ElseIf Write64 Then
                        Write64 = False
                        ExpectAck = True
                        DataIn(0) = 0
                        DataIn(1) = &HF
                        DataIn(2) = &HB
                        DataIn(3) = (FLASHbuffIndex) And &HFF
                        DataIn(4) = (Fix(FLASHbuffIndex / (2 ^ 8))) And &HFF
                        DataIn(5) = (Fix(FLASHbuffIndex / (2 ^ 16))) And &HFF
                        DataIn(6) = (Fix(FLASHbuffIndex / (2 ^ 24))) And &HFF
                        DataIn(7) = 0
                        DataIn(8) = 4
                        WriteFile(WriteHandleToUSBDevice, DataIn, BufferSize, NumberOfBytesWritten, IntPtr.Zero)

                        For x As Byte = 1 To 16
                            DataIn(0) = 0
                            For i As Byte = 1 To 64
                                ' Bytes stop advancing once FLASHbuffIndex reaches BootAddress, so
                                ' nothing at or above the boot start is taken from the image.
                                If FLASHbuffIndex < (BootAddress) Then
                                    DataIn(i) = FLASHbuffer(FLASHbuffIndex)

                                    FLASHbuffIndex += 1
                                End If
                            Next
                            WriteFile(WriteHandleToUSBDevice, DataIn, BufferSize, NumberOfBytesWritten, IntPtr.Zero)
                        Next

                    ElseIf EraseBlock Then
                        EraseBlock = False
                        ExpectAck = True
                        DataIn(0) = 0
                        DataIn(1) = &HF
                        DataIn(2) = &H15
                        FLASHbuffIndex = BootAddress - 1
                        DataIn(3) = (FLASHbuffIndex) And &HFF
                        DataIn(4) = (Fix(FLASHbuffIndex / (2 ^ 8))) And &HFF
                        DataIn(5) = (Fix(FLASHbuffIndex / (2 ^ 16))) And &HFF
                        DataIn(6) = (Fix(FLASHbuffIndex / (2 ^ 24))) And &HFF
                        DataIn(7) = (FLASHbuffIndex + 1) / (1024)
                        DataIn(8) = 0

                        ' The index is reset so the writes queued by the erase reply start at
                        ' address 0.
                        FLASHbuffIndex = 0
                        WriteFile(WriteHandleToUSBDevice, DataIn, BufferSize, NumberOfBytesWritten, IntPtr.Zero)
                    ElseIf Reboot Then
                        Reboot = False
                        DataIn(0) = 0
                        DataIn(1) = &HF
                        DataIn(2) = &H4

                        WriteFile(WriteHandleToUSBDevice, DataIn, BufferSize, NumberOfBytesWritten, IntPtr.Zero)
                    End If
                Else
                    Thread.Sleep(2)
                End If
            Catch ex As Exception
            End Try

        Loop

    End Sub
    ''' <summary>
    ''' Reads into a temporary unmanaged buffer, copies the bytes actually read into INBuffer and
    ''' frees the buffer on every path; INBuffer must hold at least nNumberOfBytesToRead bytes.
    ''' </summary>
    Private Function ReadFileManagedBuffer(ByVal hFile As SafeFileHandle, ByRef INBuffer() As Byte, ByVal nNumberOfBytesToRead As UInt32, ByRef lpNumberOfBytesRead As UInt32, ByVal lpOverlapped As IntPtr) As Boolean
        Dim status As Boolean
        Dim UnmanagedBuffer As IntPtr = IntPtr.Zero

        Try
            UnmanagedBuffer = Marshal.AllocHGlobal(CType(nNumberOfBytesToRead, Integer))
            status = ReadFile(hFile, UnmanagedBuffer, nNumberOfBytesToRead, lpNumberOfBytesRead, lpOverlapped)
            If status = True Then
                Marshal.Copy(UnmanagedBuffer, INBuffer, 0, lpNumberOfBytesRead) 'Copy from the unmanaged memory to the managed memory
                Marshal.FreeHGlobal(UnmanagedBuffer)
                Return True
            Else 'Status = False
                Marshal.FreeHGlobal(UnmanagedBuffer)
                Return False
            End If
        Catch ex As Exception
            If UnmanagedBuffer <> IntPtr.Zero Then Marshal.FreeHGlobal(UnmanagedBuffer)
            Return False
        End Try
    End Function
    '*********************************************************************************************************************************
    Public Sub reset_device()
        ' The worker sends the reset request on its next pass if the device is attached.
        Reboot = True
    End Sub

    Private Sub Reset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Reset.Click
        Reboot = True
    End Sub

    Private Sub Loadfile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Loadfile.Click
        ' Loading happens in the dialog's FileOk handler, not here.
        Binopen.ShowDialog()
    End Sub

    Private Sub Binopen_FileOk(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Binopen.FileOk
        ' The whole file is copied into the image from address 0, then bytes 4-7 and the vector
        ' are patched; unlike the HEX loader it does not queue an erase.
        grain_update_filename = Binopen.FileName
        Filenamepath.Text = grain_update_filename
        TempBuff = My.Computer.FileSystem.ReadAllBytes(grain_update_filename)
        For i = 0 To TempBuff.Length - 1
            FLASHbuffer(i) = TempBuff(i)
        Next
        Console.Write("Bin Loaded")
        ' Bytes 4-7 read as a little-endian value, e.g. 01, 02, 00, 00 gives 0x201.
        MainStartAddress = FLASHbuffer(4)
        MainStartAddress += FLASHbuffer(5) * &H100
        MainStartAddress += FLASHbuffer(6) * &H10000
        MainStartAddress += FLASHbuffer(7) * &H1000000


        ' Bytes 4-7 are rebuilt from the boot start text read two hex digits at a time from the
        ' right, with 1 added to the lowest, e.g. "17400" gives 01, 74, 01, 00, which is 0x17401.
        tmpstr = StrReverse(Bootstart.Text)
        tmpstr = Mid(tmpstr, 1, 2)
        tmpstr = StrReverse(tmpstr)
        FLASHbuffer(4) = Convert.ToByte(tmpstr, 16) + 1
        tmpstr = StrReverse(Bootstart.Text)
        If tmpstr.Length > 2 Then
            tmpstr = Mid(tmpstr, 3, 2)
            tmpstr = StrReverse(tmpstr)
            FLASHbuffer(5) = Convert.ToByte(tmpstr, 16)
        End If
        tmpstr = StrReverse(Bootstart.Text)
        If tmpstr.Length > 4 Then
            tmpstr = Mid(tmpstr, 5, 2)
            tmpstr = StrReverse(tmpstr)
            FLASHbuffer(6) = Convert.ToByte(tmpstr, 16)
        End If
        FLASHbuffer(7) = 0
        AddressString = Hex(MainStartAddress)

        'reset vector
        tmpstr = StrReverse(AddressString)
        ' The start address digits are spread from the right: the lowest two fill byte 12, digit 3
        ' the high nibble of byte 13, digit 4 the low nibble of byte 10, digit 5 the low nibble of
        ' byte 16; e.g. "12345" gives 0x45, 3, 2 and 1.
        tmpstr = Mid(tmpstr, 1, 2)
        tmpstr = StrReverse(tmpstr)
        ResetVector(12) = Convert.ToByte(tmpstr, 16)
        ' Each nibble is masked before the OR so a later load does not mix its digits with the
        ' previous file's.
        ResetVector(10) = ResetVector(10) And &HF0
        If AddressString.Length > 3 Then
            tmpstr = StrReverse(AddressString)
            tmpstr = Mid(tmpstr, 4, 1)
            ResetVector(10) = ResetVector(10) Or Convert.ToByte(tmpstr, 16)
        End If

        ResetVector(13) = ResetVector(13) And &HF
        If AddressString.Length > 2 Then
            tmpstr = StrReverse(AddressString)
            tmpstr = Mid(tmpstr, 3, 1)
            ResetVector(13) = ResetVector(13) Or Convert.ToByte(tmpstr & "0", 16)
        End If

        ResetVector(16) = ResetVector(16) And &HF0
        If AddressString.Length > 4 Then
            tmpstr = StrReverse(AddressString)
            tmpstr = Mid(tmpstr, 5, 1)
            ResetVector(16) = ResetVector(16) Or Convert.ToByte(tmpstr, 16)
        End If

        Console.Write("Reset Vector Created")
        ' The vector lands in the 20 bytes just below BootAddress, e.g. 0x173EC to 0x173FF for
        ' 0x17400, where the write loop still reaches it.
        For i = 0 To 19
            FLASHbuffer(BootAddress - 20 + i) = ResetVector(i)
        Next
    End Sub

    ''' <summary>
    ''' Parses software_update_filename as Intel HEX into the image, patches bytes 4-7 and the
    ''' vector as the binary loader does, and on success queues the erase that starts programming.
    ''' </summary>
    Public Sub Hexopen_FileOk()
        Dim LineType As Long
        Dim LineLength As Long
        Dim LineAddress As Long
        Dim LineString As String
        Dim LineChecksum As Long
        Dim Address As Long
        Dim tempShort As UInt16
        ' An empty file name returns without changing anything.
        If software_update_filename = "" Then
            Exit Sub
        End If

        Filenamepath.Text = software_update_filename
        If Not (My.Computer.FileSystem.FileExists(software_update_filename)) Then
            Console.WriteLine("ERROR: Hex File Error")
            Main.Soft_update_status.Text = "Software updating failed!"
            Main.Soft_update_status.Refresh()
            Exit Sub
        End If

        Dim failure As Boolean = False
        Using sr As New System.IO.StreamReader(software_update_filename)

            Do While sr.Peek() <> -1
                TempBuffStr = Trim(sr.ReadLine())
                If TempBuffStr.Length > 0 Then
                    If TempBuffStr(0) = ":" Then
                        TempBuffStr = Mid(TempBuffStr, 2, TempBuffStr.Length - 1)
                    Else
                        Console.WriteLine("ERROR: no leading ':' in row")
                        failure = True
                    End If
                    ' After the colon comes a two-digit byte count, four address digits, two type
                    ' digits, the data and a two-digit checksum; records with count 0, including
                    ' the usual end record, are skipped whole.
                    LineLength = Convert.ToInt32(Mid(TempBuffStr, 1, 2), 16)
                    If LineLength <> 0 Then
                        LineAddress = Convert.ToInt32(Mid(TempBuffStr, 3, 4), 16)
                        LineType = Convert.ToInt32(Mid(TempBuffStr, 7, 2), 16)
                        LineString = Mid(TempBuffStr, 9, (LineLength * 2))
                        LineChecksum = Convert.ToInt32(Mid(TempBuffStr, (LineLength * 2) + 9, 2), 16)
                        tempShort = 0
                        ' Sums count, both address bytes, type and data (LineLength + 4 bytes);
                        ' the low byte of its two's complement must equal the checksum, e.g. 03 00
                        ' 30 00 02 33 7A sums to 0xE2 and needs checksum 0x1E.
                        For i As Byte = 0 To LineLength + 3
                            tempShort += Convert.ToInt16(Mid(TempBuffStr, (i * 2) + 1, 2), 16)
                        Next
                        tempShort = (Not tempShort) + 1
                        If ((tempShort And &HFF) <> LineChecksum) Then
                            Console.WriteLine("ERROR: Checksum")
                            failure = True
                        End If

                        ' A missing colon or bad checksum stops parsing at this record, and the
                        ' check after the loop then skips patching and programming.
                        If failure Then
                            Console.WriteLine("ERROR: Hex File Error")
                            Main.Soft_update_status.Text = "Software updating failed!"
                            Main.Soft_update_status.Refresh()
                            Exit Do
                        End If

                        Select Case LineType
                            Case HEX_FILE_EOF
                                Exit Do
                            Case HEX_FILE_EXTENDED_LINEAR_ADDRESS
                                Address = Convert.ToInt32(LineString, 16)
                            Case HEX_FILE_DATA
                                Dim NativeAddress As Long
                                ' The extended address supplies the upper 16 bits, e.g. 0x0001 and
                                ' record address 0x7400 give 0x17400.
                                NativeAddress = (Address << 16) + LineAddress

                                If (LineLength = 0) Then
                                    Continue Do
                                End If

                                ' Each pair of hex digits becomes one byte at consecutive image
                                ' addresses.
                                For i As Byte = 0 To LineLength - 1
                                    FLASHbuffer(NativeAddress + i) = Convert.ToByte(Mid(LineString, (i * 2) + 1, 2), 16)
                                Next
                            Case Else
                        End Select
                    End If
                End If
            Loop
        End Using

        If failure Then
            Exit Sub
        End If
        Console.WriteLine("Hex File Loaded")

        ' Same patch as the binary loader, applied only once the whole file parsed without
        ' failure.
        MainStartAddress = FLASHbuffer(4)
        MainStartAddress += FLASHbuffer(5) * &H100
        MainStartAddress += FLASHbuffer(6) * &H10000
        MainStartAddress += FLASHbuffer(7) * &H1000000


        tmpstr = StrReverse(Bootstart.Text)
        tmpstr = Mid(tmpstr, 1, 2)
        tmpstr = StrReverse(tmpstr)
        FLASHbuffer(4) = Convert.ToByte(tmpstr, 16) + 1
        tmpstr = StrReverse(Bootstart.Text)
        If tmpstr.Length > 2 Then
            tmpstr = Mid(tmpstr, 3, 2)
            tmpstr = StrReverse(tmpstr)
            FLASHbuffer(5) = Convert.ToByte(tmpstr, 16)
        End If
        tmpstr = StrReverse(Bootstart.Text)
        If tmpstr.Length > 4 Then
            tmpstr = Mid(tmpstr, 5, 2)
            tmpstr = StrReverse(tmpstr)
            FLASHbuffer(6) = Convert.ToByte(tmpstr, 16)
        End If
        FLASHbuffer(7) = 0
        AddressString = Hex(MainStartAddress)

        'reset vector
        tmpstr = StrReverse(AddressString)
        tmpstr = Mid(tmpstr, 1, 2)
        tmpstr = StrReverse(tmpstr)
        ResetVector(12) = Convert.ToByte(tmpstr, 16)
        ResetVector(10) = ResetVector(10) And &HF0
        If AddressString.Length > 3 Then
            tmpstr = StrReverse(AddressString)
            tmpstr = Mid(tmpstr, 4, 1)
            ResetVector(10) = ResetVector(10) Or Convert.ToByte(tmpstr, 16)
        End If

        ResetVector(13) = ResetVector(13) And &HF
        If AddressString.Length > 2 Then
            tmpstr = StrReverse(AddressString)
            tmpstr = Mid(tmpstr, 3, 1)
            ResetVector(13) = ResetVector(13) Or Convert.ToByte(tmpstr & "0", 16)
        End If

        ResetVector(16) = ResetVector(16) And &HF0
        If AddressString.Length > 4 Then
            tmpstr = StrReverse(AddressString)
            tmpstr = Mid(tmpstr, 5, 1)
            ResetVector(16) = ResetVector(16) Or Convert.ToByte(tmpstr, 16)
        End If

        Console.Write("Reset Vector Created")
        For i = 0 To 19
            FLASHbuffer(BootAddress - 20 + i) = ResetVector(i)
        Next

        Status.Text += vbCrLf + "Software update loaded successfully!"
        Main.Soft_update_status.Text = "Software update loaded successfully!"
        Main.Soft_update_status.Refresh()

        ' Starts the chain: the worker sends the erase, the erase reply queues the first write,
        ' and each write reply queues the next.
        EraseBlock = True
    End Sub

    ''' <summary>
    ''' Copies 16385 bytes from grain_update_filename into the image starting at Scale_start, which
    ''' the information reply sets per family; the file must hold at least that many bytes.
    ''' </summary>
    Private Sub patch_grain_scales()
        If Not (My.Computer.FileSystem.FileExists(grain_update_filename)) Then
            Exit Sub
        End If

        Patchbuffer = My.Computer.FileSystem.ReadAllBytes(grain_update_filename)
        Dim Gaddress As Integer
        Dim x As Integer = 0
        ' E.g. Scale_start 0x17000 fills addresses 0x17000 through 0x1B000 inclusive.
        Gaddress = Scale_start
        Do While (x < 16385)
            FLASHbuffer(Gaddress) = Patchbuffer(x)

            x = x + 1
            Gaddress = Gaddress + 1
        Loop
    End Sub

    Private Sub Filenamepath_Click(sender As System.Object, e As System.EventArgs) Handles Filenamepath.Click

    End Sub
End Class
