''' <summary>Sending a mail by FTP (Envois) into a folder chosen in BrowseFTP, against the test FTP server.</summary>
Public Class FtpTests
    ''' <summary>
    ''' The test FTP server's folder on the local disk. The tests build the folder tree there and
    ''' read the sent files back from it.
    ''' </summary>
    Private ReadOnly root As String = Environment.GetEnvironmentVariable("WINGED_FTP_ROOT")
    Private form As Envois
    Private tempFile As String

    <SetUp>
    Public Sub OpenEnvois()
        Fixture.Reset()
        Fixture.SetProtocol("ftp")
        Fixture.SetFtp()
        ' Makes both Clients and Martin, and does nothing if they already exist, so each SetUp can
        ' repeat it.
        Directory.CreateDirectory(Path.Combine(root, "Clients", "Martin"))
        ' Files placed at the root and in Clients, so each listing must show folders only.
        File.WriteAllText(Path.Combine(root, "notes.txt"), "pas un dossier")
        File.WriteAllText(Path.Combine(root, "Clients", "notes.txt"), "pas un dossier")
        Fixture.Transfer(Fixture.Mail)
        form = Fixture.OpenForm(Of Envois)()
        ' Here nom_fichier is a Label; in Envoisdb it is a TextBox.
        tempFile = Path.GetTempPath() & Fixture.Find(Of Label)(form, "nom_fichier").Text
    End Sub

    <Test>
    Public Sub MailArrivesInTheFolderChosenInBrowseFTP()
        Dim saved As Byte() = File.ReadAllBytes(tempFile)
        Fixture.Click(form, "browse")
        Dim browse As BrowseFTP = Fixture.OpenForm(Of BrowseFTP)()
        Dim tree As TreeView = Fixture.Find(Of TreeView)(browse, "TreeView1")
        Assert.That(tree.Nodes(0).Text, [Is].EqualTo("WinGed"))
        Assert.That(tree.Nodes(0).Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text), [Is].EqualTo({"Clients"}), "folders, not files")
        Dim clients As TreeNode = tree.Nodes(0).Nodes(0)
        Assert.That(clients.Nodes, [Is].Empty, "read when selected")
        tree.SelectedNode = clients
        Assert.That(clients.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text), [Is].EqualTo({"Martin"}))
        tree.SelectedNode = clients.Nodes(0)
        Fixture.Click(browse, "Valider")
        Assert.That(Fixture.Find(Of TextBox)(form, "num_dossier").Text, [Is].EqualTo("WinGed\Clients\Martin"))

        Assert.That(Fixture.Boxes(Sub() Fixture.Click(form, "valid")), [Is].EqualTo({"Transfer OK: Transfert de fichier effectué."}))
        ' The sent file is read back from the server's disk under the chosen folder and compared
        ' byte for byte.
        Assert.That(File.ReadAllBytes(Path.Combine(root, "Clients", "Martin", Path.GetFileName(tempFile))), [Is].EqualTo(saved))
        Assert.That(File.Exists(tempFile), [Is].False)
        Assert.That(form.IsDisposed)
    End Sub

    <Test>
    Public Sub MissingFolderShowsTheErrorAndRemovesTheTempFile()
        ' A folder that does not exist on the server; the temp file must still be deleted.
        Fixture.Find(Of TextBox)(form, "num_dossier").Text = "WinGed\Absent"
        Assert.That(Fixture.Boxes(Sub() Fixture.Click(form, "valid")), Has.Exactly(1).Contains("le numéro de dossier n'existe pas dans la GED"))
        Assert.That(File.Exists(tempFile), [Is].False)
        ' An empty path is expected to give the same message.
        Fixture.Find(Of TextBox)(form, "num_dossier").Text = ""
        Assert.That(Fixture.Boxes(Sub() Fixture.Click(form, "valid")), Has.Exactly(1).Contains("le numéro de dossier n'existe pas dans la GED"), "no folder chosen")
    End Sub

    <Test>
    Public Sub CancelRemovesTheTempFileAndCloses()
        Fixture.Click(form, "cancel")
        Assert.That(File.Exists(tempFile), [Is].False)
        Assert.That(form.IsDisposed)
    End Sub
End Class
