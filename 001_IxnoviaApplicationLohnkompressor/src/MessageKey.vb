''' <summary>
''' Nummern der Meldungen in LohnkompressorMsgs.xml (Attribut Id), die der Messenger anzeigt.
''' </summary>
Friend Enum MessageKey
    XLExcelInstances = 1
    XLNoWageWorksheetFound = 2
    InfoCompressionCompleted = 3
    WarnCompressionCompleted = 4
    ProblemsInCompression = 5
    XLTermination = 6
    XLSReadException = 7
    XLSWriteException = 8
    NoClassify = 9
    UnableToOpenManual = 10
    SearchWageWorkSheets = 11
    SearchWageWorkSheetsError = 12
    UnableToShowProtocol = 13
    ProtocolFileNotFound = 14
    ActionIsRequired = 15
End Enum
