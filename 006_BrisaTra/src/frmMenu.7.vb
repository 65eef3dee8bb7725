Partial Public Class frmMenu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the tree: the business at the root, under it each folder that ViewFolders lists
    ''' anything in for this licence and product, and under each folder the items ViewFolders lists.
    ''' </summary>
    Private Sub DisplayTreeView()
        Dim Folders() As String = {"Animal Records", "Animal Occurrences", "Milk Occurrences", "Yield Prediction", "Maintenance Routines", "Feeding Parameters", "BCMS", "ScotEID", "Harbro", "Graphics", "Electronic Identification", "Windows Mobile", "Reports"}
        Dim Root, Folder As TreeNode

        TreeView1.BeginUpdate()
        TreeView1.Nodes.Clear()
        Root = TreeView1.Nodes.Add(BusName, BusName, 0, 1)
        For Each FolderName As String In Folders
            ViewFolders(FolderName)
            If ClassListView1.Items.Count > 0 Then
                Folder = Root.Nodes.Add(FolderName, FolderName, 0, 1)
                For Each Item As ListViewItem In ClassListView1.Items
                    Folder.Nodes.Add(Item.Text, Item.Text, 2, 2)
                Next
            End If
        Next
        ClassListView1.Items.Clear()
        ClassListView1.Columns.Clear()
        Root.Expand()
        TreeView1.EndUpdate()
    End Sub

    ''' <summary>
    ''' Closing the main window ends the program: the business file is let go, the grid row height saved,
    ''' and the copies left in the temp folder removed.
    ''' </summary>
    Private Sub frmMenu_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If cn.State <> 0 Then cn.Close()
        FileClose()
        Set_Defaults()
        CleanUp_Files()
    End Sub

End Class
