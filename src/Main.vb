' Runs the main window of a desktop tool that talks to a moisture meter over a pair of HID pipes
' through the AHid library. It shows the meter's version, serial, grain table and stored
' measurements, and drives the software check, update and reflash flows. WndProc is the entry
' point for device traffic: WM_CREATE initializes AHid, WM_DEVICECHANGE marks the meter attached
' or detached, and message &H465 hands each 64-byte report to Dlg_OnDataReceived. That handler
' dispatches on the command byte at index 35 and sets shared flags such as completed,
' exteedata_received, MeterSerialRead and up_button_pressed. Other methods write a request and
' spin on Application.DoEvents until one of those flags flips, so replies are only seen while
' messages keep being pumped. tab_lock and Connected decide which tab may be shown, and
' ftp_timeout, advanced by two timers, bounds the waits around update checks.
Imports Microsoft.Win32
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.IO.Ports
Imports System.Resources
Imports System.Text
Imports System.Threading
Imports System.IO
Imports System.Resources.ResourceManager

Partial Public Class Main
    Inherits System.Windows.Forms.Form

    Public Translate As New clsTranslate("main.vb")

    Dim m_bRefreshOnUnplug As Boolean = False
    ''' <summary>
    ''' When True, Load_textboxes runs TranslateFields again after a successful read from the meter.
    ''' </summary>
    Dim m_bLanguageChanged As Boolean = False

    Dim m_strLanguageList(200, 3) As String
    Dim m_nTotalLanguages As Integer = 0

    Dim m_nImagePos As Integer = 0
    Dim m_nUnkImagePos As Integer = 0
    ''' <summary>
    ''' Device state: 1 while waiting because USB_Connect found no pipes, 2 once both pipes are
    ''' found or attached, and 3 after a detach. Main_Load polls it for 2 to decide whether to skip
    ''' the reflash prompt.
    ''' </summary>
    Dim m_nDeviceState As Integer = 1

    ''' <summary>
    ''' These flags are set by the command 07 and command 13 replies respectively. Load_textboxes
    ''' clears both, and Dlg_OnDeviceChange spins until both are True before running the
    ''' connected-state tasks.
    ''' </summary>
    Dim MeterSwVersionRead As Boolean = False
    Dim MeterSerialRead As Boolean = False
    ''' <summary>
    ''' Counts only the measurement rows actually added from command 19 replies; entries numbered
    ''' 65536 are not counted.
    ''' </summary>
    Dim DlMeasurements As UInt32 = 0

    Dim Waiting As Boolean = True

    Public Sub New()
        InitializeComponent()
    End Sub

    '--------------------------------------------------------------------------------
    ' Close the application.
    '--------------------------------------------------------------------------------
    Private Sub Main_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        ExitThread = True

        ' Both HID pipes are deregistered before Application.Exit is called.
        USB_Disconnect()

        Application.Exit()
    End Sub

    '--------------------------------------------------------------------------------
    ' Initial startup.
    '--------------------------------------------------------------------------------
    Private Sub Main_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        Try
            UsbDevice.InitializeComponent()

            ' This is the non-update start of the bootloader; Button_SFT_Update_Click calls the
            ' same method with True.
            boot.bootloader_start(False)
            Clear_textboxes()
            CharMap.load_char_array()
            ' tab_lock 1 lets the user move between tabs freely, and selecting the Software tab
            ' then runs Startup_Software_Updates. A value of 3 pins the Software tab while a meter
            ' is connected.
            tab_lock = 1
            update_ready = False

            'Load fields from the database or throw default value.
            CreateFieldsForInitLoad(True)

            'Load lists from the database.
            GetFiles()
            LoadCombo()

            TranslateFields()

            Dim Screenwidth As Integer = Screen.FromControl(Me).Bounds.Size.Width
            Dim Screenheight As Integer = Screen.FromControl(Me).Bounds.Size.Height

            Timer_USB_blink.Start()
            Timer_USB_blink.Interval = 1000

            ' USB_Connect only finds a meter that is already plugged in. A meter plugged in later
            ' arrives through WM_DEVICECHANGE and is handled by Dlg_OnDeviceChange.
            USB_Connect()
            Me.Text = Translate.TranslateTextualValue("version", "Software and Diagnostics Version") + " 1.0 r" + revision.Major
            'Do a check for HEX file and if it exist 
            'do not allow user to modify it until
            'the file has been deleted
            Dim do_hexcheck As String
            ' CheckForHex returns "0" when no update file is left behind. Any other value is
            ' treated as that file's name and is kept for the reflash or deletion below.
            do_hexcheck = CheckForHex(False)
            If do_hexcheck <> "0" Then
                ' Waits up to five ticks of Timer_Software_Check for a meter to show up. A normal
                ' connection sets m_nDeviceState to 2 and ends the wait early; no connection is
                ' taken as a meter that may need reflashing.
                ftp_timeout = 0
                'Meter can be flashed but this is very unlikely happen
                Timer_Software_Check.Enabled = True
                Do Until ftp_timeout >= 5
                    If m_nDeviceState = 2 Then
                        ftp_timeout = 5
                    End If
                    ' DoEvents keeps the message loop running, so WM_DEVICECHANGE and timer ticks
                    ' are handled inside this wait.
                    Application.DoEvents()
                Loop
                ' This branch runs only when no meter connected in time. Device change messages
                ' are ignored from here until the answer is handled, because Dlg_OnDeviceChange
                ' checks disable_device_detection first.
                If m_nDeviceState <> 2 Then

                    'Flashing can continue
                    disable_device_detection = True
                    Dim Result As DialogResult
                    Using New Centered_MessageBox(Me)
                        Result = MessageBox.Show(Me, Translate.TranslateTextualValue("reflash", "reflash"), "", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                    End Using

                    software_update_filename = do_hexcheck
                    ' Choosing No marks the file for deletion the next time
                    ' a meter connects.
                    If Result = DialogResult.Yes Then
                        'Yes was choosen
                        Call debrick_device(True)

                    Else
                        'No selected need to delete file
                        delete_sw_file_ok = True
                        ' Detection is re-enabled here for the No answer; on Yes, debrick_device
                        ' re-enables it at its end.
                        disable_device_detection = False
                    End If
                End If
            End If

        Catch ex As Exception
            ' Any failure during startup is only reported, and the form stays open in whatever
            ' state it reached.
            MsgBox(ex.Message + " In Main_Load()")

        End Try
    End Sub

    '--------------------------------------------------------------------------------
    ' Start defrick device bootloader.
    '--------------------------------------------------------------------------------
    Public Function debrick_device(ByVal message_selection As Boolean) As Integer
        ' Brings the Software tab to the front and resets it to the waiting-for-device layout,
        ' then clears the update state flags. It shows either the reflash instructions
        ' (message_selection True) or the programming-failed notice (False), and finally arms the
        ' update timers through update_start_settings.
        tab_lock = 1 'Lock tabcontrol so it is inactive
        TabControl.SelectedTab = Software_tab
        ' Parent is set in case Hide_tabs had moved the page to TabControl_hidden, where it would
        ' not be visible.
        Software_tab.Parent = TabControl
        'Hide all ready i updates tab
        Label_Soft_Error1.Hide()
        GroupBox_Soft_information.Hide()
        Label_Soft_update.Hide()
        Button_Soft_Yes.Hide()
        Button_Soft_No.Hide()
        Button_Soft_Ok.Hide()
        GroupBox_Soft_Update.Hide()
        Button_SFT_Update.Show()
        Button_SFT_Cancel.Show()
        Button_SFT_Retry.Hide()
        ProgressBar_Soft_update.Value = 0
        Label_Soft_inst1.Show()
        Label_Soft_inst2.Hide()
        Label_Soft_inst3.Hide()
        Label_Soft_Status.Text = ""

        'Set default values for current values
        attached = False
        ' attached, file_loaded, programming, program_completed and Start_update all return to
        ' False, so a new run starts from a known state. Start_update is raised again just below.
        file_loaded = False
        programming = False
        program_completed = False
        Start_update = False

        'Show relevant parts 
        GroupBox_CHK_Soft_Updates.Hide()

        'Start checking for deviece
        Start_update = True

        'Add user info what is going on so they know not to reset the meter
        Using New Centered_MessageBox(Me)
            If message_selection = True Then
                MessageBox.Show(Me, Translate.TranslateTextualValue("reflash_instructions", "reflash"), Translate.TranslateTextualValue("important", "important"), MessageBoxButtons.OK)
            Else
                MessageBox.Show(Me, Translate.TranslateTextualValue("program_failed", "reflash"), Translate.TranslateTextualValue("important", "important"), MessageBoxButtons.OK)
            End If
        End Using
        Label_Soft_inst1.Text = Translate.TranslateTextualValue("Press", "press")
        Refresh()
        'Show relevant parts 
        Button_SFT_Cancel.Hide()
        Button_SFT_Update.Hide()
        Button_SFT_Ok.Hide()
        GroupBox_Soft_Update.Show()
        PictureBox1.Show()
        Label25.Show()
        GroupBox_Soft_information.Hide()

        'Start to update the meter
        Label_Soft_Status.Text = Translate.TranslateTextualValue("waiting_for_device", "Waiting for device!")

        ' With tab_lock 3, TabControl_SelectedIndexChanged keeps forcing the Software tab while a
        ' meter is connected during the update.
        tab_lock = 3
        update_start_settings()
        ' Device detection is turned back on only after the timers are armed, so an attach is
        ' handled with the update state already set.
        disable_device_detection = False
    End Function

    '--------------------------------------------------------------------------------
    ' Check for existing set.ini file.
    '--------------------------------------------------------------------------------
    Function settings_file_found() As Boolean
        Dim ini_filename As String

        ini_filename = "set.ini"

        ' Looks only in the application's startup folder; a set.ini anywhere else counts as not
        ' found.
        If System.IO.File.Exists(Application.StartupPath & "\" & ini_filename) Then
            settings_file_found = True
        Else
            settings_file_found = False
        End If
    End Function

    '--------------------------------------------------------------------------------
    ' Update start settings.
    '--------------------------------------------------------------------------------
    Function update_start_settings()

        'Set default values for current values

        Connected = False

        ' Clears Connected, resets the timeout and stop counters and the last FLASH buffer index,
        ' then starts both Timer_update_timeout and Timer_working.
        update_timeout = 0
        Timer_update_timeout.Enabled = True 'Set time for retrying to connect

        update_ready = True
        stopped_update_counter = 0  'used to count time to mark file complete
        Timer_working.Enabled = True  'Set timer that waits for complete
        OldFLASHbuffIndex = 0   'Last index value

        ' Always returns 0; both callers in this class ignore the value.
        Return (0)
    End Function

    '--------------------------------------------------------------------------------
    ' Wnd process..
    '--------------------------------------------------------------------------------
    Protected Overrides Sub WndProc(ByRef m As Message)
        ' The device and HID messages are handled first, and MyBase.WndProc then still processes
        ' the same message as usual.
        Select Case m.Msg
            Case &H1 'WM_CREATE
                Dlg_OnCreate(m)
            Case &H219 'WM_DEVICECHANGE
                Dlg_OnDeviceChange(m)
            ' &H465 is not a standard Windows message; here it signals that a HID report can be
            ' read from the receive pipe.
            Case &H465 'data received
                Dlg_OnDataReceived(m)
        End Select
        MyBase.WndProc(m)
    End Sub

    ''' <summary>
    ''' Reads one 64-byte report from the receive pipe and acts on the command code in byte 35; if
    ''' AHid_Read returns a nonzero result, the report is dropped. Each branch stores values in
    ''' fields or controls and raises completed or exteedata_received, the flags that the request
    ''' loops elsewhere wait on.
    ''' </summary>
    Protected Sub Dlg_OnDataReceived(ByRef m As Message)
        Dim read As UInt32
        Dim cmd As UInt32
        Dim serial_text As String

        If AHid_Read(IntfRec, BufferIn, 64, read) = 0 Then

            cmd = BufferIn(35)
            'Updater software received "AA"
            If cmd = 01 Then
                ' Echo check: bytes 0 to 35 of the reply, including the command byte, must match
                ' what was last written. buffercheck becomes 1 on a full match and 2 if any byte
                ' differs.
                buffercheck = 1
                For i As Integer = 0 To 35
                    If BufferIn(i) <> BufferOut(i) Then
                        buffercheck = 2
                    End If
                Next
            End If
            If cmd = 02 Then
                exteedata_received = True

            End If
            'Grain data
            If cmd = 03 Then
                Dim grain_name As String
                Dim null_quality As String
                Dim minus_quality As String
                Dim plus_quality As String
                grain_name = ""

                ' The code page comes from byte 0 and is stored before the character table is
                ' reloaded. Bytes 1 to 16 are then mapped through char_array into a 16-character
                ' grain name.
                codepage = BufferIn(0)
                CharMap.load_char_array()
                For g1 As Integer = 1 To 16
                    grain_name = grain_name + ChrW(char_array(BufferIn(g1)))
                Next

                null_quality = BufferIn(17).ToString + "%"
                minus_quality = BufferIn(18).ToString + "%"
                ' Byte 19 holds the plus correction in tenths, offset by 100. For example, 115
                ' gives (115 - 100) / 10 = 1.5, shown as "1.5%", and 95 gives -0.5.
                Dim plus_correction As Double = ((BufferIn(19) - 100) / 10)
                plus_quality = FormatNumber(plus_correction, 1) + "%" 'Divided to one decimal point

                ' Rows are added in arrival order, and command 19 later looks a grain up by this
                ' row index. Grain replies therefore must arrive before measurement replies.
                DataGridView_Grain.Rows.Add(grain_name, null_quality, minus_quality, plus_quality)
                completed = True
            End If

            If cmd = 06 Then
                completed = True
            End If

            If cmd = 07 Then 'Current software version
                ' Versions are big-endian 16-bit pairs: bytes 0-1 are the software model and bytes
                ' 2-3 the version, so 0x00 0x05 and 0x00 0x03 give "5.3". Bytes 5-6 and 7-8 form
                ' the grain model and version the same way.
                TextBox_Software_Current.Text = ((BufferIn(0) * 256 + BufferIn(1)).ToString)
                fw_version = ((BufferIn(0) * 256 + BufferIn(1)).ToString)
                current_software_model = (BufferIn(0) * 256 + BufferIn(1)).ToString
                TextBox_Software_Current.Text = TextBox_Software_Current.Text + "." + ((BufferIn(2) * 256 + BufferIn(3)).ToString)
                ' TextBox_SFT_version gets the same "model.version" text; command 16 later reads
                ' the part after the dot from it.
                TextBox_SFT_version.Text = TextBox_Software_Current.Text
                current_software_version = (BufferIn(2) * 256 + BufferIn(3)).ToString
                TextBox_grain_current.Text = ((BufferIn(5) * 256 + BufferIn(6)).ToString)
                current_grain_model = (BufferIn(5) * 256 + BufferIn(6)).ToString
                TextBox_grain_current.Text = TextBox_grain_current.Text + "." + ((BufferIn(7) * 256 + BufferIn(8)).ToString)
                TextBox_GRN_version.Text = TextBox_grain_current.Text
                current_grain_version = (BufferIn(7) * 256 + BufferIn(8)).ToString
                ' Bytes 10-11 give the number of stored measurements, which is kept as a string.
                number_of_measurements_in_memory = (BufferIn(10) * 256 + BufferIn(11)).ToString
                ' Setting this flag, together with MeterSerialRead, releases the wait in
                ' Dlg_OnDeviceChange.
                MeterSwVersionRead = True
                completed = True
            End If

            'Device reset
            If cmd = 12 Then
                completed = True
            End If

            'Serial and date
            If cmd = 13 Then
                ' The serial is bytes 1-2 read as a big-endian number. A serial of 0 hides the
                ' serial and date fields instead of showing zeros.
                TextBox_Serial.Text = ((BufferIn(1) * 256 + BufferIn(2)).ToString)
                If CDbl(TextBox_Serial.Text) = 0 Then
                    Label_serial.Hide()
                    TextBox_Serial.Hide()
                    TextBox_Date.Hide()
                    Label_date.Hide()
                End If
                serialnumber = (BufferIn(1) * 256 + BufferIn(2))
                month = BufferIn(3)
                day = BufferIn(4)
                year = BufferIn(5)
                ' The date text is the month byte and day byte joined by "/", followed by "/20"
                ' and the year byte.
                serial_text = BufferIn(3).ToString
                serial_text = serial_text + "/" + BufferIn(4).ToString
                serial_text = serial_text + "/20" + BufferIn(5).ToString
                TextBox_Date.Text = serial_text
                completed = True
                MeterSerialRead = True
            End If

            'Models for hardware id 
            If cmd = 16 Then
                ' The hardware id is shown only when the software version's minor number, the part
                ' after the dot written by command 07, is above 2. An empty field leaves rv at 0.
                ' So a version of 5.3 shows bytes 1-5 joined by dots, while 5.2 or no version
                ' shows "00000".
                serial_text = TextBox_SFT_version.Text
                Dim rv As Integer
                If Len(serial_text) > 0 Then
                    rv = CInt(serial_text.Split("."c)(1))

                End If

                If rv > 2 Then
                    serial_text = BufferIn(1).ToString 'hw id
                    serial_text = serial_text + "." + BufferIn(2).ToString 'meter type 
                    serial_text = serial_text + "." + BufferIn(3).ToString 'meter type
                    serial_text = serial_text + "." + BufferIn(4).ToString 'nfc 
                    serial_text = serial_text + "." + BufferIn(5).ToString 'ble 
                    TextBox_hwid.Text = serial_text
                Else
                    TextBox_hwid.Text = "00000"
                End If

                completed = True
            End If

            'exteedata
            If cmd = 18 Then
                exteedata_received = True
            End If

            If cmd = 19 Then
                ' Each report carries one stored measurement. Byte 0 is a zero-based index shown
                ' plus one, bytes 1-2 are moisture in tenths, and bytes 3-4 are the measurement
                ' number shown plus one. Bytes 5-6 are temperatures offset by 20, byte 7 is force,
                ' byte 8 the trigger, byte 9 the type, and byte 10 the grain row, or &HFF for
                ' none.
                Dim last_item_index As Short
                last_item_index = BufferIn(0) + 1
                Dim tempMoisture As Double
                ' For example, bytes 0x00 0xC8 give 200 / 10 = 20.0 moisture. With a grain row
                ' whose plus correction is "1.5%", the shown value becomes 21.5%.
                tempMoisture = (((BufferIn(1) * 256 + BufferIn(2)) / 10))
                Dim measurement_number As UInt32
                measurement_number = BufferIn(3) * 256 + BufferIn(4) + 1
                Dim tempStandard As Integer
                ' A byte of 35 gives 35 - 20 = 15 °C, which is later also shown as Math.Round(15 *
                ' 1.8 + 32) = 59 °F.
                tempStandard = BufferIn(5) - 20
                Dim tempMeasured As Integer
                tempMeasured = BufferIn(6) - 20
                Dim force_value As Integer
                force_value = BufferIn(7)
                Dim trigger As Byte
                trigger = BufferIn(8)
                Dim meastype As Short
                meastype = BufferIn(9)

                Dim meastype_string As String

                ' Type 0 is a moisture reading; every other value is treated as a temperature-only
                ' reading.
                If meastype = 0 Then
                    meastype_string = Translate.TranslateTextualValue("memtype_text_m", "moisture")
                Else
                    meastype_string = Translate.TranslateTextualValue("memtype_text_t", "temperature")
                End If

                Dim trigger_string As String

                ' Only trigger value 1 maps to the button text; every other value maps to the push
                ' text.
                If trigger = 1 Then
                    trigger_string = Translate.TranslateTextualValue("triggertext_b", "button")
                Else
                    trigger_string = Translate.TranslateTextualValue("triggertext_p", "push")
                End If

                Dim grain_type As String

                If BufferIn(10) = &HFF Then
                    grain_type = "---"
                Else
                    ' Column 0 of the grain table holds the name. The index must refer to a row
                    ' already added by a command 03 reply.
                    grain_type = CType(DataGridView_Grain.Item(0, BufferIn(10)).Value, String)
                End If

                Dim correctedMoisture As Double
                If meastype = 0 Then
                    ' For moisture readings the grain's plus correction, read back from column 3
                    ' of the grain table, is added to the raw moisture; no grain (&HFF) adds none.
                    ' Temperature readings leave the sum at 0.
                    correctedMoisture = tempMoisture + If(BufferIn(10) = &HFF, 0, DataGridView_Grain.Item(3, BufferIn(10)).Value.Replace("%", ""))
                End If
                Dim moisture_string As String
                ' FormatNumber rounds to one decimal place. Temperature readings format a sum of 0
                ' here, but their row shows "---" instead.
                moisture_string = FormatNumber(correctedMoisture, 1) + "%" 'Divided to one decimal point

                ' The number is bytes 3-4 plus one, so its largest value is 65536, which only
                ' occurs when both bytes are &HFF. Such entries get no row and are not counted.
                If measurement_number < 65536 Then

                    If meastype = 0 Then
                        ' Moisture rows fill every column. Temperature rows keep only the measured
                        ' temperature in °C and °F and mark moisture, standard temperature, force
                        ' and trigger as "---".
                        DataGridView_measdata.Rows.Add(measurement_number, last_item_index, grain_type, moisture_string, tempStandard, Math.Round((tempStandard * 1.8) + 32), tempMeasured, Math.Round((tempMeasured * 1.8) + 32), force_value, trigger_string, meastype_string)
                    Else
                        DataGridView_measdata.Rows.Add(measurement_number, last_item_index, grain_type, "---", "---", "---", tempMeasured, Math.Round((tempMeasured * 1.8) + 32), "---", "---", meastype_string)
                    End If

                    DlMeasurements += 1
                End If
                ' The reply is acknowledged even for skipped entries, so the requesting loop moves
                ' on.
                exteedata_received = True

            End If
            If cmd = 20 Then
                ' A nonzero byte 13 means the meter's up button is held. The waits in
                ' Button_SFT_Update_Click and Button_CHK_Soft_Click end on this flag.
                If BufferIn(13) <> 0 Then
                    up_button_pressed = True
                Else
                    up_button_pressed = False
                End If
                exteedata_received = True

            End If
        End If

    End Sub
    ''' <summary>
    ''' Handles WM_DEVICECHANGE by asking AHid_Attached about each pipe, passing the message
    ''' parameters. The meter counts as attached only when both pipes answer 1, and as detached only
    ''' when both answer 2. Mixed answers are ignored, as are all messages while
    ''' disable_device_detection is True.
    ''' </summary>
    Protected Sub Dlg_OnDeviceChange(ByRef m As Message)

        If disable_device_detection = False Then


            Dim rr As Integer = AHid_Attached(IntfRec, CType(m.WParam, Integer), CInt(m.LParam))
            Dim ts As Integer = AHid_Attached(IntfTrans, CType(m.WParam, Integer), CInt(m.LParam))

            'Application just started and not connected find default endpoint
            If rr = 1 And ts = 1 Then
                Connected = True
                m_nDeviceState = 2

                If Not sft_check Then
                    'Meter is connected when update and SFT button are cliced
                    Load_textboxes()
                End If

                ' Spins until the command 07 and command 13 replies have arrived, while DoEvents
                ' lets the &H465 messages through to Dlg_OnDataReceived. When Load_textboxes was
                ' skipped because sft_check is set, the flags keep their earlier values.
                Do While (MeterSerialRead = False) Or (MeterSwVersionRead = False)
                    Application.DoEvents()
                Loop
                State_tasks_device_connected()

                ' An update file that the user declined in Main_Load is deleted only after a meter
                ' has connected and the connected tasks have run.
                If delete_sw_file_ok = True Then
                    'Allow other device to be connected
                    'when needed
                    Delete_Update(software_update_filename)
                    delete_sw_file_ok = False
                End If
            ElseIf (rr = 2) And (ts = 2) Then   'if device disconnected
                Connected = False
                ' State 3 marks a meter that was connected and then removed, as distinct from
                ' state 1, where none was found at start.
                m_nDeviceState = 3
                State_tasks_device_disconnected()

                'clear tables
                DataGridView_measdata.Rows.Clear()

                'Prevent blanking textboxes when connected from PDA
                If tab_lock = 1 Then Clear_textboxes()
            End If
        End If
    End Sub
    Protected Sub Dlg_OnCreate(ByRef m As Message)

        ' AHid_Init receives the window handle from WM_CREATE and the ASCII bytes of the
        ' authorization string. A failure is only reported in a message box.
        Dim authstr As Byte() = System.Text.ASCIIEncoding.ASCII.GetBytes(
        "YOUR_AHID_AUTH_STRING")

        Try
            AHid_Init(m.HWnd, authstr)

        Catch ex As Exception
            MsgBox("AHid.dll ERROR" + vbCrLf + ex.Message)

        End Try

    End Sub

    '--------------------------------------------------------------------------------
    ' Connect the USB device.
    '--------------------------------------------------------------------------------
    Private Sub USB_Connect()
        ' Returns at once when a meter is already connected. Button_SFT_Ok_Click and
        ' Button_CHK_Soft_Click call this method again after a reset or an update.
        If Connected Then Exit Sub

        ' Register the intefaces we want to find and use.
        AHid_Register(IntfRec, Vid, Pid, -1, 0, 64, 0) ' Read pipe
        AHid_Register(IntfTrans, Vid, Pid, -1, 0, 64, 1) ' write pipe
        ' Check if any device is connected.
        Dim r As Integer = AHid_Find(IntfRec)
        Dim t As Integer = AHid_Find(IntfTrans)

        'Application just started and not connected find default endpoint
        If r = 0 And t = 0 Then ' both pipes found?

            Connected = True
            m_nDeviceState = 2

            If Not sft_check Then
                'Meter is connected when update and SFT button are cliced
                Load_textboxes()
            End If

            State_tasks_device_connected()
        Else
            m_nDeviceState = 1
            State_tasks_device_wait()
        End If

    End Sub

    '--------------------------------------------------------------------------------
    ' Disonnect the USB device.
    '--------------------------------------------------------------------------------
    Private Sub USB_Disconnect()
        ' Both pipes are released together, and USB_Connect registers them again before its next
        ' search.
        AHid_Deregister(IntfRec) : AHid_Deregister(IntfTrans)
    End Sub

    '--------------------------------------------------------------------------------
    ' Handle the software update button click event.
    '--------------------------------------------------------------------------------
    Private Sub Button_SFT_Update_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_SFT_Update.Click
        ' Starts the bootloader for an update and switches the tab to its progress layout. It then
        ' puts the meter in diagnostic mode and keeps asking for the button state until the user
        ' holds the up button.
        boot.bootloader_start(True)
        PictureBox1.Show()
        Label25.Show()
        Button_SFT_Cancel.Hide()
        Button_SFT_Update.Hide()
        Button_SFT_Ok.Hide()
        Label_Soft_Status.Show()
        ProgressBar_Soft_update.Show()
        ProgressBar_bootld.Show()

        Label_Soft_Status.Text = Translate.TranslateTextualValue("waiting_for_device", "Waiting for device!")

        tab_lock = 3
        reset_package_fixed()
        up_button_pressed = False

        'Enter into DIAG mode
        enable_diag()

        Dim written As UInt32
        While up_button_pressed = False
            ' Command &H14 (20) asks for the button state. The command 20 reply in
            ' Dlg_OnDataReceived sets up_button_pressed from byte 13 and raises
            ' exteedata_received, which ends the inner wait.
            BufferOut(35) = &H14

            AHid_Write(IntfTrans, BufferOut, 64, written)
            ' Clearing the flag after the write is safe, because the reply is handled on this same
            ' thread only once DoEvents runs in the loop below.
            exteedata_received = False
            Do Until exteedata_received = True
                Application.DoEvents()
            Loop
        End While

        'Exit DIAG mode
        disable_diag()
        ' After leaving diag mode, the meter is reset with Reboot cleared and the pipes are
        ' released. The update timers are then armed and Start_update is set.
        Reboot = False
        reset_tester()

        USB_Disconnect()
        attached = False
        update_start_settings()
        Start_update = True

    End Sub


    '--------------------------------------------------------------------------------
    ' Hide all tabs.
    '--------------------------------------------------------------------------------
    Protected Sub Hide_tabs()
        ' Moving a tab page to the hidden TabControl removes it from the visible one, and
        ' Show_tabs moves the same four pages back. Connect_tab is never moved, so it stays
        ' visible.
        measdata_tab.Parent = TabControl_hidden
        Software_tab.Parent = TabControl_hidden
        Graindata_tab.Parent = TabControl_hidden
        Diag_tab.Parent = TabControl_hidden
    End Sub

    '--------------------------------------------------------------------------------
    ' Show all tabs.
    '--------------------------------------------------------------------------------
    Protected Sub Show_tabs()
        measdata_tab.Parent = TabControl
        Software_tab.Parent = TabControl
        Graindata_tab.Parent = TabControl
        Diag_tab.Parent = TabControl
    End Sub

    '--------------------------------------------------------------------------------
    ' Empty all textboxes.
    '--------------------------------------------------------------------------------
    Protected Sub Clear_textboxes()
        ' The grain table is cleared as well. Because command 19 replies look grain names up in it
        ' by row, it must be refilled before measurements are read.
        TextBox_grain_current.Clear()
        TextBox_Serial.Clear()
        TextBox_hwid.Clear()
        TextBox_Date.Clear()
        TextBox_Software_Current.Clear()

        DataGridView_Grain.Rows.Clear()

        TextBox_GRN_version.Clear()
        TextBox_SFT_version.Clear()

    End Sub

    '--------------------------------------------------------------------------------
    ' Load result from usb query to textboxes.
    '--------------------------------------------------------------------------------
    Protected Sub Load_textboxes()

        ' UsbCommTout is cleared first and checked after get_grains. When it is set,
        ' boot.AttachedState is cleared, and both the translation and the refresh flag are
        ' skipped.
        UsbCommTout = False
        ' Cleared here so that the wait in Dlg_OnDeviceChange waits for this load's replies.
        MeterSerialRead = False : MeterSwVersionRead = False

        get_info()  'Get all settings readable by PC

        get_grains()  'Get all settings readable by PC about grains
        If UsbCommTout Then
            boot.AttachedState = False
            Exit Sub
        End If

        If m_bLanguageChanged Then
            TranslateFields()
        End If

        m_bRefreshOnUnplug = True

    End Sub

    '--------------------------------------------------------------------------------
    ' Tab selection changged.
    '--------------------------------------------------------------------------------
    Private Sub TabControl_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl.SelectedIndexChanged

        ' While no meter is connected, selecting the Software, Grain data or Diag tab snaps back
        ' to Connect_tab; the measurement tab is not redirected. Setting SelectedTab here raises
        ' this handler again, which then finds Connect_tab and changes nothing.
        If Connected = False Then  'if device is disconnected the tabs lock to the connect tab
            If TabControl.SelectedTab Is Connect_tab Then
                TabControl.SelectedTab = Connect_tab
            End If
            If TabControl.SelectedTab Is Software_tab Then
                TabControl.SelectedTab = Connect_tab
            End If

            If TabControl.SelectedTab Is Graindata_tab Then
                TabControl.SelectedTab = Connect_tab
            End If
            If TabControl.SelectedTab Is Diag_tab Then
                TabControl.SelectedTab = Connect_tab
            End If
        End If
        ' With a meter connected, tab_lock 1 turns a visit to the Software tab into an update
        ' check, while tab_lock 3 forces the Software tab whatever tab was chosen.
        If Connected And tab_lock = 1 Then 'When tab is changed to software provides auto update function
            If TabControl.SelectedTab Is Software_tab Then
                Startup_Software_Updates()
            End If
        End If

        If Connected = True And tab_lock = 3 Then
            TabControl.SelectedTab = Software_tab
        End If
    End Sub

    '--------------------------------------------------------------------------------
    ' Time delay for the software check.
    '--------------------------------------------------------------------------------
    Private Sub Timer_Grain_Check_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer_Grain_Check.Tick
        ' This timer shares ftp_timeout with Timer_Software_Check_Tick, so whichever timer is
        ' enabled advances the counter that the waits compare against.
        ftp_timeout += 1  'counting 13 sec, which counts timeout to ftp connection
    End Sub

    '--------------------------------------------------------------------------------
    ' Checks for Windows Update for the reboot.
    '--------------------------------------------------------------------------------
    Private Function WinBootPending() As Boolean
        Dim RebootKey As RegistryKey
        ' The key is opened for writing. A missing key yields Nothing, which is reported as no
        ' reboot pending.
        RebootKey = _
         Registry.LocalMachine.OpenSubKey _
                ("SOFTWARE\\" _
                & "Microsoft\\" _
                & "Windows\\" _
                & "CurrentVersion\\" _
                & "WindowsUpdate\\" _
                & "Auto Update\\" _
                & "RebootRequired", True)
        If RebootKey Is Nothing Then
            MsgBox("No reboot pending.")
        Else
            MsgBox("Reboot is pending")
        End If
    End Function

    '--------------------------------------------------------------------------------
    ' Checks for status of remote applet.
    '--------------------------------------------------------------------------------
    Private Function CheckIfRunning() As Boolean
        ' Returns True when at least one process named drvinst is running; GetProcessesByName
        ' matches the name without the .exe extension.
        If Process.GetProcessesByName("drvinst").Count > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    '--------------------------------------------------------------------------------
    ' Handle the software check button click event.
    '--------------------------------------------------------------------------------
    Private Sub Button_CHK_Soft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_CHK_Soft.Click
        ' sw_result starts at -1 so the wait below can tell a finished check (0 to 4) from one
        ' that never produced a result. sft_check keeps Dlg_OnDeviceChange and USB_Connect from
        ' reloading the fields during the check.
        Timer_Software_Check.Enabled = False
        sw_result = -1
        sft_check = True
        tab_lock = 3
        ProgressBar_swchk.Value = 0
        Refresh()

        CheckForHex(True)
        Button_CHK_Soft.Hide()
        Label_Soft_Error1.Show()
        ProgressBar_swchk.Value += 1
        Label_Soft_Error1.Text = Translate.TranslateTextualValue("Label_Soft_checking", "Checking")
        Refresh()
        TextBox_Software_Current.Show()
        TextBox_Software_Latest.Show()
        Label_fw2.Show()
        Label_sid2.Show()
        TextBox_grain_current.Show()
        TextBox_grain_latest.Show()

        enable_diag()
        ProgressBar_swchk.Value += 1
        Refresh()

        ' The hardware id field is empty when no command 16 reply has filled it since the fields
        ' were last cleared. In that case the meter must be held in the up-button state, reset and
        ' its processor id read before the normal check.
        If TextBox_hwid.Text = "" Then
            Using New Centered_MessageBox(Me)
                MessageBox.Show(Translate.TranslateTextualValue("old_meter", "Press up button on meter to continue and keep button pressed"), Translate.TranslateTextualValue("note", "note"), MessageBoxButtons.OK)
            End Using

            ' This loop has no timeout: it ends only when the command 20 branch of
            ' Dlg_OnDataReceived sets up_button_pressed.
            While up_button_pressed = False
                enable_diag()
                Application.DoEvents()
            End While
            disable_diag()
            reset_tester()
            USB_Disconnect()

            Connected = False
            ' Read_processor stays True until Processor_hwid gets a value, and then both are
            ' reset; this wait has no timeout either.
            Read_processor = True
            While Processor_hwid = ""
                Application.DoEvents()
                'do nothing here
            End While
            Read_processor = False
            Processor_hwid = ""

            Using New Centered_MessageBox(Me)
                MessageBox.Show(Me, Translate.TranslateTextualValue("old_meter_release", "Release up button now"), Translate.TranslateTextualValue("note", "note"), MessageBoxButtons.OK)
            End Using
            ' After the release prompt, the device is reset through boot, and the loop waits for
            ' Reboot to go False before reconnecting and pausing for 3 seconds.
            boot.AttachedState = True
            boot.reset_device()
            While Reboot = True
                Application.DoEvents()
            End While
            USB_Connect()
            System.Threading.Thread.Sleep(3000)

        End If
        disable_diag()

        ProgressBar_swchk.Value += 1
        tab_lock = 3 'Check is updates then unlock is inside that function
        ' ftp_timeout restarts at 0 with Timer_Software_Check enabled, so the wait below ends
        ' after 14 ticks if sw_result never reaches 0 to 4.
        ftp_timeout = 0
        Timer_Software_Check.Enabled = True
        ProgressBar_swchk.Value += 1
        Refresh()
        System.Threading.Thread.Sleep(1000)
        ' ftp_software_check runs synchronously here, so when it returns 0 to 4 the following loop
        ' exits on its first pass.
        sw_result = ftp_software_check()
        ProgressBar_swchk.Value = ProgressBar_swchk.Maximum

        Do Until ftp_timeout >= 14 'Timeout counter to 14
            If (sw_result = 1) Or (sw_result = 0) Or (sw_result = 2) Or (sw_result = 3) Or (sw_result = 4) Then
                ftp_timeout = 15
            End If
            Application.DoEvents()
        Loop
        Timer_Software_Check.Enabled = False

        ' Result 2 is the failure case: the check button comes back with an error text, and
        ' tab_lock is set to 1 so the other tabs are usable again.
        If sw_result = 2 Then
            Button_CHK_Soft.Enabled = True
            Label_Soft_Error1.Text = Translate.TranslateTextualValue("Label_Soft_Error1", "There was a problem checking for updates. " + vbCrLf + "Click ""Check for Software Updates"" to try again.")
            Label_Soft_Error1.Show()
            tab_lock = 1
            ProgressBar_swchk.Value = 0
            Button_CHK_Soft.Show()
            Exit Sub
        Else
            tab_lock = 3
        End If

        GroupBox_CHK_Soft_Updates.Hide()
        GroupBox_Soft_information.Show()
        ' Result 1 offers the update with Yes and No buttons. Results 0, 3 and 4 report that no
        ' new software is available, and 3 or 4 also hide the latest-version fields. A result
        ' still at -1 after the timeout matches none of these branches and only resets the
        ' progress bar and button.
        If sw_result = 1 Then
            Label_Soft_update.Text = Translate.TranslateTextualValue("new_software_is_available_update", "New Software is available do you want to update?")
            Label_Soft_update.Show()
            Button_Soft_Yes.Show()
            Button_Soft_No.Show()
            tab_lock = 1
        End If

        If (sw_result = 0) Or (sw_result = 3) Or (sw_result = 4) Then
            tab_lock = 3

            If sw_result = 4 Or sw_result = 3 Then
                TextBox_Software_Latest.Hide()
                Label_fw2.Hide()
                Label_sid2.Hide()
                TextBox_grain_latest.Hide()
                Label38.Hide()
            End If

            Label_Soft_update.Text = Translate.TranslateTextualValue("no_new_software_is_available_update", "No new Software is available!")
            Label_Soft_update.Show()
            Button_Soft_Ok.Show()
            tab_lock = 1
        End If
        ProgressBar_swchk.Value = 0
        Button_CHK_Soft.Show()

    End Sub

    Sub SetupProgressBar(MinValue As Integer, MaxValue As Integer, StepValue As Integer)
        ' Accepts the range only when the step is positive and the minimum is below the maximum.
        ' Otherwise, as with (0, 50, 0), the bar falls back to 0 to 100 with step 1.
        If (StepValue > 0) AndAlso (MinValue < MaxValue) Then
            ProgressBar_bootld.Minimum = MinValue
            ProgressBar_bootld.Maximum = MaxValue
            ProgressBar_bootld.Value = MinValue
            ProgressBar_bootld.Step = StepValue
            Exit Sub
        End If
        ProgressBar_bootld.Minimum = 0
        ProgressBar_bootld.Maximum = 100
        ProgressBar_bootld.Value = 0
        ProgressBar_bootld.Step = 1
    End Sub

    Sub UpdateProgressBar(NewValue As Integer)
        ' Values outside the current range are ignored rather than clamped. With Maximum 100, a
        ' call with 120 leaves the bar as it was.
        If (NewValue >= ProgressBar_bootld.Minimum) AndAlso (NewValue <= ProgressBar_bootld.Maximum) Then
            ProgressBar_bootld.Value = NewValue
        End If
    End Sub
    '--------------------------------------------------------------------------------
    ' Handle software check buttons click event.
    '--------------------------------------------------------------------------------

    Private Sub Button_Soft_Ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Soft_Ok.Click

        ' Returns the Software tab to its startup view and puts the meter back in diag mode. It
        ' then ends check mode, which had kept Load_textboxes from running on connect.
        Startup_Software_Updates()
        enable_diag()
        sft_check = False
    End Sub

    '--------------------------------------------------------------------------------
    ' Time delay for the software check.
    '--------------------------------------------------------------------------------
    Private Sub Timer_Software_Check_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer_Software_Check.Tick
        ' Counts the ticks for the waits in Main_Load (five ticks) and Button_CHK_Soft_Click
        ' (fourteen ticks).
        ftp_timeout += 1  'counting 10 sec, which counts timeout to ftp
    End Sub

    '--------------------------------------------------------------------------------
    ' Handle the yes button click event.
    '--------------------------------------------------------------------------------
    Private Sub Button_Soft_Yes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Soft_Yes.Click

        ' Choosing Yes keeps the Software tab pinned with tab_lock 3, shows the update group and
        ' ends check mode.
        tab_lock = 3
        GroupBox_Soft_Update.Show()
        PictureBox1.Show()
        Label25.Show()
        GroupBox_Soft_information.Hide()
        sft_check = False
        Label_Soft_inst1.Text = Translate.TranslateTextualValue("Label_Soft_inst1", "")
    End Sub

    Private Sub Button_Soft_No_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Soft_No.Click

        ' Choosing No returns the tab to its startup view and ends check mode, leaving tab_lock at
        ' the 1 that the check result set.
        Startup_Software_Updates()
        sft_check = False
    End Sub

    '--------------------------------------------------------------------------------
    ' Handle the cancel button click event.
    '--------------------------------------------------------------------------------
    Private Sub Button_SFT_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_SFT_Cancel.Click
        Startup_Software_Updates()
    End Sub

    '--------------------------------------------------------------------------------
    ' Handle the ok button click event.
    '--------------------------------------------------------------------------------
    Private Sub Button_SFT_Ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_SFT_Ok.Click
        ' After an update, the tabs are unlocked and the fields cleared, and USB_Connect searches
        ' for the meter before the Connect tab is shown.
        tab_lock = 1
        Startup_Software_Updates()
        Clear_textboxes()
        USB_Connect()
        TabControl.SelectedTab = Connect_tab
    End Sub

End Class
