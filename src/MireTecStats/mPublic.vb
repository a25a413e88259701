'/////////////////////////////////////////////////////////////////////////////////////////////////////
'
' DEPENDENCIES:         RenvoVan
'                       System.Data.SQLite
'
' DESCRIPTION: Public module - contains database connection object, logger object
'
'/////////////////////////////////////////////////////////////////////////////////////////////////////

Option Strict On
Module mPublic

    Public Logger As RenvoVan.cLogger = Nothing
    Public Conn As SQLite.SQLiteConnection = Nothing


    '
    ' Returns current datetime in UTC
    '
    Public Function GetUtcDate() As DateTime
        Return DateTime.UtcNow
    End Function


    '
    ' Returns UTC offset in seconds
    '
    Public Function GetUtcOffset() As Integer
        ' Local time minus UTC in seconds, e.g. 7200 at UTC+2; the two clocks are read separately.
        Return CInt(DateDiff(DateInterval.Second, DateTime.UtcNow, DateTime.Now))
    End Function

End Module
