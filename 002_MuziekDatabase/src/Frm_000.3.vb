' Runs the main form's Database menu: it opens the database overview, open, create and medium-type
' windows, and builds a "Recent" submenu from a text file of earlier databases. Each
' window-opening routine first scans Application.OpenForms by form name and does nothing if that
' window already exists. Opening and creating are also skipped while blUpgrading is set, and both
' close Frm_005 before their modal dialog appears. AddMenuRecentlyUsedDatabases can be called
' repeatedly, because it removes the separator and "Recent" pair that it added on a previous call
' before rebuilding them.
Imports ns = MuziekDatabase.MuziekDatabase.Functions.ns_Functions

Partial Public Class Frm_000
    Inherits System.Windows.Forms.Form

#Region "MENU Database"
    Public Sub MenuDatabaseOverzicht()
        Dim blOpen As Boolean = False
        ' The loop does not stop at a match, so it always visits every open form.
        For Each frmCurrent As Form In Application.OpenForms
            If frmCurrent.Name = "Frm_351" Then blOpen = True
        Next
        If blOpen = False Then
            Me.Cursor = Cursors.WaitCursor

            Dim frmNewDialog As New Frm_351

            ' The wait cursor only covers building the dialog. It is reset before ShowDialog,
            ' which blocks until the dialog closes.
            Me.Cursor = Cursors.Arrow

            frmNewDialog.ShowDialog()
        End If
    End Sub
    Public Sub MenuDatabaseOpenen()
        Dim blOpen As Boolean = False
        For Each frmCurrent As Form In Application.OpenForms
            If frmCurrent.Name = "Frm_997" Then blOpen = True
        Next
        ' Both conditions are evaluated because And does not short-circuit.
        If blOpen = False And Not blUpgrading Then
            'Als bepaalde forms open zijn, deze eerst sluiten
            If ns.CheckIfFormIsOpened("Frm_005") = True Then
                My.Application.OpenForms().Item("Frm_005").Close()
            End If

            Dim frmNewDialog As New Frm_997
            frmNewDialog.ShowDialog()

            ' DialogResult is read after the modal dialog has returned, so the message appears
            ' only when the dialog closed with OK.
            If frmNewDialog.DialogResult = Windows.Forms.DialogResult.OK Then
                CustomMessagebox(Me.Text, Me, "De database is succesvol geopend!", Mod_Foutafhandeling.enumButtonType.TypeOK, Mod_Foutafhandeling.enumIconType.TypeInformation)
            End If
        End If
    End Sub
    Public Sub MenuDatabaseMaken()
        Dim blOpen As Boolean = False
        For Each frmCurrent As Form In Application.OpenForms
            If frmCurrent.Name = "Frm_012" Then blOpen = True
        Next
        If blOpen = False And Not blUpgrading Then
            'Als bepaalde forms open zijn, deze eerst sluiten
            If ns.CheckIfFormIsOpened("Frm_005") = True Then
                My.Application.OpenForms().Item("Frm_005").Close()
            End If

            'Kijken of zich tenminste 1 form geopend is
            If ns.CheckIfAnyFormIsOpened(4) = False Then
                Dim frmNewDialog As New Frm_012
                frmNewDialog.Width = 418
                frmNewDialog.Height = 237
                frmNewDialog.ShowDialog()
            Else
                'Foutmelding geven
                ErrorHandling(30031, Me.Text, Me, "")
                Exit Sub
            End If
        End If
    End Sub

    Private Sub tsmiWijzigenMediumtype_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiWijzigenMediumtype.Click
        Dim blOpen As Boolean = False
        For Each frmCurrent As Form In Application.OpenForms
            If frmCurrent.Name = "Frm_412" Then blOpen = True
        Next
        If blOpen = False Then
            ' Unlike the other windows, this one is shown modeless as an MDI child of this form,
            ' with intReturnAlbumID set to 0 before Show.
            Dim frmWijzigenMediumtype As New Frm_412
            frmWijzigenMediumtype.intReturnAlbumID = 0
            frmWijzigenMediumtype.MdiParent = Me
            frmWijzigenMediumtype.Show()
        End If
    End Sub

    Public Sub AddMenuRecentlyUsedDatabases()
        ' The list is read from LocalApplicationData\MuziekDatabase\txtRecentlyUsedDatabases.txt.
        Dim strFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\" & "MuziekDatabase"
        Dim strFile As String = "txtRecentlyUsedDatabases.txt"
        Dim strPath As String = strFolder & "\" & strFile
        If Not IO.File.Exists(strPath) Then
            ' When the last entry is "Recent", it and the separator just before it are removed, so
            ' a missing file leaves no Recent submenu.
            If Me.tsmiMenuDatabase.DropDownItems.Item(Me.tsmiMenuDatabase.DropDownItems.Count - 1).Text = "Recent" Then
                Me.tsmiMenuDatabase.DropDownItems.RemoveAt(Me.tsmiMenuDatabase.DropDownItems.Count - 1)
                Me.tsmiMenuDatabase.DropDownItems.RemoveAt(Me.tsmiMenuDatabase.DropDownItems.Count - 1)
            End If
            Exit Sub
        End If

        If Me.tsmiMenuDatabase.DropDownItems.Item(Me.tsmiMenuDatabase.DropDownItems.Count - 1).Text = "Recent" Then
            Me.tsmiMenuDatabase.DropDownItems.RemoveAt(Me.tsmiMenuDatabase.DropDownItems.Count - 1)
            Me.tsmiMenuDatabase.DropDownItems.RemoveAt(Me.tsmiMenuDatabase.DropDownItems.Count - 1)
        End If

        Dim strText As String
        Dim sinCounter As Short

        Dim sepSeparator As New ToolStripSeparator
        Me.tsmiMenuDatabase.DropDownItems.Add(sepSeparator)

        Dim tsmiRecentlyUsed As New ToolStripMenuItem
        tsmiRecentlyUsed.Text = "Recent"
        tsmiRecentlyUsed.Name = "tsmiRecentlyUsedDatabases"
        Me.tsmiMenuDatabase.DropDownItems.Add(tsmiRecentlyUsed)

        sinCounter = 0

        'txtRecentlyUsedDatabases openen
        Dim sr As IO.StreamReader = IO.File.OpenText(strPath)
        ' Peek returns -1 at end of stream, so every line is read, including the last.
        Do While sr.Peek >= 0
            strText = sr.ReadLine()

            ' Any line that contains "MDB" anywhere is labelled MDB. Every other line is labelled
            ' MySQL.
            If InStr(strText, "MDB") > 0 Then
                Dim sinSeparator1 As Short
                Dim sinSeparator2 As Short

                ' For "a|Name|b", sinSeparator1 is 2 and sinSeparator2 is 7, so Mid takes 4
                ' characters from position 3, giving "Name". Each line needs two '|' characters;
                ' otherwise the length is negative and Mid throws.
                sinSeparator1 = InStr(1, strText, "|")
                sinSeparator2 = InStr(sinSeparator1 + 1, strText, "|")

                Dim strDatabaseName As String = Mid(strText, sinSeparator1 + 1, sinSeparator2 - (sinSeparator1 + 1))
                ' Only MDB names pass through GetCleanDatabaseName. MySQL names are shown as
                ' stored.
                strDatabaseName = ns.GetCleanDatabaseName(strDatabaseName)

                Dim tsmiRecentlyUsedDatabase As New ToolStripMenuItem
                ' All entries share one click handler. The full raw line is kept in Tag so the
                ' handler can tell the entries apart.
                AddHandler tsmiRecentlyUsedDatabase.Click, AddressOf tsmiRecentlyUsedDatabase_Click
                tsmiRecentlyUsedDatabase.Text = strDatabaseName & " (MDB)"
                ' sinCounter follows file order and increases once per line in either branch, so
                ' item names stay unique.
                tsmiRecentlyUsedDatabase.Name = "tsmiRecentlyUsedDatabase" & sinCounter
                tsmiRecentlyUsedDatabase.Tag = strText

                tsmiRecentlyUsed.DropDownItems.Add(tsmiRecentlyUsedDatabase)
            Else
                Dim sinSeparator1 As Short
                Dim sinSeparator2 As Short

                sinSeparator1 = InStr(1, strText, "|")
                sinSeparator2 = InStr(sinSeparator1 + 1, strText, "|")

                Dim strDatabaseName As String = Mid(strText, sinSeparator1 + 1, sinSeparator2 - (sinSeparator1 + 1))

                Dim tsmiRecentlyUsedDatabase As New ToolStripMenuItem
                AddHandler tsmiRecentlyUsedDatabase.Click, AddressOf tsmiRecentlyUsedDatabase_Click
                tsmiRecentlyUsedDatabase.Text = strDatabaseName & " (MySQL)"
                tsmiRecentlyUsedDatabase.Name = "tsmiRecentlyUsedDatabase" & sinCounter
                tsmiRecentlyUsedDatabase.Tag = strText

                tsmiRecentlyUsed.DropDownItems.Add(tsmiRecentlyUsedDatabase)
            End If

            sinCounter += 1
        Loop
        sr.Close()
        sr.Dispose()
    End Sub
#End Region

End Class
