''' <summary>
''' The program started with no meter plugged in.
''' </summary>
<Trait("Start", "Waiting")>
Public Class WaitingStartTests

    <Fact>
    Public Sub Start_waits_for_the_meter_then_connects()
        Start("plugged = no")
        Run(Sub()
                Assert.Equal("Software and Diagnostics Version 1.0 r51", App().Text)
                Assert.Same(App().Connect_tab, App().TabControl.SelectedTab)
                Assert.Equal("Waiting for device!", App().TextBox_USB.Text)
                Assert.Same(App().TabControl_hidden, App().measdata_tab.Parent)
                Describe()
                WaitFor(Function() App().TextBox_USB.Text = "Device Connected!" AndAlso App().TextBox_Serial.Text = "4711", "the meter")
                Assert.Same(App().TabControl, App().measdata_tab.Parent)
                Assert.Empty(Messages)
                Assert.Empty(Errors)
            End Sub)
    End Sub

End Class

''' <summary>
''' The program started with an update file left in its folder and the meter in its bootloader.
''' </summary>
<Trait("Start", "Reflash")>
Public Class ReflashStartTests

    <Fact>
    Public Sub Start_offers_the_reflash_and_flashes_once_the_meter_is_replugged()
        Dim hexFile As String = Path.Combine(Folder, "260_8.hex")
        File.Copy(Path.Combine(Folder, "update-server", "260_8.hex"), hexFile, True)
        File.Delete(DumpFile)
        Answers.Enqueue(DialogResult.Yes)
        Answers.Enqueue(DialogResult.OK)
        Start("bootloader = yes")
        Run(Sub()
                Assert.Equal({"reflash", "reflash"}, Messages)
                Assert.Same(App().TabControl, App().Software_tab.Parent)
                Describe("bootloader = yes", "plugged = no")
                Pause(500)
                Answers.Enqueue(DialogResult.OK)
                Describe("bootloader = yes")
                WaitFor(Function() Messages.Count = 3, "the update", 60)
                Assert.Equal("Software update completed!", Messages.Last())
                WaitFor(Function() App().TextBox_USB.Text = "Device Connected!" AndAlso Not File.Exists(hexFile), "the meter back")
            End Sub)
        UpdateTests.AssertFlashed(Path.Combine(Folder, "update-server", "260_8.hex"))
    End Sub

End Class

''' <summary>
''' The program started with a meter that has no hardware id.
''' </summary>
<Trait("Start", "OldMeter")>
Public Class OldMeterStartTests

    ''' <summary>
    ''' A meter without hardware id is restarted into its bootloader while UP is held, to be
    ''' identified there, before the check. Its prompts are centred over the main window.
    ''' </summary>
    <Fact>
    Public Sub A_meter_without_hardware_id_is_identified_in_its_bootloader()
        Start("hwid = none")
        Answers.Enqueue(New Func(Of Object)(Function()
                                                Describe("hwid = none", "up = yes")
                                                Return DialogResult.OK
                                            End Function))
        Answers.Enqueue(New Func(Of Object)(Function()
                                                Describe("hwid = none")
                                                Return DialogResult.OK
                                            End Function))
        UpdateTests.Check("260_8.hex=260_7.hex")
        Run(Sub()
                Assert.Equal({"Press up button on meter to continue and keep button pressed", "Release up button now"}, Messages)
                Assert.Equal("No new Software is available!", App().Label_Soft_update.Text)
                Dim center As New Point(App().Left + App().Width \ 2, App().Top + App().Height \ 2)
                Assert.Equal(2, MessageBounds.Count)
                Assert.All(MessageBounds, Sub(box) Assert.InRange(Math.Abs(box.Left + box.Width \ 2 - center.X) + Math.Abs(box.Top + box.Height \ 2 - center.Y), 0, 2))
                WaitFor(Function() App().TextBox_USB.Text = "Device Connected!", "the meter back")
            End Sub)
    End Sub

End Class
