Imports MySql.Data.MySqlClient
Imports Microsoft.Win32

''' <summary>
''' Form for editing the MySQL connection settings kept in the current user's registry key
''' Software\ElroTia\ged\db. Loading the form fills its text boxes from that key, and both save
''' buttons write the boxes back to it.
''' </summary>
Public Class ParametreDB

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Makes sure the registry key exists before reading it, because both save handlers open it
    ''' with OpenSubKey and expect to find it there.
    ''' </summary>
    Private Sub Parameterdb_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim ip_address_string As String
        Dim login_string As String
        Dim password_Decrypt_string As String
        Dim password_Encrypt_string As String
        Dim port_string As String
        Dim keyPath As String
        Dim database_string As String


        Dim myReg As RegistryKey
        ' The key is opened writable here only to check whether it exists, and the handle is
        ' closed at once in either branch.
        myReg = My.Computer.Registry.CurrentUser.OpenSubKey("Software\ElroTia\ged\db", True)
        If myReg Is Nothing Then
            My.Computer.Registry.CurrentUser.CreateSubKey("Software\ElroTia\ged\db").Close()
        Else
            myReg.Close()
        End If

        keyPath = "HKEY_CURRENT_USER\Software\ElroTia\ged\db"

        ' When a value is missing from the key, Registry.GetValue returns the "" default, so a
        ' newly created key gives empty boxes.
        ip_address_string = Registry.GetValue(keyPath, "ip_address", "")
        login_string = Registry.GetValue(keyPath, "login", "")
        password_Encrypt_string = Registry.GetValue(keyPath, "password", "")
        port_string = Registry.GetValue(keyPath, "port", "")
        database_string = Registry.GetValue(keyPath, "database", "")

        password_Decrypt_string = ""

        ' An empty stored password skips Winged.DecryptPassword and leaves the password box blank.
        If password_Encrypt_string <> "" Then
            password_Decrypt_string = Winged.DecryptPassword(password_Encrypt_string)
        End If

        ip_address.Text = ip_address_string
        login.Text = login_string
        password.Text = password_Decrypt_string
        port.Text = port_string
        database.Text = database_string


    End Sub

    ''' <summary>
    ''' Validates and saves the fields the same way as Valid_Click, then tries to connect with them.
    ''' The form closes only when the connection opens.
    ''' </summary>
    Private Sub ValidAndTest_Click(sender As Object, e As EventArgs) Handles validAndTest.Click
        Dim ip_address_string As String
        Dim login_string As String
        Dim password_Decrypt_string As String
        Dim port_string As String
        Dim database_string As String

        Dim password_Encrypt_string As String

        ip_address_string = ip_address.Text
        login_string = login.Text
        password_Decrypt_string = password.Text
        port_string = port.Text
        database_string = database.Text

        ' The encrypted text is what gets written to the registry, while the plain text from the
        ' box is what goes into the connection string.
        password_Encrypt_string = Winged.EncryptPassword(password_Decrypt_string)
        ' IP, login and port must be non-empty, but an empty database name is accepted and saved
        ' as "". When a required field is empty, nothing is written and the form stays open.
        If ip_address_string = "" Or login_string = "" Or port_string = "" Then
            MsgBox("L'adresse IP, Le nom d'utilisateur et le port ne peuvent être null", , "Erreur")

        Else
            Dim cleHKCU As RegistryKey
            Dim myReg As RegistryKey

            cleHKCU = Registry.CurrentUser
            ' This relies on the key that the load handler created.
            myReg = cleHKCU.OpenSubKey("Software\ElroTia\ged\db", True)

            myReg.SetValue("ip_address", ip_address_string, RegistryValueKind.String)
            myReg.SetValue("login", login_string, RegistryValueKind.String)
            myReg.SetValue("password", password_Encrypt_string, RegistryValueKind.String)
            myReg.SetValue("port", port_string, RegistryValueKind.String)
            myReg.SetValue("database", database_string, RegistryValueKind.String)

            myReg.Close()

            Try
                Dim MySqlConn = New MySqlConnection("Server=" + ip_address_string + ";Port=" + port_string + ";User=" + login_string + ";Password=" + password_Decrypt_string + ";Database=" + database_string + ";SslMode=none")
                ' The connection is opened and closed at once, only to prove the settings reach
                ' the server. On any exception the settings stay saved, the error box is shown and
                ' the form stays open.
                If MySqlConn.State <> ConnectionState.Open Then
                    MySqlConn.Open()
                    MySqlConn.Close()
                End If
                MsgBox("Connexion a la base de donnée réussie.", , "Connexion OK")
                Me.Close()
            Catch ex As Exception
                MsgBox("Erreur de connexion a la base de donnée.", , "Erreur connexion")
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Does the same validation and registry write as ValidAndTest_Click without a connection test,
    ''' then closes the form.
    ''' </summary>
    Private Sub Valid_Click(sender As Object, e As EventArgs) Handles valid.Click
        Dim ip_address_string As String
        Dim login_string As String
        Dim password_Decrypt_string As String
        Dim port_string As String
        Dim database_string As String

        Dim password_Encrypt_string As String

        ip_address_string = ip_address.Text
        login_string = login.Text
        password_Decrypt_string = password.Text
        port_string = port.Text
        database_string = database.Text

        password_Encrypt_string = Winged.EncryptPassword(password_Decrypt_string)
        ' When IP, login or port is empty, only the message is shown, so the registry keeps its
        ' previous values.
        If ip_address_string = "" Or login_string = "" Or port_string = "" Then
            MsgBox("L'adresse IP, Le nom d'utilisateur et le port ne peuvent être null", , "Erreur")

        Else
            Dim cleHKCU As RegistryKey
            Dim myReg As RegistryKey

            cleHKCU = Registry.CurrentUser
            myReg = cleHKCU.OpenSubKey("Software\ElroTia\ged\db", True)

            myReg.SetValue("ip_address", ip_address_string, RegistryValueKind.String)
            myReg.SetValue("login", login_string, RegistryValueKind.String)
            myReg.SetValue("password", password_Encrypt_string, RegistryValueKind.String)
            myReg.SetValue("port", port_string, RegistryValueKind.String)
            myReg.SetValue("database", database_string, RegistryValueKind.String)
            myReg.Close()


            Me.Close()
        End If


    End Sub
End Class
