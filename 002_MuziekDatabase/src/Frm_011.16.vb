Imports System.Threading

Partial Public Class Frm_011
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The version of the opened database; the upgrade in Frm_011_Shown starts from it.
    ''' </summary>
    Public Property intReturnCurrentDBVersion As Integer
        Get
            ' This returns the field that the caller sets before the form is shown.
            Return intCurrentDBVersion
        End Get
        Set(value As Integer)
            intCurrentDBVersion = value
        End Set
    End Property

    ''' <summary>
    ''' True when the opened .mdb must be migrated to an Access 2016 (.accdb) database after the
    ''' upgrade; on return it tells whether the migration succeeded.
    ''' </summary>
    Public Property interfaceMigrateToAccess2k16 As Boolean
        Get
            ' The same field carries the request in and the result out, so the caller reads it
            ' again after the form closes.
            Return blMigrateToAccess2k16
        End Get
        Set(value As Boolean)
            blMigrateToAccess2k16 = value
        End Set
    End Property

    ''' <summary>
    ''' The same chain as DoUpgradeDatabaseMySQL over the Access upgrade steps: every block runs
    ''' when the version has reached it, so one call walks from any version between 9 and 44 up
    ''' to 45.
    ''' </summary>
    Sub DoUpgradeDatabaseMDB(intCurrentDBVersion As Integer)
        'Set the cursor to a hourglass to tell the user we're busy.
        Frm_000.Cursor = Cursors.WaitCursor
        ' Both the main form and this form show the wait cursor, because the steps run on the UI
        ' thread.
        Cursor = Cursors.WaitCursor

        ' The sleep blocks the UI thread for 50 ms, before any step starts.
        Thread.Sleep(50)    ' Make the thread sleep for 50 mseconds in order to let the cursor change its state

        lstStatus.Items.Add("Verbinden met database ...")
        ' Selecting the last item scrolls the list to the newest line.
        lstStatus.SelectedIndex = (lstStatus.Items.Count - 1)
        ' The steps run on the UI thread and nothing repaints until they finish, so the form is
        ' repainted now.
        Refresh()

        ' The blocks are separate Ifs, not ElseIf, and each one tests the version set by the block
        ' above it. The steps therefore cascade in order: a start at 30 runs DoUpgradeMDBTo31 up
        ' to DoUpgradeMDBTo45, which is 15 steps. A start below 9, or at 45 or above, runs no step
        ' but still reports that the upgrade is done.
        If intCurrentDBVersion = 9 Then
            DoUpgradeMDBTo10()
            intCurrentDBVersion = 10
        End If
        If intCurrentDBVersion = 10 Then
            DoUpgradeMDBTo11()
            intCurrentDBVersion = 11
        End If
        If intCurrentDBVersion = 11 Then
            DoUpgradeMDBTo12()
            intCurrentDBVersion = 12
        End If
        If intCurrentDBVersion = 12 Then
            DoUpgradeMDBTo13()
            intCurrentDBVersion = 13
        End If
        If intCurrentDBVersion = 13 Then
            DoUpgradeMDBTo14()
            intCurrentDBVersion = 14
        End If
        ' Every block follows the same pattern. A new step must be added after the last block,
        ' testing the version that block sets, or the chain will skip it.
        If intCurrentDBVersion = 14 Then
            DoUpgradeMDBTo15()
            intCurrentDBVersion = 15
        End If
        If intCurrentDBVersion = 15 Then
            DoUpgradeMDBTo16()
            intCurrentDBVersion = 16
        End If
        If intCurrentDBVersion = 16 Then
            DoUpgradeMDBTo17()
            intCurrentDBVersion = 17
        End If
        If intCurrentDBVersion = 17 Then
            DoUpgradeMDBTo18()
            intCurrentDBVersion = 18
        End If
        If intCurrentDBVersion = 18 Then
            DoUpgradeMDBTo19()
            intCurrentDBVersion = 19
        End If
        If intCurrentDBVersion = 19 Then
            DoUpgradeMDBTo20()
            intCurrentDBVersion = 20
        End If
        If intCurrentDBVersion = 20 Then
            DoUpgradeMDBTo21()
            intCurrentDBVersion = 21
        End If
        If intCurrentDBVersion = 21 Then
            DoUpgradeMDBTo22()
            intCurrentDBVersion = 22
        End If
        If intCurrentDBVersion = 22 Then
            DoUpgradeMDBTo23()
            intCurrentDBVersion = 23
        End If
        If intCurrentDBVersion = 23 Then
            DoUpgradeMDBTo24()
            intCurrentDBVersion = 24
        End If
        If intCurrentDBVersion = 24 Then
            DoUpgradeMDBTo25()
            intCurrentDBVersion = 25
        End If
        If intCurrentDBVersion = 25 Then
            DoUpgradeMDBTo26()
            intCurrentDBVersion = 26
        End If
        If intCurrentDBVersion = 26 Then
            DoUpgradeMDBTo27()
            intCurrentDBVersion = 27
        End If
        If intCurrentDBVersion = 27 Then
            DoUpgradeMDBTo28()
            intCurrentDBVersion = 28
        End If
        If intCurrentDBVersion = 28 Then
            DoUpgradeMDBTo29()
            intCurrentDBVersion = 29
        End If
        If intCurrentDBVersion = 29 Then
            DoUpgradeMDBTo30()
            intCurrentDBVersion = 30
        End If
        If intCurrentDBVersion = 30 Then
            DoUpgradeMDBTo31()
            intCurrentDBVersion = 31
        End If
        If intCurrentDBVersion = 31 Then
            DoUpgradeMDBTo32()
            intCurrentDBVersion = 32
        End If
        If intCurrentDBVersion = 32 Then
            DoUpgradeMDBTo33()
            intCurrentDBVersion = 33
        End If
        If intCurrentDBVersion = 33 Then
            DoUpgradeMDBTo34()
            intCurrentDBVersion = 34
        End If
        If intCurrentDBVersion = 34 Then
            DoUpgradeMDBTo35()
            intCurrentDBVersion = 35
        End If
        If intCurrentDBVersion = 35 Then
            DoUpgradeMDBTo36()
            intCurrentDBVersion = 36
        End If
        If intCurrentDBVersion = 36 Then
            DoUpgradeMDBTo37()
            intCurrentDBVersion = 37
        End If
        If intCurrentDBVersion = 37 Then
            DoUpgradeMDBTo38()
            intCurrentDBVersion = 38
        End If
        If intCurrentDBVersion = 38 Then
            DoUpgradeMDBTo39()
            intCurrentDBVersion = 39
        End If
        If intCurrentDBVersion = 39 Then
            DoUpgradeMDBTo40()
            intCurrentDBVersion = 40
        End If
        If intCurrentDBVersion = 40 Then
            DoUpgradeMDBTo41()
            intCurrentDBVersion = 41
        End If
        If intCurrentDBVersion = 41 Then
            DoUpgradeMDBTo42()
            intCurrentDBVersion = 42
        End If
        If intCurrentDBVersion = 42 Then
            DoUpgradeMDBTo43()
            intCurrentDBVersion = 43
        End If
        If intCurrentDBVersion = 43 Then
            DoUpgradeMDBTo44()
            intCurrentDBVersion = 44
        End If
        ' This is the last step, so 45 is the highest version this chain reaches.
        If intCurrentDBVersion = 44 Then
            DoUpgradeMDBTo45()
            intCurrentDBVersion = 45
        End If

        'Set the cursor back to the default
        Frm_000.Cursor = Cursors.Arrow
        ' The cursors are restored only after the last step has finished.
        Cursor = Cursors.Arrow

        ' Add final line to status-listbox and enable OK-button
        lstStatus.Items.Add("Database upgrade klaar!")
        ' The final line is selected so the list scrolls to it.
        lstStatus.SelectedIndex = (lstStatus.Items.Count - 1)
        lstStatus.Refresh()

        ' OK is shown and enabled only after all the steps have run.
        btnOK.Visible = True
        btnOK.Enabled = True
        lstStatus.Focus()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        ' Frm_011_FormClosing sets the DialogResult.
        Close()
    End Sub

End Class
