''' <summary>
''' The user interface's language, chosen in the Connect tab from LanguageFiles (clsTranslate).
''' </summary>
<Trait("Start", "Plugged")>
Public Class LanguageTests

    ''' <summary>
    ''' xUnit builds a new instance of the class for each Fact, so Start runs before every test
    ''' here.
    ''' </summary>
    Public Sub New()
        Start()
    End Sub

    ''' <summary>
    ''' The five captions come from a tab, a button, a grid column header, a label and a second
    ''' button, so one comparison shows whether each kind of control followed the change. The array
    ''' order matters because the assertions compare position by position.
    ''' </summary>
    Private Shared Function Texts() As String()
        Return {App().measdata_tab.Text, App().Button_data_dload.Text, App().DataGridView_Grain.Columns(0).HeaderText, App().Label21.Text, App().Button_meter_mem_clear.Text}
    End Function

    <Fact>
    Public Sub Choosing_a_language_translates_at_once_and_is_kept()
        Run(Sub()
                App().TabControl.SelectedTab = App().Connect_tab
                Dim English() As String = Texts()
                ' Both lists are sorted, so the check holds whatever order the combo box offers
                ' the names in, while still requiring exactly these two.
                Assert.Equal({"English", "Deutsch"}.OrderBy(Function(name) name), App().ComboBox1.Items.Cast(Of String)().OrderBy(Function(name) name))
                Try
                    App().ComboBox1.SelectedItem = "Deutsch"
                    ' The texts are read straight after the assignment with no wait, so the
                    ' captions must already be translated when SelectedItem is set. The last
                    ' caption is expected unchanged in German.
                    Assert.Equal({"Messdaten", "Herunterladen", "GETREIDE", "Verbindungsanleitung", "Clear memory"}, Texts())
                    ' A fresh clsTranslate made for another form reports the same choice, and
                    ' set.ini holds it too.
                    Assert.Equal("Deutsch", New clsTranslate("main.vb").GetLanguage())
                    Assert.Equal("Deutsch", ReadSetting("language"))
                Finally
                    ' This runs even when an assertion fails, so later tests find English
                    ' captions.
                    App().ComboBox1.SelectedItem = "English"
                End Try
                Assert.Equal(English, Texts())
                ' The captions read before the switch are checked to be English, so the test can't
                ' pass by reading untranslated text both times.
                Assert.Equal({"Measurement data", "Download", "GRAIN", "Connection Instruction", "Clear memory"}, English)
            End Sub)
    End Sub

    ''' <summary>
    ''' Keys missing from the file are saved with their default text until StopIntialFieldSave; the
    ''' texts are kept per form; an empty text counts as none; set.ini keeps its other lines.
    ''' </summary>
    <Fact>
    Public Sub Missing_keys_are_saved_only_until_the_initial_save_stops()
        Dim languageFile As String = Path.Combine(Folder, "LanguageFiles", "Rules.xml")
        Dim translate As New clsTranslate("rules.vb")
        Try
            translate.SetLanguage("Rules")
            ' Switching language must leave set.ini's server line pointing at the local update
            ' server.
            Assert.Equal("ftp://localhost:" & UpdateServerPort & "/", ReadSetting("server"))
            Assert.Equal("first", translate.TranslateTextualValue("saved", "first"))
            ' The first call stored "first" under "saved", so a different default no longer
            ' matters.
            Assert.Equal("first", translate.TranslateTextualValue("saved", "second"))
            Assert.Equal("", translate.TranslateTextualValue("empty", ""))
            ' The empty default counted as no text, so this call stores "filled".
            Assert.Equal("filled", translate.TranslateTextualValue("empty", "filled"))
            translate.SetForm("other.vb")
            ' Under another form the same key is separate, so its own default comes back.
            Assert.Equal("other", translate.TranslateTextualValue("saved", "other"))
            translate.StopIntialFieldSave()
            Assert.Equal("not saved", translate.TranslateTextualValue("late", "not saved"))
            ' After the stop, each default is returned but not written, so the second call on
            ' "late" still gets its own default.
            Assert.Equal("again", translate.TranslateTextualValue("late", "again"))
            Dim saved As String = File.ReadAllText(languageFile)
            Assert.Contains("first", saved)
            Assert.DoesNotContain("not saved", saved)
        Finally
            translate.SetLanguage("English")
            File.Delete(languageFile)
        End Try
    End Sub

End Class
