' Loads a language XML document from a resource embedded in the running assembly and answers text
' and currency-symbol lookups from it by XPath. Initialize must succeed before GetLanguageValue or
' GetCurrencySymbol are called, because both select on the navigator it builds; without it they
' return "#ERROR". Most methods clear LastError first and store any exception they catch there, so
' GetLastErrorMessage reflects only the latest such call. cLanguageItem pairs a display name with
' a language code for GetLanguageItems.
Imports System.Reflection 'Assembly
Imports System.IO 'Stream
Imports System.Xml.XPath 'XPathDocument, XPathNavigator

Public Class cLanguage

    ''' <summary>
    ''' Nothing here means the most recent method that reset it raised no exception.
    ''' </summary>
    Private LastError As Exception = Nothing

    'XPath
    Private XpathLangNav As XPathNavigator = Nothing
    ''' <summary>
    ''' Forms the section step of every text lookup path; the Id setter limits it to "EN" or "SI",
    ''' while Dispose sets it to Nothing.
    ''' </summary>
    Private LanguageId As String = Nothing

    Public Sub New()
        LastError = Nothing
        XpathLangNav = Nothing
        LanguageId = "EN"
    End Sub

    Public Sub Dispose()
        LastError = Nothing
        XpathLangNav = Nothing
        LanguageId = Nothing
    End Sub


    Public Function Initialize(ByVal ResourceFile As String) As Boolean
        LastError = Nothing

        'Language XML resource
        Dim lstream As Stream = GetEmbeddedResource(ResourceFile)
        ' A missing resource gives Nothing without an exception, so this returns False while
        ' LastError may still be Nothing.
        If (lstream Is Nothing) Then Return False

        'XML XPath
        Try

            ' XPathDocument reads the whole stream when it is built, so closing the stream in
            ' Finally leaves the navigator usable.
            Dim xpdoc As XPathDocument = New XPathDocument(lstream)
            XpathLangNav = xpdoc.CreateNavigator

        Catch ex As Exception
            LastError = ex
            Return False
        Finally
            lstream.Close()
        End Try

        Return True
    End Function

    Public Function GetLanguageValue(ByVal TextId As Integer, _
                                     Optional ByVal Text1 As String = "", _
                                     Optional ByVal Text2 As String = "", _
                                     Optional ByVal Text3 As String = "", _
                                     Optional ByVal Text4 As String = "", _
                                     Optional ByVal Text5 As String = "", _
                                     Optional ByVal FindText As String = "", _
                                     Optional ByVal ReplaceText As String = "") As String
        LastError = Nothing
        Dim value As String = ""

        Try

            Dim xpitems As XPathNodeIterator
            Dim xexp As String

            ' With LanguageId "SI" and TextId 12 the path is "App/SI/ID12", relative to the
            ' document root, so App must be the root element.
            xexp = "App/" + LanguageId + "/ID" + TextId.ToString
            xpitems = XpathLangNav.Select(xexp)

            ' Only the first match is used; no match gives "#EMPTY" so callers can tell a missing
            ' entry apart from a failure.
            If (xpitems.Count > 0) Then

                xpitems.MoveNext()

                value = xpitems.Current.Value

                'Old text tag
                value = Replace(value, "$TEXT1$", Text1)
                ' Arguments are substituted before the tokens below, so an argument containing
                ' "$NL$" or "$AND$" is expanded too, e.g. Text1 "a$NL$b" becomes two lines.
                value = Replace(value, "$TEXT2$", Text2)
                value = Replace(value, "$TEXT3$", Text3)
                value = Replace(value, "$TEXT4$", Text4)
                value = Replace(value, "$TEXT5$", Text5)

                'NewLine
                value = Replace(value, "$NL$", vbNewLine)

                'And
                value = Replace(value, "$AND$", "&")

                'Is Less / Is Greater
                value = Replace(value, "$IS_LESS$", Chr(60))
                ' Angle brackets are stored as tokens because raw ones would break the XML markup.
                ' The final find and replace runs last, and with the default empty FindText VB
                ' Replace leaves the value unchanged.
                value = Replace(value, "$IS_GREATER$", Chr(62))

                'Find and replace after
                value = Replace(value, FindText, ReplaceText)

            Else
                value = "#EMPTY"
            End If

        Catch ex As Exception
            LastError = ex
            ' Also reached when Initialize never succeeded, since selecting on a Nothing navigator
            ' throws.
            value = "#ERROR"
        End Try

        Return value
    End Function

    ''' <summary>
    ''' The text for Key in the language file LoadLanguage read; the key itself when it has none.
    ''' </summary>
    Public Function TranslateString(ByVal Key As String) As String
        Return GetText(Key)
    End Function

    Public Function GetLanguageItems() As ArrayList
        Dim LItems As ArrayList = New ArrayList
        ' Display names are written in the current language; any other id, such as Nothing after
        ' Dispose, yields an empty list.
        Select Case (Me.Id)

            Case "EN"

                LItems.Add(New cLanguageItem("English", "EN"))
                LItems.Add(New cLanguageItem("Slovene", "SI"))

            Case "SI"

                LItems.Add(New cLanguageItem("Angleško", "EN"))
                LItems.Add(New cLanguageItem("Slovensko", "SI"))

        End Select

        Return LItems
    End Function

    Public Function GetCurrencySymbol(ByVal CurrencyCode As String) As String
        LastError = Nothing
        Dim value As String = ""

        Try

            Dim xpitems As XPathNodeIterator
            Dim xexp As String

            ' Symbols sit outside the language sections, e.g. "EUR" selects
            ' "App/CurrencySymbols/EUR" whatever the current language.
            xexp = "App/CurrencySymbols/" + CurrencyCode
            xpitems = XpathLangNav.Select(xexp)

            If (xpitems.Count > 0) Then

                xpitems.MoveNext()

                value = xpitems.Current.Value

            Else
                value = "#EMPTY"
            End If

        Catch ex As Exception
            LastError = ex
            value = "#ERROR"
        End Try

        Return value
    End Function


    ''' <summary>
    ''' The manifest name is the assembly name, a dot and resName; an unknown name returns Nothing
    ''' rather than throwing.
    ''' </summary>
    Private Function GetEmbeddedResource(ByVal resName As String) As Stream
        LastError = Nothing
        Dim str As Stream

        Try

            'Assembly name
            Dim nSpace As String = Assembly.GetExecutingAssembly.GetName.Name

            'Embedded resource
            str = Assembly.GetExecutingAssembly.GetManifestResourceStream(nSpace + "." + resName)

        Catch ex As Exception
            LastError = ex
            str = Nothing
        End Try

        Return str
    End Function

    ''' <summary>
    ''' Copies in chunks of at most 256 bytes until Read returns 0, then closes both streams on
    ''' success or failure, so callers cannot reuse them.
    ''' </summary>
    Public Function ReadWriteStream(ByVal readStream As Stream, ByVal writeStream As Stream) As Boolean
        LastError = Nothing

        Try

            ' Define a variable to store the amount that we have read.
            Dim HasReadBytes As Integer
            ' Define the number of bytes to read at a time.
            Dim BufferLength As Integer = 256

            ' Define a data buffer
            Dim DataBuffer As Byte() = New Byte(BufferLength) {}
            ' Read the data from the stream object into the bytes data buffer object.
            HasReadBytes = readStream.Read(DataBuffer, 0, BufferLength)

            ' Loop to output the file.
            While HasReadBytes > 0
                ' Write the data portion to the output Stream.
                writeStream.Write(DataBuffer, 0, HasReadBytes)
                ' Read the data from the input Stream.
                HasReadBytes = readStream.Read(DataBuffer, 0, BufferLength)
            End While

            readStream.Close()

            writeStream.Flush()
            writeStream.Close()

            ' Assigning the function name sets the return value, which is True only after the
            ' copy, flush and closes all finish.
            ReadWriteStream = True

        Catch ex As Exception
            LastError = ex
            readStream.Close()
            writeStream.Close()
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Returns "NOTHING" when the latest resetting call recorded no exception.
    ''' </summary>
    ReadOnly Property GetLastErrorMessage() As String
        Get
            Try
                If (Not LastError Is Nothing) Then
                    Return LastError.Message
                Else
                    Return "NOTHING"
                End If
            Catch ex As Exception
                Return "ERROR (" + ex.Message + ")"
            End Try
        End Get
    End Property

    Public Property Id() As String
        Get
            Return LanguageId
        End Get
        Set(ByVal value As String)
            ' Any value besides "EN" or "SI", including Nothing, falls back to "EN".
            Select Case (value)
                Case "EN", "SI"
                    LanguageId = value
                Case Else
                    LanguageId = "EN"
            End Select
        End Set
    End Property

End Class

''' <summary>
''' ToString returns Name so the item displays by name, while Id carries the code to assign to
''' cLanguage.Id.
''' </summary>
Public Class cLanguageItem
    Public Name As String = Nothing
    Public Id As String = Nothing

    Public Sub New(ByVal iName As String, ByVal iId As String)
        Name = iName
        Id = iId
    End Sub

    Public Overrides Function ToString() As String
        Return Name
    End Function
End Class
