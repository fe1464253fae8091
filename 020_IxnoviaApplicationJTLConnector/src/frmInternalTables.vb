''' <summary>
''' Shows one table of the connector's DataBase at a time in a grid, chosen by name from a sorted
''' drop-down. Selecting a name binds that DataTable to the grid and keeps it in _CurrentDataTable,
''' which the Excel button passes to clsUniversal.DataTableToExcel.
''' </summary>
Friend Class frmInternalTables

    Private _Connector As clsJTLConnectorBase = Nothing
    Private _CurrentDataTable As DataTable = Nothing

    Friend Sub New(Connector As clsJTLConnectorBase)

        InitializeComponent()
        ' TopLevel first, as in frmMain: Mono shows a form whose handle CenterToScreen has created when TopLevel is set, and ShowDialog then refuses it.
        Me.TopLevel = True
        Me.CenterToScreen()
        Me._Connector = Connector

        Dim lst As New List(Of String)
        Dim Count As Integer = -1
        For Each tbl As DataTable In _Connector.DataBase.Tables
            Count += 1
            lst.Add(tbl.TableName)
        Next
        ' Sorting makes the drop-down alphabetical instead of following the order of the Tables
        ' collection.
        lst.Sort()

        Me.cbxTables.ComboBox.DataSource = lst
    End Sub

    Private Sub cbxTables_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxTables.SelectedIndexChanged
        ' The names in the list come from this same collection, so the lookup by name finds the
        ' table.
        Me._CurrentDataTable = Me._Connector.DataBase.Tables(Me.cbxTables.SelectedItem.ToString)
        Me.DataGridView1.DataSource = Me._CurrentDataTable
        Me.DataGridView1.AutoResizeColumns()
        Me.DataGridView1.AutoResizeRows()
    End Sub

    Private Sub ToolStripButtonGridToExcel_Click(sender As Object, e As EventArgs) Handles ToolStripButtonExportToExcel.Click
        Try
            ' _CurrentDataTable stays Nothing until a table is selected, and any export error is
            ' shown through message 15.
            clsUniversal.DataTableToExcel(Me._CurrentDataTable)
        Catch ex As Exception
            clsJTLConnectorBase.Messenger.Message(15).Show(ex.Message)
        End Try
    End Sub

End Class
