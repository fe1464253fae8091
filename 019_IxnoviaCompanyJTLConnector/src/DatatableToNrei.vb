' Turns DataTable rows into NREI header, invoice position and payment objects, grouped by the
' row's docId. Each converter first creates an empty list for every distinct docId. It then fills
' one new model object per row through FillNreiObjectFromDatarow, which copies every non-null
' column carrying the converter's prefix into the public property of the same name. Invoice
' positions also get an ancillary service type derived from their nType column.
Imports System.Reflection
Imports System.Runtime.CompilerServices
Friend Class DatatableToNrei

    ' ----------------------------------------------------------------
    Friend Shared Function DatatableToNreiHdr(ByVal dataTable As DataTable) As Dictionary(Of Long, List(Of Model.NREI.Hdr))

        ' Dictionary keys come from these distinct ids, so every row's docId below is guaranteed
        ' to have a list.
        Dim docIds As List(Of Long) = (From r As DataRow In dataTable Select CType(r("docId"), Long)).Distinct.ToList

        ' Capacity 1 because a docId is expected to have a single header.
        Dim nreiHeaders As Dictionary(Of Long, List(Of Model.NREI.Hdr)) = docIds.ToDictionary(Function(id) id, Function(id) New List(Of Model.NREI.Hdr)(1))

        For Each row As DataRow In dataTable.Rows
            Dim docId As Long = CType(row("docId"), Long)
            Dim nreiHeader As New Model.NREI.Hdr
            FillNreiObjectFromDatarow(row, nreiHeader, "Hdr_", "DatatableToNreiHdr()")
            ' A second row with the same docId finds a non-empty list and throws, e.g. two rows
            ' with docId 42. Rows with docId -1 are exempt and may collect several headers.
            If docId <> -1 AndAlso Aggregate header In nreiHeaders(docId) Into Any() Then
                Throw New ApplicationException($"Fehler in DatatableToNreiHdr(): Zu Bestell-Nr {docId} gibt es mehrere Rechnungen.")
            End If
            nreiHeaders(docId).Add(nreiHeader)
        Next

        Return nreiHeaders
    End Function

    Friend Shared Function DatatableToNreiInvcPstn(ByVal dataTable As DataTable) As Dictionary(Of Long, List(Of Model.NREI.InvcPstn))
        ' Updated before each risky step so the wrapping exception in the Catch can report how far
        ' the loop got.
        Dim debugMessages = "Start"

        Try

            debugMessages = "vor docIds = ..."
            Dim docIds As List(Of Long) = (From r As DataRow In dataTable Select CType(r("docId"), Long)).Distinct.ToList
            debugMessages = "nach docIds = ..."

            Dim nreiInvcPstn As Dictionary(Of Long, List(Of Model.NREI.InvcPstn)) = docIds.ToDictionary(Function(id) id, Function(id) New List(Of Model.NREI.InvcPstn)())

            For Each row As DataRow In dataTable.Rows
                Dim docId As Long = CLng(row("docId"))
                Dim posId As Long = CLng(row("posId"))
                Dim nreiPosition As New Model.NREI.InvcPstn

                debugMessages = $"FillNreiObjectFromDatarow; docId = {docId}, posId = {posId}"

                FillNreiObjectFromDatarow(row, nreiPosition, "InvcPstn_", "DatatableToNreiInvcPstn()")

                Dim nType As Integer = CInt(row("nType"))

                debugMessages = $"GetNreiPositionAncillaryServiceType; docId = {docId}, posId = {posId}, nType = {nType}"

                ' Runs after the fill so ADes is already set for the error message, and it
                ' replaces any value an "InvcPstn_AST" column may have written.
                nreiPosition.AST = GetNreiPositionAncillaryServiceType(nType, nreiPosition.ADes, docId)

                nreiInvcPstn(docId).Add(nreiPosition)
                debugMessages = $"Next ; docId = {docId}, posId = {posId} ..."

            Next

            Return nreiInvcPstn

        Catch ex As Exception
            ' Also wraps the invalid-type exception from GetNreiPositionAncillaryServiceType,
            ' keeping it as the inner exception.
            Throw New ApplicationException($"Exception in DatatableToNreiInvcPstn().{vbNewLine}debugMessage = '{debugMessages}'{vbNewLine}exception = '{ex.Message}'", ex)
        End Try

    End Function

    ''' <summary>
    ''' Maps the position type to a fixed code. For example, 8 gives 2, 3 gives 5 and 99 gives -1.
    ''' Any type not listed, such as 13, aborts the conversion with the type, description and docId.
    ''' </summary>
    Private Shared Function GetNreiPositionAncillaryServiceType(ByVal jtlPositionType As Integer, ByVal articleDescription As String, ByVal docId As Long) As Integer
        Select Case jtlPositionType
            Case 99
                Return -1
            Case 0, 1, 11, 14, 15, 16, 17, 18, 19, 20, 21, 173
                Return -2
            Case 2, 6, 9
                Return 1
            Case 8
                Return 2
            Case 5, 12
                Return 3
            Case 10
                Return 4
            Case 3, 4, 7
                Return 5
            Case Else
                Throw New ApplicationException(String.Format(My.Resources.msgInvalidPositionType, jtlPositionType, articleDescription, docId))
        End Select
    End Function
    ' ----------------------------------------------------------------

    Friend Shared Function DatatableToNreiPmI(ByVal dataTable As DataTable) As Dictionary(Of Long, List(Of Model.NREI.PmI))

        ' Unlike headers, there is no uniqueness check, so a docId may hold any number of
        ' payments.
        Dim docIds As List(Of Long) = (From r As DataRow In dataTable Select CType(r("docId"), Long)).Distinct.ToList


        Dim nreiPayments As Dictionary(Of Long, List(Of Model.NREI.PmI)) = docIds.ToDictionary(Function(id) id, Function(id) New List(Of Model.NREI.PmI)())

        For Each row As DataRow In dataTable.Rows
            Dim docId As Long = CLng(row("docId"))
            Dim nreiPayment As New Model.NREI.PmI
            FillNreiObjectFromDatarow(row, nreiPayment, "PmI_", "DatatableToNreiPmI()")
            nreiPayments(docId).Add(nreiPayment)
        Next

        Return nreiPayments


    End Function

    ''' <summary>
    ''' The property is looked up on the generic type argument, not on the runtime type of
    ''' nreiObject.
    ''' </summary>
    Private Shared Sub FillNreiObjectFromDatarow(Of nreiType)(ByVal row As DataRow, ByVal nreiObject As nreiType, ByVal columnPrefix As String, ByVal methodName As String)

        For Each column As DataColumn In row.Table.Columns
            Dim columnNameWithPrefix As String = column.ColumnName
            Dim value As Object = row.Item(columnNameWithPrefix)
            If columnNameWithPrefix.StartsWith(columnPrefix) AndAlso Not IsDBNull(value) Then
                ' Strips the prefix, e.g. "PmI_Amount" with prefix "PmI_" becomes "Amount".
                Dim columnName As String = columnNameWithPrefix.Substring(columnPrefix.Length)
                ' Only public instance properties match. A null result leads to an exception, so
                ' every prefixed column must have a matching property.
                Dim propertyInfo As PropertyInfo = GetType(nreiType).GetProperty(Name:=columnName, bindingAttr:=BindingFlags.Instance Or BindingFlags.Public)
                ' -- Feldsuche ist case-sensitive!!! --
                If propertyInfo Is Nothing Then
                    Throw New ApplicationException($"Fehler in {methodName}: Unbekanntes Feld {columnName}!")
                Else
                    Try
                        If TypeOf value Is String Then
                            ' Strings are trimmed, so a whitespace-only value is stored as an
                            ' empty string.
                            value = CType(value, String).Trim
                        End If
                        ' SetValue performs no type conversion, so a column type that differs from
                        ' the property type throws and is rewrapped below. Skipped DBNull columns
                        ' leave the property at its default.
                        propertyInfo.SetValue(nreiObject, value)
                    Catch ex As Exception
                        Throw New ApplicationException($"Fehler in {methodName}: Wert {value} kann nicht für Feld {columnName} gesetzt werden!", ex)
                    End Try
                End If
            End If
        Next

    End Sub

End Class
