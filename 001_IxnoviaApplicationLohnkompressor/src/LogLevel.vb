''' <summary>
''' Implicitly numbered 0 to 3 in declaration order.
''' </summary>
Friend Enum LogLevel
    Information
    Warning
    Failure
    ''' <summary>Leere Zeile platzieren um Übersichtlichkeit zu schaffen</summary>
    EmptyLine
End Enum
