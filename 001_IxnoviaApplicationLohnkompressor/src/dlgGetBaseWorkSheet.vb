' Lets the user pick one worksheet from a list of candidates, shown in a read-only grid bound
' directly to that list. The constructor sets the title from the workbook name and builds the grid
' columns. OK accepts the row that is current at that moment and exposes it through BaseWorkSheet
' with DialogResult.OK. The caller is expected to show the dialog modally and read BaseWorkSheet
' only after an OK result. Cancel closes with BaseWorkSheet still Nothing.
Imports ixnoviaUniversal

Friend Class dlgGetBaseWorkSheet
    Inherits Form

#Region "Fields"

    ''' <summary>
    ''' The list passed in is used as the grid's data source itself, not a copy of it.
    ''' </summary>
    Private _BaseWorkSheets As List(Of WorkSheet)
    Private _Messenger As Messenger = Nothing
    ''' <summary>
    ''' Stays Nothing until OK succeeds, so a cancelled or closed dialog returns no worksheet.
    ''' </summary>
    Private _BaseWorkSheet As WorkSheet = Nothing

#End Region 'Fields

#Region "Constructors"

    Friend Sub New(workbookName As String, baseWorkSheets As List(Of WorkSheet), messenger As Messenger)
        MyBase.New()
        Me.InitializeComponent()
        _BaseWorkSheets = baseWorkSheets
        _Messenger = messenger
        Me.Text = "Basistabelle für Verdichtung auswählen aus: " & workbookName
        ' Must run after InitializeComponent, because it configures the grid created there.
        SetDataBindings()
    End Sub

#End Region 'Constructors

#Region "Methods"

    Private Sub SetDataBindings()

        ' Hier kann man einstellen welche Eigenschaften der Klasse angezeigt werden, und wie. 
        ' Wenn einfach nur das Standard-Grid aufgezogen wurde, werden alle Properties automatisch hinzugefügt.
        ' Meist möchte man aber doch gewisse Felder nicht anzeigen lassen. 
        ' Dies geht einfach, indem selber der gewünschte Texte im DataPropertyName eingegeben wird
        With DirectCast(DataGridviewBaseWorkSheets, DataGridView)
            ' Turned off so that only the columns added below appear, not every public property of
            ' WorkSheet.
            .AutoGenerateColumns = False
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .MultiSelect = False
            ' Binding before the columns are added is fine here, since each column finds its data
            ' through DataPropertyName.
            .DataSource = BaseWorkSheets
            .RowTemplate.MinimumHeight = 30

            Dim column As DataGridViewColumn = Nothing
            column = New DataGridViewTextBoxColumn
            With column
                .Name = "Name"
                ' Each DataPropertyName must name a property of WorkSheet for the column to show a
                ' value.
                .DataPropertyName = "Name"
                .HeaderText = "Arbeitsblatt"
            End With
            With DirectCast(column, DataGridViewTextBoxColumn)
                .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Width = 400
                .MinimumWidth = 350
                .ReadOnly = True
            End With
            .Columns.Add(column)

            column = New DataGridViewTextBoxColumn
            With column
                .Name = "MandateNo"
                .DataPropertyName = "MandateNo"
                .HeaderText = "Mandanten-/" & vbNewLine & "Firmen-Nr."
            End With
            With DirectCast(column, DataGridViewTextBoxColumn)
                .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Width = 90
                .MinimumWidth = 90
                .ReadOnly = True
            End With
            .Columns.Add(column)

            column = New DataGridViewTextBoxColumn
            With column
                .Name = "Year"
                .DataPropertyName = "Year"
                .HeaderText = "Zeitraum" & vbNewLine & "Jahr"
            End With
            With DirectCast(column, DataGridViewTextBoxColumn)
                .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Width = 70
                .MinimumWidth = 70
                .ReadOnly = True
            End With
            .Columns.Add(column)

            column = New DataGridViewTextBoxColumn
            With column
                .Name = "Month"
                .DataPropertyName = "Month"
                .HeaderText = "Zeitraum" & vbNewLine & "Monat"
            End With
            With DirectCast(column, DataGridViewTextBoxColumn)
                .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Width = 70
                .MinimumWidth = 70
                .ReadOnly = True
            End With
            .Columns.Add(column)

            ' A check box column shows the Boolean HasCalendarium property, read-only like every
            ' other column.
            column = New DataGridViewCheckBoxColumn
            With column
                .Name = "Calendarium"
                .DataPropertyName = "HasCalendarium"
                .HeaderText = "Kalendarium"
            End With
            With DirectCast(column, DataGridViewCheckBoxColumn)
                .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .FlatStyle = FlatStyle.Flat
                .Width = 95
                .MinimumWidth = 95
                .ReadOnly = True
            End With
            .Columns.Add(column)

            column = New DataGridViewTextBoxColumn
            With column
                .Name = "ID"
                .DataPropertyName = "ID"
                .HeaderText = "ID"
            End With
            With DirectCast(column, DataGridViewTextBoxColumn)
                .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Width = 30
                .MinimumWidth = 30
                .ReadOnly = True
                ' The ID stays bound but hidden, so it is available on the row without being
                ' shown.
                .Visible = False
            End With
            .Columns.Add(column)

        End With

    End Sub
    ''' <summary>
    ''' Holds the worksheet chosen with OK, or Nothing after Cancel or before any choice.
    ''' </summary>
    Friend ReadOnly Property BaseWorkSheet As WorkSheet
        Get
            Return _BaseWorkSheet
        End Get
    End Property

    Private ReadOnly Property BaseWorkSheets As List(Of WorkSheet)
        Get
            Return _BaseWorkSheets
        End Get
    End Property

    ''' <summary>
    ''' Focus goes to the grid once the form is visible, so the user can pick a row with the
    ''' keyboard straight away.
    ''' </summary>
    Private Sub dlgGetBaseWorkSheet_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        DataGridviewBaseWorkSheets.Focus()
    End Sub

    Private ReadOnly Property Messenger As Messenger
        Get
            Return _Messenger
        End Get
    End Property

    ''' <summary>
    ''' Both a missing current row and a row without a bound item count as no selection.
    ''' </summary>
    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Dim isOK As Boolean = True
        If DataGridviewBaseWorkSheets.CurrentRow Is Nothing Then
            isOK = False
        ElseIf DataGridviewBaseWorkSheets.CurrentRow.DataBoundItem Is Nothing Then
            isOK = False
        End If
        If isOK = False Then
            ' Without a selection a message is shown and the dialog stays open, so the user has to
            ' choose a row or cancel.
            Me.Messenger.Message(MessageKey.ActionIsRequired).Show()
        End If
        If isOK = True Then
            ' The bound item is the WorkSheet object from the list passed in, so the caller gets
            ' back one of its own instances.
            _BaseWorkSheet = DirectCast(DataGridviewBaseWorkSheets.CurrentRow.DataBoundItem, WorkSheet)
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Closes without touching _BaseWorkSheet, so BaseWorkSheet stays Nothing.
    ''' </summary>
    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

#End Region 'Methods

End Class
