''' <summary>
''' The software check against the update server (the ftp module) and the update through the
''' meter's bootloader (BootloaderForm), on the Software tab.
''' </summary>
<Trait("Start", "Plugged")>
Public Class UpdateTests

    ''' <summary>
    ''' The hex file a successful check leaves in the program's folder; the update removes it again,
    ''' which the tests wait for.
    ''' </summary>
    Private ReadOnly Downloaded As String = Path.Combine(Folder, "260_8.hex")

    ''' <summary>
    ''' xUnit builds a new instance for each test, but Start returns at once after its first call,
    ''' so every test here shares the one running program and meter.
    ''' </summary>
    Public Sub New()
        Start()
    End Sub

    ''' <summary>
    ''' "Check for Software Updates" with the update server holding files (none: no server).
    ''' </summary>
    Friend Shared Sub Check(ParamArray serverFiles() As String)
        ' No files means no server, so the check meets a closed port. A name such as
        ' "260_8.hex=260_7.hex" serves the stubbed 260_8.hex under the name 260_7.hex.
        Dim server As Process = If(serverFiles.Length = 0, Nothing, StartUpdateServer(ServerFolder(serverFiles)))
        Try
            Run(Sub()
                    App().TabControl.SelectedTab = App().Software_tab
                    App().Button_CHK_Soft.PerformClick()
                End Sub)
        Finally
            ' The server is killed only once the click handler has returned on the UI thread, and
            ' in Finally, so a failure doesn't leave the port held for the next test.
            If server IsNot Nothing Then server.Kill()
        End Try
    End Sub

    ''' <summary>
    ''' Each test starts from the Connect tab with the meter replugged, whatever state the previous
    ''' test left behind.
    ''' </summary>
    Private Sub Idle()
        Run(Sub()
                App().TabControl.SelectedTab = App().Connect_tab
                MeterTests.Replug()
            End Sub)
    End Sub

    ''' <summary>
    ''' The image that the hex file writes below the bootloader, and the one the meter holds.
    ''' </summary>
    Friend Shared Sub AssertFlashed(ByVal hexFile As String)
        Dim dump() As Byte = File.ReadAllBytes(DumpFile)
        ' The image starts as all &HFF, as the compare assumes for bytes that no record writes,
        ' and it is sized from the dump.
        Dim image() As Byte = Enumerable.Repeat(CByte(&HFF), dump.Length).ToArray()
        Dim upper As Integer = 0
        For Each line As String In File.ReadAllLines(hexFile)
            ' The bytes after the colon, two hex digits each: count, address high, address low,
            ' type, data, checksum.
            Dim record() As Byte = Enumerable.Range(0, (line.Length - 1) \ 2).Select(Function(i) Convert.ToByte(line.Substring(1 + 2 * i, 2), 16)).ToArray()
            ' A type 4 record sets the upper 16 address bits; for data 00 01, upper is 65536, so a
            ' data record at 0010 lands at index 65552.
            If record(3) = 4 Then upper = (record(4) * 256 + record(5)) << 16
            If record(3) = 0 Then Array.Copy(record, 4, image, upper + record(1) * 256 + record(2), record(0))
        Next
        'Hexopen_FileOk patches the start address (bytes 4 to 7) and the 20-byte reset vector below the bootloader.
        Dim differences = Enumerable.Range(0, dump.Length).Where(Function(i) dump(i) <> image(i) AndAlso Not (i >= 4 AndAlso i < 8) AndAlso i < dump.Length - 20)
        Assert.Empty(differences)
        Assert.Equal(&H17400, dump.Length)
    End Sub

    <Fact>
    Public Sub Newer_software_is_offered_downloaded_and_flashed()
        Idle()
        File.Delete(DumpFile)
        Check("260_8.hex", "12_4.bin")
        Run(Sub()
                Assert.Equal("New Software is available do you want to update?", App().Label_Soft_update.Text)
                Assert.Equal({"260.8", "12.4"}, {App().TextBox_Software_Latest.Text, App().TextBox_grain_latest.Text})
                Assert.True(File.Exists(Downloaded))

                App().Button_Soft_Yes.PerformClick()
                ' The update expects UP held, as in the start through the bootloader.
                Describe("up = yes")
                App().Button_SFT_Update.PerformClick()
                ' This is queued after the click, which still works: dialogs are only answered on
                ' later timer ticks while WaitFor pumps messages.
                Answers.Enqueue(DialogResult.OK)
                WaitFor(Function() App().TabControl.SelectedTab Is App().Connect_tab AndAlso Not Start_update, "the update", 60)
                Assert.Equal("Software update completed!", Messages.Last())
                ' No lines restores meter.txt's own values, releasing UP.
                Describe()
                WaitFor(Function() App().TextBox_USB.Text = "Device Connected!" AndAlso Not File.Exists(Downloaded), "the meter back")
            End Sub)
        AssertFlashed(Path.Combine(Folder, "update-server", "260_8.hex"))
    End Sub

    <Fact>
    Public Sub A_damaged_update_file_fails_and_offers_retry()
        Idle()
        Check("260_8.hex")
        Run(Sub()
                Dim lines() As String = File.ReadAllLines(Downloaded)
                ' Turns the first record's type byte from 00 to 01, which also leaves it out of
                ' step with its checksum.
                lines(1) = lines(1).Replace(":10000000", ":10000001")
                File.WriteAllLines(Downloaded, lines)
                App().Button_Soft_Yes.PerformClick()
                Describe("up = yes")
                App().Button_SFT_Update.PerformClick()
                WaitFor(Function() App().Button_SFT_Retry.Visible, "the retry", 60)
                Assert.StartsWith("There was a problem updating the software.", App().Label_Soft_inst1.Text)
                Describe()
                App().Button_SFT_Retry.PerformClick()
                WaitFor(Function() App().TextBox_USB.Text = "Device Connected!" AndAlso ahid.Connected AndAlso Not File.Exists(Downloaded), "the meter back")
            End Sub)
    End Sub

    <Fact>
    Public Sub Same_version_on_the_server_is_no_new_software()
        Idle()
        ' Only 260_7 counts as latest; the file with the other first number isn't shown, and
        ' nothing is downloaded.
        Check("260_8.hex=260_7.hex", "260_8.hex=261_9.hex")
        Run(Sub()
                Assert.Equal("No new Software is available!", App().Label_Soft_update.Text)
                Assert.True(App().TextBox_Software_Latest.Visible)
                Assert.Equal("260.7", App().TextBox_Software_Latest.Text)
                Assert.False(File.Exists(Downloaded))
            End Sub)
    End Sub

    <Fact>
    Public Sub Versions_compare_as_numbers()
        Idle()
        ' As text "9" sorts after "10"; the expected 260.10 shows the numbers are compared.
        Check("260_8.hex=260_10.hex", "260_8.hex=260_9.hex")
        Run(Sub() Assert.Equal("260.10", App().TextBox_Software_Latest.Text))
        ' Removes the file this check downloaded, so no update file stays in the program's folder.
        File.Delete(Path.Combine(Folder, "260_10.hex"))
    End Sub

    <Fact>
    Public Sub No_software_for_the_model_hides_the_latest_version()
        Idle()
        Check("260_8.hex=300_9.hex")
        Run(Sub()
                Assert.Equal("No new Software is available!", App().Label_Soft_update.Text)
                Assert.False(App().TextBox_Software_Latest.Visible)
            End Sub)
    End Sub

    <Fact>
    Public Sub A_stopped_server_is_a_problem_and_gives_the_button_back()
        Idle()
        ' No server, so the check fails to connect.
        Check()
        Run(Sub()
                Assert.StartsWith("There was a problem checking for updates.", App().Label_Soft_Error1.Text)
                Assert.True(App().Button_CHK_Soft.Visible)
                Assert.Equal(1, tab_lock)
            End Sub)
    End Sub

End Class
