''' <summary>
''' Carries one invoice position: distribution country and zip code, article identifiers and
''' description, quantity, unit and weight, unit and line amounts each in invoice currency and in
''' Euro, the VAT percent, and two integer type codes. It only holds data; Invc keeps these in a
''' list, and Invc.AsText prints them in list order.
''' </summary>
Public Class InvcPstn
    Public Property DiC As String
    Public Property DiZ As String
    Public Property OC As String

    Public Property DlDt As DateTime
    Public Property DiCeID As String
    Public Property DiCeN As String

    Public Property ANo As String
    Public Property ANo1 As String
    Public Property ANo2 As String
    Public Property ANoEx As String
    Public Property ANoM As String
    Public Property ADes As String
    Public Property ABcd As String
    Public Property AQ As Decimal
    Public Property AU As String
    Public Property AWgt As Decimal
    Public Property ATrn As String
    Public Property ANetA As Decimal
    Public Property ANetAEUR As Decimal
    Public Property AVatP As Decimal
    Public Property PosNetA As Decimal
    Public Property PosNetAEUR As Decimal
    Public Property PosGrossA As Decimal
    Public Property PosGrossAEUR As Decimal
    Public Property ASku As String

    Public Property ATT As Integer
    Public Property AST As Integer
End Class
