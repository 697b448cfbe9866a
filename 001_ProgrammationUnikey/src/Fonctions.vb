' Displays an error to the user in a DevExpress message box, with a caption built as "window
' [title]".
Imports ECIApp.SQL



Module Fonctions

    Public Sub MessageErreur(str_Message As String, str_Fenetre As String, str_Titre As String, Optional Type_Icone As MessageBoxIcon = MessageBoxIcon.Error)
        ' Two CR/LF pairs leave a blank line between the fixed French introduction and the
        ' caller's message.
        DevExpress.XtraEditors.XtraMessageBox.Show("Un problème a été rencontré, en voici un descriptif : " & Chr(13) & Chr(10) & Chr(13) & Chr(10) & str_Message,
           str_Fenetre & " [" & str_Titre & "]", MessageBoxButtons.OK, Type_Icone)
    End Sub


End Module
