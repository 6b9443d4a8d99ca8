Imports Microsoft.Office.Core
Imports Microsoft.Win32

''' <summary>The settings forms, reached from their ribbon buttons, and the stored password.</summary>
Public Class SettingsTests

    <SetUp>
    Public Sub StartClean()
        Fixture.Reset()
    End Sub

    <Test>
    Public Sub ProtocolFormSelectsTheStoredChoiceAndStoresTheNewOne()
        Fixture.ClickRibbon("ProtocoleTr")
        Dim form As protocoleTR = Fixture.OpenForm(Of protocoleTR)()
        ' With no protocol stored, the form defaults to the database choice.
        Assert.That(Fixture.Find(Of RadioButton)(form, "db").Checked, "nothing stored selects the database")
        Fixture.Find(Of RadioButton)(form, "ftp").Checked = True
        Fixture.Click(form, "valid")

        Assert.That(Registry.GetValue("HKEY_CURRENT_USER\Software\ElroTia\ged\protocole", "type", ""), [Is].EqualTo("ftp"))
        ' Validating stores the choice and closes the form.
        Assert.That(Fixture.OpenForm(Of protocoleTR)(), [Is].Null)
        Fixture.ClickRibbon("ProtocoleTr")
        ' Reopening the form reads back the value stored by the first visit.
        Assert.That(Fixture.Find(Of RadioButton)(Fixture.OpenForm(Of protocoleTR)(), "ftp").Checked)
    End Sub

    <Test>
    Public Sub FtpSettingsShowTheStoredValuesAndStoreTheNewOnesEncrypted()
        Fixture.SetFtp()
        Fixture.ClickRibbon("ParametresFtp")
        Dim form As ParametreFTP = Fixture.OpenForm(Of ParametreFTP)()
        ' The fixture stores the password encrypted, so the form shows plain text only because it
        ' decrypts the stored value.
        Assert.That(Fixture.Find(Of TextBox)(form, "password").Text, [Is].EqualTo("secret"))
        ' The expected port comes from the environment, so the value SetFtp stores must match
        ' WINGED_FTP_PORT.
        Assert.That(Fixture.Find(Of TextBox)(form, "port").Text, [Is].EqualTo(Environment.GetEnvironmentVariable("WINGED_FTP_PORT")))

        Fixture.Find(Of TextBox)(form, "login").Text = ""
        ' An empty login gets the same IP-address error as a missing port. The form stays open so
        ' the user can correct it.
        Assert.That(Fixture.Boxes(Sub() Fixture.Click(form, "valid")), Has.Exactly(1).StartsWith("Erreur: L'adresse IP"))
        Assert.That(form.IsDisposed, [Is].False)

        Fixture.Find(Of TextBox)(form, "login").Text = "autre"
        Fixture.Find(Of TextBox)(form, "password").Text = "nouveau"
        Fixture.Click(form, "valid")
        Dim key As String = "HKEY_CURRENT_USER\Software\ElroTia\ged\ftp"
        Assert.That(Registry.GetValue(key, "login", ""), [Is].EqualTo("autre"))
        ' The stored password must differ from what was typed, yet decrypt back to it.
        Assert.That(Registry.GetValue(key, "password", ""), [Is].Not.EqualTo("nouveau"))
        Assert.That(Winged.DecryptPassword(Registry.GetValue(key, "password", "")), [Is].EqualTo("nouveau"))
        Assert.That(form.IsDisposed)
    End Sub

    <Test>
    Public Sub FtpTestListsTheServerOrShowsItsCode()
        Fixture.SetFtp("wrong")
        Fixture.ClickRibbon("ParametresFtp")
        Dim form As ParametreFTP = Fixture.OpenForm(Of ParametreFTP)()
        ' 530 is the FTP reply for a refused login. It is shown at the end of the message, and the
        ' form stays open.
        Assert.That(Fixture.Boxes(Sub() Fixture.Click(form, "test")), [Is].EqualTo({"Erreur connexion: Erreur de connexion au serveur. Erreur : 530"}))
        Assert.That(form.IsDisposed, [Is].False)
        Dim port As TextBox = Fixture.Find(Of TextBox)(form, "port")
        Dim serverPort As String = port.Text
        port.Text = "abc"
        ' A non-numeric port still produces a connection error rather than an exception. Only the
        ' message prefix is fixed here, since the code after it may vary.
        Assert.That(Fixture.Boxes(Sub() Fixture.Click(form, "test")), Has.Exactly(1).StartsWith("Erreur connexion: Erreur de connexion au serveur. Erreur : "))
        ' Puts the real port back so the next test attempt can succeed.
        port.Text = serverPort

        Fixture.Find(Of TextBox)(form, "password").Text = "secret"
        Assert.That(Fixture.Boxes(Sub() Fixture.Click(form, "test")), [Is].EqualTo({"Connexion OK: Connexion au serveur FTP réussie."}))
        ' A successful test closes the form.
        Assert.That(form.IsDisposed)
    End Sub

    <Test>
    Public Sub DbTestConnectsOrShowsTheError()
        Fixture.SetDb("wrong")
        Fixture.ClickRibbon("ParametresMysql")
        Dim form As ParametreDB = Fixture.OpenForm(Of ParametreDB)()
        Assert.That(Fixture.Find(Of TextBox)(form, "database").Text, [Is].EqualTo("ged"))
        ' A wrong stored password gives the error text and leaves the form open for another try.
        Assert.That(Fixture.Boxes(Sub() Fixture.Click(form, "validAndTest")), [Is].EqualTo({"Erreur connexion: Erreur de connexion a la base de donnée."}))

        Fixture.Find(Of TextBox)(form, "password").Text = "secret"
        Assert.That(Fixture.Boxes(Sub() Fixture.Click(form, "validAndTest")), [Is].EqualTo({"Connexion OK: Connexion a la base de donnée réussie."}))
        ' Validating with a good password stores it encrypted, the same way as the FTP settings
        ' do.
        Assert.That(Winged.DecryptPassword(Registry.GetValue("HKEY_CURRENT_USER\Software\ElroTia\ged\db", "password", "")), [Is].EqualTo("secret"))
        Assert.That(form.IsDisposed)
    End Sub

    <Test>
    Public Sub SettingsMenuShowsItsHintOrRefusesAnUnknownButton()
        ' The general settings button only shows a hint pointing the user to the FTP or Mysql
        ' buttons.
        Assert.That(Fixture.Boxes(Sub() Fixture.ClickRibbon("Parametres")), Has.Exactly(1).Contains("Choisissez les paramètres FTP ou Mysql"))
        Dim menu As Menu_contextuel = CType(Fixture.Outlook.Ribbon, Menu_contextuel)
        ' A control whose Id matches no known button gets the error box rather than a form.
        Assert.That(Fixture.Boxes(Sub() menu.SubParameter(New UnknownButton)), Has.Exactly(1).EndsWith("Erreur Bouton inconus."))
    End Sub

    <Test>
    Public Sub EditParametreOpensTheSettingsOfTheStoredProtocol()
        Fixture.ClickRibbon("doparamconx")
        ' The count stays at the single form open before the click. Without a stored protocol, no
        ' settings form opens.
        Assert.That(Application.OpenForms.Count, [Is].EqualTo(1), "no protocol, no form")

        Fixture.SetProtocol("db")
        Fixture.SetDb()
        Fixture.ClickRibbon("doparamconx")
        ' With "db" stored, this button opens the database settings, filled with the decrypted
        ' password.
        Assert.That(Fixture.Find(Of TextBox)(Fixture.OpenForm(Of ParametreDB)(), "password").Text, [Is].EqualTo("secret"))

        Fixture.SetProtocol("ftp")
        Fixture.SetFtp()
        Fixture.ClickRibbon("doparamconx")
        ' Changing the stored protocol to "ftp" makes the same button open the FTP settings
        ' instead.
        Assert.That(Fixture.Find(Of TextBox)(Fixture.OpenForm(Of ParametreFTP)(), "login").Text, [Is].EqualTo("winged"))
    End Sub

    <Test>
    Public Sub StoredPasswordDecryptsWhatWasEncryptedAndNothingElse()
        Dim cipher As String = Winged.EncryptPassword("mot de passe é")
        Assert.That(cipher, [Is].Not.Contains("mot de passe"))
        ' The round trip must keep the accented character intact.
        Assert.That(Winged.DecryptPassword(cipher), [Is].EqualTo("mot de passe é"))

        Dim plain As String = Nothing
        Assert.That(Fixture.Boxes(Sub() plain = Winged.DecryptPassword("pas un chiffré")), Has.Exactly(1).Contains("Impossible de décoder le mot de passe"))
        ' Text that is not a cipher shows one box and returns an empty string instead of throwing.
        Assert.That(plain, [Is].Empty)
    End Sub

    ''' <summary>
    ''' Stands in for a ribbon control whose Id matches no button, so SubParameter can be called
    ''' directly.
    ''' </summary>
    Private Class UnknownButton
        Implements IRibbonControl

        Public ReadOnly Property Id As String = "Inconnu" Implements IRibbonControl.Id
    End Class
End Class
