' Validates the connector's settings row and offers two WinForms helpers: one finds the data field
' a control is bound to, the other exports a DataTable to a new Excel workbook. The settings are
' always read from the first row of the parent connector's tabSettings table. Both public Validate
' overloads build a ValidateResult and pass each field to the private Validate(FieldName, Value),
' which holds the per-field rules and returns MessageID -1 when the value is valid. The control
' overload gets the field name from clsUniversal.GetControlDataProperty, then updates an optional
' ErrorProvider and can show the message through clsJTLConnectorBase.Messenger. Column names
' unknown to these lists raise an ApplicationException rather than being ignored.
#Region "Imports"

Imports System.Data
Imports System.Data.SqlClient
Imports System.IO
Imports System.Linq

Imports Ixnovia
Imports Ixnovia.Application
Imports Ixnovia.Application.clsApplicationBase.clsMessenger.enuIcon
Imports Ixnovia.Application.clsApplicationBase.clsMessenger.enuShowButtons
Imports Ixnovia.Application.clsApplicationBase.clsMessenger.enuDefaultButton
Imports Ixnovia.Company.JTL.Connector.V1.Constants

Imports V1 = Ixnovia.Company.JTL.Connector.V1.Data


#End Region

Friend Class clsSettings
    Implements System.IDisposable

#Region "Member"

    ''' <summary>
    ''' Parent connector passed to the constructor; its DataBase is where SettingsRow and the
    ''' whole-row Validate read the settings table.
    ''' </summary>
    Private _ConnectorBase As clsJTLConnectorBase = Nothing
    ''' <summary>
    ''' Range checker for ConnectionTimeout, configured once in the constructor and used only by the
    ''' private Validate.
    ''' </summary>
    Private _ConnectionTimeoutValidator As ixnoviaUniversal.Validators.IntegerValidator

#End Region

#Region "Constructor"

    Friend Sub New(ByVal Parent As clsJTLConnectorBase)
        Me._ConnectorBase = Parent

        ' Accepts Int32 values from 5 to 36000 and rejects an empty value. The zero flag is set as
        ' well, and the validator's failure message ID is read back in the private Validate.
        Me._ConnectionTimeoutValidator = New ixnoviaUniversal.Validators.IntegerValidator("ConnectionTimeout")
        With Me._ConnectionTimeoutValidator
            .BasicType = GetType(Int32)
            .LowerBound = 5
            .UpperBound = 36000
            .EmptyAllowed = False
            .ZeroAllowed = True
            .GeneralMessage = 980
        End With
    End Sub

#End Region

#Region "Properties"

    Friend ReadOnly Property Parent() As clsJTLConnectorBase
        Get
            Return Me._ConnectorBase
        End Get
    End Property

    Friend ReadOnly Property SettingsRow() As Ixnovia.Application.JTLConnector.dtsDataBase.tabSettingsRow
        Get
            ' Always row 0, so tabSettings must hold at least one row before any validation runs;
            ' on an empty table the indexer throws, and the row must be of the typed
            ' tabSettingsRow class for the cast.
            Return CType(_ConnectorBase.DataBase.tabSettings.Rows(0), dtsDataBase.tabSettingsRow)
        End Get
    End Property

#End Region

