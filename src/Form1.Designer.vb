<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.btnFindFNat = New System.Windows.Forms.Button
        Me.btnSynchro = New System.Windows.Forms.Button
        Me.txtFNat = New System.Windows.Forms.TextBox
        Me.btnFindWNat = New System.Windows.Forms.Button
        Me.txtWnat = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtNbrLignes = New System.Windows.Forms.TextBox
        Me.PrgBarre = New System.Windows.Forms.ProgressBar
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.chkVigilance = New System.Windows.Forms.CheckBox
        Me.chkAccesRestreint = New System.Windows.Forms.CheckBox
        Me.chkTypeFiche = New System.Windows.Forms.CheckBox
        Me.chkCommune = New System.Windows.Forms.CheckBox
        Me.chkRouge = New System.Windows.Forms.CheckBox
        Me.chrPatrimoniale = New System.Windows.Forms.CheckBox
        Me.chkFamille = New System.Windows.Forms.CheckBox
        Me.chkCHN = New System.Windows.Forms.CheckBox
        Me.chkCHR = New System.Windows.Forms.CheckBox
        Me.chkOrdre = New System.Windows.Forms.CheckBox
        Me.chkNomS = New System.Windows.Forms.CheckBox
        Me.chkNomF = New System.Windows.Forms.CheckBox
        Me.optAll = New System.Windows.Forms.RadioButton
        Me.optOnlyNew = New System.Windows.Forms.RadioButton
        Me.chkInvasive = New System.Windows.Forms.CheckBox
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'btnFindFNat
        '
        Me.btnFindFNat.Location = New System.Drawing.Point(12, 11)
        Me.btnFindFNat.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnFindFNat.Name = "btnFindFNat"
        Me.btnFindFNat.Size = New System.Drawing.Size(812, 28)
        Me.btnFindFNat.TabIndex = 0
        Me.btnFindFNat.Text = "Rechercher la base FNat à modifier"
        Me.btnFindFNat.UseVisualStyleBackColor = True
        '
        'btnSynchro
        '
        Me.btnSynchro.Location = New System.Drawing.Point(12, 210)
        Me.btnSynchro.Margin = New System.Windows.Forms.Padding(4)
        Me.btnSynchro.Name = "btnSynchro"
        Me.btnSynchro.Size = New System.Drawing.Size(812, 28)
        Me.btnSynchro.TabIndex = 4
        Me.btnSynchro.Text = "Lancer la synchronisation"
        Me.btnSynchro.UseVisualStyleBackColor = True
        '
        'txtFNat
        '
        Me.txtFNat.Enabled = False
        Me.txtFNat.Location = New System.Drawing.Point(13, 48)
        Me.txtFNat.Name = "txtFNat"
        Me.txtFNat.Size = New System.Drawing.Size(811, 22)
        Me.txtFNat.TabIndex = 5
        '
        'btnFindWNat
        '
        Me.btnFindWNat.Location = New System.Drawing.Point(12, 88)
        Me.btnFindWNat.Name = "btnFindWNat"
        Me.btnFindWNat.Size = New System.Drawing.Size(812, 28)
        Me.btnFindWNat.TabIndex = 6
        Me.btnFindWNat.Text = "Rechercher le fichier des espèces issu de WNat"
        Me.btnFindWNat.UseVisualStyleBackColor = True
        '
        'txtWnat
        '
        Me.txtWnat.Enabled = False
        Me.txtWnat.Location = New System.Drawing.Point(13, 123)
        Me.txtWnat.Name = "txtWnat"
        Me.txtWnat.Size = New System.Drawing.Size(811, 22)
        Me.txtWnat.TabIndex = 7
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 152)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(223, 17)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Nombre d'espèces à synchroniser"
        '
        'txtNbrLignes
        '
        Me.txtNbrLignes.Enabled = False
        Me.txtNbrLignes.Location = New System.Drawing.Point(12, 172)
        Me.txtNbrLignes.Name = "txtNbrLignes"
        Me.txtNbrLignes.Size = New System.Drawing.Size(100, 22)
        Me.txtNbrLignes.TabIndex = 10
        '
        'PrgBarre
        '
        Me.PrgBarre.Location = New System.Drawing.Point(12, 501)
        Me.PrgBarre.Name = "PrgBarre"
        Me.PrgBarre.Size = New System.Drawing.Size(812, 23)
        Me.PrgBarre.TabIndex = 11
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkInvasive)
        Me.GroupBox1.Controls.Add(Me.chkVigilance)
        Me.GroupBox1.Controls.Add(Me.chkAccesRestreint)
        Me.GroupBox1.Controls.Add(Me.chkTypeFiche)
        Me.GroupBox1.Controls.Add(Me.chkCommune)
        Me.GroupBox1.Controls.Add(Me.chkRouge)
        Me.GroupBox1.Controls.Add(Me.chrPatrimoniale)
        Me.GroupBox1.Controls.Add(Me.chkFamille)
        Me.GroupBox1.Controls.Add(Me.chkCHN)
        Me.GroupBox1.Controls.Add(Me.chkCHR)
        Me.GroupBox1.Controls.Add(Me.chkOrdre)
        Me.GroupBox1.Controls.Add(Me.chkNomS)
        Me.GroupBox1.Controls.Add(Me.chkNomF)
        Me.GroupBox1.Controls.Add(Me.optAll)
        Me.GroupBox1.Controls.Add(Me.optOnlyNew)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 245)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(812, 250)
        Me.GroupBox1.TabIndex = 14
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Option de synchronisation"
        '
        'chkVigilance
        '
        Me.chkVigilance.AutoSize = True
        Me.chkVigilance.Location = New System.Drawing.Point(571, 102)
        Me.chkVigilance.Name = "chkVigilance"
        Me.chkVigilance.Size = New System.Drawing.Size(157, 21)
        Me.chkVigilance.TabIndex = 28
        Me.chkVigilance.Text = "Statut liste Vigilance"
        Me.chkVigilance.UseVisualStyleBackColor = True
        Me.chkVigilance.Visible = False
        '
        'chkAccesRestreint
        '
        Me.chkAccesRestreint.AutoSize = True
        Me.chkAccesRestreint.Location = New System.Drawing.Point(537, 75)
        Me.chkAccesRestreint.Name = "chkAccesRestreint"
        Me.chkAccesRestreint.Size = New System.Drawing.Size(164, 21)
        Me.chkAccesRestreint.TabIndex = 27
        Me.chkAccesRestreint.Text = "Statut accès restreint"
        Me.chkAccesRestreint.UseVisualStyleBackColor = True
        '
        'chkTypeFiche
        '
        Me.chkTypeFiche.AutoSize = True
        Me.chkTypeFiche.Location = New System.Drawing.Point(415, 75)
        Me.chkTypeFiche.Name = "chkTypeFiche"
        Me.chkTypeFiche.Size = New System.Drawing.Size(116, 21)
        Me.chkTypeFiche.TabIndex = 25
        Me.chkTypeFiche.Text = "Type de fiche"
        Me.chkTypeFiche.UseVisualStyleBackColor = True
        '
        'chkCommune
        '
        Me.chkCommune.AutoSize = True
        Me.chkCommune.Location = New System.Drawing.Point(23, 129)
        Me.chkCommune.Name = "chkCommune"
        Me.chkCommune.Size = New System.Drawing.Size(182, 21)
        Me.chkCommune.TabIndex = 24
        Me.chkCommune.Text = "Statut espèce commune"
        Me.chkCommune.UseVisualStyleBackColor = True
        Me.chkCommune.Visible = False
        '
        'chkRouge
        '
        Me.chkRouge.AutoSize = True
        Me.chkRouge.Location = New System.Drawing.Point(235, 102)
        Me.chkRouge.Name = "chkRouge"
        Me.chkRouge.Size = New System.Drawing.Size(142, 21)
        Me.chkRouge.TabIndex = 23
        Me.chkRouge.Text = "Statut liste Rouge"
        Me.chkRouge.UseVisualStyleBackColor = True
        Me.chkRouge.Visible = False
        '
        'chrPatrimoniale
        '
        Me.chrPatrimoniale.AutoSize = True
        Me.chrPatrimoniale.Location = New System.Drawing.Point(388, 102)
        Me.chrPatrimoniale.Name = "chrPatrimoniale"
        Me.chrPatrimoniale.Size = New System.Drawing.Size(177, 21)
        Me.chrPatrimoniale.TabIndex = 22
        Me.chrPatrimoniale.Text = "Statut liste patrimoniale"
        Me.chrPatrimoniale.UseVisualStyleBackColor = True
        Me.chrPatrimoniale.Visible = False
        '
        'chkFamille
        '
        Me.chkFamille.AutoSize = True
        Me.chkFamille.Location = New System.Drawing.Point(96, 75)
        Me.chkFamille.Name = "chkFamille"
        Me.chkFamille.Size = New System.Drawing.Size(74, 21)
        Me.chkFamille.TabIndex = 21
        Me.chkFamille.Text = "Famille"
        Me.chkFamille.UseVisualStyleBackColor = True
        '
        'chkCHN
        '
        Me.chkCHN.AutoSize = True
        Me.chkCHN.Location = New System.Drawing.Point(23, 102)
        Me.chkCHN.Name = "chkCHN"
        Me.chkCHN.Size = New System.Drawing.Size(100, 21)
        Me.chkCHN.TabIndex = 20
        Me.chkCHN.Text = "Statut CHN"
        Me.chkCHN.UseVisualStyleBackColor = True
        Me.chkCHN.Visible = False
        '
        'chkCHR
        '
        Me.chkCHR.AutoSize = True
        Me.chkCHR.Location = New System.Drawing.Point(129, 102)
        Me.chkCHR.Name = "chkCHR"
        Me.chkCHR.Size = New System.Drawing.Size(100, 21)
        Me.chkCHR.TabIndex = 19
        Me.chkCHR.Text = "Statut CHR"
        Me.chkCHR.UseVisualStyleBackColor = True
        Me.chkCHR.Visible = False
        '
        'chkOrdre
        '
        Me.chkOrdre.AutoSize = True
        Me.chkOrdre.Location = New System.Drawing.Point(23, 75)
        Me.chkOrdre.Name = "chkOrdre"
        Me.chkOrdre.Size = New System.Drawing.Size(67, 21)
        Me.chkOrdre.TabIndex = 18
        Me.chkOrdre.Text = "Ordre"
        Me.chkOrdre.UseVisualStyleBackColor = True
        '
        'chkNomS
        '
        Me.chkNomS.AutoSize = True
        Me.chkNomS.Location = New System.Drawing.Point(320, 75)
        Me.chkNomS.Name = "chkNomS"
        Me.chkNomS.Size = New System.Drawing.Size(89, 21)
        Me.chkNomS.TabIndex = 17
        Me.chkNomS.Text = "Nom latin"
        Me.chkNomS.UseVisualStyleBackColor = True
        '
        'chkNomF
        '
        Me.chkNomF.AutoSize = True
        Me.chkNomF.Location = New System.Drawing.Point(173, 75)
        Me.chkNomF.Name = "chkNomF"
        Me.chkNomF.Size = New System.Drawing.Size(141, 21)
        Me.chkNomF.TabIndex = 16
        Me.chkNomF.Text = "Nom vernaculaire"
        Me.chkNomF.UseVisualStyleBackColor = True
        '
        'optAll
        '
        Me.optAll.AutoSize = True
        Me.optAll.Location = New System.Drawing.Point(6, 48)
        Me.optAll.Name = "optAll"
        Me.optAll.Size = New System.Drawing.Size(534, 21)
        Me.optAll.TabIndex = 15
        Me.optAll.Text = "Mettre à jour les éléments sélectionnées ci-dessous pour les espèces existantes"
        Me.optAll.UseVisualStyleBackColor = True
        '
        'optOnlyNew
        '
        Me.optOnlyNew.AutoSize = True
        Me.optOnlyNew.Checked = True
        Me.optOnlyNew.Location = New System.Drawing.Point(6, 21)
        Me.optOnlyNew.Name = "optOnlyNew"
        Me.optOnlyNew.Size = New System.Drawing.Size(257, 21)
        Me.optOnlyNew.TabIndex = 14
        Me.optOnlyNew.TabStop = True
        Me.optOnlyNew.Text = "N'ajouter que les nouvelles espèces"
        Me.optOnlyNew.UseVisualStyleBackColor = True
        '
        'chkInvasive
        '
        Me.chkInvasive.AutoSize = True
        Me.chkInvasive.Location = New System.Drawing.Point(212, 128)
        Me.chkInvasive.Name = "chkInvasive"
        Me.chkInvasive.Size = New System.Drawing.Size(151, 21)
        Me.chkInvasive.TabIndex = 29
        Me.chkInvasive.Text = "Statut liste Invasive"
        Me.chkInvasive.UseVisualStyleBackColor = True
        Me.chkInvasive.Visible = False
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(836, 536)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.PrgBarre)
        Me.Controls.Add(Me.txtNbrLignes)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtWnat)
        Me.Controls.Add(Me.btnFindWNat)
        Me.Controls.Add(Me.txtFNat)
        Me.Controls.Add(Me.btnSynchro)
        Me.Controls.Add(Me.btnFindFNat)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Name = "Form1"
        Me.Text = "Synchronisation des espèces entre WNat et Fnat V2016-08"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btnFindFNat As System.Windows.Forms.Button
    Friend WithEvents btnSynchro As System.Windows.Forms.Button
    Friend WithEvents txtFNat As System.Windows.Forms.TextBox
    Friend WithEvents btnFindWNat As System.Windows.Forms.Button
    Friend WithEvents txtWnat As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtNbrLignes As System.Windows.Forms.TextBox
    Friend WithEvents PrgBarre As System.Windows.Forms.ProgressBar
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optAll As System.Windows.Forms.RadioButton
    Friend WithEvents optOnlyNew As System.Windows.Forms.RadioButton
    Friend WithEvents chkVigilance As System.Windows.Forms.CheckBox
    Friend WithEvents chkAccesRestreint As System.Windows.Forms.CheckBox
    Friend WithEvents chkTypeFiche As System.Windows.Forms.CheckBox
    Friend WithEvents chkCommune As System.Windows.Forms.CheckBox
    Friend WithEvents chkRouge As System.Windows.Forms.CheckBox
    Friend WithEvents chrPatrimoniale As System.Windows.Forms.CheckBox
    Friend WithEvents chkFamille As System.Windows.Forms.CheckBox
    Friend WithEvents chkCHN As System.Windows.Forms.CheckBox
    Friend WithEvents chkCHR As System.Windows.Forms.CheckBox
    Friend WithEvents chkOrdre As System.Windows.Forms.CheckBox
    Friend WithEvents chkNomS As System.Windows.Forms.CheckBox
    Friend WithEvents chkNomF As System.Windows.Forms.CheckBox
    Friend WithEvents chkInvasive As System.Windows.Forms.CheckBox

End Class
