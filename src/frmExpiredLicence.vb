''' <summary>
''' Keeps the form open while a timer polls the database for a free licence slot. Showing the form
''' resets GateOpen and starts the timer. Each tick updates the countdown label, passes dead
''' connections to KillDeadCons, and then checks for a free slot. A free slot sets GateOpen and
''' closes the form, and closing it by any path stops the timer.
''' </summary>
Public Class frmExpiredLicence
    ''' <summary>
    ''' Stays False unless a tick finds a free slot, and is reset on every Shown.
    ''' </summary>
    Public GateOpen As Boolean = False

    Private Sub frmExpiredLicence_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.tmrCheckDB.Enabled = False
    End Sub

    Private Sub frmExpiredLicence_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        Call ml.Language_Set(Me)
        Me.lblExpiredLicenceInfo.Text = ml.getML("lblExpiredLicenceInfo", Licence.LicenceNo)
        Me.lblUnlockInfo.Text = ""
    End Sub

    Private Sub btnexit_Click(sender As System.Object, e As System.EventArgs) Handles btnexit.Click
        Call Me.Close()
    End Sub

    Private Sub frmExpiredLicence_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        Me.GateOpen = False
        Me.tmrCheckDB.Enabled = True
    End Sub

    Private Sub CheckDBZugriffslizenzen()
        If Database.LicenceSlotFree = True Then
            Me.GateOpen = True
            Call Me.Close()
        End If
    End Sub

    Private Sub tmrCheckDB_Tick(sender As Object, e As System.EventArgs) Handles tmrCheckDB.Tick
        Dim deadConnections As List(Of clsDBConnections) = Database.ConnectionsGetDead()
        Database.DBcheckIntervall = Database.getDBcheckIntervall()

        Dim unlockInfo As String = ""

        If deadConnections.Count > 0 Then
            ' Starts at 0, so the loop keeps the largest skippedseconds.
            Dim longestDeadTime As Long
            For Each dc As clsDBConnections In deadConnections
                If longestDeadTime < dc.skippedseconds Then
                    longestDeadTime = dc.skippedseconds
                End If
            Next
            ' The remaining wait is 180 minus the longest dead time, so a longest time of 150
            ' shows 30; the same 180 goes to KillDeadCons.
            unlockInfo = unlockInfo & ml.getML("lblUnlockInfo", CStr(180 - longestDeadTime))
        End If

        Me.lblUnlockInfo.Text = unlockInfo

        Call Database.KillDeadCons(deadConnections, 180)
        ' Runs last in each tick, after KillDeadCons has been given this tick's dead connections.
        Call Me.CheckDBZugriffslizenzen()
    End Sub
End Class
