Namespace DorlaVan
''' <summary>
''' User preferences and the column layout, held as public fields so the forms can read and set them
''' directly.
''' </summary>
Public Class cSettings
    Public LanguageId As String
    Public RunOnStartup As Boolean
    Public RunMinimized As Boolean
    Public CloseToTray As Boolean

    Public UseMireTecScreenSaver As Boolean

    Public WeekdayOften1 As Boolean
    Public WeekdayOften2 As Boolean
    Public WeekdayOften3 As Boolean
    Public WeekdayOften4 As Boolean

    Public WeekendOften1 As Boolean
    Public WeekendOften2 As Boolean
    Public WeekendOften3 As Boolean
    Public WeekendOften4 As Boolean

    Public ColWidth1 As Integer
    Public ColWidth2 As Integer
    Public ColWidth3 As Integer
    Public ColWidth4 As Integer
    Public ColWidth5 As Integer

    Public LastUpdateCheck As Long

    Public AlwaysOnTop As Boolean
    Public Opacity As Integer
    Public WattsPerHour As Integer
    ''' <summary>
    ''' These per-kWh factors turn energy used into the CO2, tree and money figures; for example, 2
    ''' kWh at a MoneyPerKwh of 0.25 gives 0.5.
    ''' </summary>
    Public KgCO2PerKwh As Double
    Public TreesPerKwh As Double
    Public MoneyPerKwh As Double
    Public CurrencySymbol As String

    Public EnablePlugin As Boolean
    Public EnableSaving As Boolean
    Public MireTecUserName As String
    ''' <summary>
    ''' Where the activation dialog asks whether a code is valid.
    ''' </summary>
    Public LicenceServer As String

    Private mSavedSettingsPath As String

    ''' <summary>
    ''' Defaults for a first start; Load replaces them with what the settings file holds.
    ''' </summary>
    Public Sub New()
        mSavedSettingsPath = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\MireTec\settings.xml"
        LanguageId = "English"
        CloseToTray = True
        Opacity = 100
        WattsPerHour = 25
        KgCO2PerKwh = 0.5
        TreesPerKwh = 0.02
        MoneyPerKwh = 0.15
        CurrencySymbol = "€"
        EnablePlugin = True
        EnableSaving = True
        MireTecUserName = ""
        LicenceServer = "http://localhost:8765/activate"
    End Sub

    ''' <summary>
    ''' True when the settings file exists, so the program has run before.
    ''' </summary>
    Public ReadOnly Property Exists() As Boolean
        Get
            Return System.IO.File.Exists(mSavedSettingsPath)
        End Get
    End Property

    ''' <summary>
    ''' Reads every field from the settings file, one element per field; a missing element keeps
    ''' the field's value.
    ''' </summary>
    Public Sub Load()
        If Not Exists Then Exit Sub
        Dim xml As New System.Xml.XmlDocument
        xml.Load(mSavedSettingsPath)
        For Each l_Field As System.Reflection.FieldInfo In GetType(cSettings).GetFields()
            Dim l_Value As String = GetNodeValue(xml, l_Field.Name)
            If l_Value IsNot Nothing Then
                l_Field.SetValue(Me, Convert.ChangeType(l_Value, l_Field.FieldType, Globalization.CultureInfo.InvariantCulture))
            End If
        Next
    End Sub

    ''' <summary>
    ''' The text of /Settings/NodeName, or Nothing when the file has no such element.
    ''' </summary>
    Private Function GetNodeValue(ByVal xml As System.Xml.XmlDocument, ByVal NodeName As String) As String
        Dim l_Node As System.Xml.XmlNode = xml.SelectSingleNode("/Settings/" & NodeName)
        If l_Node Is Nothing Then Return Nothing
        Return l_Node.InnerText
    End Function

    Public Sub Save()
        Dim xml As New System.Xml.XmlDocument
        Dim l_Root As System.Xml.XmlElement = xml.CreateElement("Settings")
        xml.AppendChild(l_Root)
        For Each l_Field As System.Reflection.FieldInfo In GetType(cSettings).GetFields()
            l_Root.AppendChild(xml.CreateElement(l_Field.Name)).InnerText = Convert.ToString(l_Field.GetValue(Me), Globalization.CultureInfo.InvariantCulture)
        Next
        System.IO.Directory.CreateDirectory(System.IO.Path.GetDirectoryName(mSavedSettingsPath))
        xml.Save(mSavedSettingsPath)
    End Sub

End Class
End Namespace
