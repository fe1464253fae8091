''' <summary>
''' Describes one wage header cell: its 1-based position, original value, comparison text, field
''' type (Unknown until assigned) and destination column (-1 when unset).
''' </summary>
Class WageHeaderColumnInfo

    ''' <summary>1-basierter Spaltenzähler.</summary>
    Friend Property Column As Integer = 0
    Friend Property CompressionCompareCellValue As String = ""
    Friend Property DestinationColumn As Integer = -1
    Friend Property OriginalCellValue As Object = Nothing
    ''' <summary>1-basierter Zeilenzähler.</summary>
    Friend Property Row As Integer = 0
    Friend Property WageFieldType As WageFieldType = WageFieldType.Unknown

End Class
