Imports Microsoft.Office.Core
Imports System.Windows.Forms
Imports Microsoft.Office.Interop.Outlook

Partial Public Class Menu_contextuel

    ' Callback for button WingedDoTransfert action 
    Public Sub WingedDoTransfert(control As IRibbonControl)
        ' Ribbon callbacks must stay public and take an IRibbonControl, or Office cannot bind
        ' them.
        Globals.Winged.DoTransfert()

    End Sub

    ' Callback for button WingedParametrageConnexion action 
    Public Sub WingedParametrageConnexion(control As IRibbonControl)
        ' lecture du protoole en place sur l'ordinateur
        Dim reg As String = "HKEY_CURRENT_USER\Software\ElroTia\ged\protocole"
        Dim protocole As String
        ' Same registry layout as DoTransfert. A protocol other than ftp or db, or a missing key,
        ' opens no form.
        protocole = CStr(Microsoft.Win32.Registry.GetValue(reg, "type", ""))


        If protocole = "ftp" Then
            reg = "HKEY_CURRENT_USER\Software\ElroTia\ged\ftp"

            ' lecture des information de connexion au serveur
            Dim ip_address As String
            Dim login As String
            Dim pass As String
            Dim port As String

            ip_address = CStr(Microsoft.Win32.Registry.GetValue(reg, "ip_address", ""))
            login = CStr(Microsoft.Win32.Registry.GetValue(reg, "login", ""))
            pass = CStr(Microsoft.Win32.Registry.GetValue(reg, "password", ""))
            port = CStr(Microsoft.Win32.Registry.GetValue(reg, "port", ""))

            ' creation et envoi des information collecter au window form de parametrage
            Dim form_parametrage_ftp As ParametreFTP = New ParametreFTP()
            form_parametrage_ftp.ip_address.Text = ip_address
            form_parametrage_ftp.login.Text = login
            ' The password is stored encrypted and shown decrypted. If decoding fails, a message
            ' appears and the field is left empty.
            form_parametrage_ftp.password.Text = Winged.DecryptPassword(pass)
            form_parametrage_ftp.port.Text = port
            form_parametrage_ftp.Show()

        ElseIf protocole = "db" Then

            reg = "HKEY_CURRENT_USER\Software\ElroTia\ged\db"

            ' lecture des information de connexion au serveur
            Dim ip_address As String
            Dim login As String
            Dim pass As String
            Dim port As String
            Dim database As String

            database = CStr(Microsoft.Win32.Registry.GetValue(reg, "database", ""))
            ip_address = CStr(Microsoft.Win32.Registry.GetValue(reg, "ip_address", ""))
            login = CStr(Microsoft.Win32.Registry.GetValue(reg, "login", ""))
            pass = CStr(Microsoft.Win32.Registry.GetValue(reg, "password", ""))
            port = CStr(Microsoft.Win32.Registry.GetValue(reg, "port", ""))

            ' creation et envoi des information collecter au window form de parametrage
            Dim form_parametrage_db As ParametreDB = New ParametreDB()
            form_parametrage_db.database.Text = database
            form_parametrage_db.ip_address.Text = ip_address
            form_parametrage_db.login.Text = login
            ' As in the ftp form, a failed decode shows a message and leaves the password field
            ' empty.
            form_parametrage_db.password.Text = Winged.DecryptPassword(pass)
            form_parametrage_db.port.Text = port
            form_parametrage_db.Show()

        End If
    End Sub

End Class
