Module UsbDevice

    Friend WithEvents Timer_usb_tout As New System.Windows.Forms.Timer

    Public Sub InitializeComponent()
        '
        'Timer_usb_tout
        '
        Timer_usb_tout.Interval = 1000
        Timer_usb_tout.Enabled = False

    End Sub

    ''' <summary>
    ''' With Interval 1000 each tick adds about one second, so the wait loops' limit of 3 gives
    ''' roughly three seconds per try.
    ''' </summary>
    Private Sub Timer_usb_tout_tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer_usb_tout.Tick
        'should be reset in RX, if not as soon as the timer is activated an error will be triggered
        usb_timeout += 1
    End Sub

    ''' <summary>
    ''' The command goes in byte 35 of the shared 64 byte BufferOut. The second packet sets byte 32
    ''' to 0, and later packets carry that value until something sets it again.
    ''' </summary>
    Public Sub enable_diag()
        Dim answer_byte As UInteger
        BufferOut(35) = &HB      'enable diagnostics
        ahid.AHid_Write(IntfTrans, BufferOut, 64, answer_byte)
        BufferOut(35) = &H8      'disable testing green button 
        BufferOut(32) = &H0
        ahid.AHid_Write(IntfTrans, BufferOut, 64, answer_byte)
    End Sub

    Public Sub disable_diag()
        Dim answer_byte As UInteger
        BufferOut(35) = &H8                                         'disable testing green button 
        BufferOut(32) = &H1
        ahid.AHid_Write(IntfTrans, BufferOut, 64, answer_byte)
    End Sub

    Public Sub get_info()
        Dim answer_byte As UInteger
        disable_diag()
        Timer_usb_tout.Enabled = True
        completed = False
        ' The request is resent whenever a wait ends without a reply. usb_timeout is cleared after
        ' each send, so each try gets about three ticks.
        While Not completed
            BufferOut(35) = &H7                                     'device firmware and MCU code request
            ahid.AHid_Write(IntfTrans, BufferOut, 64, answer_byte)
            usb_timeout = 0
            While completed = False And usb_timeout < 3 And UsbCommTout = False And ExitThread = False
                Application.DoEvents()
            End While
        End While
        completed = False
        ' This request is resent the same way, usb_timeout cleared after each send.
        While Not completed
            BufferOut(35) = &HD                                     'ask for grain table index   d
            ahid.AHid_Write(IntfTrans, BufferOut, 64, answer_byte)
            usb_timeout = 0
            While completed = False And usb_timeout < 3 And UsbCommTout = False And ExitThread = False
                Application.DoEvents()
            End While
        End While
        If usb_timeout >= 3 Then UsbCommTout = True     'the waiting loops end on a timeout, so the timeout flag is set here
        completed = False
        BufferOut(35) = &H10                                        'found package 10, mod-UI-bussy
        ahid.AHid_Write(IntfTrans, BufferOut, 64, answer_byte)
        enable_diag()
        Timer_usb_tout.Enabled = False
    End Sub

    Public Sub get_grains()
        Dim answer_byte As UInteger
        disable_diag()
        Timer_usb_tout.Enabled = True
        completed = False
        BufferOut(35) = &H3                                         'ask for total number of grains
        ahid.AHid_Write(IntfTrans, BufferOut, 64, answer_byte)
        usb_timeout = 0
        While completed = False And usb_timeout < 3 And UsbCommTout = False And ExitThread = False
            Application.DoEvents()
        End While
        ' The grid is sorted by its third column even when the wait ended on a timeout.
        Main.DataGridView_Grain.Sort(Main.DataGridView_Grain.Columns(2), System.ComponentModel.ListSortDirection.Ascending)
        enable_diag()
        Timer_usb_tout.Enabled = False
    End Sub

    Public Sub buzzer()
        Dim answer_byte As UInteger
        BufferOut(35) = &HA                     'buzzer short one beep
        ahid.AHid_Write(IntfTrans, BufferOut, 64, answer_byte)
    End Sub

    ''' <summary>
    ''' Compares bytes 0 to 35, the command byte included; the rest of the 64 byte packets is not
    ''' checked.
    ''' </summary>
    Public Function buffer_check() As Boolean
        Dim count As Integer
        'make sure the last send package was received properly
        For count = 0 To 35
            If BufferIn(count) <> BufferOut(count) Then Return False
        Next
        Return True
    End Function

    Public Sub reset_package()
        Dim answer_byte As UInteger
        BufferOut(35) = &HE                                         'reset the scale
        ahid.AHid_Write(IntfTrans, BufferOut, 64, answer_byte)
    End Sub

    Public Sub reset_package_fixed()
        Dim answer_byte As UInteger
        BufferOut(35) = &HF                                         'reset executed without disabling diags
        ahid.AHid_Write(IntfTrans, BufferOut, 64, answer_byte)
    End Sub

    Public Sub reset_tester()
        Dim answer_byte As UInteger
        BufferOut(35) = &H9                                         'reset the Tester
        ahid.AHid_Write(IntfTrans, BufferOut, 64, answer_byte)
    End Sub

End Module
