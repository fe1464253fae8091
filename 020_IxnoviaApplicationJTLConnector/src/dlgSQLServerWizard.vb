''' <summary>
''' Dialog that searches the network for SQL Servers and lets the user pick one. When it is shown,
''' it asks the connector base for the servers and adds each to the list box as "Server" or
''' "Server\Instance". The label then reports the result, and the OK button is enabled only while an
''' entry is selected. A double-click acts like OK. After the dialog closes with OK, the caller
''' reads the choice through SelectedSQLServerName.
''' </summary>
Friend Class dlgSQLServerWizard

#Region " Deklaration "
  Private _ConnectorBase As clsJTLConnectorBase = Nothing
#End Region 'Deklaration

#Region " Konstruktor "
  Friend Sub New(ByVal ConnectorBase As clsJTLConnectorBase)

    ' Dieser Aufruf ist für den Designer erforderlich.
    InitializeComponent()

    _ConnectorBase = ConnectorBase
  End Sub 'New
#End Region 'Konstruktor

#Region "properties"
  ''' <summary>
  ''' Der gewählte SQL-Server als "Server" oder "Server\Instanz", leer ohne Auswahl.
  ''' </summary>
  Friend ReadOnly Property SelectedSQLServerName() As String
    Get
      ' If falls back to "" when no item is selected, so ToString is never called on Nothing.
      Return If(ListBoxSQLServers.SelectedItem, "").ToString
    End Get
  End Property
#End Region 'properties

#Region " Event-Handler "
  Private Sub dlgSQLServerWizard_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
    LabelInfo.Text = "SQL-Server im Netzwerk werden gesucht ..."
    ' Refresh repaints now, so the search message is visible before the blocking lookup.
    Me.Refresh()
    Cursor.Current = Cursors.WaitCursor
    Try
      For Each Row As DataRow In _ConnectorBase.GetSQLServers().Rows
        Dim ServerName As String = Row("ServerName").ToString
        ' For example, ServerName "DB01" with InstanceName "INST1" gives "DB01\INST1", while an
        ' empty instance name leaves "DB01".
        If Row("InstanceName").ToString.Length > 0 Then ServerName &= "\" & Row("InstanceName").ToString
        ListBoxSQLServers.Items.Add(ServerName)
      Next
      LabelInfo.Text = If(ListBoxSQLServers.Items.Count = 0, "Es wurden keine SQL-Server gefunden.", "Gefundene SQL-Server:")
    Catch ex As clsJTLConnectorBase.NoSQLServersFoundException
      LabelInfo.Text = "Es wurden keine SQL-Server gefunden:" & vbNewLine & ex.Message
    End Try
    Cursor.Current = Cursors.Default
  End Sub

  Private Sub ListBoxSQLServers_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles ListBoxSQLServers.SelectedIndexChanged
    OK_Button.Enabled = ListBoxSQLServers.SelectedIndex >= 0
  End Sub

  Private Sub ListBoxSQLServers_DoubleClick(sender As Object, e As System.EventArgs) Handles ListBoxSQLServers.DoubleClick
    ' Checking Enabled stops a double-click with no selection from closing the dialog as OK.
    If OK_Button.Enabled Then OK_Button.PerformClick()
  End Sub

  Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
    Me.DialogResult = System.Windows.Forms.DialogResult.OK
    Me.Close()
  End Sub

  Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
    Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.Close()
  End Sub
#End Region 'Event-Handler

End Class
