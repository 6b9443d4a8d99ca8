Imports System.Xml.Linq
Imports Microsoft.Win32

''' <summary>The add-in starts in the stand-in Outlook, and DO Transfert opens the send form of the protocol.</summary>
Public Class RibbonTests

    ''' <summary>
    ''' Runs before every test in this class. Some tests delete registry values, such as the FTP
    ''' port, so each test relies on this reset rather than on what an earlier test left behind.
    ''' </summary>
    <SetUp>
    Public Sub SetUp()
        Fixture.Reset()
    End Sub

    <Test>
    Public Sub EveryRibbonCallbackIsAPublicMethodOfMenu_contextuel()
        Dim ui As XElement = XElement.Parse(Fixture.Outlook.Ribbon.GetCustomUI("Microsoft.Outlook.Explorer"))
        ' Gathers the value of every onLoad and onAction attribute at any depth, the root element
        ' included. These are the method names the ribbon markup will call.
        Dim callbacks As String() = ui.DescendantsAndSelf().Attributes().Where(Function(a) a.Name = "onLoad" Or a.Name = "onAction").Select(Function(a) a.Value).ToArray()

        ' SupersetOf lets the markup hold further callbacks, but these five must be among them.
        Assert.That(callbacks, [Is].SupersetOf({"Ribbon_Load", "WingedDoTransfert", "WingedParametrageConnexion", "SubParameter", "DoSynchronizeWinged"}))
        For Each callback As String In callbacks
            ' GetMethod returns Nothing when no public method has that name, so ?. turns the check
            ' into a failure that reports the callback's name. An overloaded name would make
            ' GetMethod throw instead.
            Assert.That(GetType(Menu_contextuel).GetMethod(callback)?.IsPublic, [Is].True, callback)
        Next
        ' Adding or removing a button on the explorer bar changes this count, so this test must
        ' change with it.
        Assert.That(Fixture.Outlook.Buttons.Controls.Count, [Is].EqualTo(6))
    End Sub

    <Test>
    Public Sub SelectedMailOpensEnvoisFilledInAndSavedInTheTempFolder()
        Fixture.SetProtocol("ftp")
        Fixture.SetFtp()
        Fixture.Transfer(Fixture.Mail)

        Dim form As Envois = Fixture.OpenForm(Of Envois)()
        Assert.That(Fixture.Find(Of Label)(form, "type_object").Text, [Is].EqualTo("Email"))
        Assert.That(Fixture.Find(Of Label)(form, "information_object").Text, [Is].EqualTo(Fixture.MailSubject))
        Assert.That(Fixture.Find(Of Label)(form, "folder_object").Text, [Is].EqualTo("Boîte de réception"))
        Dim name As String = Fixture.Find(Of Label)(form, "nom_fichier").Text
        ' Rules out the slash and the colon. Windows file names cannot contain either.
        Assert.That(name, Does.EndWith(".msg").And.Not.Contain("/").And.Not.Contain(":"))
        ' GetTempPath ends with a separator, so appending the label's bare file name gives the
        ' full path of the saved message.
        Assert.That(File.Exists(Path.GetTempPath() & name))
    End Sub

    <Test>
    Public Sub ContextMenuOnATaskShowsItsBody()
        Fixture.SetProtocol("ftp")
        Fixture.SetFtp()
        Fixture.Outlook.Items.SelectedIndex = Fixture.Task
        ' Reaches the same send form through the item's context menu instead of the ribbon.
        Fixture.Outlook.Items.ContextMenuStrip.Items("synchronizeWinged").PerformClick()

        Dim form As Envois = Fixture.OpenForm(Of Envois)()
        Assert.That(Fixture.Find(Of Label)(form, "type_object").Text, [Is].EqualTo("Tache"))
        ' For a task, the information label shows the task's body text, not a subject.
        Assert.That(Fixture.Find(Of Label)(form, "information_object").Text, [Is].EqualTo("Relancer le client Martin"))
    End Sub

    <Test>
    Public Sub MissingFtpSettingShowsTheErrorAndNoForm()
        Fixture.SetProtocol("ftp")
        Fixture.SetFtp()
        ' Only the port is removed, yet the expected message is the IP-address error. The whole
        ' FTP setting check reports under that single message.
        Registry.CurrentUser.OpenSubKey("Software\ElroTia\ged\ftp", True).DeleteValue("port")

        Dim boxes As List(Of String) = Fixture.Boxes(Sub() Fixture.Transfer(Fixture.Mail))

        Assert.That(boxes, Has.Exactly(1).StartsWith("Erreur: L'adresse IP"))
        ' OpenForm yields Nothing when no form of that type is open.
        Assert.That(Fixture.OpenForm(Of Envois)(), [Is].Null)
    End Sub

    <Test>
    Public Sub DbProtocolOpensEnvoisdb()
        Fixture.SetProtocol("db")
        Fixture.SetDb()
        Fixture.Transfer(Fixture.Mail)

        ' The "db" protocol swaps the send form for Envoisdb.
        Assert.That(Fixture.Find(Of Label)(Fixture.OpenForm(Of Envoisdb)(), "type_object").Text, [Is].EqualTo("Email"))
    End Sub
End Class
