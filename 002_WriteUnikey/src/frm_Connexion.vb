Public Class frm_Connexion

	Private Sub btn_OK_Click(sender As Object, e As EventArgs) Handles btn_OK.Click

		' The check ignores case, so any casing of the password is accepted.
		' Seule l'empreinte du mot de passe est gardée, dans les paramètres (App.config).
		If (Empreinte_MotDePasse(txt_PassWord.Text.ToLower()) = My.Settings.MotDePasse_Empreinte) Then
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

	''' <summary>Retourne l'empreinte PBKDF2 d'un mot de passe, avec le sel des paramètres</summary>
	''' <param name="str_MotDePasse">Mot de passe saisi</param>
	''' <returns>Empreinte en Base64</returns>
	Private Function Empreinte_MotDePasse(str_MotDePasse As String) As String
		Using obj_Derivation As New System.Security.Cryptography.Rfc2898DeriveBytes(str_MotDePasse, Convert.FromBase64String(My.Settings.MotDePasse_Sel), 10000, System.Security.Cryptography.HashAlgorithmName.SHA256)
			Return Convert.ToBase64String(obj_Derivation.GetBytes(32))
		End Using
	End Function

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
