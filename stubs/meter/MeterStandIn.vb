''' <summary>
''' Stand-in for the grain moisture meter and for the Windows libraries that the program reaches it
''' through (AHid.dll, user32.dll, setupapi.dll, kernel32.dll). Not the device: a plain stand-in so
''' that the program's own code runs here. meter.c forwards every call to the table that Start
''' returns. The meter is described by a text file (METER_DESCRIPTION, else meter.txt beside this
''' assembly), read at each plug-in and watched while the program runs: plugged, up and bootloader
''' act on the meter as soon as they change.
''' </summary>
Public Module Meter

    'WM_DEVICECHANGE's lParam names the device: the meter in its normal mode or in its bootloader.
    Const NORMAL As Integer = 1
    Const BOOTLOADER As Integer = 2
    Const WM_DEVICECHANGE As Integer = &H219
    Const DBT_DEVICEARRIVAL As Integer = &H8000
    Const DBT_DEVICEREMOVECOMPLETE As Integer = &H8004
    ''' <summary>
    ''' Announces one reply report to the window given to AHid_Init.
    ''' </summary>
    Const WM_DATA_RECEIVED As Integer = &H465
    Const ERROR_FILE_NOT_FOUND As Integer = 2
    Const ERROR_INSUFFICIENT_BUFFER As Integer = 122
    Const ERROR_NO_MORE_ITEMS As Integer = 259
    Const ERROR_DEVICE_NOT_CONNECTED As Integer = 1167
    Const BOOTLOADER_HWID As String = "HID\VID_1CBE&PID_0176&REV_0100"
    Const BOOTLOADER_PATH As String = "\\?\hid#vid_1cbe&pid_0176#meter#{4d1e55b2-f16f-11cf-88cb-001111000030}"
    ''' <summary>
    ''' Handles that CreateFile gives out start here, away from Mono's own, which close them later.
    ''' </summary>
    Const FIRST_HANDLE As Integer = &H5EED0000
    Const DEVICE_INFO_SET As Integer = &H5EE00001
    Const RESTART_MS As Integer = 300

    Delegate Function InitFunction(ByVal hwnd As IntPtr, ByVal auth As IntPtr) As Integer
    Delegate Function RegisterFunction(ByVal intf As IntPtr, ByVal vid As Integer, ByVal pid As Integer, ByVal mi As Integer, ByVal report_id As Integer, ByVal report_size As Integer, ByVal type As Integer) As Integer
    Delegate Function PipeFunction(ByVal intf As Integer) As Integer
    Delegate Function AttachedFunction(ByVal intf As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    Delegate Function TransferFunction(ByVal intf As Integer, ByVal buffer As IntPtr, ByVal size As UInteger, ByVal count As IntPtr) As Integer
    Delegate Function NotificationFunction(ByVal hwnd As IntPtr, ByVal filter As IntPtr, ByVal flags As UInteger) As IntPtr
    Delegate Function ClassDevsFunction(ByVal guid As IntPtr, ByVal enumerator As IntPtr, ByVal hwnd As IntPtr, ByVal flags As UInteger) As IntPtr
    Delegate Function EnumInterfacesFunction(ByVal devices As IntPtr, ByVal info As IntPtr, ByVal guid As IntPtr, ByVal index As UInteger, ByVal data As IntPtr) As Integer
    Delegate Function DestroyFunction(ByVal devices As IntPtr) As Integer
    Delegate Function EnumInfoFunction(ByVal devices As IntPtr, ByVal index As UInteger, ByVal info As IntPtr) As Integer
    Delegate Function PropertyFunction(ByVal devices As IntPtr, ByVal info As IntPtr, ByVal [property] As UInteger, ByVal type As IntPtr, ByVal buffer As IntPtr, ByVal size As UInteger, ByVal required As IntPtr) As Integer
    Delegate Function DetailFunction(ByVal devices As IntPtr, ByVal data As IntPtr, ByVal detail As IntPtr, ByVal size As UInteger, ByVal required As IntPtr, ByVal info As IntPtr) As Integer
    Delegate Function CreateFileFunction(ByVal name As IntPtr, ByVal access As UInteger, ByVal share As UInteger, ByVal security As IntPtr, ByVal disposition As UInteger, ByVal flags As UInteger, ByVal template As IntPtr) As IntPtr
    Delegate Function FileFunction(ByVal file As IntPtr, ByVal buffer As IntPtr, ByVal size As UInteger, ByVal count As IntPtr, ByVal overlapped As IntPtr) As Integer
    Delegate Function LastErrorFunction() As Integer

    Private ReadOnly Gate As New Object
    Private ReadOnly Functions As New List(Of [Delegate])
    Private Table As IntPtr
    <ThreadStatic> Private LastError As Integer

    Private DescriptionPath As String
    Private DescriptionText As String
    Private Description As New List(Of KeyValuePair(Of String, String))
    Private Watcher As Threading.Timer
    Private PendingRestart As Threading.Timer

    ''' <summary>
    ''' 0 unplugged, NORMAL or BOOTLOADER.
    ''' </summary>
    Private Mode As Integer
    Private AHidWindow As IntPtr
    Private ReadOnly NotifyWindows As New List(Of IntPtr)
    ''' <summary>
    ''' Registered AHid pipes: 0 read, 1 write.
    ''' </summary>
    Private ReadOnly Pipes As New Dictionary(Of Integer, Integer)
    Private NextPipe As Integer = 1
    Private ReadOnly Replies As New Queue(Of Byte())
    ''' <summary>
    ''' The stored measurements as cmd 19 replies, taken from the description at each plug-in.
    ''' </summary>
    Private ReadOnly Measurements As New List(Of Byte())

    'The bootloader
    Private ReadOnly Flash(&H3FFFF) As Byte
    Private ReadOnly OpenHandles As New List(Of IntPtr)
    Private NextHandle As Integer = FIRST_HANDLE
    Private BootReply() As Byte
    Private WriteAddress As Integer
    Private WriteReportsLeft As Integer

    ''' <summary>
    ''' Called once by meter.c: returns the function table in meter.c's order.
    ''' </summary>
    Public Function Start() As IntPtr
        SyncLock Gate
            If Table <> IntPtr.Zero Then Return Table
            DescriptionPath = Environment.GetEnvironmentVariable("METER_DESCRIPTION")
            If String.IsNullOrEmpty(DescriptionPath) Then
                DescriptionPath = IO.Path.Combine(IO.Path.GetDirectoryName(GetType(Meter).Assembly.Location), "meter.txt")
            End If
            DescriptionPath = IO.Path.GetFullPath(DescriptionPath)
            ReadDescription()
            If Setting("plugged") = "yes" Then PlugIn()

            Functions.AddRange(New [Delegate]() {
                New InitFunction(AddressOf AHid_Init), New RegisterFunction(AddressOf AHid_Register),
                New PipeFunction(AddressOf AHid_Deregister), New PipeFunction(AddressOf AHid_Find),
                New AttachedFunction(AddressOf AHid_Attached), New TransferFunction(AddressOf AHid_Read),
                New TransferFunction(AddressOf AHid_Write), New NotificationFunction(AddressOf RegisterDeviceNotification),
                New ClassDevsFunction(AddressOf SetupDiGetClassDevs), New EnumInterfacesFunction(AddressOf SetupDiEnumDeviceInterfaces),
                New DestroyFunction(AddressOf SetupDiDestroyDeviceInfoList), New EnumInfoFunction(AddressOf SetupDiEnumDeviceInfo),
                New PropertyFunction(AddressOf SetupDiGetDeviceRegistryProperty), New DetailFunction(AddressOf SetupDiGetDeviceInterfaceDetail),
                New CreateFileFunction(AddressOf CreateFile), New FileFunction(AddressOf WriteFile),
                New FileFunction(AddressOf ReadFile), New LastErrorFunction(AddressOf GetLastError)})
            Table = Marshal.AllocHGlobal(IntPtr.Size * Functions.Count)
            For i As Integer = 0 To Functions.Count - 1
                Marshal.WriteIntPtr(Table, i * IntPtr.Size, Marshal.GetFunctionPointerForDelegate(Functions(i)))
            Next
            Watcher = New Threading.Timer(AddressOf Watch, Nothing, 200, 200)
            Return Table
        End SyncLock
    End Function

    Private Function GetLastError() As Integer
        Return LastError
    End Function

    Private Function Done(ByVal result As Integer, Optional ByVal errorCode As Integer = 0) As Integer
        LastError = errorCode
        Return result
    End Function

#Region "The description file"

    ''' <summary>
    ''' Reads the "key = value" lines; '#' starts a comment. Keys may repeat (grain, measurement).
    ''' </summary>
    Private Sub ReadDescription()
        DescriptionText = IO.File.ReadAllText(DescriptionPath)
        Description.Clear()
        For Each line As String In DescriptionText.Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries)
            If line.Contains("#") Then line = line.Substring(0, line.IndexOf("#"c))
            If line.Contains("=") Then
                Description.Add(New KeyValuePair(Of String, String)(line.Substring(0, line.IndexOf("="c)).Trim().ToLowerInvariant(), line.Substring(line.IndexOf("="c) + 1).Trim()))
            End If
        Next
    End Sub

    Private Function Settings(ByVal key As String) As List(Of String)
        Return Description.Where(Function(entry) entry.Key = key).Select(Function(entry) entry.Value).ToList()
    End Function

    Private Function Setting(ByVal key As String) As String
        Return Settings(key).DefaultIfEmpty("").First().ToLowerInvariant()
    End Function

    ''' <summary>
    ''' The comma-separated numbers of a value; "-" gives -1.
    ''' </summary>
    Private Function Numbers(ByVal value As String, ByVal separator As Char) As Double()
        Return value.Split(separator).Select(Function(part) If(part.Trim() = "-", -1.0, Double.Parse(part, Globalization.CultureInfo.InvariantCulture))).ToArray()
    End Function

    ''' <summary>
    ''' Acts on a changed plugged, bootloader or up line.
    ''' </summary>
    Private Sub Watch(ByVal state As Object)
        SyncLock Gate
            Try
                If IO.File.ReadAllText(DescriptionPath) = DescriptionText Then Return
                Dim WasBootloader As String = Setting("bootloader")
                ReadDescription()
                If Setting("plugged") <> "yes" Then
                    Unplug()
                ElseIf Mode = 0 AndAlso PendingRestart Is Nothing Then
                    PlugIn()
                ElseIf Setting("bootloader") <> WasBootloader Then
                    Restart(If(Setting("bootloader") = "yes", BOOTLOADER, NORMAL))
                End If
            Catch ex As IO.IOException
                'Being written: read again on the next tick.
            End Try
        End SyncLock
    End Sub

#End Region

#Region "Plug events"

    ''' <summary>
    ''' Mono's internal XplatUI.PostMessage(hwnd, msg, wParam, lParam), which reaches a window's
    ''' WndProc from any thread.
    ''' </summary>
    Private ReadOnly XplatUIPostMessage As Reflection.MethodInfo = GetType(Form).Assembly.GetType("System.Windows.Forms.XplatUI").GetMethods(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).First(Function(method) method.Name = "PostMessage" AndAlso method.GetParameters().Length = 4)

    Private Sub PostMessage(ByVal hwnd As IntPtr, ByVal message As Integer, ByVal wParam As Integer, ByVal lParam As Integer)
        XplatUIPostMessage.Invoke(Nothing, New Object() {hwnd, [Enum].ToObject(XplatUIPostMessage.GetParameters()(1).ParameterType, message), New IntPtr(wParam), New IntPtr(lParam)})
    End Sub

    Private Sub DeviceChange(ByVal wParam As Integer)
        For Each hwnd As IntPtr In NotifyWindows.Concat({AHidWindow}).Where(Function(window) window <> IntPtr.Zero)
            ' Every window in the list gets every arrival and removal, and lParam carries the mode
            ' number (NORMAL or BOOTLOADER). Windows instead sends a pointer to a
            ' DEV_BROADCAST_HDR structure and only to windows whose notification filter matches.
            PostMessage(hwnd, WM_DEVICECHANGE, wParam, Mode)
        Next
    End Sub

    Private Sub PlugIn()
        Measurements.Clear()
        For Each value As String In Settings("measurement")
            Dim fields() As Double = Numbers(value, ","c)
            Dim measurement() As Byte = EmptySlot(CByte(fields(0)))
            If fields.Length > 1 Then
                Dim moisture As Integer = CInt(Math.Round(fields(1) * 10))
                measurement = {CByte(fields(0)), CByte(moisture >> 8), CByte(moisture And &HFF), CByte((fields(2) - 1) / 256), CByte((fields(2) - 1) Mod 256),
                               CByte(fields(3) + 20), CByte(fields(4) + 20), CByte(fields(5)), CByte(fields(6)), CByte(fields(7)), CByte(If(fields(8) < 0, &HFF, fields(8)))}
            End If
            Measurements.Add(measurement)
        Next
        Arrive(If(Setting("bootloader") = "yes", BOOTLOADER, NORMAL))
    End Sub

    ''' <summary>
    ''' A slot of erased memory: every byte &amp;HFF but the slot number.
    ''' </summary>
    Private Function EmptySlot(ByVal slot As Byte) As Byte()
        Dim measurement() As Byte = Enumerable.Repeat(CByte(&HFF), 11).ToArray()
        measurement(0) = slot
        Return measurement
    End Function

    Private Sub Arrive(ByVal newMode As Integer)
        Mode = newMode
        DeviceChange(DBT_DEVICEARRIVAL)
    End Sub

    Private Sub Unplug()
        If PendingRestart IsNot Nothing Then PendingRestart.Dispose()
        PendingRestart = Nothing
        If Mode = 0 Then Return
        DeviceChange(DBT_DEVICEREMOVECOMPLETE)
        Mode = 0
        Replies.Clear()
        OpenHandles.Clear()
        BootReply = Nothing
        WriteReportsLeft = 0
    End Sub

    ''' <summary>
    ''' The meter goes away and comes back a moment later in newMode.
    ''' </summary>
    Private Sub Restart(ByVal newMode As Integer)
        Unplug()
        PendingRestart = New Threading.Timer(Sub(state)
                                                 SyncLock Gate
                                                     PendingRestart = Nothing
                                                     If Setting("plugged") = "yes" Then Arrive(newMode)
                                                 End SyncLock
                                             End Sub, Nothing, RESTART_MS, Threading.Timeout.Infinite)
    End Sub

#End Region

#Region "AHid.dll: the meter in its normal mode"

    Private Function AHid_Init(ByVal hwnd As IntPtr, ByVal auth As IntPtr) As Integer
        SyncLock Gate
            AHidWindow = hwnd
            Return Done(0)
        End SyncLock
    End Function

    Private Function AHid_Register(ByVal intf As IntPtr, ByVal vid As Integer, ByVal pid As Integer, ByVal mi As Integer, ByVal report_id As Integer, ByVal report_size As Integer, ByVal type As Integer) As Integer
        SyncLock Gate
            Pipes(NextPipe) = type
            Marshal.WriteInt32(intf, NextPipe)
            NextPipe += 1
            Return Done(0)
        End SyncLock
    End Function

    Private Function AHid_Deregister(ByVal intf As Integer) As Integer
        SyncLock Gate
            Pipes.Remove(intf)
            Return Done(0)
        End SyncLock
    End Function

    Private Function AHid_Find(ByVal intf As Integer) As Integer
        SyncLock Gate
            Return Done(If(Pipes.ContainsKey(intf) AndAlso Mode = NORMAL, 0, 1))
        End SyncLock
    End Function

    Private Function AHid_Attached(ByVal intf As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
        SyncLock Gate
            If Not Pipes.ContainsKey(intf) OrElse lParam <> NORMAL Then Return Done(0)
            If wParam = DBT_DEVICEARRIVAL Then Return Done(1)
            If wParam = DBT_DEVICEREMOVECOMPLETE Then Return Done(2)
            Return Done(0)
        End SyncLock
    End Function

    Private Function AHid_Read(ByVal intf As Integer, ByVal buffer As IntPtr, ByVal size As UInteger, ByVal count As IntPtr) As Integer
        SyncLock Gate
            If Not Pipes.ContainsKey(intf) OrElse Replies.Count = 0 Then Return Done(1)
            Marshal.Copy(Replies.Dequeue(), 0, buffer, 64)
            Marshal.WriteInt32(count, 64)
            Return Done(0)
        End SyncLock
    End Function

    Private Function AHid_Write(ByVal intf As Integer, ByVal buffer As IntPtr, ByVal size As UInteger, ByVal count As IntPtr) As Integer
        SyncLock Gate
            If Not Pipes.ContainsKey(intf) OrElse Pipes(intf) <> 1 OrElse Mode <> NORMAL Then Return Done(1)
            Dim request(63) As Byte
            Marshal.Copy(buffer, request, 0, 64)
            Marshal.WriteInt32(count, 64)
            Command(request)
            Return Done(0)
        End SyncLock
    End Function

    Private Sub Answer(ByVal reply() As Byte, ByVal cmd As Byte)
        reply(35) = cmd
        Replies.Enqueue(reply)
        PostMessage(AHidWindow, WM_DATA_RECEIVED, 0, 0)
    End Sub

    ''' <summary>
    ''' Writes value high byte first at reply(index).
    ''' </summary>
    Private Sub Word(ByVal reply() As Byte, ByVal index As Integer, ByVal value As Integer)
        reply(index) = CByte((value >> 8) And &HFF)
        reply(index + 1) = CByte(value And &HFF)
    End Sub

    ''' <summary>
    ''' The index of c in the display's Latin table; characters it lacks show as a space.
    ''' </summary>
    Private Function DisplayIndex(ByVal c As Char) As Byte
        Dim code As Integer = AscW(c)
        Select Case code
            Case 33 : Return 2
            Case 35 To 95 : Return CByte(code - 32)
            Case 97 To 123 : Return CByte(code - 33)
            Case 125, 126 : Return CByte(code - 34)
            Case Else : Return 1
        End Select
    End Function

    ''' <summary>
    ''' The meter's answer to the command in byte 35; none to a command listed as unanswered.
    ''' </summary>
    Private Sub Command(ByVal request() As Byte)
        If Settings("unanswered").Contains(request(35).ToString()) Then Return
        Dim reply(63) As Byte
        Select Case request(35)
            Case &H7
                Dim software() As Double = Numbers(Setting("software"), "."c)
                Dim scale() As Double = Numbers(Setting("scale"), "."c)
                Word(reply, 0, CInt(software(0)))
                Word(reply, 2, CInt(software(1)))
                Word(reply, 5, CInt(scale(0)))
                Word(reply, 7, CInt(scale(1)))
                Word(reply, 10, Measurements.Where(Function(measurement) measurement(1) <> &HFF).Count())
                Answer(reply, &H7)
            Case &HD
                Dim made() As Double = Numbers(Setting("date"), "/"c)
                Word(reply, 1, CInt(Setting("serial")))
                reply(3) = CByte(made(0))
                reply(4) = CByte(made(1))
                reply(5) = CByte(made(2))
                Answer(reply, &HD)
            Case &H10
                If Setting("hwid") <> "none" Then
                    Dim hwid() As Double = Numbers(Setting("hwid"), "."c)
                    For i As Integer = 0 To 4
                        reply(i + 1) = CByte(hwid(i))
                    Next
                    Answer(reply, &H10)
                End If
            Case &H3
                For Each grain As String In Settings("grain")
                    Dim fields() As String = grain.Split(","c)
                    Dim row(63) As Byte
                    row(0) = CByte(Setting("codepage"))
                    Dim name As String = fields(0).Trim().PadRight(16).Substring(0, 16)
                    For i As Integer = 0 To 15
                        row(i + 1) = DisplayIndex(name(i))
                    Next
                    Dim limits() As Double = Numbers(String.Join(",", fields.Skip(1)), ","c)
                    row(17) = CByte(limits(0))
                    row(18) = CByte(limits(1))
                    row(19) = CByte(Math.Round(limits(2) * 10) + 100)
                    Answer(row, &H3)
                Next
            Case &H13
                Dim index As Integer = request(0) * 256 + request(1)
                Dim measurement() As Byte = If(index < Measurements.Count, Measurements(index), EmptySlot(&HFF))
                Array.Copy(measurement, reply, measurement.Length)
                Answer(reply, &H13)
            Case &H12
                Measurements.Clear()
                Answer(reply, &H12)
            Case &H14, &HB
                reply(13) = CByte(If(Setting("up") = "yes", 1, 0))
                Answer(reply, &H14)
            Case &H6
                Answer(reply, &H6)
            Case &HE, &HF
                Answer(reply, &HC)
            Case &H1
                Array.Copy(request, reply, 36)
                Answer(reply, &H1)
            Case &H2
                Answer(reply, &H2)
            Case &H9
                Restart(If(Setting("up") = "yes", BOOTLOADER, NORMAL))
        End Select
    End Sub

#End Region

#Region "user32, setupapi and kernel32: the meter in its bootloader"

    ''' <summary>
    ''' The filter and flags are ignored, and the returned handle is just the count of registered
    ''' windows. In Windows a window gets only the device events its filter asks for.
    ''' </summary>
    Private Function RegisterDeviceNotification(ByVal hwnd As IntPtr, ByVal filter As IntPtr, ByVal flags As UInteger) As IntPtr
        SyncLock Gate
            If Not NotifyWindows.Contains(hwnd) Then NotifyWindows.Add(hwnd)
            Done(0)
            Return New IntPtr(NotifyWindows.Count)
        End SyncLock
    End Function

    ''' <summary>
    ''' The class GUID, enumerator, window and flags are ignored, and every call returns the same
    ''' fixed handle. Windows builds a new device information set for the requested class.
    ''' </summary>
    Private Function SetupDiGetClassDevs(ByVal guid As IntPtr, ByVal enumerator As IntPtr, ByVal hwnd As IntPtr, ByVal flags As UInteger) As IntPtr
        Done(0)
        Return New IntPtr(DEVICE_INFO_SET)
    End Function

    ''' <summary>
    ''' The bootloader is the only device listed, and only while the meter is in it.
    ''' </summary>
    Private Function SetupDiEnumDeviceInterfaces(ByVal devices As IntPtr, ByVal info As IntPtr, ByVal guid As IntPtr, ByVal index As UInteger, ByVal data As IntPtr) As Integer
        ' The interface GUID is ignored and data is never written. Windows fills in the
        ' SP_DEVICE_INTERFACE_DATA of the device found at index.
        SyncLock Gate
            If Mode = BOOTLOADER AndAlso index = 0 Then Return Done(1)
            Return Done(0, ERROR_NO_MORE_ITEMS)
        End SyncLock
    End Function

    ''' <summary>
    ''' Nothing is freed; the call only reports success.
    ''' </summary>
    Private Function SetupDiDestroyDeviceInfoList(ByVal devices As IntPtr) As Integer
        Return Done(1)
    End Function

    ''' <summary>
    ''' info is passed on as the interface data and, as there, is left unwritten. Windows fills in
    ''' the SP_DEVINFO_DATA of the device at index.
    ''' </summary>
    Private Function SetupDiEnumDeviceInfo(ByVal devices As IntPtr, ByVal index As UInteger, ByVal info As IntPtr) As Integer
        Return SetupDiEnumDeviceInterfaces(devices, IntPtr.Zero, IntPtr.Zero, index, info)
    End Function

    ''' <summary>
    ''' Copies text as a UTF-16 string with its terminator(s) to buffer at offset, first telling
    ''' its size through required; fails with ERROR_INSUFFICIENT_BUFFER when it doesn't fit.
    ''' </summary>
    Private Function CopyText(ByVal text As String, ByVal buffer As IntPtr, ByVal offset As Integer, ByVal size As UInteger, ByVal required As IntPtr) As Integer
        Dim bytes() As Byte = System.Text.Encoding.Unicode.GetBytes(text)
        If required <> IntPtr.Zero Then Marshal.WriteInt32(required, offset + bytes.Length)
        If buffer = IntPtr.Zero OrElse size < offset + bytes.Length Then Return Done(0, ERROR_INSUFFICIENT_BUFFER)
        Marshal.Copy(bytes, 0, buffer + offset, bytes.Length)
        Return Done(1)
    End Function

    Private Function SetupDiGetDeviceRegistryProperty(ByVal devices As IntPtr, ByVal info As IntPtr, ByVal [property] As UInteger, ByVal type As IntPtr, ByVal buffer As IntPtr, ByVal size As UInteger, ByVal required As IntPtr) As Integer
        ' The property and type arguments are ignored: every request gets the bootloader's
        ' hardware id as a double-terminated string, and no registry type is written back. Windows
        ' returns the property asked for, together with its type.
        Return CopyText(BOOTLOADER_HWID & vbNullChar & vbNullChar, buffer, 0, size, required)
    End Function

    ''' <summary>
    ''' The device path follows the 4-byte cbSize of SP_DEVICE_INTERFACE_DETAIL_DATA.
    ''' </summary>
    Private Function SetupDiGetDeviceInterfaceDetail(ByVal devices As IntPtr, ByVal data As IntPtr, ByVal detail As IntPtr, ByVal size As UInteger, ByVal required As IntPtr, ByVal info As IntPtr) As Integer
        ' data is not checked, the structure's cbSize is not read and info is left unwritten.
        ' Windows checks cbSize and, when info is given, fills its SP_DEVINFO_DATA.
        Return CopyText(BOOTLOADER_PATH & vbNullChar, detail, 4, size, required)
    End Function

    Private Function CreateFile(ByVal name As IntPtr, ByVal access As UInteger, ByVal share As UInteger, ByVal security As IntPtr, ByVal disposition As UInteger, ByVal flags As UInteger, ByVal template As IntPtr) As IntPtr
        SyncLock Gate
            'Mono passes a Declare's ByVal String (VBByRefStr) as 8-bit text, whatever its charset.
            Dim path As String = If(Marshal.ReadByte(name, 1) = 0, Marshal.PtrToStringUni(name), Marshal.PtrToStringAnsi(name))
            ' access, share, disposition, flags and template are ignored. A handle is given only
            ' for the bootloader path, and only while the meter is in bootloader mode.
            If Mode <> BOOTLOADER OrElse path <> BOOTLOADER_PATH Then
                Done(0, ERROR_FILE_NOT_FOUND)
                Return New IntPtr(-1)
            End If
            Dim handle As New IntPtr(NextHandle)
            NextHandle += 1
            OpenHandles.Add(handle)
            Done(0)
            Return handle
        End SyncLock
    End Function

    Private Sub BootAnswer(ByVal cmd As Byte)
        BootReply = New Byte(64) {}
        BootReply(1) = &HF
        BootReply(2) = cmd
    End Sub

    Private Function BootAddress() As Integer
        Return Convert.ToInt32(Setting("boot address"), 16)
    End Function

    ''' <summary>
    ''' The bootloader's requests: 65-byte reports, byte 0 the report id, byte 1 &amp;HF and byte 2
    ''' the command. A write (&amp;HB) is followed by 1 KB of data in sixteen 64-byte reports.
    ''' </summary>
    Private Function WriteFile(ByVal file As IntPtr, ByVal buffer As IntPtr, ByVal size As UInteger, ByVal count As IntPtr, ByVal overlapped As IntPtr) As Integer
        SyncLock Gate
            If Not OpenHandles.Contains(file) Then Return Done(0, ERROR_DEVICE_NOT_CONNECTED)
            Dim report(64) As Byte
            ' Exactly 65 bytes are read from buffer whatever size says, and size is reported back
            ' as the count written. overlapped is ignored.
            Marshal.Copy(buffer, report, 0, 65)
            Marshal.WriteInt32(count, CInt(size))
            If WriteReportsLeft > 0 Then
                For i As Integer = 1 To 64
                    If WriteAddress < BootAddress() Then Flash(WriteAddress) = report(i)
                    WriteAddress += 1
                Next
                WriteReportsLeft -= 1
                If WriteReportsLeft = 0 Then BootAnswer(&HB)
                Return Done(1)
            End If
            If report(1) <> &HF Then Return Done(1)
            Select Case report(2)
                Case &H2
                    BootReply = New Byte(64) {}
                    Dim name As String = "METER BOOT"
                    Dim address As String = Hex(BootAddress()).PadLeft(5, "0"c)
                    BootReply(1) = CByte(33 + name.Length)
                    BootReply(2) = 1
                    BootReply(3) = CByte(If(Setting("boot family") = "m4", 32, &H1F))
                    BootReply(9) = 2
                    BootReply(24) = 1
                    For i As Integer = 0 To 4
                        BootReply(32 - i) = CByte(Convert.ToInt32(address(i).ToString(), 16))
                    Next
                    For i As Integer = 0 To name.Length - 1
                        BootReply(34 + i) = CByte(AscW(name(i)))
                    Next
                Case &H1, &H3
                    BootAnswer(report(2))
                Case &H15
                    For i As Integer = 0 To BootAddress() - 1
                        Flash(i) = &HFF
                    Next
                    BootAnswer(&H15)
                Case &HB
                    WriteAddress = BitConverter.ToInt32(report, 3)
                    WriteReportsLeft = BitConverter.ToUInt16(report, 7) \ 64
                Case &H4
                    Dim image(BootAddress() - 1) As Byte
                    Array.Copy(Flash, image, image.Length)
                    IO.File.WriteAllBytes(IO.Path.Combine(IO.Path.GetDirectoryName(DescriptionPath), Setting("dump")), image)
                    Restart(NORMAL)
            End Select
            Return Done(1)
        End SyncLock
    End Function

    ''' <summary>
    ''' Returns the answer to the request just written.
    ''' </summary>
    Private Function ReadFile(ByVal file As IntPtr, ByVal buffer As IntPtr, ByVal size As UInteger, ByVal count As IntPtr, ByVal overlapped As IntPtr) As Integer
        SyncLock Gate
            ' With no reply pending, this fails at once with ERROR_DEVICE_NOT_CONNECTED and
            ' overlapped is ignored. A synchronous ReadFile on a Windows HID handle would instead
            ' wait for the next input report.
            If Not OpenHandles.Contains(file) OrElse BootReply Is Nothing Then Return Done(0, ERROR_DEVICE_NOT_CONNECTED)
            Marshal.Copy(BootReply, 0, buffer, CInt(Math.Min(size, 65)))
            Marshal.WriteInt32(count, CInt(Math.Min(size, 65)))
            BootReply = Nothing
            Return Done(1)
        End SyncLock
    End Function

#End Region

End Module