#Region "Methods"

    ''' <summary>
    ''' Checks every settings column in table order and returns the result of the first failing
    ''' field. If all pass, vr holds the result of the last checked column: MessageID -1, but
    ''' InvalidFieldName set to that column's name rather than "".
    ''' </summary>
    Friend Overloads Function Validate() As clsJTLConnectorBase.ValidateResult
        Dim vr As New clsJTLConnectorBase.ValidateResult
        Dim col As DataColumn

        With vr
            ' MessageID -1 is the "valid" marker; callers test <> -1 or >= 0.
            .MessageID = -1
            .MsgParams = New String() {}
            .InvalidFieldName = ""
            .LogicObject = Me
        End With

        Try
            For Each col In Me._ConnectorBase.DataBase.tabSettings.Columns
                Select Case col.ColumnName
                    ' CurrentJTLCompanyID and AllowMultiSelect appear only in this skip list; the
                    ' private Validate would throw for them, so they must not move to the checked
                    ' list without also being added there.
                    Case "SettingsID", _
                            "DateFrom", _
                            "DateTo", _
                            "LastExportFileName", _
                            "EncryptExportFile", _
                            "CurrentJTLCompanyID", _
                            "ExportFormat", _
                            "AllowMultiSelect", _
                            "ExportOnlyExternalDocuments", _
                            "ZipFile"
                        ' Felder ohne Validierung

                    Case "SQLServerName", _
                            "SQLDatabaseName", _
                            "UserName", _
                            "Password", _
                            "ExportPath", _
                            "JTLCompanyID", _
                            "JTLCompanyIDs", _
                            "ConnectionTimeout"
                        ' DBNull.ToString gives an empty string, so null fields are checked as
                        ' empty text.
                        vr = Me.Validate(col.ColumnName, SettingsRow.Item(col).ToString)
                        If vr.MessageID <> -1 Then
                            Return vr
                        End If

                    Case Else
                        ' Any column added to tabSettings must be placed in one of the lists
                        ' above, or whole-row validation throws.
                        Throw New ApplicationException("Unbekanntes Feld '" & col.ColumnName & "' in Settings!")

                End Select
            Next

        Catch exex As Exception
            Throw
        End Try

        Return vr
    End Function

    ''' <summary>
    ''' Validates one bound control: only a TextBox (its Text) or a CheckBox (its Checked value as
    ''' "True" or "False") is accepted. The field name comes from the control's data binding, not
    ''' from its name.
    ''' </summary>
    Friend Overloads Function Validate(ByVal Control As System.Windows.Forms.Control, _
                ByVal ErrorProvider As System.Windows.Forms.ErrorProvider, _
                ByVal fShowMsg As Boolean) As clsJTLConnectorBase.ValidateResult
        Dim vr As New clsJTLConnectorBase.ValidateResult
        Dim fValid As Boolean = False

        With vr
            .MessageID = -1
            .MsgParams = New String() {}
            .InvalidFieldName = ""
            .LogicObject = Me
        End With

        Dim p As String = ""
        Dim i As Integer = 1
        Dim DataPropertyName As String = ""

        If Control Is Nothing Then
            Throw New System.ArgumentException("Control wurde nicht angegeben!")
        Else
            If TypeOf Control Is System.Windows.Forms.TextBox Then
                ' Wird validiert
                Dim t As System.Windows.Forms.TextBox = CType(Control, System.Windows.Forms.TextBox)
                fValid = True
                p = t.Text

            End If
            If Not fValid Then
                If TypeOf Control Is System.Windows.Forms.CheckBox Then
                    ' Wird NICHT validiert
                    Dim ck As System.Windows.Forms.CheckBox = CType(Control, System.Windows.Forms.CheckBox)
                    fValid = True
                    p = ck.Checked.ToString
                End If

            End If
            If Not fValid Then
                ' Reached for every control type other than TextBox and CheckBox.
                Throw New System.ArgumentException("Control wird nicht unterstützt!")
            End If

            ' Feldname ermitteln
            DataPropertyName = clsUniversal.GetControlDataProperty(Control)
            ' An unbound control, or a TextBox without a Text binding, yields "" and ends here.
            If DataPropertyName = "" Then
                Throw New System.ArgumentException("Feldname konnte nicht ermittelt werden!")
            End If

            ' i is set to 1 above, so this block runs whenever the checks before it passed.
            If i Then
                vr = Me.Validate(DataPropertyName, p)

                ' ErrorProvider setzen
                If ErrorProvider IsNot Nothing Then
                    ' Alles löschen
                    ErrorProvider.SetError(Control, "")
                    ' The old error is cleared first, so a control that has become valid loses its
                    ' icon.
                    ErrorProvider.SetIconAlignment(Control, ErrorIconAlignment.MiddleLeft)
                End If
                If vr.MessageID >= 0 Then
                    If ErrorProvider IsNot Nothing Then
                        ' The text is formatted with MsgParams, which the private Validate always
                        ' returns empty.
                        ErrorProvider.SetError(Control, clsJTLConnectorBase.Messenger.Message(vr.MessageID).Text(vr.MsgParams))
                    End If
                    If fShowMsg Then
                        ' fShowMsg only decides whether the message is also shown; the
                        ' ErrorProvider is updated either way.
                        clsJTLConnectorBase.Messenger.Message(vr.MessageID).Show(vr.MsgParams)
                    End If
                End If
            End If
        End If

        Return vr
    End Function

    ''' <summary>
    ''' Per-field rules. InvalidFieldName is always set to FieldName, valid or not, and an unknown
    ''' field name throws instead of passing.
    ''' </summary>
    Private Overloads Function Validate(ByVal FieldName As String, ByVal Value As String) As clsJTLConnectorBase.ValidateResult
        Dim MessageID As Integer = -1
        Dim MsgParams() As String = {}

        Select Case FieldName
            Case "SettingsID", _
                    "DateFrom", _
                    "DateTo", _
                    "ZipFile", _
                    "Password", _
                    "LastExportFileName", _
                    "EncryptExportFile", _
                    "JTLCompanyID", _
                    "JTLCompanyIDs", _
                    "ExportFormat", _
                    "ExportOnlyExternalDocuments"
                ' Felder ohne Validierung

            Case "SQLServerName"
                ' Whitespace-only input counts as empty.
                If Value.Trim.Length = 0 Then
                    MessageID = 7
                End If

            Case "SQLDatabaseName"
                If Value.Trim.Length = 0 Then
                    MessageID = 8
                End If

            Case "UserName"
                If Value.Trim.Length = 0 Then
                    ' An empty UserName is only an error when a password is stored. The password
                    ' is read from the current settings row, not from a control. Example: UserName
                    ' "" with Password "x" gives 9; both empty is valid.
                    If SettingsRow.Password.Trim.Length > 0 Then
                        MessageID = 9
                    End If
                End If

            Case "ExportPath"
                ' Directory.Exists is false for an empty or non-existing path, so an empty
                ' ExportPath also fails.
                If Not Directory.Exists(Value) Then
                    MessageID = 10
                End If

            Case "ConnectionTimeout"
                If Not Me._ConnectionTimeoutValidator.Validate(Value) Then
                    ' The validator's own message ID replaces -1, so this field reports whatever
                    ' message the validator chose.
                    MessageID = CType(Me._ConnectionTimeoutValidator.InValidateMessage, Integer)
                End If

            Case Else
                Throw New ApplicationException("Unbekanntes Feld in Validate: '" & FieldName & "'")
        End Select


        Return New clsJTLConnectorBase.ValidateResult _
                    With { _
                        .MessageID = MessageID, _
                        .MsgParams = MsgParams, _
                        .InvalidFieldName = FieldName, _
                        .LogicObject = Me _
                    }
    End Function

