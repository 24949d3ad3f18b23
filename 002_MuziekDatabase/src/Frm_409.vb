' A folder picker dialog: on load it fills cbBronmap with the paths stored in TBL_009, ordered by
' BRONMAP_PRIO, reading them through OleDb or MySQL according to pub_DB_Server_Type. Any change to
' the combo text rebuilds trvwFolders from that folder and its subfolders, then checks the root.
' Each check cascades down through AfterCheck, and every checked node's Tag path is added to
' MyFolderCollection. The caller reads that list through interface_FolderCollection after the
' dialog closes, and FormClosing empties it unless btnOK set blClosedByUser first.
Imports MuziekDatabase.MuziekDatabase.Functions

Public Class Frm_409

    ' This property represents the field I want to retrieve
    Public Property interface_FolderCollection() As List(Of String)
        Get
            Return MyFolderCollection
        End Get
        Set(ByVal value As List(Of String))
            ' Replacing the list here means the tree's check handlers and FormClosing act on the
            ' caller's list object from then on.
            MyFolderCollection = value
        End Set
    End Property

    Private MyFolderCollection As List(Of String) = New List(Of String)

    ' This field indicates whether the form was closed by the user clicking the OK button
    Private blClosedByUser As Boolean = False

    ''' <summary>
    ''' This runs for every close path: the Cancel button, the window's close box, or a close by
    ''' code.
    ''' </summary>
    Private Sub Frm_409_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' If the form was not closed by the user clicking the OK button, clear the list of folders (it will be returned to the main form as empty)
        If blClosedByUser = False Then
            MyFolderCollection.Clear()
        End If

    End Sub

    Private Sub Frm_409_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        GetAllBronmappen()
    End Sub

    Sub GetAllBronmappen()
        Dim strSQL As String = "SELECT TBL_009.BRONMAP_ID, TBL_009.BRONMAP_PATH, TBL_009.BRONMAP_PRIO FROM TBL_009 ORDER BY TBL_009.BRONMAP_PRIO;"

        ' If the server type is neither "MDB" nor "MySQL", the combo box stays empty.
        If pub_DB_Server_Type = "MDB" Then
            Dim mdb_cmd As OleDb.OleDbCommand = New OleDb.OleDbCommand(strSQL, pub_MDB_DatabaseVerbinding)

            'declareer een datareader
            Dim mdb_rdr As OleDb.OleDbDataReader = mdb_cmd.ExecuteReader(CommandBehavior.Default)

            'Controleer op resultaat
            If mdb_rdr.HasRows = True Then
                'Er zijn resultaten

                Do While mdb_rdr.Read = True
                    ' Mid with length Len-1 drops the stored path's last character, so
                    ' "C:\Muziek\" is shown as "C:\Muziek".
                    cbBronmap.Items.Add(Mid(mdb_rdr.Item("BRONMAP_PATH"), 1, Len(mdb_rdr.Item("BRONMAP_PATH")) - 1))
                Loop

            End If
            mdb_rdr.Close()
            mdb_rdr = Nothing
        ElseIf pub_DB_Server_Type = "MySQL" Then
            Dim MySQL_cmd As New MySql.Data.MySqlClient.MySqlCommand(strSQL, pub_MySQL_DatabaseVerbinding)

            'declareer een datareader
            Dim MySQL_rdr As MySql.Data.MySqlClient.MySqlDataReader = MySQL_cmd.ExecuteReader(CommandBehavior.Default)

            'Controleer op resultaat
            If MySQL_rdr.HasRows = True Then
                'Er zijn resultaten

                Do While MySQL_rdr.Read = True
                    cbBronmap.Items.Add(Mid(MySQL_rdr.Item("BRONMAP_PATH"), 1, Len(MySQL_rdr.Item("BRONMAP_PATH")) - 1))
                Loop

            End If
            MySQL_rdr.Close()
            MySQL_rdr = Nothing
        End If
    End Sub

    Sub GetAllSubFolders(ByVal strSubFolder As String)
        ' The tree and the list are both reset, so the selection only ever holds folders under the
        ' newly chosen source folder.
        trvwFolders.Nodes.Clear()
        MyFolderCollection.Clear()

        Dim lngCount As Integer = 0
        Dim subDirInfo As System.IO.DirectoryInfo = New System.IO.DirectoryInfo(strSubFolder)
        Dim trvwMainNode As TreeNode
        Dim trvwChildNode As TreeNode
        If subDirInfo.Exists = True Then
            trvwMainNode = New TreeNode
            trvwMainNode.ImageIndex = 0
            ' The root's Tag is the normalized form of the combo text, which is the same text
            ' passed in as strSubFolder.
            trvwMainNode.Tag = ns_Functions.ReturnUniformPad(cbBronmap.Text)
            trvwMainNode.Text = cbBronmap.Text
            trvwFolders.Nodes.Add(trvwMainNode)
            ScanAndDoAddFolder(strSubFolder, True, trvwMainNode)
            lngCount += 1
            If trvwFolders.Nodes.Count > 0 Then
                For Each trvwChildNode In trvwFolders.Nodes
                    ' Checking the root fires AfterCheck, which adds its path and checks every
                    ' descendant, so all folders start out selected.
                    trvwChildNode.Checked = True
                    trvwChildNode.Expand()
                Next
            End If

        Else
            ErrorHandling(30286, Me.Text, Me, "")
        End If
    End Sub

    ''' <summary>
    ''' Builds the tree depth first, so the recursion goes as deep as the folders are nested;
    ''' trvwNode is the parent that receives this level's child nodes.
    ''' </summary>
    Sub ScanAndDoAddFolder(ByVal strFolder As String, ByVal blOpSubFolderChecken As Boolean, ByRef trvwNode As TreeNode)
        Dim strSubFolder As String
        Dim blNietGelinkteMap As Boolean = False
        strFolder = ns_Functions.ReturnUniformPad(strFolder)
        Dim dirInfo As System.IO.DirectoryInfo = New System.IO.DirectoryInfo(strFolder)
        If dirInfo.Exists = True Then
            blNietGelinkteMap = False 'is geen disconnected folder
        Else
            blNietGelinkteMap = True
            ErrorHandling(30286, Me.Text, Me, "")
        End If

        If blOpSubFolderChecken = True And blNietGelinkteMap = False Then
            ' controleer op subfolder
            dirInfo = New System.IO.DirectoryInfo(strFolder)
            If dirInfo.Exists = True Then
                Dim trvwChildNode As TreeNode

                'sorteer de folders voor toevoegen aan tabel
                Try
                    Dim subFolder As List(Of String) = New List(Of String)
                    For Each foundFolder As System.IO.DirectoryInfo In New System.IO.DirectoryInfo(strFolder).GetDirectories
                        subFolder.Add(foundFolder.FullName)
                    Next
                    ' The full paths are sorted before nodes are added, so sibling nodes appear in
                    ' alphabetical order.
                    subFolder.Sort()
                    For Each strSubFolder In subFolder
                        trvwChildNode = New TreeNode
                        trvwChildNode.ImageIndex = 0
                        ' The node shows only the text after the last backslash, so
                        ' "C:\Muziek\Rock" is shown as "Rock".
                        trvwChildNode.Text = Mid(strSubFolder, InStrRev(strSubFolder, "\") + 1)
                        trvwChildNode.Tag = ns_Functions.ReturnUniformPad(strSubFolder)
                        trvwNode.Nodes.Add(trvwChildNode)
                        ScanAndDoAddFolder(ns_Functions.ReturnUniformPad(strSubFolder), True, trvwChildNode)
                    Next
                Catch ex As Exception
                    ' A failure while listing this folder shows a warning and skips its remaining
                    ' subfolders, but the rest of the tree is still built.
                    MessageBox.Show(strFolder & vbCrLf & ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End Try
            Else
                ErrorHandling(30286, Me.Text, Me, "")
            End If
        End If

    End Sub

    Private Sub cbBronmap_TextChanged(sender As Object, e As System.EventArgs) Handles cbBronmap.TextChanged
        ' TextChanged fires on every edit of the combo text, and each edit triggers a full disk
        ' rescan, hence the wait cursor.
        Me.Cursor = Cursors.WaitCursor
        GetAllSubFolders(cbBronmap.Text)
        Me.Cursor = Cursors.Arrow
    End Sub

    Private Sub btnAnnuleren_Click(sender As Object, e As System.EventArgs) Handles btnAnnuleren.Click
        Me.Close()
    End Sub

    Private Sub trvwFolders_AfterCheck(sender As Object, e As System.Windows.Forms.TreeViewEventArgs) Handles trvwFolders.AfterCheck
        Dim trvwChildNode As TreeNode

        ' Bij checking, toevoegen aan lijst; bij deselecting, verwijderen
        If e.Node.Checked = True Then
            ' Add does no duplicate check, and Remove deletes only the first matching path.
            MyFolderCollection.Add(e.Node.Tag)
        Else
            MyFolderCollection.Remove(e.Node.Tag)
        End If

        ' Herhaal in kinderen
        If e.Node.Nodes.Count > 0 Then
            For Each trvwChildNode In e.Node.Nodes
                ' Setting a child's Checked raises AfterCheck for that child, which carries the
                ' same state down to every deeper level.
                trvwChildNode.Checked = e.Node.Checked
            Next
        End If

        ' The label shows how many folder paths are currently selected.
        Label2.Text = MyFolderCollection.Count
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        ' The flag must be set before Close, because FormClosing reads it to decide whether to
        ' clear the list.
        blClosedByUser = True
        Me.Close()
    End Sub
End Class
