''' <summary>
''' Prepares the software-update screen, asks the scale to erase its package, and splits an address
''' into two bytes. The erase request uses the shared BufferOut and the completed flag, and switches
''' diagnostics off and back on around the exchange.
''' </summary>
Module updates

    Dim Translate As New clsTranslate("updates.vb")

    Public Sub Startup_Software_Updates()

        ' Only the update-check controls stay visible, and every update flag is cleared so a new
        ' run starts from nothing.
        tab_lock = 1
        Main.Button_CHK_Soft.Enabled = True
        Main.GroupBox_CHK_Soft_Updates.Show()
        Main.Label_Soft_Error1.Hide()
        Main.GroupBox_Soft_information.Hide()
        Main.Label_Soft_update.Hide()
        Main.Button_Soft_Yes.Hide()
        Main.Button_Soft_No.Hide()
        Main.Button_Soft_Ok.Hide()
        Main.GroupBox_Soft_Update.Hide()
        Main.Button_SFT_Update.Show()
        Main.Button_SFT_Cancel.Show()
        Main.Button_SFT_Ok.Hide()
        Main.Button_SFT_Retry.Hide()
        Main.ProgressBar_Soft_update.Value = 0
        Main.Label_Soft_inst1.Show()
        Main.Label_Soft_inst2.Hide()
        Main.Label_Soft_inst3.Hide()
        Main.Label_Soft_Status.Text = ""
        attached = False
        file_loaded = False
        programming = False
        program_completed = False
        Start_update = False
    End Sub


    Sub Erase_scale_package()
        Dim answer_byte As UInteger
        disable_diag()

        ' Cleared before the write so the wait below ends only once other code sets it again.
        completed = False
        BufferOut(35) = &H6
        ahid.AHid_Write(IntfTrans, BufferOut, 64, answer_byte)
        While Not completed
            Application.DoEvents()
        End While
        enable_diag()
    End Sub


    Public Function address_convert(ByVal number As Long, ByRef addresshigh As Byte, ByRef addresslow As Byte) As Boolean
        Dim addressstring As String

        ' Example: 300 gives "12C", which is padded to "012C", so addresshigh = &H01 and
        ' addresslow = &H2C (44); 0 gives "0000" and two zero bytes.
        addressstring = Hex(number)

        If Len(addressstring) = 1 Then
            addressstring = "000" & addressstring
        End If

        If Len(addressstring) = 2 Then
            addressstring = "00" & addressstring
        End If

        If Len(addressstring) = 3 Then
            addressstring = "0" & addressstring
        End If

        addresshigh = Val("&h" & Mid(addressstring, 1, 2))
        addresslow = Val("&h" & Mid(addressstring, 3, 2))
        Return True

    End Function

End Module
