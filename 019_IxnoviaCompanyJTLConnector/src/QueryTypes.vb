Friend Enum QueryTypes

    InvoicesForOneCompany = 0
    CreditNotesForOneCompany = 2

    ''' <summary>
    ''' Each payment kind has its own value, so they can be told apart at run
    ''' time.
    ''' </summary>
    InvoicePayments = 4
    CreditNotesPayments = 3

    Companies = 5
    TrackingNumbers = 6

    InvoicesNreiHeader = 7
    InvoicesNreiPositions = 8

    InvoicesNreiPaymentInfos = 9

    CreditNotesNreiHeader = 10
    CreditNotesNreiPositions = 11

    CreditNotesNreiPaymentInfos = 12

    ExternalDocumentsNreiHeader = 13
    ExternalDocumentsNreiPositions = 14

    ExternalDocumentsNreiPaymentInfos = 15
    ExternalDocumentsTrackingNumbers = 16
End Enum
