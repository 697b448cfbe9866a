Imports WriteUnikey
Imports DevExpress.XtraEditors

Public Class ConnexionTests

    ' Le bon mot de passe ouvre frm_Principal avec le panneau Unikey ; un mauvais montre
    ' "Mot de passe invalide" et n'ouvre rien ; le programme ne tient pas le mot de passe en clair
    <Fact>
    Public Sub Connexion_OuvrePrincipalSeulementAvecLeBonMotDePasse()
        Outils.Brancher(CLE_MONOPOSTE)
        SurSonFil(Sub()
            Using frm_Login As New frm_Connexion()
                frm_Login.Show()
                Dim txt_PassWord = Trouver(Of TextEdit)(frm_Login, "txt_PassWord")
                Dim btn_OK = Trouver(Of SimpleButton)(frm_Login, "btn_OK")

                txt_PassWord.Text = "mauvais"
                Dim lst_Faux = Dialogues(Sub() btn_OK.PerformClick())
                Assert.Equal({"Mot de passe invalide : Le mot de passe saisi est incorrect."}, lst_Faux)
                Assert.True(frm_Login.Visible)

                Dim bln_Panneau As Boolean
                txt_PassWord.Text = "VerifAO99"
                Dim lst_Bon = Dialogues(Sub() btn_OK.PerformClick(),
                                        Sub(frm) bln_Panneau = frm.Controls.Find("Unikey1", True).Length = 1)
                Assert.Equal({"Reprogrammation des clés UniKey"}, lst_Bon)
                Assert.True(bln_Panneau)
            End Using
        End Sub)

        ' Le mot de passe ne se lit pas dans le programme : seule son empreinte y est
        Dim obj_Latin1 = Text.Encoding.GetEncoding(28591)
        Dim str_Programme = obj_Latin1.GetString(IO.File.ReadAllBytes(GetType(frm_Connexion).Assembly.Location))
        Assert.DoesNotContain("verifao99", str_Programme)
        Assert.DoesNotContain(obj_Latin1.GetString(Text.Encoding.Unicode.GetBytes("verifao99")), str_Programme)
    End Sub

End Class
