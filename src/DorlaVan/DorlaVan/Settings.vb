Namespace DorlaVan
''' <summary>
''' Saving SharedState.Settings.
''' </summary>
Module Settings
    ''' <summary>
    ''' True when the settings were saved.
    ''' </summary>
    Public Function SaveSettings() As Boolean
        Try
            SharedState.Settings.Save()
            Return True
        Catch ex As System.Exception
            Logging.Exception(ex)
            Return False
        End Try
    End Function
End Module
End Namespace
