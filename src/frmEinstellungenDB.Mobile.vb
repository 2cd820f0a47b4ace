' Manages the mobile-device connections on the settings form: it lists them in a sortable grid,
' removes them, and shows a QR code that carries the connection data for devices that are not yet
' activated. grdMobileUser_Fill is the central refresh. It reloads every connection from Database,
' then sorts, trims and colours the rows and updates the licence label. The sort chosen by a
' header click is remembered across calls, and after a removal or a closed QR dialog the grid is
' refilled.
Imports System.Runtime.InteropServices
Imports Palettenkonto_v3.Allgemein

Partial Public Class frmEinstellungenDB
    Inherits System.Windows.Forms.Form

    Private Sub ShowMobileBarcode(MobileCon As clsMobileconnection)


        ' The keys collected here become URL parameters. The whole parameter string then goes
        ' through CodeString with True before it is rendered as a QR image.
        Dim tmp As New Dictionary(Of String, String)
        tmp.Add("benutzer", MobileCon.Benutzername)
        tmp.Add("kennwort", Allgemein.CodeString(MobileCon.Benutzer.kennwort, True))


        tmp.Add("ip", tmpEinstellungen.DBIP)
        tmp.Add("port", tmpEinstellungen.DBPort)
        tmp.Add("token", MobileCon.Token)
        tmp.Add("enddate", GetDateStringFromDate(MobileCon.Enddate))
        ' "0" is sent when the licence is valid and "1" otherwise.
        tmp.Add("demo", IIf(Allgemein.Licence.Valid, "0", "1"))


        Dim code As String = Allgemein.BuildUrlparams(tmp)

        Dim b As Bitmap = Allgemein.GetQRCode(CodeString(code, True))

        frmBMP.pic.Image = b

        frmBMP.InfoText = ml.getML("BMPInfoMsg", tmpEinstellungen.DBIP & ":" & tmpEinstellungen.DBPort, MobileCon.Tag, MobileCon.Benutzername)

        ' The dialog is modal, so the grid refill and the reset of frmBMP below only run after the
        ' user closes it.
        frmBMP.ShowDialog(Me)


        grdMobileUser_Fill()
        frmBMP = Nothing
    End Sub
    Public Sub Fill_cb_mobileuser()

        cb_mobileuser.Items.Clear()

        ' Items are the clsBenutzer objects themselves, and the combo displays their benutzername
        ' property.
        For Each user As clsBenutzer In tmpEinstellungen.colBenutzer
            cb_mobileuser.Items.Add(user)
            cb_mobileuser.DisplayMember = "benutzername"
        Next

    End Sub
    Private Sub cb_mobilemaxdate_CheckedChanged(sender As Object, e As EventArgs) Handles cb_mobilemaxdate.CheckedChanged
        dtpmobilemaxdate.Enabled = cb_mobilemaxdate.Checked
    End Sub
    Private Sub grdMobileUser_Fill(Optional SortColumn As String = "", Optional SortDirection As String = "")

        ' Static locals keep their values between calls. A later call with no arguments therefore
        ' reuses the last sort; for example, after Fill("Enddate", "DESC"), a plain Fill() sorts
        ' by Enddate descending again.
        Static Sortfield As String = "key"
        Static SortDir As String = "ASC"

        Sortfield = IIf(SortColumn <> "", SortColumn, Sortfield)
        SortDir = IIf(SortDirection <> "", SortDirection, SortDir)

        grdMobileUser.DataSource = Nothing

        If Not IsNothing(Database) Then

            Dim mobilecons As New List(Of clsMobileconnection)
            mobilecons = Database.MobilConLoadAll(tmpEinstellungen.colBenutzer)


            Dim tmp As IEnumerable(Of clsMobileconnection)

            If SortDir = "ASC" Then
                ' CallByName reads the sort key by property name through late binding, so
                ' Sortfield must name a readable property of clsMobileconnection.
                tmp = mobilecons.OrderBy(Function(x) CallByName(x, Sortfield, CallType.Get))
            Else
                tmp = mobilecons.OrderByDescending(Function(x) CallByName(x, Sortfield, CallType.Get))
            End If


            Dim bs = New BindingSource()
            bs.DataSource = tmp.ToList

            With grdMobileUser
                .EditMode = DataGridViewEditMode.EditProgrammatically
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .AllowUserToOrderColumns = True
                .AllowUserToResizeColumns = True
                .AllowUserToResizeRows = False
                .MultiSelect = True
                .RowHeadersVisible = True
                .RowHeadersWidth = 35
                .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing

                .DataSource = bs

                ' Names are collected first and removed after the loop, because removing from
                ' Columns while enumerating it would change the collection mid-loop. Only the
                ' seven listed columns are kept.
                Dim delcols As New List(Of Object)
                For Each col As DataGridViewColumn In .Columns
                    Select Case col.DataPropertyName
                        Case "Tag"
                            col.HeaderText = ml.getML("grdMobileUserColumnTag")
                        Case "Mobilename"
                            col.HeaderText = ml.getML("grdMobileUserColumnMobilenname")
                        Case "Benutzername"
                            col.HeaderText = ml.getML("grdMobileUserColumnBenutzername")
                        Case "Enddate"
                            col.HeaderText = ml.getML("grdMobileUserColumnEnddate")
                        Case "Startdate"
                            col.HeaderText = ml.getML("grdMobileUserColumnStartdate")
                        Case "Lastcontact"
                            col.HeaderText = ml.getML("grdMobileUserColumnLastcontact")
                        Case "Activated"
                            col.HeaderText = ml.getML("grdMobileUserColumnActivated")
                            col.SortMode = DataGridViewColumnSortMode.Automatic
                        Case Else
                            delcols.Add(col.DataPropertyName)
                    End Select
                Next
                For Each col In delcols
                    .Columns.Remove(col)
                Next
                ' Shows the remembered sort direction on the header, which the header-click
                ' handler reads to toggle the next sort.
                If .Columns.Contains(Sortfield) Then .Columns(Sortfield).HeaderCell.SortGlyphDirection = IIf(SortDir = "ASC", SortOrder.Ascending, SortOrder.Descending)
            End With

            Allgemein.grd_SetColumnState(grdMobileUser)

            Dim TestCount As Integer = mobilecons.FindAll(Function(x) x.Activated).Count

            lbl_mobilelicenceinfo.Text = ml.getML("mobilelicenceinfo", Allgemein.Licence.LicenceNo, mobilecons.Count.ToString, TestCount.ToString)

            ' A LicenceNo of 0 means no cap here. For example, with LicenceNo 3 and 3 connections,
            ' the add group is disabled, while with 2 connections it stays enabled.
            gb_addmobiledevice.Enabled = Not (mobilecons.Count >= Allgemein.Licence.LicenceNo And Allgemein.Licence.LicenceNo <> 0)

            ' An expired end date is checked first, so an expired row is orange-red even if it is
            ' activated. This relies on the Enddate and Activated columns surviving the column
            ' removal above.
            For Each Row As DataGridViewRow In grdMobileUser.Rows
                If Row.Cells("Enddate").Value < Now.Date Then
                    Row.DefaultCellStyle.BackColor = Color.OrangeRed
                ElseIf Row.Cells("Activated").Value = True Then
                    Row.DefaultCellStyle.BackColor = Color.LightGreen
                End If
            Next

        End If

    End Sub

    Private Sub btnremovemobile_Click(sender As Object, e As EventArgs) Handles btnremovemobile.Click

        ' Each selected connection is killed, and the grid is reloaded once after the loop.
        For Each Row As DataGridViewRow In grdMobileUser.SelectedRows
            Dim Con As clsMobileconnection = Row.DataBoundItem
            Con.Kill()
        Next

        grdMobileUser_Fill()

    End Sub

    Private Sub grdMobileUser_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles grdMobileUser.ColumnHeaderMouseClick
        ' A right-click opens the grid context menu at the header position: the column rectangle's
        ' origin plus the mouse offset. Sorting is skipped in that case.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Allgemein.cmnu_grid_Open(sender, sender.GetColumnDisplayRectangle(e.ColumnIndex, True).X + e.X, sender.GetColumnDisplayRectangle(e.ColumnIndex, True).Y + e.Y)
            Exit Sub
        End If

        Dim SortDir As String = ""

        Dim newst As SortOrder = grdMobileUser.Columns(e.ColumnIndex).HeaderCell.SortGlyphDirection

        ' Only an ascending glyph flips to DESC, so a column with no glyph yet starts ascending.
        If newst = SortOrder.Ascending Then
            SortDir = "DESC"
        Else
            SortDir = "ASC"
        End If

        grdMobileUser_Fill(grdMobileUser.Columns(e.ColumnIndex).DataPropertyName.ToString, SortDir)

    End Sub

    Private Sub grdMobileUser_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles grdMobileUser.CellDoubleClick
        If Not IsNothing(grdMobileUser.CurrentRow) And e.RowIndex >= 0 Then
            ' Only connections that are not yet activated get a QR code; activated ones show an
            ' information message instead.
            If grdMobileUser.Rows(e.RowIndex).Cells("Activated").Value = False Then
                ShowMobileBarcode(grdMobileUser.CurrentRow.DataBoundItem)
            Else
                MessageBox.Show(ml.getML("message064"), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
    End Sub

    Private Sub btnmobileopenlog_Click(sender As Object, e As EventArgs) Handles btnmobileopenlog.Click
        mdlMobile.OpenMobilLogFile()
    End Sub

    ''' <summary>
    ''' Structure fields are laid out sequentially by default, so the field order must match the
    ''' native tree-view item layout. The LPTStr attribute lets the text be marshalled as the
    ''' platform's native string type.
    ''' </summary>
    Public Structure TVITEM
        Public mask As Integer
        Public hItem As IntPtr
        Public state As Integer
        Public stateMask As Integer
        <MarshalAs(UnmanagedType.LPTStr)> Public lpszText As String
        Public cchTextMax As Integer
        Public iImage As Integer
        Public iSelectedImage As Integer
        Public cChildren As Integer
        Public lParam As IntPtr
    End Structure
End Class
