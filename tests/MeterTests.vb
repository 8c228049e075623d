''' <summary>
''' The jobs on a meter that is plugged in when the program starts.
''' </summary>
<Trait("Start", "Plugged")>
Public Class MeterTests

    Public Sub New()
        Start()
    End Sub

    ''' <summary>
    ''' The meter (re)plugged as meter.txt describes it, the program connected to it. A software
    ''' check leaves sft_check set until its Ok, No or Yes button is clicked, and after a failed
    ''' check there is none to click: then a plugged meter isn't read. Cleared here as they would.
    ''' </summary>
    Friend Shared Sub Replug(ParamArray meter() As String)
        sft_check = False
        Describe("plugged = no")
        ' Waiting for the disconnect before describing the new meter keeps the next wait from
        ' being met by the old connection.
        WaitFor(Function() Not ahid.Connected, "the meter to go")
        Describe(meter)
        ' Requiring a non-empty serial as well as the connected status means the meter's details
        ' have been read before the caller goes on.
        WaitFor(Function() App().TextBox_USB.Text = "Device Connected!" AndAlso ahid.Connected AndAlso App().TextBox_Serial.Text <> "", "the meter")
    End Sub

    Private Shared Function Rows(ByVal grid As DataGridView) As List(Of String)
        ' The grid's new-row placeholder is skipped, and each cell is trimmed and joined with "|".
        ' For example, a row of Rye, 11%, 25% and 0.0% becomes "Rye|11%|25%|0.0%".
        Return grid.Rows.Cast(Of DataGridViewRow)().Where(Function(row) Not row.IsNewRow).Select(Function(row) String.Join("|", row.Cells.Cast(Of DataGridViewCell)().Select(Function(cell) Trim(CStr(cell.Value))))).ToList()
    End Function

    ''' <summary>
    ''' Downloads the measurements on the Measurement tab.
    ''' </summary>
    Private Shared Function Download() As List(Of String)
        ' PerformClick does nothing on a button that can't be selected, so the tab holding it is
        ' shown first.
        App().TabControl.SelectedTab = App().measdata_tab
        App().Button_data_dload.PerformClick()
        Return Rows(App().DataGridView_measdata)
    End Function

    <Fact>
    Public Sub Start_shows_the_meter()
        Run(Sub()
                ' The grain table fills in after the connection, so the test waits for its three
                ' rows before reading anything.
                WaitFor(Function() App().DataGridView_Grain.Rows.Count = 3, "the grains")
                Assert.Equal("Software and Diagnostics Version 1.0 r51", App().Text)
                Assert.Equal("Device Connected!", App().TextBox_USB.Text)
                Assert.Equal({"260.7", "12.3", "4711", "3/15/2024", "1.2.3.4.5"}, {App().TextBox_SFT_version.Text, App().TextBox_GRN_version.Text, App().TextBox_Serial.Text, App().TextBox_Date.Text, App().TextBox_hwid.Text})
                ' The last column is the offset, shown with its sign and one decimal, as in -1.5%.
                Assert.Equal({"Rye|11%|25%|0.0%", "Barley|12%|28%|-1.5%", "Wheat|10%|30%|0.5%"}, Rows(App().DataGridView_Grain))
                Assert.Empty(Errors)
            End Sub)
    End Sub

    <Fact>
    Public Sub Unplug_and_plug_again()
        Run(Sub()
                Replug()
                Describe("plugged = no")
                WaitFor(Function() App().TextBox_USB.Text = "Device Disconnected!", "the disconnected state")
                ' While the meter is away, the diagnostics tab is moved into the hidden tab
                ' control, and it comes back on reconnect.
                Assert.Same(App().TabControl_hidden, App().Diag_tab.Parent)
                Assert.Equal("", App().TextBox_Serial.Text)
                Describe()
                WaitFor(Function() App().TextBox_USB.Text = "Device Connected!" AndAlso App().TextBox_Serial.Text = "4711", "the meter back")
                Assert.Same(App().TabControl, App().Diag_tab.Parent)
            End Sub)
    End Sub

    <Fact>
    Public Sub Download_lists_the_measurements_newest_first_with_the_grain_offset()
        Run(Sub()
                Replug()
                ' The rows come newest first. The temperature measurement shows --- for its grain,
                ' moisture and two other fields, and bale numbers 4, 2 and 1 are not consecutive
                ' with the measurement numbers.
                Assert.Equal({"3|4|---|---|---|---|18|64|---|---|temperature",
                              "2|2|Barley|14.7%|20|68|19|66|35|push|moisture",
                              "1|1|Rye|14.5%|25|77|21|70|40|button|moisture"}, Download())
                Replug("measurement = 0, 14.5, 1, 25, 21, 40, 1, 0, -")
                ' With a single measurement described, the table holds exactly one row, and its
                ' grain shows as ---.
                Assert.Equal({"1|1|---|14.5%|25|77|21|70|40|button|moisture"}, Download())
            End Sub)
    End Sub

    <Fact>
    Public Sub Download_ends_when_the_meter_does_not_answer()
        Run(Sub()
                Replug("unanswered = 19")
                Assert.Empty(Download())
                ' The status label is left empty rather than showing progress when no answer
                ' comes.
                Assert.Equal("", App().measdatastatus_label.Text)
            End Sub)
    End Sub

    ''' <summary>
    ''' The grain table request unanswered at first: it is sent again while the program waits.
    ''' </summary>
    <Fact>
    Public Sub A_late_answer_to_the_grain_table_request_still_connects()
        Run(Sub()
                ' Only the unplugging runs inside Run. The unanswered meter, the five-second pause
                ' and the replug happen between the two calls.
                sft_check = False
                Describe("plugged = no")
                WaitFor(Function() Not ahid.Connected, "the meter to go")
            End Sub)
        Describe("unanswered = 13")
        Threading.Thread.Sleep(5000)
        Describe()
        Run(Sub()
                WaitFor(Function() App().TextBox_USB.Text = "Device Connected!" AndAlso App().TextBox_Serial.Text = "4711", "the meter")
                ' Three grain rows prove the table arrived despite the unanswered requests.
                Assert.Equal(3, App().DataGridView_Grain.Rows.Count)
            End Sub)
    End Sub

    ''' <summary>
    ''' The display table of firmware 1003 and later, code page 2: Ύ at 17, Х at 107, and Υ only at 39.
    ''' </summary>
    <Fact>
    Public Sub Newer_firmware_table_holds_each_letter_at_its_index()
        Run(Sub()
                Try
                    ' codepage and fw_version are shared values that load_char_array reads to pick
                    ' its table. The Finally block resets codepage to 0 and reloads, so later
                    ' tests get the default table.
                    codepage = 2
                    fw_version = "1003"
                    CharMap.load_char_array()
                    ' char_array holds character codes as integers, which are compared with the
                    ' letters named above.
                    Assert.Equal({910, 1061}, {char_array(17), char_array(107)})
                    Assert.Equal(39, Array.IndexOf(char_array, 933))
                Finally
                    codepage = 0
                    CharMap.load_char_array()
                End Try
            End Sub)
    End Sub

    <Fact>
    Public Sub Clear_memory_empties_the_meter_only_on_yes()
        Run(Sub()
                Replug()
                App().TabControl.SelectedTab = App().measdata_tab
                ' Answers feeds the confirmation dialog in order. No comes first, so all three
                ' measurements must survive.
                Answers.Enqueue(DialogResult.No)
                App().Button_meter_mem_clear.PerformClick()
                Assert.Equal(3, Download().Count)

                Answers.Enqueue(DialogResult.Yes)
                App().Button_meter_mem_clear.PerformClick()
                Assert.Empty(Download())
                ' get_info rereads the meter, so the memory count reflects the cleared meter
                ' rather than the downloaded grid.
                get_info()
                Assert.Equal("0", ahid.number_of_measurements_in_memory)
            End Sub)
    End Sub

    <Fact>
    Public Sub Copy_to_clipboard_holds_the_table()
        Run(Sub()
                Replug()
                Download()
                App().Button_copy_to_clipboard.PerformClick()
                Dim lines() As String = Clipboard.GetText().Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries)
                Assert.Contains("Measurement number", lines(0))
                Assert.Contains("Barley", lines(2))
            End Sub)
    End Sub

    <Fact>
    Public Sub Save_as_csv_writes_the_header_and_quoted_rows()
        ' The file is read and deleted after Run returns.
        Dim csv As String = Path.Combine(Folder, "measurements.csv")
        Run(Sub()
                Replug()
                Download()
                ' The queued path answers the save dialog.
                Answers.Enqueue(csv)
                App().Button_SaveCSV.PerformClick()
            End Sub)
        Dim lines() As String = File.ReadAllLines(csv)
        File.Delete(csv)
        Assert.StartsWith("""Measurement number"",""Bale Number"",""Bale type"",""Moisture"",", lines(0))
        Assert.Equal("""3"",""4"",""---"",""---"",""---"",""---"",""18"",""64"",""---"",""---"",""temperature""", lines(1))
        ' Four lines are the header plus the three measurements.
        Assert.Equal(4, lines.Length)
    End Sub

    ''' <summary>
    ''' Excel is the stand-in of stubs/excel. After saving, the program's Process.Start of the file
    ''' throws here (no desktop opens an .xls), as Marshal.ReleaseComObject would after it; the
    ''' user's culture is back all the same.
    ''' </summary>
    <Fact>
    Public Sub Save_as_xls_writes_every_row_and_cancel_writes_nothing()
        Dim xls As String = Path.Combine(Folder, "measurements.xls")
        Run(Sub()
                Replug()
                Download()
                ' Nothing answers the save dialog as a cancel, so no file may appear.
                Answers.Enqueue(Nothing)
                App().Button_export2excel.PerformClick()
                Assert.False(File.Exists(xls))
                Answers.Enqueue(xls)
                Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
                Try
                    ' A German culture is set to check that the export hands back the user's
                    ' culture even though the click throws.
                    Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
                    Assert.ThrowsAny(Of Exception)(Sub() App().Button_export2excel.PerformClick())
                    Assert.Equal("de-DE", Threading.Thread.CurrentThread.CurrentCulture.Name)
                Finally
                    Threading.Thread.CurrentThread.CurrentCulture = culture
                End Try
            End Sub)
        Dim lines() As String = File.ReadAllLines(xls)
        File.Delete(xls)
        Assert.Contains(vbTab & "Measurement number" & vbTab & "Bale Number", lines(0))
        ' Each line begins with a tab, so the measurement number is the second field. Here it
        ' reads 3, 2, 1 in the downloaded order.
        Assert.Equal({"3", "2", "1"}, lines.Skip(1).Take(3).Select(Function(line) line.Split(CChar(vbTab))(1)))
    End Sub

End Class
