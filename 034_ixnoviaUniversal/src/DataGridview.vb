''' <summary>
''' DataGridView, das auf Wunsch die Auswahlliste einer Kombinationsfeld-Zelle schon beim ersten Klick öffnet.
''' </summary>
Public Class DataGridview
    Inherits System.Windows.Forms.DataGridView

    ''' <summary>
    ''' True: ein Mausklick auf eine bearbeitbare Kombinationsfeld-Zelle beginnt die Bearbeitung und klappt die Liste auf.
    ''' </summary>
    Public Property OpenCombosOnCellMouseClick As Boolean = False

    Protected Overrides Sub OnCellMouseClick(e As DataGridViewCellMouseEventArgs)
        MyBase.OnCellMouseClick(e)
        If Not OpenCombosOnCellMouseClick OrElse e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Return
        Dim cell As DataGridViewCell = Rows(e.RowIndex).Cells(e.ColumnIndex)
        If TypeOf cell Is DataGridViewComboBoxCell AndAlso Not cell.ReadOnly Then
            CurrentCell = cell
            If BeginEdit(True) AndAlso TypeOf EditingControl Is ComboBox Then
                DirectCast(EditingControl, ComboBox).DroppedDown = True
            End If
        End If
    End Sub

End Class
