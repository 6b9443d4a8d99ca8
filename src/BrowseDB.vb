' Builds a folder picker from directory rows in a MySQL files table and passes the chosen folder
' back to the Envoisdb form. Connection settings are read from the current user's registry, and
' the stored password is decrypted with Winged.DecryptPassword. On load, a "WinGed" root node is
' filled with the folders whose parent_id is '1'. Selecting a node queries its direct children by
' the node's Name and replaces its child nodes, so the tree grows one level per selection.
' Confirming or double-clicking a non-root node copies that node's path and id into
' Envoisdb.EnvoisDB and closes the form.
Imports Microsoft.Win32
Imports MySql.Data.MySqlClient

Public Class BrowseDB

    Private Sub BrowseDB_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim db_path As String
        db_path = "HKEY_CURRENT_USER\Software\ElroTia\ged\db"
        Dim ip_address As String = Registry.GetValue(db_path, "ip_address", "")
        Dim login As String = Registry.GetValue(db_path, "login", "")
        Dim enc_password As String = Registry.GetValue(db_path, "password", "")
        Dim port As String = Registry.GetValue(db_path, "port", "")
        Dim dbase As String = Registry.GetValue(db_path, "database", "")
        Dim password As String
        password = Winged.DecryptPassword(enc_password)

        ' Or evaluates every operand. The password is not part of this check, so an empty stored
        ' password still lets the connection be attempted.
        If ip_address = "" Or login = "" Or port = "" Or dbase = "" Then
            MsgBox("L'adresse IP, Le nom d'utilisateur, le port, la base ne peuvent être null", MsgBoxStyle.OkOnly, "Erreur")
            Exit Sub
        End If

        ' SslMode=Preferred uses TLS when the server offers it and otherwise connects without it.
        Dim sConn As String = "Server=" & ip_address & ";Port=" & port & ";User=" & login & ";Password=" & password & ";Database=" & dbase & ";" & "SslMode=Preferred;"

        'Objects for mysql
        Dim c As MySqlConnection = Nothing
        Dim cmd As MySqlCommand
        Dim rdr As MySqlDataReader

        Dim parent_id As String
        Dim name As String
        TreeView1.Nodes.Clear()
        Dim node As TreeNode

        'add WinGed root node
        node = New TreeNode("WinGed")
        ' The root is added without a key, so its Name is empty. AfterSelect relies on this to
        ' skip querying when the root is selected.
        TreeView1.Nodes.Add(node)

        Try
            c = New MySqlConnection(sConn)
            If c.State <> ConnectionState.Open Then
                c.Open()
            End If
            cmd = c.CreateCommand()
            cmd.CommandText = "select name,id from files where mime = 'directory' and parent_id='1'"
            rdr = cmd.ExecuteReader()
            While rdr.Read
                parent_id = rdr.GetValue(1).ToString()
                name = rdr.GetValue(0).ToString()
                ' The key is the row id. It later becomes the parent_id in the child query and the
                ' value written to Id_finder.
                TreeView1.Nodes(0).Nodes.Add(parent_id, name)


            End While
            rdr.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Impossible de lister les dossiers du serveur SQL", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The connection is closed on both success and failure, while the reader is closed
            ' only when the loop completes.
            If c IsNot Nothing Then c.Close()
        End Try
        ' The root is expanded even if the query failed, leaving it as the only node.
        TreeView1.Nodes(0).Expand()
    End Sub

    Private Sub Valider_Click(sender As Object, e As EventArgs) Handles Valider.Click
        'the root node should not be able to select
        If TreeView1.SelectedNode.Text = "WinGed" Then
            Exit Sub
        End If
        'Envoisdb param
        Envoisdb.EnvoisDB.num_dossier.Text = TreeView1.SelectedNode.FullPath
        Envoisdb.EnvoisDB.Id_finder.Text = TreeView1.SelectedNode.Name
        Me.Close()
    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    Sub TreeView1_NodeMouseDoubleClick(sender As Object, e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles TreeView1.NodeMouseDoubleClick
        'the root node should not be able to select
        If e.Node.Text = "WinGed" Then
            Exit Sub
        End If
        FolderSelected.Text = TreeView1.SelectedNode.FullPath
        'Envoisdb param
        Envoisdb.EnvoisDB.num_dossier.Text = TreeView1.SelectedNode.FullPath
        Envoisdb.EnvoisDB.Id_finder.Text = TreeView1.SelectedNode.Name
        Me.Close()
    End Sub

    Private Sub TreeView1_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles TreeView1.AfterSelect
        Dim parent_id As String
        parent_id = e.Node.Name
        'Return if root wingend is selected
        If (parent_id = "") Then
            Exit Sub
        End If
        Dim db_path As String
        db_path = "HKEY_CURRENT_USER\Software\ElroTia\ged\db"
        Dim ip_address As String = Registry.GetValue(db_path, "ip_address", "")
        Dim login As String = Registry.GetValue(db_path, "login", "")
        Dim enc_password As String = Registry.GetValue(db_path, "password", "")
        Dim port As String = Registry.GetValue(db_path, "port", "")
        Dim dbase As String = Registry.GetValue(db_path, "database", "")
        Dim password As String
        password = Winged.DecryptPassword(enc_password)
        If ip_address = "" Or login = "" Or port = "" Or dbase = "" Then
            MsgBox("L'adresse IP, Le nom d'utilisateur, le port, la base ne peuvent être null", MsgBoxStyle.OkOnly, "Erreur")
        Else
            Dim sConn As String = "Server=" & ip_address & ";Port=" & port & ";User=" & login & ";Password=" & password & ";Database=" & dbase & ";" & "SslMode=Preferred;"
            'Objects for mysql
            Dim c As MySqlConnection = Nothing
            Dim cmd As MySqlCommand
            Dim rdr As MySqlDataReader

            Dim name As String

            Try
                c = New MySqlConnection(sConn)
                If c.State <> ConnectionState.Open Then
                    c.Open()
                End If
                cmd = c.CreateCommand()
                cmd.CommandText = "select name,id from files where mime = 'directory' and parent_id=@parent_id"
                ' The id is passed as a parameter rather than concatenated into the SQL text.
                cmd.Parameters.AddWithValue("@parent_id", parent_id)
                rdr = cmd.ExecuteReader()
                ' Clearing first means reselecting a node does not duplicate its children. Because
                ' this runs only after ExecuteReader succeeds, a failed query keeps the existing
                ' children.
                TreeView1.SelectedNode.Nodes.Clear()
                While rdr.Read
                    ' parent_id is reused to hold each child's id once the query has been issued.
                    parent_id = rdr.GetValue(1).ToString()
                    name = rdr.GetValue(0).ToString()
                    TreeView1.SelectedNode.Nodes.Add(parent_id, name)


                End While
                rdr.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Impossible de lister les dossiers du serveur SQL", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                If c IsNot Nothing Then c.Close()
            End Try
            TreeView1.SelectedNode.Expand()
        End If
        ' The path label is updated even when the settings were missing or the query failed.
        FolderSelected.Text = TreeView1.SelectedNode.FullPath
    End Sub

End Class
