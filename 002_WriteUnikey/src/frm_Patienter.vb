Public Class frm_Patienter

	''' <summary>Titre de la fenêtre d'attente (SplashScreenManager.SetWaitFormCaption)</summary>
	Public Overrides Sub SetCaption(ByVal caption As String)
		lbl_Caption.Text = caption
	End Sub

	''' <summary>Description de la fenêtre d'attente (SplashScreenManager.SetWaitFormDescription)</summary>
	Public Overrides Sub SetDescription(ByVal description As String)
		lbl_Description.Text = description
	End Sub

End Class
