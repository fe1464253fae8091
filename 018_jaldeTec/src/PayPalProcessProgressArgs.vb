''' <summary>
''' Handed to progress listeners. Cancelling goes through the owning client rather than through this
''' object.
''' </summary>
Public Class PayPalProcessProgressArgs

    ''' <summary>
    ''' Instanz des Initiator PayPalClient Element
    ''' </summary>
    ''' <remarks></remarks>
    Private _client As PayPalClient

    ''' <summary>
    ''' Merkervariable, welche über Abbruch-Status Auskunft gibt.
    ''' </summary>
    ''' <remarks></remarks>
    Private _fCancel As Boolean = False


    ''' <summary>
    ''' Initiiert die Instanz
    ''' </summary>
    ''' <param name="client">Der auslösende PayPalClient</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal client As PayPalClient)
        _client = client
    End Sub

    ''' <summary>
    ''' Gibt zurück ob das Herunterladen der Transaktionsdaten abgebrochen werden soll. 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property IsCancel() As Boolean
        Get
            Return _fCancel
        End Get
    End Property

    ''' <summary>
    ''' Setzt den Abbruch-Status über den PayPalClient
    ''' </summary>    
    ''' <remarks></remarks>
    Public Sub Cancel()
        ' Cancel does not touch _fCancel itself. IsCancel changes only when SetCancel is called,
        ' so it may still read False right after Cancel returns.
        _client.CancelDownload()
    End Sub

    Friend Sub SetCancel(ByVal cancel As Boolean)
        _fCancel = cancel
    End Sub

End Class
