Imports System.IO
Imports System.Net
Imports Microsoft.Win32
''' <summary>
''' Dialog for the FTP connection settings stored under an ftp subkey of HKEY_CURRENT_USER. Load
''' fills the fields. Valid saves them. Test saves them and then probes the server.
''' </summary>
Public Class ParametreFTP
    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Creates the key when it is absent, so the reads below and the writable OpenSubKey calls in
    ''' the save handlers find it. The handle returned by CreateSubKey is closed at once.
    ''' </summary>
    Private Sub Parameter_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim keyStr As String = "HKEY_CURRENT_USER\Software\ElroTia\ged\ftp"
        Dim regKey As Microsoft.Win32.RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\ElroTia\ged\ftp", True)
        Dim ipValue As String
        Dim loginValue As String
        Dim passwordValue As String
        Dim portValue As String
        Dim encryptedPassword As String

        If (regKey Is Nothing) Then

            My.Computer.Registry.CurrentUser.CreateSubKey("Software\ElroTia\ged\ftp").Close()

        Else
            regKey.Close()
        End If


        ' Cherche les clefs dans le registre
        ipValue = CStr(Microsoft.Win32.Registry.GetValue(keyStr, "ip_address", ""))
        ' Each read uses the full-path Registry.GetValue, which returns the "" default when a
        ' value is absent. On a freshly created key every field therefore starts empty.
        loginValue = CStr(Microsoft.Win32.Registry.GetValue(keyStr, "login", ""))
        encryptedPassword = CStr(Microsoft.Win32.Registry.GetValue(keyStr, "password", ""))
        portValue = CStr(Microsoft.Win32.Registry.GetValue(keyStr, "port", ""))

        ' Only a non-empty stored value is passed to DecryptPassword. An empty one stays empty.
        If encryptedPassword <> "" Then
            passwordValue = Winged.DecryptPassword(encryptedPassword)
        Else
            passwordValue = ""
        End If

        ip_address.Text = ipValue
        login.Text = loginValue
        password.Text = passwordValue
        port.Text = portValue

    End Sub

    ''' <summary>
    ''' Requires IP, login and port but accepts an empty password. The password is encrypted before
    ''' the check and only the encrypted form is written. All four values are stored as REG_SZ
    ''' strings, then the form closes.
    ''' </summary>
    Private Sub Valid_Click(sender As Object, e As EventArgs) Handles valid.Click

        Dim ip As String = ip_address.Text
        Dim log As String = login.Text
        Dim mdp As String = password.Text
        Dim encrypted As String = Winged.EncryptPassword(mdp)
        Dim por As String = port.Text


        If ip = "" Or log = "" Or por = "" Then
            MsgBox("L'adresse IP, Le nom d'utilisateur et le port ne peuvent être null", vbOKOnly, "Erreur")
        Else
            Dim reg As Microsoft.Win32.RegistryKey
            reg = Microsoft.Win32.Registry.CurrentUser
            ' Parameter_Load has already created this key, so opening it writable here finds it.
            Dim rkey As Microsoft.Win32.RegistryKey = reg.OpenSubKey("Software\ElroTia\ged\ftp", True)
            rkey.SetValue("ip_address", ip, RegistryValueKind.String)
            rkey.SetValue("login", log, RegistryValueKind.String)
            rkey.SetValue("password", encrypted, RegistryValueKind.String)
            rkey.SetValue("port", por, RegistryValueKind.String)
            rkey.Close()
            Me.Close()
        End If
    End Sub


    ''' <summary>
    ''' Writes the entered settings exactly as Valid_Click does, before and regardless of the
    ''' connection result. It then requests a directory listing to check host, port and credentials.
    ''' </summary>
    Private Sub Test_Click(sender As Object, e As EventArgs) Handles test.Click

        Dim ftpRequest As FtpWebRequest
        Dim ftpResponse As FtpWebResponse

        Dim ip As String = ip_address.Text
        Dim log As String = login.Text
        Dim mdp As String = password.Text
        Dim encrypted As String = Winged.EncryptPassword(mdp)
        Dim por As String = port.Text

        If ip = "" Or log = "" Or por = "" Then
            MsgBox("L'adresse IP, Le nom d'utilisateur et le port ne peuvent être null", vbOKOnly, "Erreur")
        Else
            ' mise a jour de la base de registre
            Dim reg As Microsoft.Win32.RegistryKey
            reg = Microsoft.Win32.Registry.CurrentUser
            Dim rkey As Microsoft.Win32.RegistryKey = reg.OpenSubKey("Software\ElroTia\ged\ftp", True)
            rkey.SetValue("ip_address", ip, RegistryValueKind.String)
            rkey.SetValue("login", log, RegistryValueKind.String)
            rkey.SetValue("password", encrypted, RegistryValueKind.String)
            rkey.SetValue("port", por, RegistryValueKind.String)
            rkey.Close()


            Try
                ftpRequest = CType(WebRequest.Create("ftp://" & ip & ":" & por), FtpWebRequest)
                ' The control connection is closed after this single request instead of being kept
                ' for reuse.
                ftpRequest.KeepAlive = False
                ftpRequest.Credentials = New NetworkCredential(log, mdp)
                ftpRequest.Method = WebRequestMethods.Ftp.ListDirectory

                ' Login and listing happen inside GetResponse, and an FTP error status surfaces as
                ' a WebException. The form closes only on success.
                ftpResponse = CType(ftpRequest.GetResponse(), FtpWebResponse) 'Send request to get response
                ftpResponse.Close() ' Connexion you request are open and close
                MsgBox("Connexion au serveur FTP réussie.", vbOKOnly, "Connexion OK")
                Me.Close()
            Catch ex As WebException
                ' When the server replied, its FTP status is shown as a number, for example 530
                ' for a refused login. Without a reply, such as on a name-resolution or network
                ' failure, the exception message is shown instead.
                Dim res As FtpWebResponse = CType(ex.Response, FtpWebResponse)
                If res IsNot Nothing Then
                    res.Close()
                    MsgBox("Erreur de connexion au serveur. Erreur : " & CStr(CInt(res.StatusCode)), vbOKOnly, "Erreur connexion")
                Else
                    MsgBox("Erreur de connexion au serveur. Erreur : " & ex.Message, vbOKOnly, "Erreur connexion")
                End If
            Catch ex As UriFormatException
                ' A malformed address or a non-numeric port makes WebRequest.Create throw this
                ' before any connection is attempted.
                MsgBox("Erreur de connexion au serveur. Erreur : " & ex.Message, vbOKOnly, "Erreur connexion")
            End Try


        End If

    End Sub

End Class
