' Localises the main form and drives its language picker, and also holds the meter's measurement
' download, its memory erase and a button sequence that resets and reconnects the meter. GetFiles
' lists the XML files under LanguageFiles into m_strLanguageList. LoadCombo turns each file name
' into a language name for ComboBox1, and the owner-draw handlers paint each entry with an icon
' from ImageList1. Picking a different language stores it through clsTranslate and calls
' TranslateFields, which rewrites the captions from Translate lookups that each pass a key and
' English default text. The meter routines write 64-byte reports through ahid, then pump messages
' until its reply flag is set or five seconds pass.
Option Explicit On
Option Infer Off

Imports System.IO

Partial Public Class Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True when every lookup and assignment ran. Any exception shows a message box with
    ''' the error text and returns False, and captions set before the failure keep their new text.
    ''' </summary>
    Private Function TranslateFields() As Boolean

        Dim ctl As Control

        Try

            Cursor.Current = Cursors.WaitCursor
            ' Called before any lookup; its return value is not used here.
            Translate.GetLanguage()

            measdata_tab.Text = Translate.TranslateTextualValue("Meas_tab", "Measurement data")
            Software_tab.Text = Translate.TranslateTextualValue("Software_tab", "Software updates")
            Graindata_tab.Text = Translate.TranslateTextualValue("Graindata_tab", "Grain Scale Information")
            Diag_tab.Text = Translate.TranslateTextualValue("Diag_tab", "Diagnostics")

            TextBox_grain_latest.Text = Translate.TranslateTextualValue("TextBox_grain_latest", "Latest version")


            ' Columns are addressed by position, so the grid must have at least eleven columns in
            ' this order; a missing index throws and lands in the Catch.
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

            ' Tab 0 is selected so that SelectedTab is that page. Each loop below covers only the
            ' direct children of one container, which is why the group boxes inside the pages get
            ' their own loops.
            Me.TabControl.SelectTab(0)
            Dim tab As TabPage = Me.TabControl.SelectedTab

            For Each ctl In tab.Controls
                Translate.TranslateControlValue(ctl)
            Next ctl

            For Each ctl In Software_tab.Controls
                Translate.TranslateControlValue(ctl)
            Next ctl

            For Each ctl In Graindata_tab.Controls
                Translate.TranslateControlValue(ctl)
            Next ctl

            For Each ctl In Diag_tab.Controls
                Translate.TranslateControlValue(ctl)
            Next ctl

            ' Me.Controls covers the form's top-level controls and TabControl.Controls the tab
            ' pages themselves, so page captions also pass through TranslateControlValue after the
            ' explicit assignments above.
            For Each ctl In Me.Controls
                Translate.TranslateControlValue(ctl)
            Next ctl

            For Each ctl In TabControl.Controls
                Translate.TranslateControlValue(ctl)
            Next ctl


            Me.TabControl.SelectTab(0)
            For Each ctl In GroupBox_Connect.Controls
                Translate.TranslateControlValue(ctl)
            Next ctl

            For Each ctl In GroupBox11.Controls
                Translate.TranslateControlValue(ctl)
            Next ctl

            For Each ctl In GroupBox_Diag.Controls
                Translate.TranslateControlValue(ctl)
            Next ctl

            For Each ctl In GroupBox_CHK_Soft_Updates.Controls
                Translate.TranslateControlValue(ctl)
            Next ctl

            For Each ctl In GroupBox_Soft_information.Controls
                Translate.TranslateControlValue(ctl)
            Next ctl

            For Each ctl In GroupBox_Soft_Update.Controls
                Translate.TranslateControlValue(ctl)
            Next ctl

            For Each ctl In GroupBox_Diag.Controls
                Translate.TranslateControlValue(ctl)
            Next ctl

            ' Translate values that are not from a control
            Translate.TranslateTextualValue("device_connected", "Device Connected!")
            Translate.TranslateTextualValue("connection_status", "CONNECTION STATUS")
            Translate.TranslateTextualValue("device_disconnected", "Device Disconnected!")
            Translate.TranslateTextualValue("device_disconnected", "Device Disconnected!")
            Translate.TranslateTextualValue("waiting_for_device", "Waiting for device!")
            Translate.TranslateTextualValue("ready", "Ready!")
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
            Translate.TranslateTextualValue("device_is_ready", "Device is ready!")
            Translate.TranslateTextualValue("software_update_loaded", "Software update loaded successfully!")
            Translate.TranslateTextualValue("Label_Soft_inst2.Text", "You will then be returned to the ""Connection"" tab simply wait for the" & vbCrLf & "tester to be reconnected.")
            Translate.TranslateTextualValue("Label_Soft_inst3", "During the update do not power off or remove the USB cable!")
            Translate.TranslateTextualValue("updating_software", "Updating software!")
            Translate.TranslateTextualValue("software_update_complete", "Software update complete!")
            Translate.TranslateTextualValue("update_complete", "Update complete click ""OK"" to reset the tester." & vbCrLf & "Be sure to release the ""UP"" Button")
            Translate.TranslateTextualValue("updating", "Updating!")

            ' The keys here do not follow the control names (Label_grscalever reads key Label30),
            ' so renaming a control leaves its lookup unchanged.
            GroupBox_minfo.Text = Translate.TranslateTextualValue("Label_minfo", "Software version")
            Label_grscalever.Text = Translate.TranslateTextualValue("Label30", "Grain scale version")
            Label_date.Text = Translate.TranslateTextualValue("Label15", "Date")
            Label_swrev.Text = Translate.TranslateTextualValue("Label94", "Software version")
            Label_hwid.Text = Translate.TranslateTextualValue("Label_hwid", "HWID")
            Label_serial.Text = Translate.TranslateTextualValue("Label7", "Serial Number")


            ' The title is the translated text plus a fixed version part, e.g. with revision.Major
            ' equal to 3 it ends in " 1.0 r3".
            Me.Text = Translate.TranslateTextualValue("version", "Software and Diagnostics Version") & " 1.0 r" & revision.Major

            DataGridView_Grain.Columns(0).HeaderText = Translate.TranslateTextualValue("DataGridView_Grain_Col0", "GRAIN")
            DataGridView_Grain.Columns(1).HeaderText = Translate.TranslateTextualValue("DataGridView_Grain_Col1", "LOW LIMIT")
            DataGridView_Grain.Columns(2).HeaderText = Translate.TranslateTextualValue("DataGridView_Grain_Col2", "HIGH LIMIT")
            DataGridView_Grain.Columns(3).HeaderText = Translate.TranslateTextualValue("DataGridView_Grain_Col3", "OFFSET")

            ' Reruns the routine for the current device state (1, 2 or 3) after the captions
            ' change; any other value skips this step.
            Select Case m_nDeviceState

                Case 1
                    State_tasks_device_wait()
                Case 2
                    State_tasks_device_connected()
                Case 3
                    State_tasks_device_disconnected()
            End Select

        Catch ex As Exception
            Cursor.Current = Cursors.Default
            MsgBox(Err.Description & " in TranslateFields()")
            Return False
        End Try

        ' The cursor is restored on both the success path and the error path.
        Cursor.Current = Cursors.Default
        Return True
    End Function

    ''' <summary>
    ''' Builds the language table from the *.xml files in the LanguageFiles folder under the
    ''' process's current directory. Names go first into cmbLanguagesForSorting, then are copied in
    ''' that combo's order into column 0 of m_strLanguageList from row 1, because m_nTotalLanguages
    ''' is incremented before each store. Neither the combo nor the counter is reset here, so a
    ''' second call appends the same files again. A missing folder, or more files than the table
    ''' holds, raises an exception that is shown in a message box.
    ''' </summary>
    Private Sub GetFiles()
        Dim sFileName As String
        Dim sCurrentPath As String
        Dim di As System.IO.DirectoryInfo
        Dim fiArr As System.IO.FileInfo()
        Dim fri As System.IO.FileInfo
        Dim nIndex As Integer

        sCurrentPath = System.IO.Directory.GetCurrentDirectory()
        m_strMyWorkingPath = sCurrentPath & "\LanguageFiles"

        Try
            di = New DirectoryInfo(m_strMyWorkingPath)
            fiArr = di.GetFiles("*.xml")
            For Each fri In fiArr
                sFileName = fri.Name
                cmbLanguagesForSorting.Items.Add(sFileName)
            Next

            For nIndex = 0 To cmbLanguagesForSorting.Items.Count - 1
                sFileName = cmbLanguagesForSorting.Items(nIndex).ToString
                m_nTotalLanguages += 1
                m_strLanguageList(m_nTotalLanguages, 0) = sFileName
            Next nIndex

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Reads rows 1 through m_nTotalLanguages, takes the part of each file name before the first
    ''' dot as the language (English.xml gives English), stores it in column 1 and adds it to
    ''' ComboBox1. Rows whose name yields an empty string are skipped. It depends on GetFiles having
    ''' filled the count and rows first.
    ''' </summary>
    Private Sub LoadCombo()
        Dim nIndex As Integer
        Dim sLanguage As String
        Dim astrLanguages() As String
        Dim sSelectLanguage As String

        Try

            sSelectLanguage = Translate.GetLanguage()
            ReDim astrLanguages(m_nTotalLanguages - 1)

            For nIndex = 1 To m_nTotalLanguages
                sLanguage = Trim(Extract(m_strLanguageList(nIndex, 0), ".", 1))
                If sLanguage <> "" Then
                    m_strLanguageList(nIndex, 1) = sLanguage
                    ComboBox1.Items.Add(sLanguage)
                    ' Only an exact, case-sensitive match shows the current language as the combo
                    ' text.
                    If sLanguage = sSelectLanguage Then
                        ComboBox1.Text = sSelectLanguage
                    End If
                End If
            Next nIndex

        Catch ex As Exception
            MsgBox(ex.Message & " in LoadCombo()")
        End Try
    End Sub

    Private Sub ComboBox1_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs)
    End Sub

    ''' <summary>
    ''' Sizes every combo entry to one ImageList1 image, so item height and width follow the icon
    ''' size rather than the font.
    ''' </summary>
    Private Sub ComboBox1_MeasureItem(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MeasureItemEventArgs)
        Try
            e.ItemHeight = ImageList1.ImageSize.Height
            e.ItemWidth = ImageList1.ImageSize.Width
        Catch ex As Exception
            MsgBox(ex.Message & " in ComboBox1_MeasureItem()")
        End Try
    End Sub

    ''' <summary>
    ''' Returns the nPos-th field of strData, counting from 1. Mid$ reads one character at a time,
    ''' so only a single-character strDelim can ever match. Tracing Extract("a.b.c", ".", 2): bGood
    ''' starts False, the first dot makes nItem 2 and turns it on, b is collected, and the second
    ''' dot makes nItem 3 and ends the loop with "b". An nPos of 0 or past the last field returns
    ''' "", and an empty strData runs the loop once and returns "".
    ''' </summary>
    Function Extract(ByVal strData As String, ByVal strDelim As String, ByVal nPos As Integer) As String
        Dim nItem As Double
        Dim nLen As Double
        Dim nIndex As Double
        Dim sChar As String
        Dim bExit As Boolean
        Dim bGood As Boolean

        nItem = 1
        Extract = ""
        bExit = False
        bGood = False
        ' Field 1 starts at the first character, before any delimiter has been seen.
        If nPos = 1 Then bGood = True
        nLen = Len(strData)
        nIndex = 1

        While Not bExit
            sChar = Mid$(strData, CInt(nIndex), 1)
            If sChar = strDelim Then
                nItem += 1
                If nItem = nPos Then
                    bGood = True
                Else
                    If bGood Then bExit = True
                    bGood = False
                End If
            Else
                If bGood Then Extract = Extract & sChar
            End If
            nIndex += 1
            ' Stops after the last character. nIndex is a Double but only ever holds whole
            ' numbers, so the CInt above is exact.
            If nIndex >= nLen + 1 Then bExit = True
        End While
        Return Extract

    End Function

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim sLanguage As String
        Dim sSelectedLanguage As String
        Dim LanguageObj As clsTranslate

        LanguageObj = New clsTranslate("NoForm")
        m_bLanguageChanged = False

        Try
            sLanguage = LanguageObj.GetLanguage

            sSelectedLanguage = Trim(CStr(ComboBox1.SelectedItem))
            If LCase(sLanguage) <> LCase(sSelectedLanguage) Then
                LanguageObj.SetLanguage(sSelectedLanguage)
                m_bLanguageChanged = True
                TranslateFields()
            End If
        Catch excThrown As Exception
            MsgBox(excThrown.Message)
        End Try
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim sLanguage As String
        Dim sSelectedLanguage As String
        Dim LanguageObj As clsTranslate

        LanguageObj = New clsTranslate("NoForm")
        m_bLanguageChanged = False

        Try
            sLanguage = LanguageObj.GetLanguage

            sSelectedLanguage = Trim(CStr(ComboBox1.SelectedItem))
            If LCase(sLanguage) <> LCase(sSelectedLanguage) Then
                LanguageObj.SetLanguage(sSelectedLanguage)
                m_bLanguageChanged = True
                TranslateFields()
            End If

        Catch excThrown As Exception
            MsgBox(excThrown.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the stored language through a fresh clsTranslate and compares it case-insensitively
    ''' with the chosen item. Only on a difference does it store the choice, set m_bLanguageChanged
    ''' and retranslate the form. With no selected item Trim yields an empty string, which differs
    ''' from any non-empty stored language.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged_3(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        Dim sLanguage As String
        Dim sSelectedLanguage As String
        Dim LanguageObj As clsTranslate

        LanguageObj = New clsTranslate("NoForm")
        ' Reset on every change, so the flag reports only whether this last selection switched the
        ' language.
        m_bLanguageChanged = False

        Try
            sLanguage = LanguageObj.GetLanguage

            sSelectedLanguage = Trim(CStr(ComboBox1.SelectedItem))
            If LCase(sLanguage) <> LCase(sSelectedLanguage) Then
                LanguageObj.SetLanguage(sSelectedLanguage)
                m_bLanguageChanged = True
                TranslateFields()
            End If

        Catch excThrown As Exception
            MsgBox(excThrown.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Paints combo item e.Index from row e.Index + 1 of m_strLanguageList: column 1 gives the
    ''' name, and column 3 gives an ImageList1 index stored as text that CInt converts. This pairing
    ''' holds only while every table row produced a combo item in LoadCombo. An index of -1 means
    ''' there is no item to paint.
    ''' </summary>
    Private Sub ComboBox1_DrawItem_1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles ComboBox1.DrawItem
        Dim strName As String
        Dim strIndex As String

        Try
            If e.Index = -1 Then Exit Sub

            strName = "  " & m_strLanguageList(e.Index + 1, 1)
            strIndex = m_strLanguageList(e.Index + 1, 3)
            e.Graphics.DrawImage(ImageList1.Images(CInt(strIndex)), e.Bounds.Left, e.Bounds.Top)

            Dim iconWidth As Integer
            Dim rectWidth As Integer

            iconWidth = 12
            rectWidth = 100
            ' Text starts 12 pixels right of the item's left edge, after the two-space prefix, and
            ' is clipped to a 100 by 12 box.
            e.Graphics.DrawString(strName, Me.Font, Brushes.Black, New System.Drawing.RectangleF(e.Bounds.X + iconWidth, e.Bounds.Y, rectWidth, iconWidth))
            e.DrawFocusRectangle()

        Catch ex As Exception
            MsgBox(ex.Message & " in ComboBox1_DrawItem()")
        End Try
    End Sub

    Private Sub TextBox_sysbat_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub TextBox_hwid_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_hwid.TextChanged

    End Sub

    Private Sub Label_hwid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label_hwid.Click

    End Sub

    Private Sub GroupBox_minfo_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox_minfo.Enter

    End Sub

    Private Sub DataGridView_Grain_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView_Grain.CellContentClick

    End Sub

    Private Sub Label_Soft_inst3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label_Soft_inst3.Click

    End Sub

    Private Sub ProgressBar_swchk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProgressBar_swchk.Click

    End Sub

    ''' <summary>
    ''' Walks the user through a reset with the meter's up button held. The first message box is
    ''' modal, so the disable, reset and disconnect run only after the user confirms the button is
    ''' pressed. Timer_Software_Check, enabled just before, can still tick while the box is open
    ''' because Windows Forms timers run on the dialog's message loop. After the second box confirms
    ''' release, the device is reset and reconnected, tab_lock becomes 1 and diagnostics resume.
    ''' </summary>
    Private Sub Button20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ahid.skip_connect_tab = True

        ahid.Processor_hwid = ""
        ahid.ftp_timeout = 0
        Timer_Software_Check.Enabled = True

        Using New Centered_MessageBox(Me)
            MessageBox.Show(Translate.TranslateTextualValue("old_meter", "Press up button on meter to continue and keep button pressed"), Translate.TranslateTextualValue("note", "note"), MessageBoxButtons.OK)
        End Using
        UsbDevice.disable_diag()
        UsbDevice.reset_tester()
        USB_Disconnect()
        ahid.Connected = False
        ahid.Reboot = False
        Timer_Software_Check.Enabled = False

        Using New Centered_MessageBox(Me)
            MessageBox.Show(Me, Translate.TranslateTextualValue("old_meter_release", "Release up button now"), Translate.TranslateTextualValue("note", "note"), MessageBoxButtons.OK)
        End Using

        boot.reset_device()
        USB_Connect()
        ahid.Processor_hwid = ""
        ahid.tab_lock = 1
        ahid.skip_connect_tab = False
        UsbDevice.enable_diag()
    End Sub

    Private Sub TextBox21_TextChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub Label7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Label_open_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Label_relay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub DataGridView_measdata_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView_measdata.CellContentClick

    End Sub

    ''' <summary>
    ''' Clears the grid and, with diagnostics paused, requests measurements one index at a time
    ''' until the loop below ends. It then sorts rows by column 0, highest first, and resumes
    ''' diagnostics.
    ''' </summary>
    Private Sub Button_data_dload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_data_dload.Click
        Dim nbytes As UInt32
        Dim usiMeasureIndex As UInt32

        ProgressBar_measdata.Value = 0
        UsbDevice.disable_diag()
        measdatastatus_label.Text = Translate.TranslateTextualValue("measurements_loading_status", "Loading measurements. Do not disconnect meter.")
        Me.DataGridView_measdata.Rows.Clear()

        usiMeasureIndex = 0
        nbytes = 0

        DlMeasurements = 0

        ' This method resets DlMeasurements to 0 but never increments it. The loop ends when that
        ' public field reaches the meter's count, or when a request gets no reply, while
        ' usiMeasureIndex advances once per request.
        While DlMeasurements < ahid.number_of_measurements_in_memory  'download all measurements. No filtering needed as read all measurements 
            ' Cleared before each write so that only a reply to this request can end the wait
            ' below.
            ahid.exteedata_received = False
            ' Bytes 0 and 1 carry the index as 16 bits, high byte first: index 300 (&H012C) gives
            ' &H01 then &H2C. Byte 35 holds the request code, and bits of the index above 16 are
            ' masked off.
            ahid.BufferOut(0) = CByte((usiMeasureIndex And &HFF00) >> 8)
            ahid.BufferOut(1) = CByte(usiMeasureIndex And &HFF)
            ahid.BufferOut(35) = &H13
            ' The write result is not checked, so the wait below is what ends the loop when
            ' nothing comes back.
            If ahid.AHid_Write(ahid.IntfTrans, ahid.BufferOut, 64, nbytes) <> 0 Then 'We have write access

            End If
            ProgressBar_measdata.Value = CInt(usiMeasureIndex)
            ' This pumps messages until the reply flag is set. As in the memory clear, it gives up
            ' after 5 seconds, and a reply that never arrives ends the download.
            Dim t1 As DateTime = Now
            While ahid.exteedata_received = False
                Application.DoEvents()
                If DateDiff("s", t1, Now) > 5 Then
                    Exit While
                End If
            End While
            If ahid.exteedata_received = False Then Exit While
            usiMeasureIndex += 1
        End While

        measdatastatus_label.Text = ""
        ProgressBar_measdata.Value = 0

        DataGridView_measdata.Sort(DataGridView_measdata.Columns(0), System.ComponentModel.ListSortDirection.Descending)
        UsbDevice.enable_diag()
    End Sub

    ''' <summary>
    ''' Asks for confirmation, sends code &amp;H12 in byte 35 and waits for the meter's reply. Bytes
    ''' 0 and 1 of BufferOut are not set here, so they still hold whatever the last request left.
    ''' </summary>
    Private Sub Button_meter_mem_clear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_meter_mem_clear.Click
        Dim nbytes As UInt32
        Dim response As MsgBoxResult

        response = MsgBox(Translate.TranslateTextualValue("memory_erase_confirm", "Clear whole measurement memory?"), MsgBoxStyle.YesNo, Translate.TranslateTextualValue("memory_erase_header", "Confirm"))
        If response = MsgBoxResult.Yes Then
            ' Cleared before the write so that a flag left set by an earlier request cannot end
            ' the wait at once.
            ahid.exteedata_received = False
            measdatastatus_label.Text = Translate.TranslateTextualValue("memory_erase_status", "Erasing meter memory. Do not disconnect meter.")
            ProgressBar_measdata.Value = 100
            ahid.BufferOut(35) = &H12
            If ahid.AHid_Write(ahid.IntfTrans, ahid.BufferOut, 64, nbytes) <> 0 Then 'We have write access

            End If
            ProgressBar_measdata.Value = 300

            Dim t1 As DateTime = Now
            ' Like the download, this wait gives up once DateDiff reports more than 5 whole
            ' seconds since the write.
            While ahid.exteedata_received = False
                Application.DoEvents()
                If DateDiff("s", t1, Now) > 5 Then
                    Exit While
                End If
            End While
            ProgressBar_measdata.Value = 0
            measdatastatus_label.Text = ""
            ' The count is zeroed only when the meter confirmed the erase. After that, a download
            ' sends no requests until the count is set again.
            If ahid.exteedata_received Then ahid.number_of_measurements_in_memory = "0"
        End If
    End Sub
    Private Sub measdata_tab_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles measdata_tab.Click

    End Sub
    ''' <summary>
    ''' Selects every cell, then puts the grid's Unicode text form of the selection on the
    ''' clipboard, with cells separated by tabs and rows by line breaks. The selection stays on all
    ''' cells afterwards, and the function returns 0 because it assigns no result.
    ''' </summary>
    Public Function copyAlltoClipboard() As Integer
        ' function will copy all cells in DataGridView_measdata to the clipboard

        DataGridView_measdata.SelectAll()
        Clipboard.SetText(TryCast(DataGridView_measdata.GetClipboardContent().GetData(DataFormats.UnicodeText), String), TextDataFormat.UnicodeText)

    End Function
End Class
