<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigPlugin_Jalrimex01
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfigPlugin_Jalrimex01))
        Me.btn_Annuler = New System.Windows.Forms.Button()
        Me.btn_OK = New System.Windows.Forms.Button()
        Me.lbl_Description = New System.Windows.Forms.Label()
        Me.txt_Repertoire = New VoluSoft.Controls.VSTextBox()
        Me.btn_Test_Fichier = New System.Windows.Forms.Button()
        Me.lbl_Repertoire = New System.Windows.Forms.Label()
        Me.lbl_Horizon = New System.Windows.Forms.Label()
        Me.txt_Prefixe = New VoluSoft.Controls.VSTextBox()
        Me.txt_Extension = New VoluSoft.Controls.VSTextBox()
        Me.dat_FiltreDateDu = New VoluSoft.Controls.VSDateTimeBox()
        Me.txt_Compteur = New VoluSoft.Controls.VSTextBox()
        Me.dat_DernierTraitement = New VoluSoft.Controls.VSDateTimeBox()
        Me.SuspendLayout()
        '
        'btn_Annuler
        '
        Me.btn_Annuler.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_Annuler.Location = New System.Drawing.Point(513, 326)
        Me.btn_Annuler.Name = "btn_Annuler"
        Me.btn_Annuler.Size = New System.Drawing.Size(87, 23)
        Me.btn_Annuler.TabIndex = 9
        Me.btn_Annuler.Text = "Annuler"
        Me.btn_Annuler.UseVisualStyleBackColor = True
        '
        'btn_OK
        '
        Me.btn_OK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_OK.Location = New System.Drawing.Point(399, 326)
        Me.btn_OK.Name = "btn_OK"
        Me.btn_OK.Size = New System.Drawing.Size(92, 23)
        Me.btn_OK.TabIndex = 8
        Me.btn_OK.Text = "OK"
        Me.btn_OK.UseVisualStyleBackColor = True
        '
        'lbl_Description
        '
        Me.lbl_Description.AutoSize = True
        Me.lbl_Description.ForeColor = System.Drawing.Color.Blue
        Me.lbl_Description.Location = New System.Drawing.Point(37, 31)
        Me.lbl_Description.Name = "lbl_Description"
        Me.lbl_Description.Size = New System.Drawing.Size(22, 13)
        Me.lbl_Description.TabIndex = 0
        Me.lbl_Description.Text = "xxx"
        '
        'txt_Repertoire
        '
        Me.txt_Repertoire.Autoscaling = True
        Me.txt_Repertoire.BoxLeft = 20
        Me.txt_Repertoire.BoxWidth = 577
        Me.txt_Repertoire.LabelFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Repertoire.LabelUnderLine = False
        Me.txt_Repertoire.LbtnImage = CType(resources.GetObject("txt_Repertoire.LbtnImage"), System.Drawing.Image)
        Me.txt_Repertoire.LbtnVisible = True
        Me.txt_Repertoire.Location = New System.Drawing.Point(12, 89)
        Me.txt_Repertoire.MinValue = -2147483648
        Me.txt_Repertoire.Name = "txt_Repertoire"
        Me.txt_Repertoire.RbtnImage = CType(resources.GetObject("txt_Repertoire.RbtnImage"), System.Drawing.Image)
        Me.txt_Repertoire.RbtnVisible = True
        Me.txt_Repertoire.ShowTooltipOnText = True
        Me.txt_Repertoire.Size = New System.Drawing.Size(597, 20)
        Me.txt_Repertoire.TabIndex = 2
        Me.txt_Repertoire.ToolTipLButton = ""
        Me.txt_Repertoire.ToolTipRButton = ""
        Me.txt_Repertoire.ToolTipRButton2 = ""
        '
        'btn_Test_Fichier
        '
        Me.btn_Test_Fichier.Location = New System.Drawing.Point(173, 118)
        Me.btn_Test_Fichier.Name = "btn_Test_Fichier"
        Me.btn_Test_Fichier.Size = New System.Drawing.Size(256, 23)
        Me.btn_Test_Fichier.TabIndex = 3
        Me.btn_Test_Fichier.Text = "Vérifier les droits en écriture dans ce répertoire"
        Me.btn_Test_Fichier.UseVisualStyleBackColor = True
        '
        'lbl_Repertoire
        '
        Me.lbl_Repertoire.AutoSize = True
        Me.lbl_Repertoire.Location = New System.Drawing.Point(16, 70)
        Me.lbl_Repertoire.Name = "lbl_Repertoire"
        Me.lbl_Repertoire.Size = New System.Drawing.Size(105, 13)
        Me.lbl_Repertoire.TabIndex = 1
        Me.lbl_Repertoire.Text = "Répertoire de sortie :"
        '
        'lbl_Horizon
        '
        Me.lbl_Horizon.AutoSize = True
        Me.lbl_Horizon.Location = New System.Drawing.Point(16, 207)
        Me.lbl_Horizon.Name = "lbl_Horizon"
        Me.lbl_Horizon.Size = New System.Drawing.Size(89, 13)
        Me.lbl_Horizon.TabIndex = 6
        Me.lbl_Horizon.Text = "Horizon d'export :"
        '
        'txt_Prefixe
        '
        Me.txt_Prefixe.Autoscaling = True
        Me.txt_Prefixe.BoxLeft = 150
        Me.txt_Prefixe.BoxWidth = 577
        Me.txt_Prefixe.LabelFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Prefixe.LabelText = "Prefixe du nom du fichier :"
        Me.txt_Prefixe.LabelUnderLine = False
        Me.txt_Prefixe.Location = New System.Drawing.Point(19, 170)
        Me.txt_Prefixe.MinValue = -2147483648
        Me.txt_Prefixe.Name = "txt_Prefixe"
        Me.txt_Prefixe.ShowTooltipOnText = True
        Me.txt_Prefixe.Size = New System.Drawing.Size(334, 20)
        Me.txt_Prefixe.TabIndex = 4
        Me.txt_Prefixe.ToolTipLButton = ""
        Me.txt_Prefixe.ToolTipRButton = ""
        Me.txt_Prefixe.ToolTipRButton2 = ""
        '
        'txt_Extension
        '
        Me.txt_Extension.Autoscaling = True
        Me.txt_Extension.BoxLeft = 130
        Me.txt_Extension.BoxWidth = 577
        Me.txt_Extension.LabelFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Extension.LabelText = "Extension du fichier :"
        Me.txt_Extension.LabelUnderLine = False
        Me.txt_Extension.Location = New System.Drawing.Point(409, 170)
        Me.txt_Extension.MinValue = -2147483648
        Me.txt_Extension.Name = "txt_Extension"
        Me.txt_Extension.ShowTooltipOnText = True
        Me.txt_Extension.Size = New System.Drawing.Size(177, 20)
        Me.txt_Extension.TabIndex = 5
        Me.txt_Extension.ToolTipLButton = ""
        Me.txt_Extension.ToolTipRButton = ""
        Me.txt_Extension.ToolTipRButton2 = ""
        '
        'dat_FiltreDateDu
        '
        Me.dat_FiltreDateDu.CalShowWeekNumbers = True
        Me.dat_FiltreDateDu.Creneau = CType(30, Short)
        Me.dat_FiltreDateDu.LabelFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dat_FiltreDateDu.LabelText = "Export des tâches à partir du :"
        Me.dat_FiltreDateDu.Location = New System.Drawing.Point(72, 233)
        Me.dat_FiltreDateDu.Name = "dat_FiltreDateDu"
        Me.dat_FiltreDateDu.Size = New System.Drawing.Size(281, 20)
        Me.dat_FiltreDateDu.TabIndex = 7
        Me.dat_FiltreDateDu.TimeBtnVisible = True
        '
        'txt_Compteur
        '
        Me.txt_Compteur.Autoscaling = True
        Me.txt_Compteur.BoxDataType = VoluSoft.Controls.eTextBoxDataType.LongValue
        Me.txt_Compteur.BoxLeft = 200
        Me.txt_Compteur.BoxWidth = 200
        Me.txt_Compteur.LabelFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Compteur.LabelText = "Prochain numéro de message :"
        Me.txt_Compteur.LabelUnderLine = False
        Me.txt_Compteur.Location = New System.Drawing.Point(19, 268)
        Me.txt_Compteur.MinValue = -2147483648
        Me.txt_Compteur.Name = "txt_Compteur"
        Me.txt_Compteur.ReadOnly = True
        Me.txt_Compteur.ShowTooltipOnText = True
        Me.txt_Compteur.Size = New System.Drawing.Size(334, 20)
        Me.txt_Compteur.TabIndex = 10
        Me.txt_Compteur.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txt_Compteur.ToolTipLButton = ""
        Me.txt_Compteur.ToolTipRButton = ""
        Me.txt_Compteur.ToolTipRButton2 = ""
        '
        'dat_DernierTraitement
        '
        Me.dat_DernierTraitement.CalShowWeekNumbers = True
        Me.dat_DernierTraitement.Creneau = CType(30, Short)
        Me.dat_DernierTraitement.LabelFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dat_DernierTraitement.LabelText = "Date du dernier traitement :"
        Me.dat_DernierTraitement.Location = New System.Drawing.Point(19, 294)
        Me.dat_DernierTraitement.Name = "dat_DernierTraitement"
        Me.dat_DernierTraitement.ReadOnly = True
        Me.dat_DernierTraitement.Size = New System.Drawing.Size(334, 20)
        Me.dat_DernierTraitement.TabIndex = 11
        '
        'frmConfigPlugin_Jalrimex01
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(617, 361)
        Me.Controls.Add(Me.dat_DernierTraitement)
        Me.Controls.Add(Me.txt_Compteur)
        Me.Controls.Add(Me.dat_FiltreDateDu)
        Me.Controls.Add(Me.txt_Extension)
        Me.Controls.Add(Me.txt_Prefixe)
        Me.Controls.Add(Me.lbl_Horizon)
        Me.Controls.Add(Me.lbl_Repertoire)
        Me.Controls.Add(Me.btn_Test_Fichier)
        Me.Controls.Add(Me.txt_Repertoire)
        Me.Controls.Add(Me.lbl_Description)
        Me.Controls.Add(Me.btn_Annuler)
        Me.Controls.Add(Me.btn_OK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmConfigPlugin_Jalrimex01"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Configuration du Plugin"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btn_Annuler As System.Windows.Forms.Button
    Friend WithEvents btn_OK As System.Windows.Forms.Button
    Friend WithEvents lbl_Description As System.Windows.Forms.Label
    Friend WithEvents txt_Repertoire As VoluSoft.Controls.VSTextBox
    Friend WithEvents btn_Test_Fichier As System.Windows.Forms.Button
    Friend WithEvents lbl_Repertoire As System.Windows.Forms.Label
    Friend WithEvents lbl_Horizon As System.Windows.Forms.Label
    Friend WithEvents txt_Prefixe As VoluSoft.Controls.VSTextBox
    Friend WithEvents txt_Extension As VoluSoft.Controls.VSTextBox
    Friend WithEvents dat_FiltreDateDu As VoluSoft.Controls.VSDateTimeBox
    Friend WithEvents txt_Compteur As VoluSoft.Controls.VSTextBox
    Friend WithEvents dat_DernierTraitement As VoluSoft.Controls.VSDateTimeBox

End Class
