Imports System.IO

Namespace SmartDeviceProject1
Public Class Form2

    ' Add all subfolders of a folder
    Private Sub AddAllFolders(ByVal TNode As TreeNode, ByVal FolderPath As String)

        Try
            For Each strDir As String In System.IO.Directory.GetDirectories(FolderPath)
                ' The node shows only the last path segment; the full path goes in Tag, which the
                ' expand, select and add handlers read back.
                Dim TempNode As TreeNode = TNode.Nodes.Add(strDir.Substring(strDir.LastIndexOf(Path.DirectorySeparatorChar) + 1))
                TempNode.Tag = strDir
                ' This placeholder makes the node expandable without reading its subfolders yet.
                ' Its text must match the checks in AfterSelect and BeforeExpand.
                TempNode.Nodes.Add("Loading...")
            Next strDir
        Catch ex As Exception
            ' On failure the message shows and the node keeps whatever children were added before
            ' the error.
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The root node has no Tag, and its folders are read at once rather than lazily. The root
        ' and the separator are the host's: "\" on Windows.
        Dim TempNode As TreeNode = TreeView1.Nodes.Add("(Root)")
        AddAllFolders(TempNode, Path.DirectorySeparatorChar)
    End Sub

    Private Sub TreeView1_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        ' Selecting an unopened node loads its subfolders too.
        If (TreeView1.SelectedNode.Nodes.Count = 1) AndAlso (TreeView1.SelectedNode.Nodes(0).Text = "Loading...") Then
            TreeView1.SelectedNode.Nodes.Clear()
            AddAllFolders(TreeView1.SelectedNode, CStr(TreeView1.SelectedNode.Tag))
        End If
    End Sub

    Private Sub TreeView1_BeforeExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles TreeView1.BeforeExpand
        If (e.Node.Nodes.Count = 1) AndAlso (e.Node.Nodes(0).Text = "Loading...") Then
            e.Node.Nodes.Clear()
            AddAllFolders(e.Node, CStr(e.Node.Tag))
        End If
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        Hide()
    End Sub

    Function Add() As Integer
        ' Any error, including no selected node, jumps to the message. Pictures added before it
        ' stay in the list.
        On Error GoTo EndSub

        ' Appending the separator makes GetDirectoryName return the folder itself, e.g.
        ' "\My Documents\" gives "\My Documents".
        For Each fi As String In Directory.GetFiles(Path.GetDirectoryName(CStr(TreeView1.SelectedNode.Tag) & Path.DirectorySeparatorChar))
            Dim fInfo As New FileInfo(fi)
            Select Case fInfo.Extension.ToLower()
                ' The extension is lower-cased, so ".JPG" matches. Keep this list in step with
                ' ProcessFile.
                Case ".jpg", ".jpeg", ".bmp", ".png", ".gif"
                    Form1.ListBox1.Items.Add(fi)
            End Select
        Next

        Exit Function
EndSub:
        MsgBox("Error - Directory not valid")
        Exit Function
    End Function

    Private Sub MenuItem2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        ' The root node has no Tag, so it, like no selection at all, goes to Add and its message.
        If CheckBox1.Checked = True AndAlso TreeView1.SelectedNode?.Tag IsNot Nothing Then
            GetFiles(TreeView1.SelectedNode.Tag.ToString & Path.DirectorySeparatorChar)
        Else
            Add()
        End If
        Hide()
        ' Existing entries are not checked, so choosing a folder twice adds its pictures twice.
        ' The count covers the whole list.
        Form1.Label18.Text = Form1.ListBox1.Items.Count.ToString
    End Sub

    Sub GetFiles(ByVal path As String)
        If File.Exists(path) Then
            ProcessFile(path)
        ElseIf Directory.Exists(path) Then
            ProcessDirectory(path)
        End If
    End Sub

    Sub ProcessDirectory(ByVal targetDirectory As String)

        ' Process the list of files found in the directory.
        Dim fileEntries As String() = Directory.GetFiles(targetDirectory)

        Dim fileName As String
        For Each fileName In fileEntries
            ProcessFile(fileName)
        Next fileName

        ' Recurse into subdirectories of this directory.
        Dim subdirectoryEntries As String() = Directory.GetDirectories(targetDirectory)
        Dim subdirectory As String

        For Each subdirectory In subdirectoryEntries
            ProcessDirectory(subdirectory)
        Next subdirectory

    End Sub

    Public Sub ProcessFile(ByVal path As String)
        Dim fileObj As New FileInfo(path)
        Select Case fileObj.Extension.ToLower()
            Case ".jpg", ".jpeg", ".bmp", ".png", ".gif"
                Form1.ListBox1.Items.Add(path)
        End Select
    End Sub

End Class
End Namespace
