#Region " Imports "
Imports Microsoft.Win32
#End Region

''' <summary>
''' Registry and error-message helpers. Failures are shown to the user and never rethrown.
''' </summary>
Module Fonctions

#Region " Declarations "
	Const TITLE_MSG As String = "Fonctions"
#End Region

	''' <summary>Retourne la valeur d'une clé sous registre</summary>
	''' <param name="strPathRegistre">Chemin du registre à lire</param>
	''' <param name="strClef">Clé à lire</param>
	''' <param name="strValeurDefaut">Valeur par défaut en cas d'erreur</param>
	''' <returns>Valeur de la clé sous registre (strValeurDefaut en cas d'erreur)</returns>
	Public Function Lire_Registre(strPathRegistre As String, strClef As String, strValeurDefaut As String, Optional PlaceRegistre As RegistryKey = Nothing) As Object

		Try
			' Without an explicit hive, the machine-wide key is used.
			If (PlaceRegistre Is Nothing) Then PlaceRegistre = Registry.LocalMachine

			Using ObjLecture As RegistryKey = PlaceRegistre.OpenSubKey(strPathRegistre)
				' A missing subkey returns the default silently, with no message.
				If (ObjLecture Is Nothing) Then return strValeurDefaut

				' The default also covers a missing value name. Non-string registry types come back as
				' their own objects, not strings.
				Return ObjLecture.GetValue(strClef, strValeurDefaut)
			End Using

		Catch ex As Exception
			MessageErreur(ex.Message, TITLE_MSG, "Lire_Registre")
			' Callers cannot tell a failure from a stored default.
			Return strValeurDefaut
		End Try
	End Function

	''' <summary>Ecrit la valeur d'une clé sous registre</summary>
	''' <param name="strPathRegistre">Chemin du registre à écrire</param>
	''' <param name="strClef">Clé à écrire</param>
	''' <param name="strValeur">Valeur à donner</param>
	Public Sub Ecrire_Registre(strPathRegistre As String, strClef As String, strValeur As String, Optional PlaceRegistre As RegistryKey = Nothing)
		Try
			If (PlaceRegistre Is Nothing) Then PlaceRegistre = Registry.LocalMachine

			Dim ObjEcriture As RegistryKey = PlaceRegistre.OpenSubKey(strPathRegistre, True) 'True = Write acces
			' Missing subkeys are created, including intermediate levels.
			If (ObjEcriture Is Nothing) Then ObjEcriture = PlaceRegistre.CreateSubKey(strPathRegistre)

			'Libère les buffers, même si l'écriture échoue
			Using ObjEcriture
				ObjEcriture.SetValue(strClef, strValeur)
			End Using

		Catch ex As Exception
			' The caller gets no signal that the write failed.
			MessageErreur(ex.Message, TITLE_MSG, "Ecrire_Registre")
		End Try
	End Sub

	''' <summary>Affiche un message d'erreur avec DevExpress</summary>
	''' <param name="str_Message">Message d'erreur</param>
	''' <param name="str_Fenetre">Libellé de la fenêtre</param>
	''' <param name="str_Titre">Libellé de la méthode</param>
	''' <param name="Type_Icone">Icône a afficher dans le message box par défaut d'erreur</param>
	Public Sub MessageErreur(str_Message As String, str_Fenetre As String, str_Titre As String, Optional ByVal Type_Icone As MessageBoxIcon = MessageBoxIcon.Error)

		If (Application.OpenForms.Count > 0) Then
			DevExpress.XtraEditors.XtraMessageBox.Show("Un problème a été rencontré, en voici un descriptif : " & vbCrLf & vbCrLf & str_Message, str_Fenetre & " [" & str_Titre & "]", MessageBoxButtons.OK, Type_Icone)
		Else
			DevExpress.XtraEditors.XtraMessageBox.Show("Un problème a été rencontré, en voici un descriptif : " & vbCrLf & vbCrLf & str_Message, str_Fenetre & " [" & str_Titre & "]", MessageBoxButtons.OK, Type_Icone)
		End If
	End Sub

End Module
