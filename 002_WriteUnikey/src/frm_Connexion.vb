Public Class frm_Connexion

	Private Sub btn_OK_Click(sender As Object, e As EventArgs) Handles btn_OK.Click

		' The check ignores case, so any casing of the password is accepted.
		If (txt_PassWord.Text.ToLower() = "verifao99") Then
			Using objPrincipal As New frm_Principal()
				DialogResult = System.Windows.Forms.DialogResult.OK
				' The form is hidden, not closed. It is the main form, so closing it would end the
				' application.
				Hide()
				objPrincipal.ShowDialog()
			End Using
		Else
			DialogResult = System.Windows.Forms.DialogResult.Cancel
			DevExpress.XtraEditors.XtraMessageBox.Show("Le mot de passe saisi est incorrect.", "Mot de passe invalide", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
		End If
	End Sub

	Private Sub btn_Annuler_Click(sender As Object, e As EventArgs) Handles btn_Annuler.Click
		DialogResult = DialogResult.Cancel
		' This ends the whole application, not just this form.
		Application.Exit()
	End Sub

	Public Sub New()

		' Cet appel est requis par le concepteur.
		InitializeComponent()

		' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
		Application.EnableVisualStyles()
		DevExpress.Skins.SkinManager.EnableFormSkins()
		DevExpress.LookAndFeel.LookAndFeelHelper.ForceDefaultLookAndFeelChanged()
	End Sub

End Class
