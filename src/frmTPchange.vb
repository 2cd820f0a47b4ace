''' <summary>
''' Chooses one exchange partner. The caller sets FormTitle, the forbidden keys and the groups of
''' the filter before ShowDialog, and reads TPKey after DialogResult.OK.
''' </summary>
Public Class frmTPchange

#Region "Variablen"
    Public FormTitle As String
    ''' <summary>
    ''' Partners not offered, e.g. the two partners already on the booking; 0 stands for none.
    ''' </summary>
    Public TPKey_forbidden_1 As Integer
    Public TPKey_forbidden_2 As Integer
    Friend TPGruppen As clsGruppeWithGroups
    ''' <summary>
    ''' The chosen partner; set only when the form closes with OK.
    ''' </summary>
    Public TPKey As Integer
#End Region

#Region "Form"
    Private Sub frmTPchange_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ml.Language_Set(Me)
        If FormTitle <> "" Then Me.Text = FormTitle
        Fill_GroupCombo(cbgroup, TPGruppen, AddressOf cbgroup_SelectedIndexChanged)
        grdTP_Fill()
    End Sub

    ''' <summary>
    ''' Without a row there is no partner to return, so the form stays open.
    ''' </summary>
    Private Sub btnok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnok.Click
        TPKey = GetSelectedKeys(grdTP, True, "key")
        If TPKey = 0 Then Exit Sub
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub grdTP_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdTP.CellDoubleClick
        ' A double click on the column header chooses nothing.
        If e.RowIndex < 0 Then Exit Sub
        btnok_Click(sender, e)
    End Sub
#End Region

#Region "Grid"
    Private Sub tbfilter_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbfilter.TextChanged
        grdTP_Fill()
    End Sub

    Private Sub cbgroup_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        grdTP_Fill()
    End Sub

    ''' <summary>
    ''' Partners that are not killed and not forbidden, narrowed by the text (short name, name 1
    ''' or city) and the group; group key 0 means all groups.
    ''' </summary>
    Private Sub grdTP_Fill()
        Dim Sql As String = "SELECT key, kurzbez, bez1, ort FROM tauschpartner WHERE killed = 0" & _
            " AND key NOT IN (@forbidden_1, @forbidden_2)"
        Dim Parameters As New Dictionary(Of String, Object) From {{"@forbidden_1", CInt(TPKey_forbidden_1)}, {"@forbidden_2", CInt(TPKey_forbidden_2)}}
        Dim filtertext As String = Trim(tbfilter.Text.ToLower)
        If Not filtertext = "" Then
            Sql &= " AND (lower(kurzbez) LIKE @filter OR lower(bez1) LIKE @filter OR lower(ort) LIKE @filter)"
            Parameters.Add("@filter", "%" & filtertext & "%")
        End If
        If Not IsNothing(cbgroup.SelectedItem) AndAlso Not cbgroup.SelectedItem.key = 0 Then
            Sql &= " AND key IN (SELECT type_key FROM grouprelations WHERE type = 'tp' AND group_key = @group_key)"
            Parameters.Add("@group_key", CInt(cbgroup.SelectedItem.key))
        End If
        Sql &= " ORDER BY kurzbez ASC"

        With grdTP
            .DataSource = Database.DBSpecial.GetDataset(Sql, Parameters).Tables("table")
            .Columns("key").Visible = False
            .Columns("kurzbez").HeaderText = ml.getML("grdTPColumnKurzbez")
            .Columns("bez1").HeaderText = ml.getML("grdTPColumnBez1")
            .Columns("ort").HeaderText = ml.getML("grdTPColumnort")
        End With
    End Sub
#End Region

End Class
