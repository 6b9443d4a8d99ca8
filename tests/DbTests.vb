Imports System.Reflection
Imports MySql.Data.MySqlClient

''' <summary>Sending a mail into the database (Envoisdb) into a folder chosen in BrowseDB, against the test MariaDB.</summary>
Public Class DbTests
    ''' <summary>
    ''' Row ids from MakeFolders, kept for both tests: clients is the parent of martin, and notes is
    ''' a file row rather than a folder.
    ''' </summary>
    Private clients, martin, notes As Integer
    Private form As Envoisdb
    Private tempFile As String

    Private Shared Function Query(ByVal sql As String, ParamArray values As Object()) As Object
        Using connection As New MySqlConnection("Server=127.0.0.1;Port=" & Environment.GetEnvironmentVariable("WINGED_DB_PORT") & ";User=winged;Password=secret;Database=ged;SslMode=none")
            connection.Open()
            Dim command As New MySqlCommand(sql, connection)
            For i As Integer = 0 To values.Length - 1
                command.Parameters.AddWithValue("@p" & i, values(i))
            Next
            Return command.ExecuteScalar()
        End Using
    End Function

    ''' <summary>
    ''' Both statements run on one connection, so LAST_INSERT_ID gives the id of the row just
    ''' inserted. For example, the id of "Clients" becomes Martin's parent_id.
    ''' </summary>
    Private Shared Function Insert(ByVal parent As Integer, ByVal name As String, ByVal mime As String) As Integer
        Return CInt(Query("INSERT INTO files (parent_id, name, mime) VALUES (@p0, @p1, @p2); SELECT LAST_INSERT_ID()", parent, name, mime))
    End Function

    ''' <summary>
    ''' Runs once for the class, so the folder rows are made only once. Parent 1 is the folder whose
    ''' children the test expects under WinGed.
    ''' </summary>
    <OneTimeSetUp>
    Public Sub MakeFolders()
        clients = Insert(1, "Clients", "directory")
        martin = Insert(clients, "Martin", "directory")
        Insert(1, "Fournisseurs", "directory")
        ' A text/plain row: it must not appear in the tree, and its id must be refused as a
        ' folder.
        notes = Insert(1, "notes.txt", "text/plain")
    End Sub

    <SetUp>
    Public Sub OpenEnvoisdb()
        Fixture.Reset()
        ' Removes mails stored by earlier tests, so the duplicate check and the count of 1 start
        ' from nothing.
        Query("DELETE FROM files WHERE mime = 'application/msg'")
        Fixture.SetProtocol("db")
        Fixture.SetDb()
        ' The settings are written before the click, and the click opens the Envoisdb form picked
        ' up next. OpenForm gives Nothing if that form is not open.
        Fixture.Transfer(Fixture.Mail)
        form = Fixture.OpenForm(Of Envoisdb)()
        tempFile = Path.GetTempPath() & Fixture.Find(Of TextBox)(form, "nom_fichier").Text
    End Sub

    <Test>
    Public Sub MailIsARowOfTheFolderChosenInBrowseDB()
        ' Read now because the file is expected to be gone after sending.
        Dim saved As Byte() = File.ReadAllBytes(tempFile)
        Dim connections As String = "SELECT COUNT(*) FROM information_schema.processlist WHERE user = 'winged'"
        Dim before As Long = CLng(Query(connections))
        Fixture.Click(form, "Browse")
        Dim browse As BrowseDB = Fixture.OpenForm(Of BrowseDB)()
        Dim tree As TreeView = Fixture.Find(Of TreeView)(browse, "TreeView1")
        Assert.That(tree.Nodes(0).Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text), [Is].EqualTo({"Clients", "Fournisseurs"}))
        Dim clientsNode As TreeNode = tree.Nodes(0).Nodes(0)
        Assert.That(clientsNode.Nodes, [Is].Empty, "read when selected")
        ' Selecting Clients, then Fournisseurs, then Clients again must still leave Martin only
        ' once, so a listing has to replace the children, not add to them.
        tree.SelectedNode = clientsNode
        tree.SelectedNode = tree.Nodes(0).Nodes(1)
        tree.SelectedNode = clientsNode
        Assert.That(clientsNode.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text), [Is].EqualTo({"Martin"}), "once, however often selected")
        tree.SelectedNode = clientsNode.Nodes(0)
        Assert.That(CLng(Query(connections)), [Is].AtMost(before + 1), "each listing closes its connection")
        Fixture.Click(browse, "Valider")
        Assert.That(Fixture.Find(Of TextBox)(form, "num_dossier").Text, [Is].EqualTo("WinGed\Clients\Martin"))

        Dim id As Label = Fixture.Find(Of Label)(form, "Id_finder")
        Fixture.Click(form, "Debug")
        Assert.That(id.Visible And id.Text = CStr(martin), "? shows the folder's id")
        ' Label has no PerformClick, so the protected OnClick is called through reflection.
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(id, {EventArgs.Empty})
        Assert.That(id.Visible, [Is].False)

        Assert.That(Fixture.Boxes(Sub() Fixture.Click(form, "valid")), [Is].EqualTo({"Transfert OK: Le fichier a été transféré"}))
        Dim name As String = Path.GetFileName(tempFile)
        Assert.That(Query("SELECT content FROM files WHERE parent_id = @p0 AND name = @p1", martin, name), [Is].EqualTo(saved))
        ' Shows that the size column equals the byte count, for example "1234 application/msg".
        Assert.That(Query("SELECT CONCAT(size, ' ', mime) FROM files WHERE parent_id = @p0 AND name = @p1", martin, name), [Is].EqualTo(saved.Length & " application/msg"))
        Assert.That(File.Exists(tempFile), [Is].False)
        Assert.That(form.IsDisposed)
    End Sub

    <Test>
    Public Sub SameFileTwiceOrAFolderThatIsNoFolderIsRefused()
        ' Sets the folder id directly, without going through BrowseDB.
        Fixture.Find(Of Label)(form, "Id_finder").Text = CStr(martin)
        ' The first send only makes the existing row; its message is not checked.
        Fixture.Boxes(Sub() Fixture.Click(form, "valid"))
        Fixture.Transfer(Fixture.Mail)
        form = Fixture.OpenForm(Of Envoisdb)()
        Fixture.Find(Of Label)(form, "Id_finder").Text = CStr(martin)
        Assert.That(Fixture.Boxes(Sub() Fixture.Click(form, "valid")), [Is].EqualTo({"Erreur transfert: Erreur le fichier existe dèjà dans ce répertoire"}))

        Fixture.Transfer(Fixture.Mail)
        form = Fixture.OpenForm(Of Envoisdb)()
        Fixture.Find(Of Label)(form, "Id_finder").Text = CStr(notes)
        Assert.That(Fixture.Boxes(Sub() Fixture.Click(form, "valid")), Has.Exactly(1).Contains("Le numéro de dossier n'existe pas dans la GED"))
        ' Only the first send was stored; the refused sends added no row.
        Assert.That(Query("SELECT COUNT(*) FROM files WHERE mime = 'application/msg'"), [Is].EqualTo(1))
        Assert.That(File.Exists(tempFile), [Is].False)
    End Sub
End Class
