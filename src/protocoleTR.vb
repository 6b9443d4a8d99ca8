''' <summary>
''' Form that lets the user pick the database or FTP protocol and stores the choice as a string
''' value named type under the protocole subkey of the current user's registry. On load, the subkey
''' is created if it is missing, and the stored value sets the two options. Valid writes the choice
''' back and closes the form, and Cancel closes it without saving.
''' </summary>
Public Class protocoleTR

    Private Sub Valid_Click(sender As Object, e As EventArgs) Handles valid.Click
        Dim cleOk As Microsoft.Win32.RegistryKey
        Dim regs As Microsoft.Win32.RegistryKey
        Dim kind As Microsoft.Win32.RegistryValueKind = Microsoft.Win32.RegistryValueKind.String

        Dim valeur As String

        ' Opening for write, or creating the subkey when it is absent, ensures it exists before
        ' SetValue runs below.
        cleOk = My.Computer.Registry.CurrentUser.OpenSubKey("Software\ElroTia\ged\protocole", True)
        If cleOk Is Nothing Then
            My.Computer.Registry.CurrentUser.CreateSubKey("Software\ElroTia\ged\protocole").Close()
        Else
            cleOk.Close()
        End If

        ' Only two values are ever written: db when db is checked, otherwise ftp, even if neither
        ' option is checked.
        If db.Checked Then
            valeur = "db"
        Else
            valeur = "ftp"
        End If
        regs = Microsoft.Win32.Registry.CurrentUser
        ' Reopened because cleOk was closed above, or stays Nothing when the key was just created.
        cleOk = regs.OpenSubKey("Software\ElroTia\ged\protocole", True)
        cleOk.SetValue("type", valeur, kind)
        cleOk.Close()
        Me.Close()
    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles cancel.Click
        Me.Close()
    End Sub

    Private Sub ProtocoleTR_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim path As String
        Dim valeur As String
        Dim cleOk As Microsoft.Win32.RegistryKey

        path = "HKEY_CURRENT_USER\Software\ElroTia\ged\protocole"
        cleOk = My.Computer.Registry.CurrentUser.OpenSubKey("Software\ElroTia\ged\protocole", True)
        If cleOk Is Nothing Then
            My.Computer.Registry.CurrentUser.CreateSubKey("Software\ElroTia\ged\protocole").Close()
        Else
            cleOk.Close()
        End If

        ' GetValue takes the full hive path and returns the empty default when type is unset, so
        ' any value but ftp, empty included, selects db.
        valeur = CStr(Microsoft.Win32.Registry.GetValue(path, "type", ""))
        If valeur = "ftp" Then
            ftp.Checked = True
            db.Checked = False
        Else
            ftp.Checked = False
            db.Checked = True
        End If
    End Sub
End Class
