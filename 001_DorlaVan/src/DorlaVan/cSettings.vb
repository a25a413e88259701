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

    Private mSavedSettingsPath As String

    Public Sub New()
    End Sub

    Public Sub Load()
    End Sub

    Private Function GetNodeValue(ByVal xml As System.Xml.XmlDocument, ByVal NodeName As String) As String
        Return ""
    End Function

    Public Sub Save()
    End Sub

End Class
End Namespace
