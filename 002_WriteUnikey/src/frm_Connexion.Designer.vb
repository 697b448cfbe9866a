<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Connexion
	Inherits DevExpress.XtraEditors.XtraForm

	'Form remplace la méthode Dispose pour nettoyer la liste des composants.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(disposing)
	End Sub


	Private WithEvents btn_Annuler As DevExpress.XtraEditors.SimpleButton

	'Requise par le Concepteur Windows Form
	Private components As System.ComponentModel.IContainer

	'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
	'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
	'Ne la modifiez pas à l'aide de l'éditeur de code.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Connexion))
		Me.PictureEdit1 = New DevExpress.XtraEditors.PictureEdit()
		Me.lbl_PassWord = New DevExpress.XtraEditors.LabelControl()
		Me.txt_PassWord = New DevExpress.XtraEditors.TextEdit()
		Me.btn_OK = New DevExpress.XtraEditors.SimpleButton()
		Me.btn_Annuler = New DevExpress.XtraEditors.SimpleButton()
		CType(Me.PictureEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txt_PassWord.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'PictureEdit1
		'
		Me.PictureEdit1.Dock = System.Windows.Forms.DockStyle.Left
		Me.PictureEdit1.EditValue = CType(resources.GetObject("PictureEdit1.EditValue"), Object)
		Me.PictureEdit1.Location = New System.Drawing.Point(0, 0)
		Me.PictureEdit1.Name = "PictureEdit1"
		Me.PictureEdit1.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
		Me.PictureEdit1.Properties.Appearance.Options.UseBackColor = True
		Me.PictureEdit1.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
		Me.PictureEdit1.Size = New System.Drawing.Size(68, 81)
		Me.PictureEdit1.TabIndex = 0
		'
		'lbl_PassWord
		'
		Me.lbl_PassWord.Location = New System.Drawing.Point(74, 15)
		Me.lbl_PassWord.Name = "lbl_PassWord"
		Me.lbl_PassWord.Size = New System.Drawing.Size(64, 13)
		Me.lbl_PassWord.TabIndex = 1
		Me.lbl_PassWord.Text = "Mot de passe"
		'
		'txt_PassWord
		'
		Me.txt_PassWord.Location = New System.Drawing.Point(144, 12)
		Me.txt_PassWord.Name = "txt_PassWord"
		Me.txt_PassWord.Properties.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
		Me.txt_PassWord.Properties.ValidateOnEnterKey = True
		Me.txt_PassWord.Size = New System.Drawing.Size(164, 20)
		Me.txt_PassWord.TabIndex = 2
		'
		'btn_OK
		'
		Me.btn_OK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.btn_OK.DialogResult = System.Windows.Forms.DialogResult.OK
		Me.btn_OK.Location = New System.Drawing.Point(74, 46)
		Me.btn_OK.Name = "btn_OK"
		Me.btn_OK.ShowFocusRectangle = DevExpress.Utils.DefaultBoolean.[False]
		Me.btn_OK.Size = New System.Drawing.Size(75, 23)
		Me.btn_OK.TabIndex = 3
		Me.btn_OK.Text = "OK"
		'
		'btn_Annuler
		'
		Me.btn_Annuler.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.btn_Annuler.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btn_Annuler.Location = New System.Drawing.Point(233, 46)
		Me.btn_Annuler.Name = "btn_Annuler"
		Me.btn_Annuler.Size = New System.Drawing.Size(75, 23)
		Me.btn_Annuler.TabIndex = 4
		Me.btn_Annuler.Text = "Annuler"
		'
		'frm_Connexion
		'
		Me.AcceptButton = Me.btn_OK
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.CancelButton = Me.btn_Annuler
		Me.ClientSize = New System.Drawing.Size(314, 81)
		Me.Controls.Add(Me.btn_Annuler)
		Me.Controls.Add(Me.btn_OK)
		Me.Controls.Add(Me.txt_PassWord)
		Me.Controls.Add(Me.lbl_PassWord)
		Me.Controls.Add(Me.PictureEdit1)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frm_Connexion"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Reprogrammation UniKey"
		CType(Me.PictureEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txt_PassWord.Properties, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Private WithEvents PictureEdit1 As DevExpress.XtraEditors.PictureEdit
	Private WithEvents lbl_PassWord As DevExpress.XtraEditors.LabelControl
	Private WithEvents txt_PassWord As DevExpress.XtraEditors.TextEdit
	Private WithEvents btn_OK As DevExpress.XtraEditors.SimpleButton
End Class
