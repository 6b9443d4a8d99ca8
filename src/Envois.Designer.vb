<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Envois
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Envois))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.type_object = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.information_object = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.num_dossier = New System.Windows.Forms.TextBox()
        Me.cancel = New System.Windows.Forms.Button()
        Me.valid = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.folder_object = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.nom_fichier = New System.Windows.Forms.Label()
        Me.browse = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(201, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(419, 22)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Exportation de l'élément en FTP vers la GED"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(16, 53)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(78, 14)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Type d'objet :"
        '
        'type_object
        '
        Me.type_object.AutoSize = True
        Me.type_object.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.type_object.ForeColor = System.Drawing.SystemColors.WindowText
        Me.type_object.Location = New System.Drawing.Point(173, 53)
        Me.type_object.Name = "type_object"
        Me.type_object.Size = New System.Drawing.Size(65, 14)
        Me.type_object.TabIndex = 2
        Me.type_object.Text = "type_object"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(15, 73)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 14)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Information  :"
        '
        'information_object
        '
        Me.information_object.AutoSize = True
        Me.information_object.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.information_object.Location = New System.Drawing.Point(173, 73)
        Me.information_object.Name = "information_object"
        Me.information_object.Size = New System.Drawing.Size(101, 14)
        Me.information_object.TabIndex = 4
        Me.information_object.Text = "information_object"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(15, 140)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(155, 14)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Dossier d'enregistrement  :"
        '
        'num_dossier
        '
        Me.num_dossier.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_dossier.Location = New System.Drawing.Point(176, 134)
        Me.num_dossier.Name = "num_dossier"
        Me.num_dossier.Size = New System.Drawing.Size(579, 25)
        Me.num_dossier.TabIndex = 6
        '
        'cancel
        '
        Me.cancel.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cancel.Location = New System.Drawing.Point(612, 175)
        Me.cancel.Name = "cancel"
        Me.cancel.Size = New System.Drawing.Size(86, 28)
        Me.cancel.TabIndex = 7
        Me.cancel.Text = "Annuler"
        Me.cancel.UseVisualStyleBackColor = True
        '
        'valid
        '
        Me.valid.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.valid.Location = New System.Drawing.Point(715, 175)
        Me.valid.Name = "valid"
        Me.valid.Size = New System.Drawing.Size(86, 28)
        Me.valid.TabIndex = 8
        Me.valid.Text = "Valider"
        Me.valid.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(16, 93)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(104, 14)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Dossier  Outlook :"
        '
        'folder_object
        '
        Me.folder_object.AutoSize = True
        Me.folder_object.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.folder_object.Location = New System.Drawing.Point(174, 93)
        Me.folder_object.Name = "folder_object"
        Me.folder_object.Size = New System.Drawing.Size(72, 14)
        Me.folder_object.TabIndex = 10
        Me.folder_object.Text = "folder_object"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(16, 112)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(81, 14)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "Nom Fichier  :"
        '
        'nom_fichier
        '
        Me.nom_fichier.AutoSize = True
        Me.nom_fichier.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nom_fichier.Location = New System.Drawing.Point(174, 112)
        Me.nom_fichier.Name = "nom_fichier"
        Me.nom_fichier.Size = New System.Drawing.Size(66, 14)
        Me.nom_fichier.TabIndex = 12
        Me.nom_fichier.Text = "nom_fichier"
        '
        'browse
        '
        Me.browse.Location = New System.Drawing.Point(761, 133)
        Me.browse.Name = "browse"
        Me.browse.Size = New System.Drawing.Size(40, 26)
        Me.browse.TabIndex = 13
        Me.browse.Text = "..."
        Me.browse.UseVisualStyleBackColor = True
        '
        'Envois
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(828, 228)
        Me.Controls.Add(Me.browse)
        Me.Controls.Add(Me.nom_fichier)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.folder_object)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.valid)
        Me.Controls.Add(Me.cancel)
        Me.Controls.Add(Me.num_dossier)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.information_object)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.type_object)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Envois"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Exportation vers la GED"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents type_object As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents information_object As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents num_dossier As TextBox
    Friend WithEvents cancel As Button
    Friend WithEvents valid As Button
    Friend WithEvents Label5 As Label
    Friend WithEvents folder_object As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents nom_fichier As Label
    Friend WithEvents browse As Button
End Class