#End Region

#Region "IDisposable Support"
    ''' <summary>
    ''' Guards against repeated Dispose; no resources are released in either branch.
    ''' </summary>
    Private _DisposedValue As Boolean ' Dient zur Erkennung redundanter Aufrufe.

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me._DisposedValue Then
            If disposing Then
            End If
        End If
        Me._DisposedValue = True
    End Sub

#Region " IDisposable Support "
    ' Dieser Code wird von Visual Basic hinzugefügt, um das Dispose-Muster richtig zu implementieren.
    Public Sub Dispose() Implements System.IDisposable.Dispose
        ' Ändern Sie diesen Code nicht. Fügen Sie unten in Dispose(ByVal disposing As Boolean) Bereinigungscode ein.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region
#End Region

End Class

''' <summary>
''' Shared helpers for bound WinForms controls and for Excel export.
''' </summary>
Friend Class clsUniversal

    ''' <summary>
    ''' Tries in order: DataGridViewCell, DataGridViewColumn, a TextBox bound on Text, a ComboBox
    ''' bound on SelectedValue, and a CheckBox bound on Checked. fResult stops the later checks once
    ''' a type has matched. Every check sits in its own Try, so any exception yields "" instead of
    ''' propagating. An unmatched object also returns "".
    ''' </summary>
    Friend Shared Function GetControlDataProperty(ByVal c As Object) As String
        Dim strReturn As String = ""
        Dim fResult As Boolean = False

        ' DataGridViewCell
        Try
            If TypeOf c Is System.Windows.Forms.DataGridViewCell Then
                Dim cell As System.Windows.Forms.DataGridViewCell = CType(c, System.Windows.Forms.DataGridViewCell)
                ' Uses the DataPropertyName of the grid column holding the cell; a cell not in a
                ' grid throws here and gives "".
                strReturn = cell.DataGridView.Columns(cell.ColumnIndex).DataPropertyName
                fResult = True
            End If
        Catch ex As Exception
            strReturn = ""
        End Try

        ' DataGridViewColumn
        If Not fResult Then
            Try
                If TypeOf c Is System.Windows.Forms.DataGridViewColumn Then
                    strReturn = CType(c, System.Windows.Forms.DataGridViewColumn).DataPropertyName
                    fResult = True
                End If
            Catch ex As Exception
                strReturn = ""
            End Try
        End If

        ' TextBox und Binding
        If Not fResult Then
            Try
                ' A TextBox without a Text binding leaves fResult False, so the later checks still
                ' run and the result stays "".
                If TypeOf c Is System.Windows.Forms.TextBox Then
                    Dim TextBox As System.Windows.Forms.TextBox = CType(c, System.Windows.Forms.TextBox)
                    For Each btTB As System.Windows.Forms.Binding In TextBox.DataBindings
                        If btTB.PropertyName = "Text" Then
                            strReturn = btTB.BindingMemberInfo.BindingField
                            fResult = True
                            Exit For
                        End If
                    Next
                End If
            Catch ex As Exception
                strReturn = ""
            End Try
        End If

        ' ComboBox und Binding
        If Not fResult Then
            Try
                If TypeOf c Is System.Windows.Forms.ComboBox Then
                    Dim ComboBox As System.Windows.Forms.ComboBox = CType(c, System.Windows.Forms.ComboBox)
                    ' fResult is set before the bindings are read, so a ComboBox always ends here
                    ' even without a matching binding.
                    fResult = True
                    If ComboBox.DataBindings IsNot Nothing Then
                        strReturn = ""
                        For Each btCB As System.Windows.Forms.Binding In ComboBox.DataBindings
                            If btCB.PropertyName = "SelectedValue" Then
                                strReturn = btCB.BindingMemberInfo.BindingField
                                Exit For
                            End If
                        Next
                    End If
                    If strReturn = "" Then
                        ' Without a SelectedValue binding, the ComboBox's ValueMember is used as
                        ' the field name.
                        strReturn = ComboBox.ValueMember
                    End If
                End If
            Catch ex As Exception
                strReturn = ""
            End Try
        End If

        ' CheckBox und Binding
        If Not fResult Then
            Try
                If TypeOf c Is System.Windows.Forms.CheckBox Then
                    Dim CheckBox As System.Windows.Forms.CheckBox = CType(c, System.Windows.Forms.CheckBox)
                    fResult = True
                    If CheckBox.DataBindings IsNot Nothing Then
                        strReturn = ""
                        For Each bt As System.Windows.Forms.Binding In CheckBox.DataBindings
                            If bt.PropertyName = "Checked" Then
                                strReturn = bt.BindingMemberInfo.BindingField
                                Exit For
                            End If
                        Next
                    End If
                End If
            Catch ex As Exception
                strReturn = ""
            End Try
        End If

        Return strReturn
    End Function

    ''' <summary>
    ''' Starts Excel through late-bound COM and fills the first sheet of a new workbook. Column
    ''' formats are set by data type, the column names go into row 1, and all data rows are written
    ''' in one block from A2. Then columns are autofitted, thin borders are drawn and Excel is
    ''' shown. Excel is left open for the user; only the local references are dropped. Errors reset
    ''' the cursor and are rethrown.
    ''' </summary>
    Friend Shared Sub DataTableToExcel(ByVal Table As DataTable)
        Dim xlApp As Microsoft.Office.Interop.Excel.Application = Nothing
        Dim xlWorkBook As Microsoft.Office.Interop.Excel.Workbook = Nothing
        Dim xlWorkSheet As Microsoft.Office.Interop.Excel.Worksheet = Nothing
        Dim irow As Integer = 1
        Dim icol As Integer = 1

        Dim DataObject(,) As Object = Nothing

        Try
            Cursor.Current = Cursors.WaitCursor
            xlApp = CType(CreateObject("Excel.Application"), Microsoft.Office.Interop.Excel.Application)
            xlWorkBook = CType(xlApp.Workbooks.Add(), Microsoft.Office.Interop.Excel.Workbook)
            xlWorkSheet = CType(xlWorkBook.Worksheets(1), Microsoft.Office.Interop.Excel.Worksheet)

            ' Spaltenüberschriften
            icol = 1
            For Each tc As DataColumn In Table.Columns
                ' Formatting is chosen from DataType.Name. Columns whose type matches no case keep
                ' the right alignment set first.
                With CType(xlWorkSheet.Columns(icol), Microsoft.Office.Interop.Excel.Range)
                    .HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                    Select Case tc.DataType.Name
                        Case GetType(System.DateTime).Name
                            .NumberFormat = "dd.MM.yyyy"
                        Case GetType(System.String).Name
                            .HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
                        Case GetType(System.Boolean).Name
                            .HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
                        Case GetType(System.Double).Name, _
                                GetType(System.Decimal).Name
                            .NumberFormat = "###.###.##0,00"
                    End Select
                End With
                icol += 1
            Next

            icol = 1
            irow = 1
            For Each tc As DataColumn In Table.Columns
                With CType(xlWorkSheet.Cells(irow, icol), Microsoft.Office.Interop.Excel.Range)
                    .Value = tc.ColumnName
                    .Interior.ColorIndex = 15
                    .HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
                    .Font.Bold = True
                End With
                icol += 1
            Next

            ' For an empty table only the header row is written; autofit and borders are skipped.
            If Table.Rows.Count > 0 Then
                ' Tablelle füllen
                irow = 0
                ' ReDim takes upper bounds, so the array is one row and one column larger than the
                ' data. Resize below takes only Rows x Columns from its top-left corner. Example:
                ' 3 rows and 2 columns give a 4x3 array, written to A2:B4.
                ReDim DataObject(Table.Rows.Count, Table.Columns.Count)
                For Each dr As DataRow In Table.Rows
                    icol = 0
                    For Each tc As DataColumn In Table.Columns
                        Select Case tc.DataType.Name
                            Case GetType(System.DateTime).Name
                                Try
                                    ' If the conversion fails, for example on a null, the raw
                                    ' value is stored instead.
                                    DataObject(irow, icol) = Convert.ToDateTime(dr(tc.ColumnName))
                                Catch ex0 As Exception
                                    DataObject(irow, icol) = dr(tc.ColumnName)
                                End Try

                            Case GetType(System.Boolean).Name
                                ' Booleans appear as "x" for True and blank for False or null.
                                DataObject(irow, icol) = ""
                                If Not dr.IsNull(tc.ColumnName) AndAlso Convert.ToBoolean(dr(tc.ColumnName)) Then
                                    DataObject(irow, icol) = "x"
                                End If

                            Case Else
                                DataObject(irow, icol) = dr(tc.ColumnName)

                        End Select
                        icol += 1
                    Next
                    irow += 1
                Next

                ' Writes the whole array in one assignment, starting below the header row.
                xlWorkSheet.Range("A2").Resize(Table.Rows.Count, Table.Columns.Count).Value = DataObject

                icol = 1
                Try
                    For Each tc As DataColumn In Table.Columns
                        CType(xlWorkSheet.Columns(icol), Microsoft.Office.Interop.Excel.Range).AutoFit()
                        icol += 1
                    Next
                    ' After the loop icol is the column count, which is the right edge of the
                    ' border range below.
                    icol -= 1
                Catch ex As Exception

                End Try

                ' The last used row is the data row count plus the header row. Example: 3 data
                ' rows give the range A1 to row 4.
                irow = Table.Rows.Count + 1
                If irow < 1 Then irow = 1
                If icol < 1 Then icol = 1
                ' Border and autofit failures are swallowed, so the sheet is still shown.
                Try
                    With CType(xlWorkSheet.Range(CType(xlWorkSheet.Cells(1, 1), Microsoft.Office.Interop.Excel.Range), CType(xlWorkSheet.Cells(irow, icol), Microsoft.Office.Interop.Excel.Range)), Microsoft.Office.Interop.Excel.Range)
                        With .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeLeft)
                            .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                            .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin
                        End With
                        With .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop)
                            .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                            .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin
                        End With
                        With .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom)
                            .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                            .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin
                        End With
                        With .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight)
                            .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                            .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin
                        End With
                        With .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlInsideVertical)
                            .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                            .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin
                        End With
                        With .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlInsideHorizontal)
                            .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                            .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin
                        End With
                    End With
                Catch ex As Exception

                End Try
            End If

            ' Excel becomes visible only after the sheet is filled.
            xlApp.Visible = True
            xlWorkBook.Activate()
            xlWorkSheet.Activate()
            Cursor.Current = Cursors.Default

            DataObject = Nothing
            xlWorkSheet = Nothing
            xlWorkBook = Nothing
            xlApp = Nothing
            ' The references are cleared and collected so the COM wrappers can be released while
            ' Excel keeps running.
            GC.Collect()

        Catch exex As Exception
            Cursor.Current = Cursors.Default

            xlWorkSheet = Nothing
            xlWorkBook = Nothing
            xlApp = Nothing
            GC.Collect()
            Throw exex
        End Try
    End Sub

End Class
