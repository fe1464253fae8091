Namespace Validators

    ''' <summary>
    ''' Prüft eine Eingabe als ganze Zahl des Grundtyps (BasicType) zwischen LowerBound und UpperBound.
    ''' Eine leere Eingabe ist nur mit EmptyAllowed gültig, die Null genau dann, wenn ZeroAllowed gesetzt ist
    ''' (auch außerhalb der Grenzen). Schlägt Validate fehl, nennt InValidateMessage die Nummer der Meldung.
    ''' </summary>
    Public Class IntegerValidator

        Private _InValidateMessage As Integer = -1

        Public Sub New(ByVal name As String)
            Me.Name = name
        End Sub

        ''' <summary>Name des geprüften Feldes.</summary>
        Public ReadOnly Property Name As String

        ''' <summary>Ganzzahliger Grundtyp (Byte, Int16, Int32, Int64 ...), dessen Wertebereich gilt.</summary>
        Public Property BasicType As Type = GetType(Int32)

        Public Property LowerBound As Long = Long.MinValue

        Public Property UpperBound As Long = Long.MaxValue

        Public Property EmptyAllowed As Boolean = False

        Public Property ZeroAllowed As Boolean = True

        ''' <summary>Nummer der Meldung für jede ungültige Eingabe.</summary>
        Public Property GeneralMessage As Integer = -1

        ''' <summary>Nummer der Meldung zur zuletzt abgelehnten Eingabe; -1, wenn die letzte Prüfung bestanden wurde.</summary>
        Public ReadOnly Property InValidateMessage As Integer
            Get
                Return _InValidateMessage
            End Get
        End Property

        Public Function Validate(ByVal value As String) As Boolean
            Dim valid As Boolean
            value = If(value, "").Trim()
            If value.Length = 0 Then
                valid = EmptyAllowed
            Else
                Dim number As Long
                Try
                    number = CLng(Convert.ChangeType(value, BasicType, Globalization.CultureInfo.CurrentCulture))
                    valid = If(number = 0, ZeroAllowed, number >= LowerBound AndAlso number <= UpperBound)
                Catch ex As Exception When TypeOf ex Is FormatException OrElse TypeOf ex Is OverflowException
                    valid = False
                End Try
            End If
            _InValidateMessage = If(valid, -1, GeneralMessage)
            Return valid
        End Function

    End Class

End Namespace
