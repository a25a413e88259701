''' <summary>
''' The language files shipped beside the program (Languages\*.xml, one Text element per key) and the
''' one chosen, which every cLanguage's TranslateString answers from.
''' </summary>
Public Module mLanguages

    Private s_Texts As New Dictionary(Of String, String)

    ''' <summary>
    ''' The language files in the Languages folder beside the program.
    ''' </summary>
    Public Function GetLanguages() As System.IO.FileInfo()
        Dim l_Folder As New System.IO.DirectoryInfo(System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Languages"))
        If Not l_Folder.Exists Then Return New System.IO.FileInfo() {}
        Return l_Folder.GetFiles("*.xml")
    End Function

    ''' <summary>
    ''' Reads Languages\Name.xml; False, keeping the texts loaded before, when it cannot be read.
    ''' </summary>
    Public Function LoadLanguage(ByVal Name As String) As Boolean
        Try
            Dim l_Xml As New System.Xml.XmlDocument
            l_Xml.Load(System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Languages", Name & ".xml"))
            Dim l_Texts As New Dictionary(Of String, String)
            For Each l_Node As System.Xml.XmlElement In l_Xml.SelectNodes("/Language/Text")
                l_Texts(l_Node.GetAttribute("Key")) = l_Node.InnerText
            Next
            s_Texts = l_Texts
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Friend Function GetText(ByVal Key As String) As String
        Dim l_Text As String = Nothing
        If s_Texts.TryGetValue(Key, l_Text) Then Return l_Text
        Return Key
    End Function

End Module
