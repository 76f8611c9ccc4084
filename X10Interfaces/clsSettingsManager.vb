Imports System.Xml

''' <summary>
''' Einstellungen als Name/Wert-Text in einer XML-Datei:
''' &lt;Settings&gt;&lt;Setting Name="..." Value="..." /&gt;&lt;/Settings&gt;
''' </summary>
Public Class clsSettingsManager
    Private ReadOnly FilePath As String
    ''' <summary>
    ''' Values holds all settings in memory. Reads and writes touch only this dictionary, and only
    ''' Save, which SaveSetting also calls, writes it back to FilePath.
    ''' </summary>
    Private ReadOnly Values As New Dictionary(Of String, String)

    Public Sub New(ByVal FilePath As String)
        Me.FilePath = FilePath
        ' A missing file leaves Values empty, so GetSetting returns "" for any name until a value
        ' is set.
        If Not IO.File.Exists(FilePath) Then Exit Sub
        Dim Doc As New XmlDocument
        Doc.Load(FilePath)
        ' Only Setting elements directly under the root are read. When a Name repeats, the later
        ' element wins because the indexer overwrites.
        For Each Node As XmlElement In Doc.DocumentElement.SelectNodes("Setting")
            Values(Node.GetAttribute("Name")) = Node.GetAttribute("Value")
        Next
    End Sub

    ''' <summary>
    ''' Ein unbekannter Name ergibt "".
    ''' </summary>
    Public Property Setting(ByVal Name As String) As String
        Get
            Return GetSetting(Name)
        End Get
        Set(ByVal value As String)
            ' The setter changes only memory. The file is updated on the next Save.
            Values(Name) = value
        End Set
    End Property

    Public Function GetSetting(ByVal Name As String) As String
        If Values.ContainsKey(Name) Then Return Values(Name)
        Return ""
    End Function

    ''' <summary>
    ''' Ist der Name unbekannt, wird DefaultValue gespeichert und zurückgegeben.
    ''' </summary>
    Public Function GetSettingWithDefault(ByVal Name As String, ByVal DefaultValue As String) As String
        ' The default is kept only in memory. Unlike SaveSetting, this does not write the file.
        If Not Values.ContainsKey(Name) Then Values(Name) = DefaultValue
        Return Values(Name)
    End Function

    Public Sub SaveSetting(ByVal Name As String, ByVal Value As String)
        Values(Name) = Value
        Save()
    End Sub

    Public Sub Save()
        ' The whole file is rewritten from Values, so changes made to the file on disk since
        ' loading are overwritten.
        Using Writer As New XmlTextWriter(FilePath, System.Text.Encoding.UTF8)
            Writer.Formatting = Formatting.Indented
            Writer.WriteStartDocument()
            Writer.WriteStartElement("Settings")
            For Each Pair As KeyValuePair(Of String, String) In Values
                Writer.WriteStartElement("Setting")
                Writer.WriteAttributeString("Name", Pair.Key)
                Writer.WriteAttributeString("Value", Pair.Value)
                Writer.WriteEndElement()
            Next
            Writer.WriteEndElement()
            Writer.WriteEndDocument()
        End Using
    End Sub

    ''' <summary>
    ''' Alle Einstellungen als Text, eine je Zeile (für das Logfile).
    ''' </summary>
    Public Function GetSettingStringList() As String
        Dim Text As String = ""
        For Each Pair As KeyValuePair(Of String, String) In Values
            ' Each pair is preceded by a line break, so the text starts with an empty line. With
            ' no settings the result is "".
            Text &= vbNewLine & Pair.Key & " = " & Pair.Value
        Next
        Return Text
    End Function
End Class
