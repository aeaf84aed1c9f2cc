''' <summary>
''' Chooses the patient folder, from the Folders the server sent, that a connection is bound to.
''' The chosen folder's id is in NewFolderId when the dialog returns OK.
''' </summary>
Public Class frmChoosePatient
    ''' <summary>
    ''' The caller sets this before showing the dialog. When it is Nothing, the label keeps its
    ''' designer text and no folder is preselected.
    ''' </summary>
    Public CurrentConnectionInfo As ConnectionInfo
    ''' <summary>
    ''' Assigned only on OK. After Cancel it keeps whatever value it had before.
    ''' </summary>
    Public NewFolderId As String

    Private Sub frmChoosePatient_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Refills the list whenever the module raises FolderListChanged. The handler is removed in
        ' FormClosed; otherwise the shared event would keep calling into the closed form.
        AddHandler mdlMain.FolderListChanged, AddressOf FillFolders
        If CurrentConnectionInfo IsNot Nothing Then
            lblConnection.Text = CurrentConnectionInfo.FolderInfo.Description & " (" & CurrentConnectionInfo.MachineName & ")"
        End If
        FillFolders()
        frm_Conlist.RefreshFolders()
    End Sub

    Private Sub frmChoosePatient_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        RemoveHandler mdlMain.FolderListChanged, AddressOf FillFolders
    End Sub

    Private Sub FillFolders()
        ' Clearing drops the user's selection, so each refill reselects only the connection's
        ' current folder.
        lvFolders.Items.Clear()
        For Each fi As FolderInfo In Folders.Values
            ' The folder id becomes the item key, and the description becomes the first column.
            Dim lvItem As ListViewItem = lvFolders.Items.Add(fi.FolderId, fi.Description, "")
            lvItem.SubItems.Add(fi.VisibleId)
            lvItem.SubItems.Add(fi.CreatedDt)
            lvItem.Tag = fi
            If CurrentConnectionInfo IsNot Nothing AndAlso fi.FolderId = CurrentConnectionInfo.FolderInfo.FolderId Then
                lvItem.Selected = True
            End If
        Next
        ' Runs after every refill because clearing the list may have removed the selection that
        ' enabled OK.
        UpdateButtons()
    End Sub

    Private Sub UpdateButtons()
        btnOK.Enabled = lvFolders.SelectedItems.Count > 0
    End Sub

    Private Sub lvFolders_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvFolders.SelectedIndexChanged
        UpdateButtons()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If lvFolders.SelectedItems.Count > 0 Then
            NewFolderId = CType(lvFolders.SelectedItems(0).Tag, FolderInfo).FolderId
            ' Setting DialogResult on a modally shown form closes it. Without a selection, the
            ' click leaves the dialog open.
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
End Class
