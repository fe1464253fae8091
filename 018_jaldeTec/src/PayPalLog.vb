''' <summary>
''' A single log entry holding text, phase, causing object and state. All four are set once in the
''' constructor and only exposed read-only afterwards.
''' </summary>
Public Class PayPalLog
    ''' <summary>
    ''' Text des log-Eintrages
    ''' </summary>
    ''' <remarks></remarks>    
    Private _logText As String
    ''' <summary>
    ''' Phase im PayPal-Client, in welcher das Error aufgetreten ist.   
    ''' </summary>
    ''' <remarks></remarks>    
    Private _phase As PayPalLog.LoggingPhase
    ''' <summary>
    ''' Das Objekt, welches den Fehler ausgelöst hat.
    ''' </summary>
    ''' <remarks></remarks>    
    Private _logCausingObject As Object
    ''' <summary>
    ''' Spezifikation des Fehlers
    ''' </summary>
    ''' <remarks></remarks>
    Private _logState As PayPalLog.LogState

    Friend Sub New(ByVal logText As String, ByVal phase As PayPalLog.LoggingPhase, ByVal logCausingObject As Object, ByVal logState As LogState)
        _logText = logText
        _phase = phase
        _logCausingObject = logCausingObject
        _logState = logState
    End Sub


    Friend ReadOnly Property GetLogText() As String
        Get
            Return _logText
        End Get
    End Property

    Friend ReadOnly Property GetLogCausingObjects As Object
        Get
            Return _logCausingObject
        End Get
    End Property

    Friend ReadOnly Property GetLoggingPhase() As PayPalLog.LoggingPhase
        Get
            Return _phase
        End Get
    End Property

    Friend ReadOnly Property GetLogState() As LogState
        Get
            Return _logState
        End Get
    End Property

    ''' <summary>
    ''' Das PayPalLog-Element in eine lesbare Form darstellen. Im Zweifel nutzen
    ''' </summary>   
    ''' <remarks></remarks>
    Public Overrides Function ToString() As String
        Dim MyErrorString As String = ""
        ' Only a GetTransactionDetailsResponseType gets its Errors listed one by one. Every other
        ' object appears solely through ObjectToString. The loop expects Errors to be set.
        If TypeOf (_logCausingObject) Is PayPalSOAP_LIVE.GetTransactionDetailsResponseType Then
            For Each MyErr As PayPalSOAP_LIVE.ErrorType In CType(_logCausingObject, PayPalSOAP_LIVE.GetTransactionDetailsResponseType).Errors
                MyErrorString &= "    " & PayPalClient.ObjectToString(MyErr)
            Next

        End If
        ' Parts appear in this order: text, phase description, object, state, then each error.
        ' Runs of spaces separate them. Because LoggingPhaseToString throws for an undescribed
        ' phase, ToString throws too.
        Return _logText & "     " & LoggingPhaseToString(_phase) & "    " & PayPalClient.ObjectToString(_logCausingObject) & "     " & _logState.ToString & MyErrorString

    End Function

    Friend Function LoggingPhaseToString(ByVal loggingPhase As PayPalLog.LoggingPhase) As String
        Dim str As String = ""
        Select Case loggingPhase
            Case PayPalLog.LoggingPhase.DownloadNatives
                str = "Herunterladen der Basisinformationen über die Transaktionen."
            Case PayPalLog.LoggingPhase.DownloadDetails
                str = "Herunterladen der Detailinformationen einer Transaktion"
            Case PayPalLog.LoggingPhase.FilterBalanceAffecting
                str = "Ermitteln der Saldenrelevanten Transaktionen"
            ' Each new LoggingPhase member needs its own Case here. Otherwise every ToString of an
            ' entry in that phase throws.
            Case Else
                Throw New ArgumentOutOfRangeException("Für die übergebene Phase " & loggingPhase.ToString & " wurde keine passende Beschreibung gefunden.")
        End Select
        Return str
    End Function

    ''' <summary>
    ''' Die Phase, in der die Methode (ToString) im PayPalClient die PayPalLog-Instanz erzeugt hat.
    ''' </summary>    
    ''' <remarks></remarks>
    Friend Enum LoggingPhase
        ''' <summary>
        ''' Die Basisinformationen aller Transaktionen vom Server herunterladen. 
        ''' </summary>       
        ''' <remarks></remarks>
        DownloadNatives
        ''' <summary>
        ''' Die Detailinformationen aller Transaktionen vom Server herunterladen. 
        ''' </summary> 
        ''' <remarks></remarks>
        DownloadDetails
        ''' <summary>
        ''' Ermitteln aller Transaktionen, welche eine Auswirkung auf das Konto haben
        ''' </summary> 
        ''' <remarks></remarks>
        FilterBalanceAffecting
    End Enum

    ''' <summary>
    ''' The members take the values 0 to 3 in declaration order. Inserting a member shifts the
    ''' numeric value of every later one.
    ''' </summary>
    Friend Enum LogState
        ''' <summary>
        ''' Enthält einen Hinweis bezogen auf die Phase. Ist niemals ein Problem!
        ''' </summary>
        ''' <remarks></remarks>
        Note
        ''' <summary>
        ''' PayPal gibt bei Zugriff Error zurück.
        ''' </summary>
        ''' <remarks></remarks>
        RemoteError
        ''' <summary>
        ''' Konvertierungsproblem - im Quellcode zu klären!
        ''' </summary>
        ''' <remarks></remarks>
        ConvertError
        ''' <summary>
        ''' Fehlen von Daten, bzw. die Datenverdichtung im Objekt sind inkonsistent.    
        ''' </summary>
        ''' <remarks></remarks>
        DataError
    End Enum

End Class
