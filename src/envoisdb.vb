' Uploads a file from the user's temp folder into the MySQL table files as a child of a directory
' row, using connection settings read from the registry and a password decrypted by
' Winged.DecryptPassword. Valid_Click checks that the target id is a directory, refuses a name
' already present under it, then inserts the bytes with their size, a fixed mime and a Unix
' timestamp. Every branch, including the exception handler, deletes the temp file before the form
' closes. The shared EnvoisDB field holds the open form, set on Load.
Imports MySql.Data.MySqlClient
Imports Microsoft.Win32
Imports System.IO


Public Class Envoisdb
    ''' <summary>
    ''' Assigned in Envoisdb_Load, so it refers to the most recently loaded form.
    ''' </summary>
    Friend Shared EnvoisDB As Envoisdb

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles cancel.Click
        Me.Close()
    End Sub

    Private Sub Valid_Click(sender As Object, e As EventArgs) Handles valid.Click
        Dim RegistryKey As String = "HKEY_CURRENT_USER\Software\ElroTia\ged\db"
        Dim ip As String = Registry.GetValue(RegistryKey, "ip_address", "")
        Dim login As String = Registry.GetValue(RegistryKey, "login", "")
        Dim passwordc As String = Registry.GetValue(RegistryKey, "password", "")
        Dim port As String = Registry.GetValue(RegistryKey, "port", "")
        Dim bdd As String = Registry.GetValue(RegistryKey, "database", "")
        ' The password is kept encrypted in the registry.
        Dim password As String = Winged.DecryptPassword(passwordc)


        ' The password may be empty, but the other four settings must not be; without them no
        ' connection is attempted.
        If ip = "" Or login = "" Or port = "" Or bdd = "" Then
            File.Delete(Path.GetTempPath & nom_fichier.Text)
            MsgBox("L'adresse IP, Le nom d'utilisateur, le port, la base ne peuvent être null", vbOKOnly, Title:="Erreur")
        Else
            Dim num_dossier_hidden As String = Id_finder.Text
            Dim cn As MySqlConnection = Nothing
            Try
                cn = New MySqlConnection("Server=" & ip & ";Port=" & port & ";User=" & login & ";Password=" & password & ";Database=" & bdd & ";SslMode=Preferred")

                If cn.State <> ConnectionState.Open Then cn.Open()
                Dim nom_fichier_hidden As String = nom_fichier.Text
                Dim test As String = ""

                Dim path_doc As String

                Dim cm As MySqlCommand = cn.CreateCommand
                cm.CommandText = "select id from files where mime = 'directory' and id = @parentid"
                cm.Parameters.AddWithValue("@parentid", num_dossier_hidden)
                Dim dr As MySqlDataReader = cm.ExecuteReader
                ' Any returned row leaves test non-empty, which shows that the id names a
                ' directory row.
                While dr.Read
                    test = dr.GetValue(0).ToString
                End While
                dr.Close()
                If test = "" Then
                    File.Delete(Path.GetTempPath & nom_fichier.Text)
                    MsgBox("Le numéro de dossier n'existe pas dans la GED. Merci de le créer avant de transférer un document dans ce dossier", vbOKOnly, Title:="Transfer OK")
                Else
                    ' The @parentid parameter from the previous query is still attached and is
                    ' reused here.
                    cm.CommandText = "select name from files where name = @nameFile And parent_id = @parentid"
                    cm.Parameters.AddWithValue("@nameFile", nom_fichier_hidden)
                    dr = cm.ExecuteReader
                    While dr.Read
                        ' Any matching row marks the name as taken under this parent.
                        test = "99"
                    End While
                    dr.Close()

                    If test <> "99" Then
                        path_doc = Path.GetTempPath & nom_fichier_hidden
                        ' Seconds since the Unix epoch, so 1970-01-01 00:01:40 UTC gives 100.
                        Dim timeStamp As Integer = CType((DateTime.UtcNow - New DateTime(1970, 1, 1, 0, 0, 0)).TotalSeconds, Integer)

                        ' This local variable hides System.IO.File inside this block, which is why
                        ' later code in the block spells out the full name.
                        Dim File As New FileStream(path_doc, FileMode.Open, FileAccess.Read)
                        Dim FileSize As UInt32
                        FileSize = File.Length
                        ' The upper bound is FileSize - 1, so the array holds exactly FileSize
                        ' bytes.
                        Dim RawData(FileSize - 1) As Byte

                        File.Read(RawData, 0, FileSize)
                        File.Close()

                        ' Dropping the lookup parameters lets each name be added only once for the
                        ' insert.
                        cm.Parameters.Clear()
                        cm.CommandText = "INSERT INTO files (parent_id, name, content, size, mime,mtime) VALUES (@parentid,@nameFile,@file,@FileSize,@mime,@timestamp)"
                        cm.Parameters.AddWithValue("@parentid", num_dossier_hidden)
                        cm.Parameters.AddWithValue("@nameFile", nom_fichier_hidden)
                        cm.Parameters.AddWithValue("@file", RawData)
                        cm.Parameters.AddWithValue("@FileSize", FileSize)
                        cm.Parameters.AddWithValue("@mime", "application/msg")
                        cm.Parameters.AddWithValue("@timestamp", timeStamp)
                        cm.ExecuteNonQuery()
                        ' The full name is needed here because File is the closed FileStream in
                        ' this scope.
                        System.IO.File.Delete(Path.GetTempPath & nom_fichier.Text)
                        MsgBox("Le fichier a été transféré", vbOKOnly, Title:="Transfert OK")
                    Else
                        ' Outside the upload block, File again means System.IO.File.
                        File.Delete(Path.GetTempPath & nom_fichier.Text)
                        MsgBox("Erreur le fichier existe dèjà dans ce répertoire", vbOKOnly, Title:="Erreur transfert")
                    End If
                End If
                cn.Close()
            Catch ex As Exception
                ' cn is Nothing only if building the connection itself failed.
                If cn IsNot Nothing Then cn.Close()
                File.Delete(Path.GetTempPath & nom_fichier.Text)
                MsgBox("Erreur de connexion a la base de donnée ou de transfert", vbOKOnly, Title:="Erreur connexion")
            End Try
        End If
        Me.Close()
    End Sub

    Private Sub Browse_Click(sender As Object, e As EventArgs) Handles Browse.Click
        Dim browsing As New BrowseDB
        browsing.Show()
    End Sub

    Private Sub Envoisdb_Load(sender As Object, e As EventArgs) Handles Me.Load
        EnvoisDB = Me
    End Sub

    Private Sub Debug_Click(sender As Object, e As EventArgs) Handles Debug.Click
        ' Shows the folder id field and hides the button, and a click on the field reverses this.
        Id_finder.Visible = True
        Debug.Visible = False
    End Sub

    Private Sub Id_finder_Click(sender As Object, e As EventArgs) Handles Id_finder.Click
        Id_finder.Visible = False
        Debug.Visible = True
    End Sub
End Class
