Imports Microsoft.Win32
Imports System.Net

Public Class BrowseFTP

    Private Sub BrowseFTP_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        TreeView1.Nodes.Clear()
        'add WinGed root node, which stands for the root of the FTP server
        TreeView1.Nodes.Add(New TreeNode("WinGed"))
        ListFolders(TreeView1.Nodes(0))
    End Sub

    ''' <summary>
    ''' Replaces the node's children by the folders of its folder on the FTP server of the stored
    ''' settings; files are left out. As in Envois, the folder's path on the server is the node's
    ''' path without the root's name.
    ''' </summary>
    Private Sub ListFolders(node As TreeNode)
        Dim ftp_path As String = "HKEY_CURRENT_USER\Software\ElroTia\ged\ftp"
        Dim ip_address As String = Registry.GetValue(ftp_path, "ip_address", "")
        Dim login As String = Registry.GetValue(ftp_path, "login", "")
        Dim enc_password As String = Registry.GetValue(ftp_path, "password", "")
        Dim port As String = Registry.GetValue(ftp_path, "port", "")

        If ip_address = "" Or login = "" Or port = "" Then
            MsgBox("L'adresse IP, Le nom d'utilisateur et le port ne peuvent être null", MsgBoxStyle.OkOnly, "Erreur")
            Exit Sub
        End If

        Try
            Dim ftp As FtpWebRequest = DirectCast(WebRequest.Create("ftp://" & ip_address & ":" & port & "/" & node.FullPath.Remove(0, 6)), FtpWebRequest)
            ftp.Credentials = New NetworkCredential(login, Winged.DecryptPassword(enc_password))
            ftp.Method = WebRequestMethods.Ftp.ListDirectoryDetails
            Using reader As New IO.StreamReader(ftp.GetResponse().GetResponseStream())
                node.Nodes.Clear()
                Do While reader.Peek() >= 0
                    ' Unix listing: a folder's line starts with "d", its name follows eight fields.
                    Dim fields As String() = reader.ReadLine().Split(New Char() {" "c}, 9, StringSplitOptions.RemoveEmptyEntries)
                    If fields(0).StartsWith("d") Then node.Nodes.Add(fields(8))
                Loop
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Impossible de lister les dossiers du serveur FTP", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        node.Expand()
    End Sub

    Private Sub Valider_Click(sender As Object, e As EventArgs) Handles Valider.Click
        Envois.EnvoisFTP.num_dossier.Text = TreeView1.SelectedNode.FullPath
        Me.Close()
    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    Sub TreeView1_NodeMouseDoubleClick(sender As Object, e As TreeNodeMouseClickEventArgs) Handles TreeView1.NodeMouseDoubleClick
        'the root node should not be able to select
        If e.Node.Parent Is Nothing Then
            Exit Sub
        End If
        Envois.EnvoisFTP.num_dossier.Text = e.Node.FullPath
        Me.Close()
    End Sub

    Private Sub TreeView1_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles TreeView1.AfterSelect
        'Return if root WinGed is selected: its folders are read on load
        If e.Node.Parent Is Nothing Then
            Exit Sub
        End If
        ListFolders(e.Node)
        FolderSelected.Text = e.Node.FullPath
    End Sub

End Class
