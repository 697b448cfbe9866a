Imports System.IO
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports Programmation_Unikey
Imports WriteUnikey

''' <summary>Les travaux du panneau Unikey, tel que l'utilisateur s'en sert.</summary>
Public Class UnikeyTests
    Implements IDisposable

    Private ReadOnly m_frm_Hote As New Form With {.Size = New Size(420, 640)}
    Private ReadOnly m_Unikey As New Unikey With {.Dock = DockStyle.Fill}

    Public Sub New()
        m_frm_Hote.Controls.Add(m_Unikey)
        m_frm_Hote.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_frm_Hote.Dispose()
    End Sub

    Private Function Ctl(Of T As Control)(ByVal str_Nom As String) As T
        Return Trouver(Of T)(m_Unikey, str_Nom)
    End Function

    Private Function Cliquer(ByVal str_Bouton As String) As List(Of String)
        Return Dialogues(Sub() Ctl(Of SimpleButton)(str_Bouton).PerformClick())
    End Function

    Private Function Coches() As String
        Return String.Join(",", Ctl(Of CheckedListBoxControl)("chk_lst_Modules").Items.Where(Function(o) o.CheckState = CheckState.Checked).Select(Function(o) o.Description))
    End Function

    ' frm_Principal lit la clé derrière la fenêtre d'attente et montre son type, son numéro et son état
    <Fact>
    Public Sub Principal_LitLaCleDerriereLaFenetreAttente()
        Outils.Brancher(CLE_RESEAU, int_Id:=55667788)
        Dim str_Attente As String = ""
        SurSonFil(Sub()
            Using frm As New frm_Principal()
                Dim o_Unikey = Trouver(Of Unikey)(frm, "Unikey1")
                AddHandler o_Unikey.ValiderLicence, Sub() str_Attente = String.Join("|", Application.OpenForms.OfType(Of frm_Patienter).Select(
                                                                              Function(f) Trouver(Of LabelControl)(f, "lbl_Caption").Text & " / " & Trouver(Of LabelControl)(f, "lbl_Description").Text))
                frm.Show()
                Assert.Equal("Veuillez patienter... / Chargement de la clé", str_Attente)
                Assert.Empty(Application.OpenForms.OfType(Of frm_Patienter))
                Assert.Equal("CLE UNIKEY PRO - RESEAU", Trouver(Of LabelControl)(o_Unikey, "lbl_TypeCle").Text)
                Assert.Equal("55667788", Trouver(Of ButtonEdit)(o_Unikey, "txt_NumSerie").Text)
                Assert.Equal("Cette clé n'a jamais été initialisée", Trouver(Of LabelControl)(o_Unikey, "lbl_Cle_Init_Application").Text)
            End Using
        End Sub)
    End Sub

    ' Initialiser une clé neuve pour l'application choisie, puis de nouveau pour la même
    <Fact>
    Public Sub Initialiser_AttribueLaCleUneFoisParApplication()
        Dim str_Cle = Outils.Brancher(CLE_RESEAU)
        m_Unikey.Charger()
        Ctl(Of RadioGroup)("RadioGroup1").Controls.OfType(Of RadioButton).Single(Function(r) r.Text = "Optigest").PerformClick()
        Assert.Equal("Initialiser la clé pour Optigest", Ctl(Of SimpleButton)("btn_Initialiser").Text)

        Assert.Empty(Cliquer("btn_Initialiser"))
        Assert.Equal(PWD_OPTIGEST, Lire(str_Cle, "passwords"))
        Assert.Equal("Cette clé a été initialisée pour Optigest", Ctl(Of LabelControl)("lbl_Cle_Init_Application").Text)
        Assert.Equal("Cette clé a été initialisée 1 fois.", Ctl(Of LabelControl)("lbl_Cle_Nb_Init").Text)

        Assert.Equal({" : Cette clé est déjà initialisée pour cette application"}, Cliquer("btn_Initialiser"))
        Assert.Equal("1", Lire(str_Cle, "tag"))
    End Sub

    ' Cocher des modules donne leur somme ; saisir une somme coche ses modules
    <Fact>
    Public Sub Modules_CocherEtSaisirLaSomme()
        Outils.Brancher(CLE_RESEAU, PWD_MULTIDOC, 1, "0 5")
        m_Unikey.Charger()
        Dim chk_Modules = Ctl(Of CheckedListBoxControl)("chk_lst_Modules")
        Dim txt_Somme = Ctl(Of TextEdit)("txt_Resultat_SommeModule")

        chk_Modules.Items.Single(Function(o) o.Description = "Digit").CheckState = CheckState.Checked
        chk_Modules.Items.Single(Function(o) o.Description = "Bati-C").CheckState = CheckState.Checked
        Assert.Equal("40", txt_Somme.Text)
        Assert.True(Ctl(Of SimpleButton)("btn_EcrireCle").Enabled)

        txt_Somme.Text = "2051"
        Assert.Equal("Multidoc,Estimatif,Planning", Coches())
        Assert.Equal("2051", txt_Somme.Text)
    End Sub

    ' Ecrire une clé réseau (limite d'utilisateurs et modules), la relire, puis l'effacer
    <Fact>
    Public Sub Ecrire_PuisEffacerUneCleReseau()
        Dim str_Cle = Outils.Brancher(CLE_RESEAU, PWD_MULTIDOC, 1, "0 5")
        m_Unikey.Charger()
        Ctl(Of SpinEdit)("spin_UserMax").EditValue = 7D
        Ctl(Of TextEdit)("txt_Resultat_SommeModule").Text = "12"

        Assert.Equal({"Ecriture de la clé UNIKEY PRO : La clé UNIKEY PRO a été écrite avec le code [12] pour [7] utilisateurs"}, Cliquer("btn_EcrireCle"))
        Assert.Equal({7, 0, 0, 1, 0, 0, 0, 1}, Enumerable.Range(0, 8).Select(Function(n) LireModule(str_Cle, n)))
        Assert.StartsWith("0|", Text.Encoding.Default.GetString(Enumerable.Range(0, 150).Select(Function(i) Convert.ToByte(Lire(str_Cle, "memory").Substring(2 * i, 2), 16)).ToArray()))
        Assert.Equal("Quantitatif,Digit", Coches())
        Assert.Equal(7, CInt(Ctl(Of SpinEdit)("spin_UserMax").EditValue))

        Assert.Empty(Cliquer("btn_EffacerCle"))
        Assert.Equal({0, 0, 0, 0, 0, 0, 0, 0}, Enumerable.Range(0, 8).Select(Function(n) LireModule(str_Cle, n)))
        Assert.Equal("", Coches())
        Assert.Equal(0, m_Unikey.Nb_User_Max)
        Assert.False(Ctl(Of SimpleButton)("btn_EcrireCle").Enabled)
    End Sub

    ' Une clé monoposte s'initialise sans choix d'application et garde toute la somme en module 0,
    ' sans rien reprendre de la somme d'une clé lue avant elle : rien n'est écrit avant qu'un module soit coché
    <Fact>
    Public Sub Ecrire_UneCleMonoposte()
        Outils.Brancher(CLE_RESEAU, PWD_MULTIDOC, 1, "0 5, 1 1")
        m_Unikey.Charger()
        Dim str_Cle = Outils.Brancher(CLE_MONOPOSTE)
        Cliquer("btn_Refresh")
        Assert.False(Ctl(Of RadioGroup)("RadioGroup1").Visible)
        Assert.Empty(Cliquer("btn_Initialiser"))
        Assert.False(Ctl(Of Control)("pan_UserMax").Visible)
        Assert.Empty(Cliquer("btn_EcrireCle"))
        Assert.Equal(0, LireModule(str_Cle, 0))

        For Each o_Item In Ctl(Of CheckedListBoxControl)("chk_lst_Modules").Items.Where(Function(o) {"Multidoc", "Optigest - Module de BASE", "Bimestim"}.Contains(o.Description))
            o_Item.CheckState = CheckState.Checked
        Next
        Assert.Equal({"Ecriture de la clé UNIKEY STD : La clé UNIKEY STD a été écrite avec le code [16513]."}, Cliquer("btn_EcrireCle"))
        Assert.Equal(16513, LireModule(str_Cle, 0))
        Assert.Equal("Multidoc,Optigest - Module de BASE,Bimestim", Coches())
    End Sub

    ' Une clé de l'ancienne programmation se réinitialise et montre ensuite ses modules
    <Fact>
    Public Sub Reinitialiser_UneCleAncienneProgrammation()
        Dim str_Cle = Outils.Brancher(CLE_RESEAU, PWD_MULTIDOC, 1, "0 100")
        m_Unikey.Charger()
        Assert.Equal("Cette clé doit être réinitialisée", Ctl(Of LabelControl)("lbl_Cle_Init_Application").Text)
        Assert.False(Ctl(Of Control)("gp_Modules").Visible)

        Assert.Empty(Cliquer("btn_Initialiser"))
        Assert.Equal(0, LireModule(str_Cle, 0))
        Assert.True(Ctl(Of Control)("gp_Modules").Visible)
        Assert.Equal("Cette clé a été initialisée pour MultiDoc", Ctl(Of LabelControl)("lbl_Cle_Init_Application").Text)
    End Sub

    ' Le bouton Copier met le numéro de série dans le presse-papiers
    <Fact>
    Public Sub Copier_LeNumeroDeSerie()
        Outils.Brancher(CLE_MONOPOSTE, int_Id:=44556677)
        m_Unikey.Charger()
        Ctl(Of ButtonEdit)("txt_NumSerie").Controls.OfType(Of Button).Single(Function(b) b.Text = "Copier").PerformClick()
        Assert.Equal("44556677", Clipboard.GetText())
    End Sub

    ' Clé retirée : Refresh montre qu'aucune clé n'est présente
    <Fact>
    Public Sub Rafraichir_SansCle()
        Dim str_Cle = Outils.Brancher(CLE_MONOPOSTE)
        m_Unikey.Charger()
        File.Delete(str_Cle)
        Assert.Empty(Cliquer("btn_Refresh"))
        Assert.Equal("AUCUNE CLE PRESENTE", Ctl(Of LabelControl)("lbl_TypeCle").Text)
        Assert.False(Ctl(Of Control)("pan_NumSerie").Visible)
    End Sub

    ' ValiderLicence suit chaque lecture : chargement, Refresh, écriture, même sans clé ou pour un type sans cas
    <Fact>
    Public Sub ValiderLicence_ApresChaqueLecture()
        Dim int_Nb As Integer
        AddHandler m_Unikey.ValiderLicence, Sub() int_Nb += 1
        Outils.Brancher(CLE_TIME, PWD_MULTIDOC, 1)
        m_Unikey.Charger()
        Assert.Equal(1, int_Nb)
        Assert.Equal("CLE UNIKEY TIME - NON PREVU", Ctl(Of LabelControl)("lbl_TypeCle").Text)
        Assert.False(Ctl(Of Control)("gp_Modules").Visible)

        Outils.Brancher(CLE_MONOPOSTE, PWD_MULTIDOC, 1, "0 1")
        Cliquer("btn_Refresh")
        Cliquer("btn_EcrireCle")
        Environment.SetEnvironmentVariable("UNIKEY_FILE", Nothing)
        Cliquer("btn_Refresh")
        Assert.Equal(4, int_Nb)
    End Sub

    ' Les propriétés publiques du contrôle : valeurs nulles avant la lecture, puis celles de la clé
    <Fact>
    Public Sub ProprietesPubliques()
        Assert.Equal({"False", "0", "0", "0"}, {CStr(m_Unikey.Init), m_Unikey.Num_Serie, CStr(m_Unikey.Somme_Module), CStr(m_Unikey.Nb_User_Max)})

        Outils.Brancher(CLE_RESEAU, PWD_MULTIDOC, 1, "0 12, 1 1, 7 1", 31415926)
        m_Unikey.Charger()
        Assert.Equal({"True", "31415926", "9", "12", "Reseau"},
                     {CStr(m_Unikey.Init), m_Unikey.Num_Serie, CStr(m_Unikey.Somme_Module), CStr(m_Unikey.Nb_User_Max), m_Unikey.TypeCle.ToString()})
    End Sub

End Class
