Imports System.Reflection
Imports Microsoft.Win32

<Assembly: Apartment(Threading.ApartmentState.STA)>

''' <summary>
''' Starts the add-in once for the whole run in the stand-in Outlook, through the host's own
''' loading code, and holds what the tests share: the ribbon, the forms, the message boxes and
''' the settings of the servers that tests/run.sh starts.
''' </summary>
<SetUpFixture>
Public Class Fixture
    Public Shared Outlook As Host
    Public Const Mail As Integer = 0, Task As Integer = 1
    Public Const MailSubject As String = "Facture 12/2026: urgent"

    <OneTimeSetUp>
    Public Sub StartOutlook()
        Dim itemsFile As String = Path.Combine(TestContext.CurrentContext.WorkDirectory, "items.txt")
        File.WriteAllLines(itemsFile, {"Boîte de réception", "mail|" & MailSubject & "|2026-12-01 10:30:00", "task|Relancer le client Martin"})
        Outlook = New Host(Path.Combine(TestContext.CurrentContext.TestDirectory, "WingedVSTOV2O13O16.dll"), itemsFile)
        Outlook.Show()
    End Sub

    <OneTimeTearDown>
    Public Sub CloseOutlook()
        Outlook.Close()
    End Sub

    ''' <summary>Each test starts with no settings and no other window open.</summary>
    Public Shared Sub Reset()
        Registry.CurrentUser.DeleteSubKeyTree("Software\ElroTia", False)
        For Each form As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f IsNot Outlook).ToList()
            form.Close()
        Next
    End Sub

    Public Shared Sub ClickRibbon(ByVal id As String)
        CType(Outlook.Buttons.Controls(id), Button).PerformClick()
    End Sub

    ''' <summary>Selects an item of the explorer's list and clicks "DO Transfert".</summary>
    Public Shared Sub Transfer(ByVal item As Integer)
        Outlook.Items.SelectedIndex = item
        ClickRibbon("doTransfert")
    End Sub

    Public Shared Function OpenForm(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T)().SingleOrDefault()
    End Function

    Public Shared Function Find(Of T As Control)(ByVal form As Form, ByVal name As String) As T
        Return CType(form.Controls.Find(name, True).Single(), T)
    End Function

    Public Shared Sub Click(ByVal form As Form, ByVal name As String)
        Find(Of Button)(form, name).PerformClick()
    End Sub

    ''' <summary>Runs the action, closing each message box that it shows; gives "title: text" of each.</summary>
    Public Shared Function Boxes(ByVal action As Action) As List(Of String)
        Dim shown As New List(Of String)
        Using timer As New Timer With {.Interval = 50}
            AddHandler timer.Tick,
                Sub()
                    For Each box As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList()
                        shown.Add(box.Text & ": " & CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)))
                        box.Close()
                    Next
                End Sub
            timer.Start()
            action()
        End Using
        Return shown
    End Function

    Public Shared Sub SetProtocol(ByVal type As String)
        Registry.SetValue("HKEY_CURRENT_USER\Software\ElroTia\ged\protocole", "type", type)
    End Sub

    ''' <summary>Points the protocol's settings at the server of tests/run.sh whose port that variable holds; gives the key.</summary>
    Private Shared Function SetServer(ByVal protocol As String, ByVal portVariable As String, ByVal password As String) As String
        Dim key As String = "HKEY_CURRENT_USER\Software\ElroTia\ged\" & protocol
        Registry.SetValue(key, "ip_address", "127.0.0.1")
        Registry.SetValue(key, "login", "winged")
        Registry.SetValue(key, "password", Winged.EncryptPassword(password))
        Registry.SetValue(key, "port", Environment.GetEnvironmentVariable(portVariable))
        Return key
    End Function

    Public Shared Sub SetFtp(Optional ByVal password As String = "secret")
        SetServer("ftp", "WINGED_FTP_PORT", password)
    End Sub

    Public Shared Sub SetDb(Optional ByVal password As String = "secret")
        Registry.SetValue(SetServer("db", "WINGED_DB_PORT", password), "database", "ged")
    End Sub
End Class
