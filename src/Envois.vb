Imports Microsoft.Win32
Imports System.IO
Imports System.Net

Public Class Envois

    ''' <summary>
    ''' Holds whichever instance loaded most recently, so other code can reach the open form without
    ''' a reference being passed to it.
    ''' </summary>
    Friend Shared EnvoisFTP As Envois

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles cancel.Click
        ' Cancel discards the staged copy in the temp folder, which is the same path the upload
        ' reads from.
        File.Delete(Path.GetTempPath & nom_fichier.Text)
        Me.Close()
    End Sub

    Private Sub Valid_Click(sender As Object, e As EventArgs) Handles valid.Click
        Dim FTP_Info As String = "HKEY_CURRENT_USER\Software\ElroTia\ged\ftp"
        ' GetValue yields "" when a value is missing and Nothing when the key itself is missing;
        ' in VB Nothing = "" is True, so the check below catches both cases.
        Dim FTP_IP As String = Registry.GetValue(FTP_Info, "ip_address", "")
        Dim FTP_Login As String = Registry.GetValue(FTP_Info, "login", "")
        Dim FTP_Password_encrypted As String = Registry.GetValue(FTP_Info, "password", "")
        Dim FTP_Port As String = Registry.GetValue(FTP_Info, "port", "")
        Dim FTP_Password As String = Winged.DecryptPassword(FTP_Password_encrypted)

        ' The password is not checked here, so an empty decrypted password still goes on to the
        ' server.
        If FTP_IP = "" Or FTP_Login = "" Or FTP_Port = "" Then
            File.Delete(Path.GetTempPath & nom_fichier.Text)
            MsgBox("L'adresse IP, Le nom d'utilisateur et le port ne peuvent être null", vbOKOnly, "Erreur")
            Exit Sub
        End If

        Dim num_dossier_GED As String = num_dossier.Text

        Try
            ' Only the text after the first six characters names the server folder, e.g.
            ' "ABCDEF123" gives "123"; text shorter than six characters throws, and the outer
            ' handler reports it.
            num_dossier_GED = num_dossier_GED.Remove(0, 6)

            Dim ReqDirPath As String = "ftp://" & FTP_IP & ":" & FTP_Port & "/" & num_dossier_GED
            Dim ReqPathDocAttach As String = "ftp://" & FTP_IP & ":" & FTP_Port & "/" & num_dossier_GED & "/" & nom_fichier.Text
            Dim DocToPut As String = Path.GetTempPath & nom_fichier.Text

            'Test Connexion au compte FTP
            Dim ftp As FtpWebRequest = DirectCast(FtpWebRequest.Create(ReqDirPath), FtpWebRequest)
            ftp.Credentials = New NetworkCredential(FTP_Login, FTP_Password)
            ftp.Method = WebRequestMethods.Ftp.ListDirectory
            ftp.KeepAlive = True

            Dim ftpResponse As FtpWebResponse = DirectCast(ftp.GetResponse, FtpWebResponse)
            ftpResponse.Close()

            Try
                'On se connecte au dossier
                Dim ftp_2 As FtpWebRequest = DirectCast(FtpWebRequest.Create(ReqPathDocAttach), FtpWebRequest)
                ftp_2.KeepAlive = False

                ftp_2.Credentials = New System.Net.NetworkCredential(FTP_Login, FTP_Password)
                ftp_2.Method = WebRequestMethods.Ftp.UploadFile

                'Lecture puis transfert du fichier dans le serveur FTP
                Dim docFTPByte As Byte() = IO.File.ReadAllBytes(DocToPut)
                ' The temp file is deleted only after the stream is disposed, so it survives until
                ' the write has finished.
                Using S As IO.Stream = ftp_2.GetRequestStream()
                    S.Write(docFTPByte, 0, docFTPByte.Length)
                End Using

                'Suppression du fichier du dossier temp.
                File.Delete(DocToPut)

                MsgBox("Transfert de fichier effectué.", vbOKOnly, "Transfer OK")

                Me.Close()

            Catch ex As WebException

                ' ex.Response is Nothing when no server reply came back, so the message falls back
                ' to ex.Message.
                Dim response As FtpWebResponse = DirectCast(ex.Response, FtpWebResponse)
                ' Every failure path deletes the staged file, so the document must be staged
                ' again; the form stays open.
                File.Delete(DocToPut)
                MsgBox("Erreur de connexion au serveur. Erreur " & If(response Is Nothing, ex.Message, CStr(response.StatusCode)), vbOKOnly, "Erreur connexion")
            End Try

        Catch ex As Exception
            ' Non-web errors, such as a failed ReadAllBytes, also land here and get the password
            ' or folder message.
            File.Delete(Path.GetTempPath & nom_fichier.Text)
            MsgBox("Soit le mot de passe n'est pas correct, soit le numéro de dossier n'existe pas dans la GED. Merci de vérifier le mot de passe ou de créer avant de transférer un document dans ce dossier", vbOKOnly, "Transfer OK")

        End Try

    End Sub

    Private Sub Browse_Click(sender As Object, e As EventArgs) Handles browse.Click
        Dim Folder_Browse As BrowseFTP = New BrowseFTP
        ' Each click opens a new non-modal browser window.
        Folder_Browse.Show()
    End Sub

    Private Sub Envois_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        EnvoisFTP = Me
    End Sub
End Class
