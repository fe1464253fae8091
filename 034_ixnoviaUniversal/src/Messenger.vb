' Meldungsdatei: jedes Programm liefert eine eigene XML-Datei (UTF-8) neben der EXE, z. B.
'
'   <Messages Title="JTL-Connector">
'     <Message Id="5" Icon="Information">Die Datenbank wurde neu angelegt.</Message>
'     <Message Id="24" Title="Aktualisierung" Icon="Warning" Buttons="AbortRetryIgnore" DefaultButton="2">
'       Die Datenbank wird noch verwendet von:
'       {0}
'     </Message>
'   </Messages>
'
' - Id: ganze Zahl, Pflicht, je Datei nur einmal (die Programme rufen Message(Id) mit Zahl oder Enum-Wert).
' - Title: Fenstertitel; fehlt er, gilt der Title des Wurzelelements (sonst leer).
' - Icon: None, Information, Warning, Error oder Question (Vorgabe None).
' - Buttons: OK, OKCancel, AbortRetryIgnore, YesNoCancel, YesNo oder RetryCancel (Vorgabe OK).
' - DefaultButton: 1, 2 oder 3 (Vorgabe 1).
' - Text: Inhalt des Elements; {0}, {1} ... werden mit den Argumenten von Show/Text gefüllt ({{ und }} für
'   geschweifte Klammern, sobald Argumente übergeben werden). Zeilenumbrüche bleiben, die Einrückung
'   jeder Zeile und Leerzeilen am Anfang und Ende entfallen.

''' <summary>
''' Zentrale Meldungsverwaltung eines Programms: lädt die Meldungsdatei und liefert die Meldungen nach Nummer.
''' </summary>
Public Class Messenger

    Private _Messages As New Dictionary(Of Integer, MessengerMessage)

    ''' <summary>
    ''' Lädt die Meldungsdatei und ersetzt alle bisher geladenen Meldungen. Eine fehlende Datei wirft
    ''' FileNotFoundException, ungültiges XML XmlException, ein ungültiger Eintrag FormatException.
    ''' </summary>
    Public Sub LoadMessageFile(ByVal fileName As String)
        If Not File.Exists(fileName) Then Throw New FileNotFoundException("Meldungsdatei " & fileName & " nicht gefunden.", fileName)

        Dim document As XDocument = XDocument.Load(fileName, LoadOptions.SetLineInfo)
        If document.Root.Name.LocalName <> "Messages" Then
            Throw New FormatException("Meldungsdatei " & fileName & ": Das Wurzelelement muss <Messages> heißen.")
        End If

        Dim defaultTitle As String = If(document.Root.@Title, "")
        Dim messages As New Dictionary(Of Integer, MessengerMessage)
        For Each element As XElement In document.Root.Elements("Message")
            Dim where As String = "Meldungsdatei " & fileName & ", Zeile " & CType(element, Xml.IXmlLineInfo).LineNumber & ": "
            Dim id As Integer
            If Not Integer.TryParse(element.@Id, id) Then Throw New FormatException(where & "Id '" & element.@Id & "' ist keine ganze Zahl.")
            If messages.ContainsKey(id) Then Throw New FormatException(where & "Id " & id & " ist doppelt vorhanden.")

            Dim icon As MessageBoxIcon = ParseAttribute(element, "Icon", MessageBoxIcon.None, where)
            Dim buttons As MessageBoxButtons = ParseAttribute(element, "Buttons", MessageBoxButtons.OK, where)
            Dim defaultButton As Integer = 1
            If element.@DefaultButton IsNot Nothing AndAlso Not (Integer.TryParse(element.@DefaultButton, defaultButton) AndAlso defaultButton >= 1 AndAlso defaultButton <= 3) Then
                Throw New FormatException(where & "DefaultButton '" & element.@DefaultButton & "' muss 1, 2 oder 3 sein.")
            End If

            Dim lines As IEnumerable(Of String) = element.Value.Replace(vbCr, "").Split(CChar(vbLf)).Select(Function(line) line.Trim())
            Dim text As String = String.Join(vbNewLine, lines).Trim()
            messages.Add(id, New MessengerMessage(id, If(element.@Title, defaultTitle), text, icon, buttons, CType((defaultButton - 1) * &H100, MessageBoxDefaultButton)))
        Next

        _Messages = messages
    End Sub

    ''' <summary>
    ''' Liefert die Meldung mit der angegebenen Nummer; eine Nummer, die die Meldungsdatei nicht enthält, wirft KeyNotFoundException.
    ''' </summary>
    Public Function Message(ByVal id As Integer) As MessengerMessage
        If Not _Messages.ContainsKey(id) Then Throw New KeyNotFoundException("Meldung " & id & " ist in der Meldungsdatei nicht vorhanden.")
        Return _Messages(id)
    End Function

    Private Shared Function ParseAttribute(Of T As Structure)(element As XElement, name As String, defaultValue As T, where As String) As T
        Dim value As String = element.Attribute(name)?.Value
        If value Is Nothing Then Return defaultValue
        Dim result As T
        If Not [Enum].TryParse(value, True, result) OrElse IsNumeric(value) Then Throw New FormatException(where & name & " '" & value & "' ist unbekannt.")
        Return result
    End Function

End Class

''' <summary>
''' Eine Meldung der Meldungsdatei: Titel, Text mit Platzhaltern {0}.., Symbol, Schaltflächen und Standardschaltfläche.
''' </summary>
Public Class MessengerMessage

    Private ReadOnly _Id As Integer
    Private ReadOnly _Title As String
    Private ReadOnly _Text As String
    Private ReadOnly _Icon As MessageBoxIcon
    Private ReadOnly _Buttons As MessageBoxButtons
    Private ReadOnly _DefaultButton As MessageBoxDefaultButton

    Friend Sub New(id As Integer, title As String, text As String, icon As MessageBoxIcon, buttons As MessageBoxButtons, defaultButton As MessageBoxDefaultButton)
        _Id = id
        _Title = title
        _Text = text
        _Icon = icon
        _Buttons = buttons
        _DefaultButton = defaultButton
    End Sub

    ''' <summary>
    ''' Liefert den Meldungstext, die Platzhalter {0}.. mit den Argumenten gefüllt (ohne Argumente unverändert).
    ''' </summary>
    Public Function Text(ByVal ParamArray args() As Object) As String
        If args Is Nothing OrElse args.Length = 0 Then Return _Text
        Return String.Format(Globalization.CultureInfo.CurrentCulture, _Text, args)
    End Function

    ''' <summary>
    ''' Zeigt die Meldung an und gibt die gewählte Schaltfläche zurück.
    ''' </summary>
    Public Function Show(ByVal ParamArray args() As Object) As MsgBoxResult
        ' DialogResult und MsgBoxResult haben dieselben Werte (OK = 1 ... No = 7).
        Return CType(MessageBox.Show(Text(args), _Title, _Buttons, _Icon, _DefaultButton), MsgBoxResult)
    End Function

End Class
