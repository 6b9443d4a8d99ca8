' Handles the Outlook add-in's transfer action and its lifecycle. DoTransfert reads the first
' selected item in the active Outlook window. For a mail it also saves a .msg copy in the temp
' folder. It then reads the protocol and connection settings from the current user's registry and
' opens the Envois or Envoisdb form filled with the item's details. EncryptPassword and
' DecryptPassword are a matched pair for the passwords kept in that registry. The constructor must
' store the factory, and Initialize must set Application, before a ribbon callback can run
' DoTransfert.
Imports System.Data
Imports MySql.Data.MySqlClient
Imports Microsoft.Office.Tools.Outlook
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography
Imports System.Text
Imports System.IO

<Microsoft.VisualStudio.Tools.Applications.Runtime.StartupObject(0)>
<System.Security.Permissions.PermissionSet(System.Security.Permissions.SecurityAction.Demand, Name:="FullTrust")>
Public NotInheritable Class Winged
    Inherits Microsoft.Office.Tools.Outlook.OutlookAddInBase

    ''' <summary>
    ''' Created in InitializeControls, bracketed by BeginInitialization and EndInitialization, and
    ''' disposed in OnShutdown.
    ''' </summary>
    Friend WithEvents CustomTaskPanes As Microsoft.Office.Tools.CustomTaskPaneCollection

    ''' <summary>
    ''' Nothing until Initialize fetches it from the host, and DoTransfert dereferences it without a
    ''' check.
    ''' </summary>
    Friend WithEvents Application As Microsoft.Office.Interop.Outlook.Application

    ''' <summary>
    ''' Office asks for this object to build the ribbon, and the Menu_contextuel callbacks on that
    ''' ribbon then call back into this class.
    ''' </summary>
    Protected Overrides Function CreateRibbonExtensibilityObject() As Microsoft.Office.Core.IRibbonExtensibility
        Return New Menu_contextuel()
    End Function

    Private Sub ThisAddIn_Startup() Handles Me.Startup

    End Sub

    ''' <summary>
    ''' Runs in three stages. It collects a type label, a subject, the folder name and a file name
    ''' from the selection, then picks a branch from the registry protocol, then checks that
    ''' branch's settings before showing its send form.
    ''' </summary>
    Public Sub DoTransfert()
        ' Read outside the Try, so an exception here ends the method before any registry access.
        Dim cur As Microsoft.Office.Interop.Outlook.MAPIFolder = Application.ActiveExplorer().CurrentFolder
        Dim nom_folder As String = cur.Name
        ' These defaults stay in place for any field the matching branch below does not set. A
        ' contact, for example, keeps nom_fichier as "pas_de_nom_de_fichier".
        Dim type_object As String = "Objet Inconnu."
        Dim subject_objet As String = "Pas d'objet"
        Dim date_objet As String = "error_date"
        Dim nom_fichier As String = "pas_de_nom_de_fichier"

        Try

            ' Only Item(1) is used. Outlook collections are 1-based, and any further selected
            ' items are ignored.
            If Application.ActiveExplorer().Selection.Count > 0 Then
                Dim objItem = Application.ActiveExplorer().Selection.Item(1)
                If TypeOf objItem Is Microsoft.Office.Interop.Outlook.MailItem Then

                    ' Extraction Classe mail
                    Dim actualmail As Microsoft.Office.Interop.Outlook.MailItem = TryCast(objItem, Microsoft.Office.Interop.Outlook.MailItem)

                    type_object = "Email"
                    subject_objet = actualmail.Subject
                    ' CStr formats the date with the current culture, so the separators it
                    ' produces vary by machine and are cleaned by the regex below.
                    date_objet = CStr(actualmail.SentOn)
                    ' The file name is the date, a space, the subject and ".msg". For example, a
                    ' subject "Re: a/b?" becomes "Re- a-b-" after the replacement, because each
                    ' listed character maps to one "-".
                    nom_fichier = date_objet + " " + subject_objet + ".msg"
                    'Nettoyage des caractéres spéciaux dans le nom du fichier 
                    nom_fichier = System.Text.RegularExpressions.Regex.Replace(nom_fichier, "[\\/:*?""'<>|\r\n]", "-", System.Text.RegularExpressions.RegexOptions.Singleline)

                    ' GetTempPath ends with a directory separator, so plain concatenation forms a
                    ' full path. The delete calls below rebuild the same path.
                    Dim temp_folder As String = System.IO.Path.GetTempPath()
                    ' The .msg lands at temp path + nom_fichier, and that same name is passed to
                    ' the send form.
                    actualmail.SaveAs(temp_folder + nom_fichier, Microsoft.Office.Interop.Outlook.OlSaveAsType.olMSG)

                ElseIf TypeOf objItem Is Microsoft.Office.Interop.Outlook.ContactItem Then
                    ' Extraction Classe Contact
                    Dim ActualContact As Microsoft.Office.Interop.Outlook.ContactItem = TryCast(objItem, Microsoft.Office.Interop.Outlook.ContactItem)
                    type_object = "Contact"
                    ' Contacts, appointments and meetings set only the type and subject, so no
                    ' file is written for them.
                    subject_objet = ActualContact.Subject


                ElseIf TypeOf objItem Is Microsoft.Office.Interop.Outlook.AppointmentItem Then
                    ' Extraction Classe Rendez vous
                    Dim AppItem As Microsoft.Office.Interop.Outlook.AppointmentItem = TryCast(objItem, Microsoft.Office.Interop.Outlook.AppointmentItem)
                    type_object = "Rendez-vous"
                    subject_objet = AppItem.Subject

                ElseIf TypeOf objItem Is Microsoft.Office.Interop.Outlook.TaskItem Then
                    'Extraction Classe Tache
                    Dim ActualTach As Microsoft.Office.Interop.Outlook.TaskItem = TryCast(objItem, Microsoft.Office.Interop.Outlook.TaskItem)
                    type_object = "Tache"
                    ' For a task, the text shown as information is the Body, not the Subject.
                    subject_objet = ActualTach.Body


                ElseIf TypeOf objItem Is Microsoft.Office.Interop.Outlook.MeetingItem Then
                    ' Extraction Classe Reunion
                    Dim ActualReunion As Microsoft.Office.Interop.Outlook.MeetingItem = TryCast(objItem, Microsoft.Office.Interop.Outlook.MeetingItem)
                    type_object = "Réunion"
                    subject_objet = ActualReunion.Subject
                End If
            End If

        Catch ex As System.Exception
            ' The exception text replaces the folder name shown in the form, and the method goes
            ' on with whatever values were set before the failure.
            nom_folder = ex.Message
        End Try

        ' lecture du protoole en place sur l'ordinateur
        Dim reg As String = "HKEY_CURRENT_USER\Software\ElroTia\ged\protocole"
        Dim protocole As String
        ' GetValue returns the "" default when the value is absent and Nothing when the key is
        ' absent. Because VB string comparison treats Nothing as "", both cases match neither
        ' branch, and no form is shown.
        protocole = CStr(Microsoft.Win32.Registry.GetValue(reg, "type", ""))

        ' The FTP branch checks ip_address, login and port. Any of them that is missing or empty
        ' makes the check fail.
        If protocole = "ftp" Then
            reg = "HKEY_CURRENT_USER\Software\ElroTia\ged\ftp"

            ' lecture des information de connexion au serveur
            Dim ip_address As String
            Dim login As String
            Dim pass As String
            Dim port As String

            ' Each value falls back to "" when it is absent from the key.
            ip_address = CStr(Microsoft.Win32.Registry.GetValue(reg, "ip_address", ""))
            login = CStr(Microsoft.Win32.Registry.GetValue(reg, "login", ""))
            pass = CStr(Microsoft.Win32.Registry.GetValue(reg, "password", ""))
            port = CStr(Microsoft.Win32.Registry.GetValue(reg, "port", ""))


            'control du bon parametrage dans le systeme 
            If ip_address = "" Or login = "" Or port = "" Then
                'on supprime le fichier temporaire si le formulaire n'est pas correctement parametrer 
                File.Delete(System.IO.Path.GetTempPath() + nom_fichier)
                ' The message is shown after the temp file is deleted, and Exit Sub skips the
                ' form.
                MsgBox("L'adresse IP, Le nom d'utilisateur,le port et protcole ne peuvent être null", MsgBoxStyle.OkOnly, "Erreur")
                Exit Sub
            End If

            ' creation et envoi des information collecter au window form de parametrage
            Dim form_envoie As Envois = New Envois()
            ' The form receives the label, subject, folder and temp file name gathered above.
            form_envoie.type_object.Text = type_object
            form_envoie.information_object.Text = subject_objet
            form_envoie.folder_object.Text = nom_folder
            form_envoie.nom_fichier.Text = nom_fichier
            form_envoie.Show()

        ElseIf protocole = "db" Then

            ' The database branch reads the same values as the FTP branch plus database, and it
            ' also requires that database is not empty.
            reg = "HKEY_CURRENT_USER\Software\ElroTia\ged\db"
            ' lecture des information de connexion au serveur
            Dim database As String
            Dim ip_address As String
            Dim login As String
            Dim pass As String
            Dim port As String

            database = CStr(Microsoft.Win32.Registry.GetValue(reg, "database", ""))
            ip_address = CStr(Microsoft.Win32.Registry.GetValue(reg, "ip_address", ""))
            login = CStr(Microsoft.Win32.Registry.GetValue(reg, "login", ""))
            pass = CStr(Microsoft.Win32.Registry.GetValue(reg, "password", ""))
            port = CStr(Microsoft.Win32.Registry.GetValue(reg, "port", ""))


            'control du bon parametrage dans le systeme 
            If ip_address = "" Or login = "" Or port = "" Or database = "" Then
                'on supprime le fichier temporaire si le formulaire n'est pas correctement parametrer 
                File.Delete(System.IO.Path.GetTempPath() + nom_fichier)
                MsgBox("L'adresse IP,le nom de la base, le nom d'utilisateur,le port et protcole ne peuvent être null", MsgBoxStyle.OkOnly, "Erreur")
                Exit Sub
            End If

            ' creation et envoi des information collecter au window form de parametrage
            Dim form_envoie As Envoisdb = New Envoisdb()
            ' Same four fields as in the FTP branch, set on the database send form.
            form_envoie.type_object.Text = type_object
            form_envoie.information_object.Text = subject_objet
            form_envoie.folder_object.Text = nom_folder
            form_envoie.nom_fichier.Text = nom_fichier
            form_envoie.Show()

        End If

    End Sub

    ''' <summary>
    ''' Encrypts with AES in CBC mode with a key derived from the fixed
    ''' passphrase and salt, then returns the cipher bytes as Base64. A Nothing input returns "".
    ''' Every constant must match DecryptPassword exactly, or passwords already stored in the registry
    ''' can no longer be read.
    ''' </summary>
    Public Shared Function EncryptPassword(ByVal plainText As String) As String
        ' A Nothing input returns "" without touching the cipher.
        If plainText Is Nothing Then
            Return ""
        End If
        Dim passPhrase As String = "CHANGE_ME_PASSPHRASE"
        Dim saltValue As String = "CHANGE_ME_SALT"
        Dim passwordIterations As Integer = 2                  ' can be any number
        Dim initVector As String = "CHANGE_ME_IV_16B" ' must be 16 bytes
        Dim keySize As Integer = 256                ' can be 192 or 128


        ' RijndaelManaged uses a 128-bit block by default, so the ASCII IV must be exactly 16
        ' bytes or CreateEncryptor throws.
        Dim initVectorBytes As Byte() = ASCIIEncoding.ASCII.GetBytes(initVector)
        Dim saltValueBytes As Byte() = ASCIIEncoding.ASCII.GetBytes(saltValue)
        Dim plainTextBytes As Byte() = UTF8Encoding.UTF8.GetBytes(plainText)
        ' Rfc2898DeriveBytes applies PBKDF2, so the same passphrase, salt and iteration count
        ' always yield the same key bytes. That is what lets DecryptPassword rebuild the key.
        Dim password As New Rfc2898DeriveBytes(passPhrase, saltValueBytes, _
         passwordIterations)
        ' Integer division gives 256 \ 8 = 32 bytes, which means an AES-256 key.
        Dim keyBytes As Byte() = password.GetBytes(keySize \ 8)
        ' The default padding is PKCS7, so the output grows to the next multiple of 16. A 10-byte
        ' password gives 16 cipher bytes (24 Base64 characters), and a 16-byte one gives 32.
        Dim symmetricKey As New RijndaelManaged()

        symmetricKey.Mode = CipherMode.CBC

        Dim encryptor As ICryptoTransform = _
         symmetricKey.CreateEncryptor(keyBytes, initVectorBytes)
        Dim memoryStream As New MemoryStream()

        Dim cryptoStream As New CryptoStream(memoryStream, _
         encryptor, _
         CryptoStreamMode.Write)
        cryptoStream.Write(plainTextBytes, 0, plainTextBytes.Length)
        ' FlushFinalBlock writes the padded last block. Without it, ToArray would miss the final
        ' bytes and decryption would fail.
        cryptoStream.FlushFinalBlock()
        Dim cipherTextBytes As Byte() = memoryStream.ToArray()

        memoryStream.Close()
        cryptoStream.Close()
        ' Base64 turns the cipher bytes into a string that can be stored as a registry value.
        Dim cipherText As String = Convert.ToBase64String(cipherTextBytes)

        Return cipherText
    End Function

    ''' <summary>
    ''' Reverses EncryptPassword with the same constants. Invalid Base64, a Nothing input, or a wrong
    ''' key or padding all end in the catch. The catch shows a message and returns "", so callers
    ''' always get a string.
    ''' </summary>
    Public Shared Function DecryptPassword(ByVal cipherText As String) As String
        Try
            Dim passPhrase As String = "CHANGE_ME_PASSPHRASE"
            Dim saltValue As String = "CHANGE_ME_SALT"
            Dim passwordIterations As Integer = 2                  ' can be any number
            Dim initVector As String = "CHANGE_ME_IV_16B" ' must be 16 bytes
            Dim keySize As Integer = 256                ' can be 192 or 128
            Dim initVectorBytes As Byte() = ASCIIEncoding.ASCII.GetBytes(initVector)
            Dim saltValueBytes As Byte() = ASCIIEncoding.ASCII.GetBytes(saltValue)
            ' Malformed Base64 throws FormatException here and goes to the catch. A Nothing input
            ' throws as well.
            Dim cipherTextBytes As Byte() = Convert.FromBase64String(cipherText)
            Dim password As New Rfc2898DeriveBytes(passPhrase, _
             saltValueBytes, _
             passwordIterations)
            ' Derived exactly as in EncryptPassword, so both methods arrive at the same 32-byte
            ' key.
            Dim keyBytes As Byte() = password.GetBytes(keySize \ 8)
            Dim symmetricKey As New RijndaelManaged()

            symmetricKey.Mode = CipherMode.CBC

            Dim decryptor As ICryptoTransform = _
             symmetricKey.CreateDecryptor(keyBytes, initVectorBytes)
            Dim memoryStream As New MemoryStream(cipherTextBytes)
            Dim cryptoStream As New CryptoStream(memoryStream, _
             decryptor, _
             CryptoStreamMode.Read)
            ' A VB bound of Length declares Length + 1 elements. Plaintext is never longer than
            ' its padded ciphertext, so the buffer is large enough.
            Dim plainTextBytes(cipherTextBytes.Length) As Byte
            ' Read returns the count with padding removed, and only that many bytes are decoded
            ' below. The rest of the buffer stays zero and is ignored.
            Dim decryptedByteCount As Integer = cryptoStream.Read(plainTextBytes, _
             0, _
             plainTextBytes.Length)
            memoryStream.Close()
            cryptoStream.Close()
            Dim plainText As String = _
             UTF8Encoding.UTF8.GetString(plainTextBytes, _
                                         0, _
             decryptedByteCount)

            Return plainText
        Catch ex As System.Exception
            ' The "" returned after the message puts an empty password in the settings form.
            MsgBox("Impossible de décoder le mot de passe. Erreur :" + ex.Message + ". Le mot de passe à été reinitialiser")
            Return ""
        End Try

    End Function

    Private Sub ThisAddIn_Shutdown() Handles Me.Shutdown

    End Sub

    <System.Diagnostics.DebuggerNonUserCode(), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> _
    Public Sub New(ByVal factory As Microsoft.Office.Tools.Outlook.Factory, ByVal serviceProvider As System.IServiceProvider)
        ' The factory is stored globally because InitializeControls later casts Globals.Factory to
        ' build the task pane collection.
        MyBase.New(factory, serviceProvider, "AddIn", "ThisAddIn")
        Globals.Factory = factory

    End Sub

    <System.Diagnostics.DebuggerNonUserCode(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "15.0.0.0"), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> _
    Protected Overrides Sub Initialize()
        ' The base initialization runs first, and then the host's Application object is fetched.
        MyBase.Initialize()
        ' Globals.Winged is set here because the ribbon callbacks reach DoTransfert through it.
        Me.Application = Me.GetHostItem(Of Microsoft.Office.Interop.Outlook.Application)(GetType(Microsoft.Office.Interop.Outlook.Application), "Application")
        Globals.Winged = Me

        ' Enabled before any Windows Forms form is created, so later forms get themed controls.
        System.Windows.Forms.Application.EnableVisualStyles()
        ' Cached data is filled before the controls and components are set up.
        Me.InitializeCachedData()
        Me.InitializeControls()
        Me.InitializeComponents()
        Me.InitializeData()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "15.0.0.0"), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> _
    Protected Overrides Sub FinishInitialization()
        ' OnStartup raises the Startup event handled by ThisAddIn_Startup.
        Me.OnStartup()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "15.0.0.0"), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> _
    Protected Overrides Sub InitializeDataBindings()
        ' Data binding sits between BeginInit and EndInit, so the add-in and its task panes are
        ' both in init mode while binding runs.
        Me.BeginInitialization()
        Me.BindToData()
        Me.EndInitialization()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "15.0.0.0"), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> _
    Private Sub InitializeCachedData()
        ' Without a data host there is no cache, so nothing is filled.
        If (Me.DataHost Is Nothing) Then
            Return
        End If

        If Me.DataHost.IsCacheInitialized Then
            Me.DataHost.FillCachedData(Me)
        End If
    End Sub

    <System.Diagnostics.DebuggerNonUserCode(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "15.0.0.0"), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> _
    Private Sub InitializeData()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "15.0.0.0"), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> _
    Private Sub BindToData()
    End Sub


    <System.Diagnostics.DebuggerNonUserCode(), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Private Sub StartCaching(ByVal MemberName As String)
        ' Passes Me so the data host can find the named member on this add-in.
        Me.DataHost.StartCaching(Me, MemberName)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode(), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Private Sub StopCaching(ByVal MemberName As String)
        Me.DataHost.StopCaching(Me, MemberName)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode(), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Private Function IsCached(ByVal MemberName As String) As Boolean
        Return Me.DataHost.IsCached(Me, MemberName)
    End Function

    <System.Diagnostics.DebuggerNonUserCode(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "15.0.0.0"), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> _
    Private Sub BeginInitialization()
        ' The add-in enters init first and the panes second. EndInitialization undoes this in
        ' reverse order.
        CType(Me, Microsoft.Office.Tools.AddInBase).BeginInit()
        Me.CustomTaskPanes.BeginInit()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "15.0.0.0"), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> _
    Private Sub EndInitialization()
        ' The panes leave init before the add-in, mirroring BeginInitialization.
        Me.CustomTaskPanes.EndInit()
        CType(Me, Microsoft.Office.Tools.AddInBase).EndInit()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "15.0.0.0"), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> _
    Private Sub InitializeControls()
        ' Depends on the constructor having already stored Globals.Factory, and Me is passed as
        ' the owner of the collection.
        Me.CustomTaskPanes = CType(Globals.Factory, Microsoft.Office.Tools.Factory).CreateCustomTaskPaneCollection(Nothing, Nothing, "CustomTaskPanes", "CustomTaskPanes", Me)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "15.0.0.0"), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> _
    Private Sub InitializeComponents()

    End Sub

    <System.Diagnostics.DebuggerNonUserCode(), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Private Function NeedsFill(ByVal MemberName As String) As Boolean
        ' Asks the data host whether the named cached member still has to be filled.
        Return Me.DataHost.NeedsFill(Me, MemberName)
    End Function

    <System.Diagnostics.DebuggerNonUserCode(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "15.0.0.0"), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> _
    Protected Overrides Sub OnShutdown()
        ' The task panes are disposed before the base shutdown runs.
        CType(Me.CustomTaskPanes, System.IDisposable).Dispose()
        MyBase.OnShutdown()
    End Sub

End Class
