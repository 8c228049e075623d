''' <summary>
''' The texts of the user interface in the chosen language. Each language is the file
''' LanguageFiles\&lt;Language&gt;.xml under the current directory, its texts kept per form name:
''' &lt;Language&gt;&lt;Form Name="main.vb"&gt;&lt;Text Key="Meas_tab"&gt;Measurement data&lt;/Text&gt;&lt;/Form&gt;&lt;/Language&gt;.
''' The chosen language is the line language= of set.ini, English when there is none.
''' </summary>
Public Class clsTranslate

    ''' <summary>
    ''' Language files already read, by path, shared by every instance.
    ''' </summary>
    Private Shared m_Documents As New Dictionary(Of String, Xml.XmlDocument)

    ''' <summary>
    ''' The chosen language, read from set.ini once and shared by every instance.
    ''' </summary>
    Private Shared m_strLanguage As String

    Private m_strForm As String
    ''' <summary>
    ''' While set, a key that the language file lacks is written into it with its default text.
    ''' </summary>
    Private m_bInitialFieldSave As Boolean = True

    Public Sub New(ByVal strForm As String)
        m_strForm = strForm
    End Sub

    Public Function GetLanguage() As String
        If m_strLanguage Is Nothing Then
            m_strLanguage = ReadSetting("language")
            If m_strLanguage = "" Then m_strLanguage = "English"
        End If
        Return m_strLanguage
    End Function

    Public Sub SetLanguage(ByVal strLanguage As String)
        WriteSetting("language", strLanguage)
        m_strLanguage = strLanguage
    End Sub

    Public Sub SetForm(ByVal strForm As String)
        m_strForm = strForm
    End Sub

    Public Sub StopIntialFieldSave()
        m_bInitialFieldSave = False
    End Sub

    ''' <summary>
    ''' The current language's text for strKey under the current form, else strDefault. An empty
    ''' text counts as none, so a control that was empty when its key was saved keeps its value.
    ''' </summary>
    Public Function TranslateTextualValue(ByVal strKey As String, ByVal strDefault As String) As String
        Dim sPath As String = IO.Path.Combine(IO.Directory.GetCurrentDirectory(), "LanguageFiles", GetLanguage() & ".xml")
        If Not m_Documents.ContainsKey(sPath) Then
            Dim NewDocument As New Xml.XmlDocument
            If IO.File.Exists(sPath) Then
                NewDocument.Load(sPath)
            Else
                NewDocument.AppendChild(NewDocument.CreateElement("Language"))
            End If
            m_Documents(sPath) = NewDocument
        End If
        Dim doc As Xml.XmlDocument = m_Documents(sPath)

        Dim FormNode As Xml.XmlElement = Nothing
        For Each node As Xml.XmlElement In doc.DocumentElement.GetElementsByTagName("Form")
            If node.GetAttribute("Name") = m_strForm Then FormNode = node
        Next
        If FormNode IsNot Nothing Then
            For Each node As Xml.XmlElement In FormNode.GetElementsByTagName("Text")
                If node.GetAttribute("Key") = strKey Then
                    If node.InnerText = "" Then Return strDefault
                    Return node.InnerText
                End If
            Next
        End If

        If m_bInitialFieldSave Then
            If FormNode Is Nothing Then
                FormNode = doc.CreateElement("Form")
                FormNode.SetAttribute("Name", m_strForm)
                doc.DocumentElement.AppendChild(FormNode)
            End If
            Dim TextNode As Xml.XmlElement = doc.CreateElement("Text")
            TextNode.SetAttribute("Key", strKey)
            TextNode.InnerText = strDefault
            FormNode.AppendChild(TextNode)
            doc.Save(sPath)
        End If
        Return strDefault
    End Function

    ''' <summary>
    ''' Translates ctl.Text, keyed by the control's Name. Child controls are left alone.
    ''' </summary>
    Public Sub TranslateControlValue(ByVal ctl As Control)
        ctl.Text = TranslateTextualValue(ctl.Name, ctl.Text)
    End Sub

End Class
