Friend Enum QueryTypes

    InvoicesForOneCompany = 0
    CreditNotesForOneCompany = 2

    ''' <summary>
    ''' Both payment kinds share value 4, so they compare equal and cannot be told apart at run
    ''' time.
    ''' </summary>
    InvoicePayments = 4
    CreditNotesPayments = 4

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
