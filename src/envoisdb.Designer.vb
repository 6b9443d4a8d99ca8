<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Envoisdb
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Envoisdb))
        Me.Label6 = New System.Windows.Forms.Label()
        Me.folder_object = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.valid = New System.Windows.Forms.Button()
        Me.cancel = New System.Windows.Forms.Button()
        Me.num_dossier = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.information_object = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.type_object = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Browse = New System.Windows.Forms.Button()
        Me.nom_fichier = New System.Windows.Forms.TextBox()
        Me.Id_finder = New System.Windows.Forms.Label()
        Me.Debug = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(21, 138)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(82, 15)
        Me.Label6.TabIndex = 24
        Me.Label6.Text = "Nom Fichier  :"
        '
        'folder_object
        '
        Me.folder_object.AutoSize = True
        Me.folder_object.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.folder_object.Location = New System.Drawing.Point(176, 111)
        Me.folder_object.Name = "folder_object"
        Me.folder_object.Size = New System.Drawing.Size(80, 15)
        Me.folder_object.TabIndex = 23
        Me.folder_object.Text = "folder_object"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(20, 111)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(105, 15)
        Me.Label5.TabIndex = 22
        Me.Label5.Text = "Dossier  Outlook :"
        '
        'valid
        '
        Me.valid.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.valid.Location = New System.Drawing.Point(556, 198)
        Me.valid.Name = "valid"
        Me.valid.Size = New System.Drawing.Size(70, 26)
        Me.valid.TabIndex = 21
        Me.valid.Text = "Valider"
        Me.valid.UseVisualStyleBackColor = True
        '
        'cancel
        '
        Me.cancel.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cancel.Location = New System.Drawing.Point(487, 198)
        Me.cancel.Name = "cancel"
        Me.cancel.Size = New System.Drawing.Size(63, 26)
        Me.cancel.TabIndex = 20
        Me.cancel.Text = "Annuler"
        Me.cancel.UseVisualStyleBackColor = True
        '
        'num_dossier
        '
        Me.num_dossier.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_dossier.Location = New System.Drawing.Point(179, 160)
        Me.num_dossier.Name = "num_dossier"
        Me.num_dossier.Size = New System.Drawing.Size(410, 23)
        Me.num_dossier.TabIndex = 19
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(20, 165)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(153, 15)
        Me.Label3.TabIndex = 18
        Me.Label3.Text = "Dossier d'enregistrement  :"
        '
        'information_object
        '
        Me.information_object.AutoSize = True
        Me.information_object.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.information_object.Location = New System.Drawing.Point(176, 86)
        Me.information_object.Name = "information_object"
        Me.information_object.Size = New System.Drawing.Size(112, 15)
        Me.information_object.TabIndex = 17
        Me.information_object.Text = "information_object"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(20, 86)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(46, 15)
        Me.Label4.TabIndex = 16
        Me.Label4.Text = "Objet  :"
        '
        'type_object
        '
        Me.type_object.AutoSize = True
        Me.type_object.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.type_object.Location = New System.Drawing.Point(176, 61)
        Me.type_object.Name = "type_object"
        Me.type_object.Size = New System.Drawing.Size(72, 15)
        Me.type_object.TabIndex = 15
        Me.type_object.Text = "type_object"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(20, 61)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(78, 15)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "Type d'objet :"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(99, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(452, 23)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "Exportation de l'élément en base de donnée vers la GED"
        '
        'Browse
        '
        Me.Browse.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Browse.Location = New System.Drawing.Point(595, 160)
        Me.Browse.Name = "Browse"
        Me.Browse.Size = New System.Drawing.Size(31, 23)
        Me.Browse.TabIndex = 26
        Me.Browse.Text = "..."
        Me.Browse.UseVisualStyleBackColor = True
        '
        'nom_fichier
        '
        Me.nom_fichier.Location = New System.Drawing.Point(179, 132)
        Me.nom_fichier.Name = "nom_fichier"
        Me.nom_fichier.ReadOnly = True
        Me.nom_fichier.Size = New System.Drawing.Size(410, 21)
        Me.nom_fichier.TabIndex = 27
        '
        'Id_finder
        '
        Me.Id_finder.AutoSize = True
        Me.Id_finder.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Id_finder.Location = New System.Drawing.Point(52, 204)
        Me.Id_finder.Name = "Id_finder"
        Me.Id_finder.Size = New System.Drawing.Size(18, 15)
        Me.Id_finder.TabIndex = 28
        Me.Id_finder.Text = "ID"
        Me.Id_finder.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Id_finder.Visible = False
        '
        'Debug
        '
        Me.Debug.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Debug.Location = New System.Drawing.Point(24, 198)
        Me.Debug.Name = "Debug"
        Me.Debug.Size = New System.Drawing.Size(22, 26)
        Me.Debug.TabIndex = 29
        Me.Debug.Text = "?"
        Me.Debug.UseVisualStyleBackColor = True
        '
        'Envoisdb
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ClientSize = New System.Drawing.Size(638, 245)
        Me.Controls.Add(Me.Debug)
        Me.Controls.Add(Me.Id_finder)
        Me.Controls.Add(Me.nom_fichier)
        Me.Controls.Add(Me.Browse)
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
        Me.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Envoisdb"
        Me.Text = "Envois via base de donnée"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents folder_object As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents valid As System.Windows.Forms.Button
    Friend WithEvents cancel As System.Windows.Forms.Button
    Friend WithEvents num_dossier As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents information_object As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents type_object As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Browse As System.Windows.Forms.Button
    Friend WithEvents nom_fichier As System.Windows.Forms.TextBox
    Friend WithEvents Id_finder As System.Windows.Forms.Label
    Friend WithEvents Debug As System.Windows.Forms.Button
End Class
