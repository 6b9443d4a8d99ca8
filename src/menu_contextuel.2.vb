Imports Microsoft.Office.Core
Imports System.Windows.Forms
Imports Microsoft.Office.Interop.Outlook

''' <summary>
''' COM-visible so that Office can call GetCustomUI and the public button callbacks through COM.
''' </summary>
<System.Runtime.InteropServices.ComVisible(True)>
Public Class Menu_contextuel
    Implements Microsoft.Office.Core.IRibbonExtensibility

    ' Interface Ruban
    Private ribbon As Microsoft.Office.Core.IRibbonUI


    ''' <summary>
    ''' Loads custom Ribbon XML markup into memory.
    ''' </summary>
    Public Function GetCustomUI(ByVal ribbonID As String) As String Implements Microsoft.Office.Core.IRibbonExtensibility.GetCustomUI
        ' Each onAction value must match a public Sub name below exactly. Renaming either side
        ' leaves that button doing nothing when clicked.
        Try
            ' On ecrit ici notre ruban en XML
            Dim menu As String = "<customUI xmlns=""http://schemas.microsoft.com/office/2009/07/customui""> " & _
               "       <ribbon>       " & _
               "            <tabs>        " & _
               "               <tab id=""myAddinTab"" label=""Winged"">     " & _
               "                    <group id=""myAddinGroup"" label=""Table de transfert"">" & _
               "                           <button id=""doTransfert"" label=""DO Transfert"" " & _
               "                                   size=""large""  imageMso=""Disorder"" " & _
               "                                   onAction=""WingedDoTransfert"" />  " & _
               "                           <button id=""doparamconx"" label=""Edit Parametre"" " & _
               "                                   size=""large""  imageMso=""EditGroupsAndContacts"" " & _
               "                                   onAction=""WingedParametrageConnexion"" />  " & _
               "               </group>   " & _
               "               </tab> " & _
               "         </tabs> " & _
               "     </ribbon> " & _
               "</customUI>"

            'On renvoie la chaine en retour (type string)
            Return menu

        Catch testerror As System.Exception
            Globals.Winged.DoTranstfert()

            Return "Error : " + testerror.Message


        End Try
    End Function

    ' Callback for button WingedDoTransfert action 
    Public Sub WingedDoTransfert(control As IRibbonControl)
        ' Ribbon callbacks must stay public and take an IRibbonControl, or Office cannot bind
        ' them.
        Globals.Winged.DoTranstfert()

    End Sub

    ' Callback for button WingedParametrageConnexion action 
    Public Sub WingedParametrageConnexion(control As IRibbonControl)
        ' lecture du protoole en place sur l'ordinateur
        Dim reg As String = "HKEY_CURRENT_USER\Software\ElroTia\ged\protocole"
        Dim protocole As String
        ' Same registry layout as DoTranstfert. A protocol other than ftp or db, or a missing key,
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
            Dim form_parametrage_ftp As Parametre_access = New Parametre_access()
            form_parametrage_ftp.ip_address.Text = ip_address
            form_parametrage_ftp.login.Text = login
            ' The password is stored encrypted and shown decrypted. If decoding fails, a message
            ' appears and the field is left empty.
            form_parametrage_ftp.password.Text = Winged.Base64Decode(pass)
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
            Dim form_parametrage_db As Parametre_accessdb = New Parametre_accessdb()
            form_parametrage_db.database_name.Text = database
            form_parametrage_db.ip_address.Text = ip_address
            form_parametrage_db.login.Text = login
            ' As in the ftp form, a failed decode shows a message and leaves the password field
            ' empty.
            form_parametrage_db.password.Text = Winged.Base64Decode(pass)
            form_parametrage_db.port.Text = port
            form_parametrage_db.Show()

        End If
    End Sub

End Class
