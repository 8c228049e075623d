' Runs the Main form's software-update screen, along with its connection-state display and
' translation helpers. Soft_update_status.Text serves as the update state. Setting it raises
' Soft_update_status_TextChanged, which shows the translated status and, while Start_update is
' set, moves ProgressBar_Soft_update through stages 1 to 4 using the one-shot flags attached,
' file_loaded, programming and program_completed. Timer_working forces the failed state when
' ProgressBar_bootld goes backwards, and Timer_update_timeout turns a stuck wait or a failure into
' instruction text with an Ok or Retry button. CreateFieldsForInitLoad translates the form's
' texts, and CheckForHex uses dirSearch to pick the newest .hex file.
Partial Public Class Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents so that the Handles clause on Timer_update_timeout_Tick can bind to its
    ''' Tick event; the tick handler turns this timer off itself once it has shown either failure
    ''' message.
    ''' </summary>
    Friend WithEvents Timer_update_timeout As System.Windows.Forms.Timer

#Region "TIMERS"
    Private Sub Timer_update_timeout_Tick(sender As System.Object, e As System.EventArgs) Handles Timer_update_timeout.Tick
        ' Nothing runs and update_timeout does not advance unless an update is in progress, so the
        ' counter only measures time spent inside an update.
        If Start_update Then

            ' The waiting state times out only after update_timeout has passed 12 ticks. For
            ' example, if the counter starts at 0, the check fails for values 0 through 12 and
            ' first passes on the tick where it reads 13. The comparison is against the
            ' untranslated status text, which the TextChanged handler never changes.
            If Soft_update_status.Text = "Waiting for device!" And update_timeout > 12 Then
                Label_Soft_inst1.Show()
                Label_Soft_inst2.Show()
                Label_Soft_inst3.Hide()
                Button_SFT_Ok.Show()
                Button_SFT_Update.Hide()
                Button_SFT_Cancel.Hide()
                Button_SFT_Retry.Hide()

                ' The same key and default text are also passed through Translate in
                ' CreateFieldsForInitLoad, so both places must be changed together to keep them
                ' matching.
                Label_Soft_inst1.Text = Translate.TranslateTextualValue("problem1", "There was a problem updating the software. Make sure next time" & vbCrLf & "you hold down the the ""UP"" button before clicking ""Update"".")
                Label_Soft_inst2.Text = Translate.TranslateTextualValue("problem2", "Click ""Ok"" to be returned to the ""Connect"" tab. Reconnect the" & vbCrLf & "tester and try the software update again.")
                ProgressBar_Soft_update.Value = 0
                ' Disabling the timer here stops this message from being rebuilt on every later
                ' tick, because update_timeout keeps climbing past 12.
                Timer_update_timeout.Enabled = False

            End If

            ' Unlike the timeout case, this branch shows Retry instead of Ok, so the user is sent
            ' through Button_SFT_Retry_Click, which also passes the downloaded update files to
            ' ftp.Delete_Update.
            If Soft_update_status.Text = "Software updating failed!" Then
                Label_Soft_inst1.Show()
                Label_Soft_inst2.Show()
                Label_Soft_inst3.Hide()
                Button_SFT_Ok.Hide()
                Button_SFT_Cancel.Hide()
                Button_SFT_Update.Hide()
                Button_SFT_Retry.Show()
                Label_Soft_inst1.Text = Translate.TranslateTextualValue("problem3", "There was a problem updating the software. Make sure next time" & vbCrLf & "you hold down the the ""UP"" button before clicking ""Update"".")
                Label_Soft_inst2.Text = Translate.TranslateTextualValue("problem4", "Click ""Retry"" to be returned to the ""Connect"" tab. Reconnect the" & vbCrLf & "tester and try the software update again.")
                ProgressBar_Soft_update.Value = 0
                Timer_update_timeout.Enabled = False
            End If

            ' The increment comes after both checks, so the value tested on a tick is the number
            ' of earlier ticks counted during this update.
            update_timeout = update_timeout + 1
        End If
    End Sub

    Private Sub Timer_fw_load_Tick(sender As System.Object, e As System.EventArgs) Handles Timer_fw_load.Tick
        ' Only counts ticks; the firmware-load code that reads fw_timeout decides what count means
        ' a timeout.
        fw_timeout = fw_timeout + 1
    End Sub

    Private Sub Timer_working_Tick(sender As System.Object, e As System.EventArgs) Handles Timer_working.Tick
        ' working_timeout advances on every tick, even when no update is running, unlike
        ' update_timeout.
        working_timeout = working_timeout + 1
        If Start_update Then
            ' This detects the bootloader progress going backwards between ticks, not merely
            ' stalling. For example, 40 on one tick and 0 on the next triggers failure, while 40
            ' followed by 40 does not. The OldFLASHbuffIndex > 0 test keeps the very first tick,
            ' when nothing has been stored yet, from counting as a drop.
            If OldFLASHbuffIndex > 0 And ProgressBar_bootld.Value < OldFLASHbuffIndex Then
                ' Setting the text raises Soft_update_status_TextChanged straight away, while
                ' Start_update is still True, so the translated failure status appears before the
                ' flags below are cleared.
                Soft_update_status.Text = "Software updating failed!"
                Timer_working.Enabled = False
                update_ready = False
                Start_update = False
                debrick_device(False)
            End If
            ' Store this tick's progress so the next tick can compare against it.
            OldFLASHbuffIndex = ProgressBar_bootld.Value
        End If

    End Sub
#End Region

#Region "UPDATER_FUNCTIONS"

    ''' <summary>
    ''' The status text acts as a small state machine. The first block only mirrors it into
    ''' Label_Soft_Status in the chosen language, and the Start_update block performs each stage's
    ''' actions once per update. The stages rely on the external bootloader code setting the exact
    ''' English strings tested here.
    ''' </summary>
    Private Sub Soft_update_status_TextChanged(sender As System.Object, e As System.EventArgs) Handles Soft_update_status.TextChanged

        If Soft_update_status.Text = "Waiting for device!" Then
            Label_Soft_Status.Text = Translate.TranslateTextualValue("waiting_for_device", "Waiting for device!")
        End If

        If Soft_update_status.Text = "Device is ready!" Then
            Label_Soft_Status.Text = Translate.TranslateTextualValue("device_is_ready", "Device is ready!")
            PictureBox1.Hide()
            Label25.Hide()
            Button_SFT_Ok.Hide()
        End If

        If Soft_update_status.Text = "Updating software!" Then
            Label_Soft_Status.Text = Translate.TranslateTextualValue("updating_software", "Updating software!")
        End If

        If Soft_update_status.Text = "Software update complete!" Then
            Label_Soft_Status.Text = Translate.TranslateTextualValue("software_update_complete", "Software update complete!")
        End If

        If Soft_update_status.Text = "Software updating failed!" Then
            ' The key reads "software_updatin_failed" and must match the same key in
            ' CreateFieldsForInitLoad; a separate "software_updating_failed" key also exists
            ' there.
            Label_Soft_Status.Text = Translate.TranslateTextualValue("software_updatin_failed", "Software update failed!")
        End If

        If Start_update Then
            ' Because of the attached flag, the hex file is handed to boot.Hexopen_FileOk only on
            ' the first "Device is ready!" of an update, even if the status is set to that text
            ' again. The flag is cleared again only on completion.
            If Soft_update_status.Text = "Device is ready!" And Not attached Then
                attached = True
                boot.Hexopen_FileOk()
                ProgressBar_Soft_update.Value = 1
            End If

            ' ProgressBar_Soft_update uses fixed stage numbers rather than a percentage: 1 means
            ' device attached, 2 file loaded, 3 programming started and 4 complete, and it goes
            ' back to 0 on reset or failure.
            If Soft_update_status.Text = "Software update loaded successfully!" And Not file_loaded Then
                file_loaded = True
                Label_Soft_inst1.Show()
                Label_Soft_inst2.Show()
                Label_Soft_inst3.Show()
                Label_Soft_inst1.Text = Translate.TranslateTextualValue("Label_Soft_inst1.text", "Once the software update is complete click ""Ok"" and the tester" & vbCrLf & "will be Reset.")
                Label_Soft_inst2.Text = Translate.TranslateTextualValue("Label_Soft_inst2.Text", "You will then be returned to the ""Connection"" tab simply wait for the" & vbCrLf & "tester to be reconnected.")
                Label_Soft_inst3.Text = Translate.TranslateTextualValue("Label_Soft_inst3", "During the update do not power off or remove the USB cable!")
                ProgressBar_Soft_update.Value = 2
            End If

            ' This flag and file_loaded are not cleared in this method. Whether a later update can
            ' reach stages 2 and 3 again therefore depends on code that resets them elsewhere.
            If Soft_update_status.Text = "Updating software!" And Not programming Then
                programming = True
                ProgressBar_Soft_update.Value = 3
            End If

            ' Timer_working is stopped first so that the progress counters reset below cannot look
            ' like a backwards jump and trigger the failure path. The message box is modal, so the
            ' reset sequence after it runs only once the user closes it.
            If Soft_update_status.Text = "Software update complete!" And Not program_completed Then
                ProgressBar_Soft_update.Value = 4
                Timer_working.Enabled = False
                program_completed = True
                MessageBox.Show(Translate.TranslateTextualValue("message_box_update_comlp", "Software update completed!"), Translate.TranslateTextualValue("message_box_update_comlp_header", "Update status"), MessageBoxButtons.OK, MessageBoxIcon.Information)
                Button_SFT_Retry.Hide()
                Button_SFT_Cancel.Hide()
                Button_SFT_Update.Hide()
                ProgressBar_Soft_update.Value = 0
                ' Zeroing both bars and clearing attached, Start_update and update_ready returns
                ' the update state to idle before the device is reset and reconnected.
                ProgressBar_bootld.Value = 0
                attached = False
                Start_update = False
                update_ready = False
                boot.reset_device()
                Timer_update_timeout.Enabled = False
                tab_lock = 1
                ' The order matters: update checks are restarted, the device is reset, the text
                ' boxes are cleared, and then USB_Connect runs before the Connect tab is shown.
                ' The delete_sw_file_ok flag is left set for whichever code handles the finished
                ' update file.
                updates.Startup_Software_Updates()
                boot.reset_device()
                Clear_textboxes()
                USB_Connect()
                delete_sw_file_ok = True
                TabControl.SelectedTab = Connect_tab
            End If
        End If

    End Sub
#End Region

#Region "Device Not Connected"
    ''' <summary>
    ''' The waiting and disconnected states differ only in their message. Both hide the tabs and
    ''' start Timer_USB_blink, which only the connected state stops.
    ''' </summary>
    Private Sub State_tasks_device_wait()
        TextBox_USB.Text = Translate.TranslateTextualValue("waiting_for_device", "Waiting for device!")
        PictureBox_connstat.Image = My.Resources.Resources.disconnected
        PictureBox_status.BackColor = Color.Salmon
        Hide_tabs()
        Timer_USB_blink.Start()
    End Sub

    Private Sub State_tasks_device_connected()
        TextBox_USB.Text = Translate.TranslateTextualValue("device_connected", "Device Connected!")
        ' Only this state resets the text colour to black; the waiting and disconnected states
        ' leave ForeColor as it is.
        TextBox_USB.ForeColor = Color.Black
        PictureBox_connstat.Image = My.Resources.Resources.connected
        PictureBox_status.BackColor = Color.LightGreen
        Show_tabs()
        Timer_USB_blink.Stop()
    End Sub

    Private Sub State_tasks_device_disconnected()
        TextBox_USB.Text = Translate.TranslateTextualValue("device_disconnected", "Device Disconnected!")
        PictureBox_connstat.Image = My.Resources.Resources.disconnected
        PictureBox_status.BackColor = Color.Salmon
        Hide_tabs()
        Timer_USB_blink.Start()
    End Sub

#End Region

#Region "BUTTONS"
    ''' <summary>
    ''' Mirrors the reset part of the completion sequence, but resets the device only once. It also
    ''' passes both the software and the grain update file names to ftp.Delete_Update before
    ''' returning to the Connect tab.
    ''' </summary>
    Private Sub Button_SFT_Retry_Click(sender As Object, e As EventArgs) Handles Button_SFT_Retry.Click
        tab_lock = 1
        updates.Startup_Software_Updates()
        Clear_textboxes()
        boot.reset_device()
        USB_Connect()
        ftp.Delete_Update(software_update_filename)
        ftp.Delete_Update(grain_update_filename)
        TabControl.SelectedTab = Connect_tab
    End Sub
