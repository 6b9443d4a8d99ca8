<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ParametreDB
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ParametreDB))
        Me.cancel = New System.Windows.Forms.Button()
        Me.port = New System.Windows.Forms.TextBox()
        Me.password = New System.Windows.Forms.TextBox()
        Me.login = New System.Windows.Forms.TextBox()
        Me.ip_address = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.database = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.valid = New System.Windows.Forms.Button()
        Me.validAndTest = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'cancel
        '
        Me.cancel.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cancel.Location = New System.Drawing.Point(31, 263)
        Me.cancel.Name = "cancel"
        Me.cancel.Size = New System.Drawing.Size(75, 23)
        Me.cancel.TabIndex = 21
        Me.cancel.Text = "Annuler"
        Me.cancel.UseVisualStyleBackColor = True
        '
        'port
        '
        Me.port.Location = New System.Drawing.Point(129, 197)
        Me.port.Name = "port"
        Me.port.Size = New System.Drawing.Size(167, 21)
        Me.port.TabIndex = 20
        '
        'password
        '
        Me.password.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.password.Location = New System.Drawing.Point(129, 167)
        Me.password.Name = "password"
        Me.password.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.password.Size = New System.Drawing.Size(167, 21)
        Me.password.TabIndex = 19
        '
        'login
        '
        Me.login.Location = New System.Drawing.Point(129, 137)
        Me.login.Name = "login"
        Me.login.Size = New System.Drawing.Size(167, 21)
        Me.login.TabIndex = 18
        '
        'ip_address
        '
        Me.ip_address.Location = New System.Drawing.Point(129, 82)
        Me.ip_address.Name = "ip_address"
        Me.ip_address.Size = New System.Drawing.Size(167, 21)
        Me.ip_address.TabIndex = 17
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(28, 197)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(69, 15)
        Me.Label5.TabIndex = 16
        Me.Label5.Text = "Port (3306)"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(28, 167)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 15)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "Mot de passe"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(28, 137)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(63, 15)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "Identifiant"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(28, 82)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(81, 15)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "Adresse IP V4"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(56, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(241, 26)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Paramètre Serveur MySQL"
        '
        'database
        '
        Me.database.Location = New System.Drawing.Point(129, 109)
        Me.database.Name = "database"
        Me.database.Size = New System.Drawing.Size(167, 21)
        Me.database.TabIndex = 25
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(28, 109)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(92, 15)
        Me.Label6.TabIndex = 24
        Me.Label6.Text = "Base de donnée"
        '
        'valid
        '
        Me.valid.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.valid.Location = New System.Drawing.Point(129, 263)
        Me.valid.Name = "valid"
        Me.valid.Size = New System.Drawing.Size(75, 23)
        Me.valid.TabIndex = 26
        Me.valid.Text = "Valider"
        Me.valid.UseVisualStyleBackColor = True
        '
        'validAndTest
        '
        Me.validAndTest.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.validAndTest.Location = New System.Drawing.Point(222, 263)
        Me.validAndTest.Name = "validAndTest"
        Me.validAndTest.Size = New System.Drawing.Size(111, 23)
        Me.validAndTest.TabIndex = 27
        Me.validAndTest.Text = "Valider et Tester"
        Me.validAndTest.UseVisualStyleBackColor = True
        '
        'parameterdb
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ClientSize = New System.Drawing.Size(345, 326)
        Me.Controls.Add(Me.validAndTest)
        Me.Controls.Add(Me.valid)
        Me.Controls.Add(Me.database)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.cancel)
        Me.Controls.Add(Me.port)
        Me.Controls.Add(Me.password)
        Me.Controls.Add(Me.login)
        Me.Controls.Add(Me.ip_address)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "parameterdb"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Paramètres connexion Base de donnée"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cancel As Button
    Friend WithEvents port As TextBox
    Friend WithEvents password As TextBox
    Friend WithEvents login As TextBox
    Friend WithEvents ip_address As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents database As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents valid As Button
    Friend WithEvents validAndTest As Button
End Class
