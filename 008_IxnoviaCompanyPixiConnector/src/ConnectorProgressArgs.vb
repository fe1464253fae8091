''' <summary>
''' Fortschritt des Rechnungsabrufs (Event ConnectorProgress); Cancel = True bricht den Abruf ab
''' </summary>
Public Class ConnectorProgressArgs

    Inherits EventArgs

    Public Sub New(ByVal Start As Date, ByVal [End] As Date, ByVal CurrentDate As Date, ByVal Duration As TimeSpan,
                   ByVal EstimatedTotal As TimeSpan, ByVal Remaining As TimeSpan, ByVal DaysTotal As Integer,
                   ByVal DaysDone As Integer, ByVal DaysRemaining As Integer, ByVal Percentage As Double, ByVal Cancel As Boolean)
        Me.Start = Start
        Me.End = [End]
        Me.CurrentDate = CurrentDate
        Me.Duration = Duration
        Me.EstimatedTotal = EstimatedTotal
        Me.Remaining = Remaining
        Me.DaysTotal = DaysTotal
        Me.DaysDone = DaysDone
        Me.DaysRemaining = DaysRemaining
        Me.Percentage = Percentage
        Me.Cancel = Cancel
    End Sub

    ''' <summary>Beginn des Zeitraums</summary>
    Public ReadOnly Property Start As Date
    ''' <summary>Ende des Zeitraums</summary>
    Public ReadOnly Property [End] As Date
    ''' <summary>Datum der gerade gelesenen Rechnung</summary>
    Public ReadOnly Property CurrentDate As Date
    ''' <summary>bisherige Dauer</summary>
    Public ReadOnly Property Duration As TimeSpan
    ''' <summary>geschätzte Gesamtdauer</summary>
    Public ReadOnly Property EstimatedTotal As TimeSpan
    ''' <summary>geschätzte Restdauer</summary>
    Public ReadOnly Property Remaining As TimeSpan
    Public ReadOnly Property DaysTotal As Integer
    Public ReadOnly Property DaysDone As Integer
    Public ReadOnly Property DaysRemaining As Integer
    ''' <summary>Anteil erledigt (0 bis 1)</summary>
    Public ReadOnly Property Percentage As Double
    ''' <summary>True bricht den Abruf ab</summary>
    Public Property Cancel As Boolean

End Class
