<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Patienter
	Inherits DevExpress.XtraWaitForm.WaitForm

	'Form remplace la méthode Dispose pour nettoyer la liste des composants.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Requise par le Concepteur Windows Form
	Private components As System.ComponentModel.IContainer

	'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.lbl_Caption = New DevExpress.XtraEditors.LabelControl()
		Me.lbl_Description = New DevExpress.XtraEditors.LabelControl()
		Me.SuspendLayout()
		'
		'lbl_Caption
		'
		Me.lbl_Caption.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!)
		Me.lbl_Caption.Location = New System.Drawing.Point(12, 12)
		Me.lbl_Caption.Name = "lbl_Caption"
		Me.lbl_Caption.Text = "Veuillez patienter..."
		'
		'lbl_Description
		'
		Me.lbl_Description.Location = New System.Drawing.Point(12, 40)
		Me.lbl_Description.Name = "lbl_Description"
		Me.lbl_Description.Text = "Chargement"
		'
		'frm_Patienter
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(246, 73)
		Me.Controls.Add(Me.lbl_Description)
		Me.Controls.Add(Me.lbl_Caption)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
		Me.Name = "frm_Patienter"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.TopMost = True
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Private WithEvents lbl_Caption As DevExpress.XtraEditors.LabelControl
	Private WithEvents lbl_Description As DevExpress.XtraEditors.LabelControl
End Class