#End Region

#Region "TRANSLATE FUNCTIONS"
    ''' <summary>
    ''' Returns True after translating everything, or False if any step throws; the wait cursor is
    ''' restored on both paths. The bXML argument is not read by this code.
    ''' </summary>
    Private Function CreateFieldsForInitLoad(ByVal bXML As Boolean) As Boolean
        Try
            Dim ctlTrans As Control

            Cursor.Current = Cursors.WaitCursor

            ' GetLanguage runs before any lookup, so every translation below uses the selected
            ' language.
            Translate.GetLanguage()

            ' Selecting tab 0 makes TabControl.SelectedTab refer to the first tab when its
            ' controls are translated further down.
            TabControl.SelectTab(0)
            For Each ctlTrans In GroupBox11.Controls
                Translate.TranslateControlValue(ctlTrans)
            Next

            For Each ctlTrans In GroupBox_Diag.Controls
                Translate.TranslateControlValue(ctlTrans)
            Next

            For Each ctlTrans In GroupBox_CHK_Soft_Updates.Controls
                Translate.TranslateControlValue(ctlTrans)
            Next

            For Each ctlTrans In GroupBox_Soft_information.Controls
                Translate.TranslateControlValue(ctlTrans)
            Next

            For Each ctlTrans In GroupBox_Soft_Update.Controls
                Translate.TranslateControlValue(ctlTrans)
            Next

            For Each ctlTrans In GroupBox_Diag.Controls
                Translate.TranslateControlValue(ctlTrans)
            Next

            measdata_tab.Text = Translate.TranslateTextualValue("Meas_tab", "Measurement data")
            Software_tab.Text = Translate.TranslateTextualValue("Software_tab", "Software updates")
            Graindata_tab.Text = Translate.TranslateTextualValue("Graindata_tab", "Grain Scale Information")
            Diag_tab.Text = Translate.TranslateTextualValue("Diag_tab", "Diagnostics")

            With TabControl.SelectedTab
                ' Only the direct children of each container are passed to TranslateControlValue;
                ' a control nested inside another group box is reached only if that group box is
                ' looped over itself.
                For Each ctlTrans In .Controls
                    Translate.TranslateControlValue(ctlTrans)
                Next
            End With


            For Each ctlTrans In Software_tab.Controls
                Translate.TranslateControlValue(ctlTrans)
            Next

            For Each ctlTrans In Graindata_tab.Controls
                Translate.TranslateControlValue(ctlTrans)
            Next

            For Each ctlTrans In Diag_tab.Controls
                Translate.TranslateControlValue(ctlTrans)
            Next


            For Each ctlTrans In Me.Controls
                Translate.TranslateControlValue(ctlTrans)
            Next

            For Each ctlTrans In TabControl.Controls
                Translate.TranslateControlValue(ctlTrans)
            Next

            TabControl.SelectTab(0)


            For Each ctlTrans In GroupBox_Connect.Controls
                Translate.TranslateControlValue(ctlTrans)
            Next

            ' Grid column headers are not reached by the control loops, so each one is set
            ' explicitly by index. The indexes assume DataGridView_Grain has at least 4 columns
            ' and DataGridView_measdata at least 11; a missing column throws and the method
            ' returns False.
            DataGridView_Grain.Columns(0).HeaderText = Translate.TranslateTextualValue("DataGridView_Grain_Col0", "GRAIN")
            DataGridView_Grain.Columns(1).HeaderText = Translate.TranslateTextualValue("DataGridView_Grain_Col1", "LOW LIMIT")
            DataGridView_Grain.Columns(2).HeaderText = Translate.TranslateTextualValue("DataGridView_Grain_Col2", "HIGH LIMIT")
            DataGridView_Grain.Columns(3).HeaderText = Translate.TranslateTextualValue("DataGridView_Grain_Col3", "OFFSET")

            DataGridView_measdata.Columns(0).HeaderText = Translate.TranslateTextualValue("DataGridView_Meas_Col0", "Measurement number")
            DataGridView_measdata.Columns(1).HeaderText = Translate.TranslateTextualValue("DataGridView_Meas_Col1", "Bale Number")
            DataGridView_measdata.Columns(2).HeaderText = Translate.TranslateTextualValue("DataGridView_Meas_Col2", "Bale type")
            DataGridView_measdata.Columns(3).HeaderText = Translate.TranslateTextualValue("DataGridView_Meas_Col3", "Moisture")
            DataGridView_measdata.Columns(4).HeaderText = Translate.TranslateTextualValue("DataGridView_Meas_Col4", "User set bale temp °C")
            DataGridView_measdata.Columns(5).HeaderText = Translate.TranslateTextualValue("DataGridView_Meas_Col5", "User set bale temp °F")
            DataGridView_measdata.Columns(6).HeaderText = Translate.TranslateTextualValue("DataGridView_Meas_Col6", "Measured probe temp °C")
            DataGridView_measdata.Columns(7).HeaderText = Translate.TranslateTextualValue("DataGridView_Meas_Col7", "Measured probe temp °F")
            DataGridView_measdata.Columns(8).HeaderText = Translate.TranslateTextualValue("DataGridView_Meas_Col8", "Force value kg")
            DataGridView_measdata.Columns(9).HeaderText = Translate.TranslateTextualValue("DataGridView_Meas_Col9", "Trigger")
            DataGridView_measdata.Columns(10).HeaderText = Translate.TranslateTextualValue("DataGridView_Meas_Col10", "Meastype")

            Button_data_dload.Text = Translate.TranslateTextualValue("Button_data_dload", "Download")
            Button_meter_mem_clear.Text = Translate.TranslateTextualValue("Button_meter_mem_clear", "Clear memory")
            Button_copy_to_clipboard.Text = Translate.TranslateTextualValue("Button_copy_to_clipboard", "Copy to clipboard")
            Button_export2excel.Text = Translate.TranslateTextualValue("Button_export2excel", "Save as xls")
            Button_SaveCSV.Text = Translate.TranslateTextualValue("Button_SaveCSV", "Save as csv")

            'CONNECTION STATUS
            Translate.TranslateTextualValue("device_connected", "Device Connected!")
            Translate.TranslateTextualValue("connection_status", "CONNECTION STATUS")
            Translate.TranslateTextualValue("device_disconnected", "Device Disconnected!")
            Translate.TranslateTextualValue("device_disconnected", "Device Disconnected!")
            Translate.TranslateTextualValue("waiting_for_device", "Waiting for device!")

            Translate.TranslateTextualValue("grain_scale_update_warning", "GRAIN SCALE UPDATE WARNING")
            Translate.TranslateTextualValue("ready", "Ready!")
            Translate.TranslateTextualValue("no_new_scales_are_available", "No new grain scales are available!")
            Translate.TranslateTextualValue("new_software_is_available", "New Software is available!")
            Translate.TranslateTextualValue("new_software_is_available_update", "New Software is available do you want to update?")

            Translate.TranslateTextualValue("software_updates", "SOFTWARE UPDATES")
            Translate.TranslateTextualValue("no_new_software_is_available_update", "No new Software is available!")
            Translate.TranslateTextualValue("problem1", "There was a problem updating the software. Make sure next time" & vbCrLf & "you hold down the the ""UP"" button before clicking ""Update"".")
            Translate.TranslateTextualValue("problem2", "Click ""Ok"" to be returned to the ""Connect"" tab. Reconnect the" & vbCrLf & "tester and try the software update again.")
            Translate.TranslateTextualValue("software_updating_failed", "Software updating failed!")
            Translate.TranslateTextualValue("software_updatin_failed", "Software update failed!")
            Translate.TranslateTextualValue("problem3", "There was a problem updating the software. Make sure next time" & vbCrLf & "you hold down the the ""UP"" button before clicking ""Update"".")
            Translate.TranslateTextualValue("problem4", "Click ""Retry"" to be returned to the ""Connect"" tab. Reconnect the" & vbCrLf & "tester and try the software update again.")
            Translate.TranslateTextualValue("device_is_ready", "Device is ready!") 'Device is ready!
            Translate.TranslateTextualValue("software_update_loaded", "Software update loaded successfully!")
            Translate.TranslateTextualValue("Label_Soft_inst1", "Once the software update is complete click ""Ok"" and the tester" & vbCrLf & "will be Reset.")
            Translate.TranslateTextualValue("Label_Soft_inst2.Text", "You will then be returned to the ""Connection"" tab simply wait for the" & vbCrLf & "tester to be reconnected.")
            Translate.TranslateTextualValue("Label_Soft_inst3", "During the update do not power off or remove the USB cable!")
            Translate.TranslateTextualValue("updating_software", "Updating software!")
            Translate.TranslateTextualValue("software_update_complete", "Software update complete!")
            Translate.TranslateTextualValue("update_complete", "Update complete click ""OK"" to reset the tester." & vbCrLf & "Be sure to release the ""UP"" Button")
            Translate.TranslateTextualValue("updating", "Updating!")


            Label38.Text = Translate.TranslateTextualValue("Label38", "Latest Version")

            ' The keys between these two SetForm calls are issued under "updates.vb". The setting
            ' is restored to "main.vb" before StopIntialFieldSave, so later lookups in this form
            ' use the main form setting.
            Translate.SetForm("updates.vb")

            Translate.TranslateTextualValue("checking", "Press and hold down the ""UP"" button on the tester then" & vbCrLf & "click ""Update"". Once the update starts the ""UP"" button" & vbCrLf & "can be released.")
            Translate.TranslateTextualValue("update_failed", "Update failed!")
            Translate.TranslateTextualValue("update_failed2", " Update failed click ""Update"" to try again.")
            Translate.TranslateTextualValue("update_complete", "Update complete!")
            Translate.TranslateTextualValue("update_complete_ok", "Update complete click ""OK"" to reset the tester.")

            Translate.SetForm("main.vb")

            Translate.StopIntialFieldSave()

        Catch ex As Exception
            Cursor.Current = Cursors.Default
            ' Err.Description carries the message of the exception just caught, and the suffix
            ' names the routine in the dialog.
            MsgBox(Err.Description & " in TranslateFields()", MsgBoxStyle.OkOnly)
            Return False
        End Try

        Cursor.Current = Cursors.Default
        Return True

    End Function

    ''' <summary>
    ''' Lists the files directly in path (no subfolders) whose lower-cased extension exactly equals
    ''' searchpattern, so the pattern must include the dot and be lower case. For example, "A.HEX"
    ''' matches ".hex" but not "hex". When nothing matches, the result is the one-element array
    ''' {"0"}.
    ''' </summary>
    Private Function dirSearch(path As String, Optional searchpattern As String = ".exe") As String()
        Dim dirs As New IO.DirectoryInfo(path)
        Dim result() As String = {"0"}
        Dim counter As Integer = 0

        For Each file As IO.FileInfo In dirs.GetFiles()
            If IO.Path.GetExtension(file.FullName).ToLower = searchpattern Then
                ' Resizing to counter + 1 lets the first match overwrite the "0" placeholder at
                ' index 0 instead of appending after it.
                Array.Resize(result, counter + 1)
                result(counter) = file.FullName
                counter += 1
            End If
        Next

        dirSearch = result
    End Function

    ''' <summary>
    ''' NewestFile ends up as the most recently written .hex file in the startup folder. The loop
    ''' keeps each file whose write time is strictly later than the best so far, so on a tie the
    ''' first file seen is kept. With two or more files, all but that one are passed to
    ''' ftp.Delete_Update, and delete_all passes every file. Example: a.hex written earlier and
    ''' b.hex later returns b.hex and deletes a.hex.
    ''' </summary>
    Private Function CheckForHex(ByVal delete_all As Boolean) As String
        Dim files() As String
        Dim ThisTime As DateTime
        ' Baseline time, so that the first file with a later write time becomes the first
        ' candidate.
        Dim NewestTime As DateTime = #1/1/1979#
        Dim NewestFile As String = "0"

        files = dirSearch(Application.StartupPath, ".hex")

        ' With exactly one entry and delete_all False, the newest-file search is skipped. That
        ' entry is returned as is, which is the "0" placeholder from dirSearch when the startup
        ' folder holds no .hex file.
        If files.Length > 1 Or delete_all Then
            For Each File In files

                ThisTime = System.IO.File.GetLastWriteTime(File)
                If DateTime.Compare(ThisTime, NewestTime) > 0 Then
                    NewestTime = ThisTime
                    NewestFile = File
                End If
            Next
            For Each File In files
                ' Because of the Or, delete_all sends the newest file to ftp.Delete_Update as
                ' well, yet its path is still returned as the result.
                If File <> NewestFile Or delete_all Then
                    ftp.Delete_Update(File)
                End If
            Next
        Else
            NewestFile = files(0)
        End If

        CheckForHex = NewestFile
    End Function

#End Region


End Class
