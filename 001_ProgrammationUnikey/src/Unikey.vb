' Windows form that reads a hardware licence key through cls_Unikey, shows its type, serial number
' and enabled modules, and lets the user tick modules and then write, erase or initialise the key.
' Rafraichir_Unikey is the single path that reloads the key: it creates a fresh cls_Unikey, fills
' the module list for the key type, ticks the modules whose bits are in the stored sum, then
' raises ValiderLicence. Ticking a module recomputes m_int_Somme_Module, which the write button
' sends to the key, and typing a sum instead ticks the matching modules. Every write, erase or
' initialise ends with a new call to Rafraichir_Unikey, so the form shows what the key now holds.
' m_bln_CheckEnCours keeps the sum text box and the ticks from driving each other in a loop.
Imports PRIVILIXApp.Declarations
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Public Class Unikey

    ''' <summary>
    ''' Raised at the end of every refresh, even when no key is found or an error occurred, so
    ''' listeners can re-read Init, Somme_Module and Nb_User_Max.
    ''' </summary>
    Public Event ValiderLicence()
    ''' <summary>
    ''' Replaced by a new instance on each refresh and Nothing until the first refresh.
    ''' </summary>
    Private m_o_UNIKEY As cls_Unikey
    ''' <summary>
    ''' Reset by each read of the key (Rafraichir_Unikey), then rebuilt by chk_lst_Modules_ItemCheck
    ''' from the ticked modules. This is the value btn_EcrireCle writes.
    ''' </summary>
    Private m_int_Somme_Module As Integer
    Const MSG_TITLE As String = "Unikey"
    ''' <summary>
    ''' True while code itself changes the ticks or the sum text box, so
    ''' txt_Resultat_SommeModule_EditValueChanged ignores those changes and reacts only to typing.
    ''' </summary>
    Private m_bln_CheckEnCours As Boolean = False

    ''' <summary>
    ''' Gates the write button: a key must have been read and be initialised, and at least one
    ''' module must be ticked. Erasing has its own button that writes a zero sum.
    ''' </summary>
    Private ReadOnly Property EcritureUnikeySTD() As Boolean
        Get
            If m_o_UNIKEY Is Nothing OrElse Not m_o_UNIKEY.Initialized Then Return False
            If m_int_Somme_Module = 0 Then Return False

            Return True
        End Get
    End Property

    ''' <summary>
    ''' False before the first refresh and for a key that reports itself uninitialised.
    ''' </summary>
    Public ReadOnly Property Init() As Boolean
        Get
            If m_o_UNIKEY Is Nothing OrElse Not m_o_UNIKEY.Initialized Then Return False
            Return True
        End Get
    End Property

    Public ReadOnly Property Num_Serie() As String
        Get
            If Not m_o_UNIKEY Is Nothing AndAlso Not m_o_UNIKEY Is DBNull.Value Then Return m_o_UNIKEY.IdHardware
            Return 0
        End Get
    End Property

    Public ReadOnly Property Somme_Module() As Integer
        Get
            ' Reads the sum stored on the key, not the sum built from the ticks in
            ' m_int_Somme_Module. The two can differ until the key is written.
            If Not m_o_UNIKEY Is Nothing AndAlso Not m_o_UNIKEY Is DBNull.Value Then Return m_o_UNIKEY.Somme_Module
            Return 0
        End Get
    End Property

    Public ReadOnly Property Nb_User_Max() As Integer
        Get
            If Not m_o_UNIKEY Is Nothing AndAlso Not m_o_UNIKEY Is DBNull.Value Then Return m_o_UNIKEY.Nb_User_Max
            Return 0
        End Get
    End Property

    Public ReadOnly Property TypeCle() As cls_Unikey.tTypeCle
        Get
            Return m_o_UNIKEY.TypeCle
        End Get
    End Property

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Entry point for the host: it reads the key and fills the form, the same as pressing the
    ''' refresh button.
    ''' </summary>
    Public Sub Charger()
        Rafraichir_Unikey()
    End Sub

#Region "Evènement sur les controles"

#Region "Récupération Numéro de série"


    Private Sub btn_Refresh_Click(sender As Object, e As EventArgs) Handles btn_Refresh.Click
        Rafraichir_Unikey()
    End Sub

    Private Sub txt_NumSerie_ButtonClick(sender As Object, e As ButtonPressedEventArgs) Handles txt_NumSerie.Properties.ButtonClick
        ' Only the editor button captioned Copier is handled, so the caption must match exactly.
        Select Case e.Button.Caption
            Case "Copier"
                Clipboard.SetText(txt_NumSerie.Text)
        End Select
    End Sub

    Private Sub Rafraichir_Unikey()
        Try
            Me.Cursor = Cursors.WaitCursor
            ' Set before the list is cleared and re-ticked, so the text box handler does not
            ' re-tick from a stale sum.
            m_bln_CheckEnCours = True
            ' The list is rebuilt unticked, so only the modules ticked below count in the sum.
            m_int_Somme_Module = 0
            gp_Infos.Visible = True
            gp_Modules.Visible = True
            ' A new instance reads the key again, so values set on the previous instance are
            ' dropped.
            m_o_UNIKEY = New cls_Unikey()
            ' A zero hardware id means no key was found, and the final else branch shows that
            ' state.
            If m_o_UNIKEY.IdHardware <> 0 Then
                '**
                '* D'abord les infos génériques
                '*
                lbl_TypeCle.Text = m_o_UNIKEY.Libelle
                txt_NumSerie.Text = m_o_UNIKEY.IdHardware

                ' There are three states: initialised in the current format (show modules),
                ' programmed in the old format (must be reset), or never initialised (offer
                ' initialisation).
                If m_o_UNIKEY.Initialized AndAlso Not m_o_UNIKEY.OLD_Programmation Then
                    '**
                    '* Ensuite on rempli la CheckedListBox avec les valeurs adéquats
                    '*
                    Select Case m_o_UNIKEY.TypeCle
                        Case cls_Unikey.tTypeCle.Monoposte
                            '**
                            '* Ensuite on traite si c'est une clé UNIKEY MONOPOSTE
                            '*
                            '* Masquer certains controle
                            pan_UserMax.Visible = False
                            gp_Application.Visible = False
                            RadioGroup1.Visible = False
                            ' A Monoposte key hides the application group, so the module step is
                            ' numbered 2. Network keys show that group, so their module step is 3.
                            gp_Modules.Text = "ETAPE 2 : Modules disponibles"

                            '**
                            '* Afficher les modules de la clé courante
                            '*
                            Remplir_Check_List_Module()

                        Case cls_Unikey.tTypeCle.Reseau
                            '**
                            '* Ensuite on traite si c'est une clé UNIKEY PRO
                            '*
                            ' Afficher les modules de la clé courante
                            pan_UserMax.Visible = True
                            gp_Application.Visible = True
                            RadioGroup1.Visible = True
                            gp_Modules.Text = "ETAPE 3 : Modules disponibles"
                            ' Shows the user count now on the key. btn_EcrireCle_Click reads it
                            ' back from this spinner before writing.
                            spin_UserMax.EditValue = m_o_UNIKEY.Nb_User_Max
                            Remplir_Check_List_Module()

                        Case Else
                            gp_Modules.Visible = False
                            ' Exit Sub still runs the Finally block, so the write button state and
                            ' ValiderLicence are still updated.
                            Exit Sub
                    End Select

                    '**
                    '* On coche les modules actifs
                    '*
                    For Each o_Item As CheckedListBoxItem In chk_lst_Modules.Items
                        ' An item is ticked when all its bits are in the stored sum. Example: 2053
                        ' = 2048 + 4 + 1 ticks Planning, Quantitatif and Multidoc, while 2 And
                        ' 2053 is 0, so Estimatif stays unticked. Bits with no item in the list
                        ' are not shown.
                        If (CInt(o_Item.Value) And m_o_UNIKEY.Somme_Module) = CInt(o_Item.Value) Then
                            o_Item.CheckState = CheckState.Checked
                        Else
                            o_Item.CheckState = CheckState.Unchecked
                        End If
                    Next

                    '**
                    '* L'application
                    '*
                    Me.txt_Resultat_SommeModule.Text = m_o_UNIKEY.Somme_Module
                    ' The sum box set just above shows the key's stored sum, not the ticked sum,
                    ' and with m_bln_CheckEnCours set it does not re-tick. For example, an
                    ' Optigest key holding 129 shows 129 while only 128 is ticked. The label's Tag
                    ' holds the format template for the application type.
                    Me.lbl_Cle_Init_Application.Text = String.Format(Me.lbl_Cle_Init_Application.Tag, m_o_UNIKEY.TypeApplication)
                    Me.RadioGroup1.EditValue = CInt(m_o_UNIKEY.TypeApplication)

                    '**
                    '* On affiche les modules
                    '*
                    pan_NumSerie.Visible = True
                    pan_TypeCle.Visible = True
                    gp_Modules.Visible = True
                    gp_Modules.BringToFront()

                ElseIf m_o_UNIKEY.OLD_Programmation Then
                    gp_Application.Visible = True
                    gp_Modules.Visible = False
                    lbl_Cle_Init_Application.Text = "Cette clé doit être réinitialisée"
                    RadioGroup1.EditValue = CInt(m_o_UNIKEY.TypeApplication)
                Else
                    gp_Application.Visible = True
                    gp_Modules.Visible = False
                    lbl_Cle_Init_Application.Text = "Cette clé n'a jamais été initialisée"

                    ' Mise à jour boutons
                    Select Case m_o_UNIKEY.TypeCle
                        Case cls_Unikey.tTypeCle.Monoposte
                            RadioGroup1.Visible = False
                            ' Monoposte keys hide the radio group, so the caption is set directly
                            ' rather than through RadioGroup1_EditValueChanged.
                            btn_Initialiser.Text = "Initialiser la clé"
                        Case cls_Unikey.tTypeCle.Reseau
                            RadioGroup1.Visible = True
                            RadioGroup1.EditValue = CInt(m_o_UNIKEY.TypeApplication)
                        Case Else

                    End Select
                End If

                If m_o_UNIKEY.Initialized AndAlso Not m_o_UNIKEY.OLD_Programmation Then
                    '**
                    '* On teste l'init
                    '*
                    Me.lbl_Cle_Nb_Init.Text = String.Format(Me.lbl_Cle_Nb_Init.Tag.ToString, m_o_UNIKEY.Nb_Initialisation)
                    Me.lbl_Cle_Nb_Init.Visible = True
                Else
                    Me.lbl_Cle_Nb_Init.Visible = False
                End If

            Else
                '**
                '* Aucune clé
                '*
                lbl_TypeCle.Text = "AUCUNE CLE PRESENTE"
                lbl_TypeCle.Visible = True
                gp_Modules.Visible = False
                pan_TypeCle.Visible = True
                pan_NumSerie.Visible = False
                gp_Application.Visible = False

            End If
        Catch ex As Exception
            ' Errors are reported but not rethrown, and the Finally block still runs.
            MessageErreur(ex.Message, MSG_TITLE, "Rafraichir_Unikey", MessageBoxIcon.Error)
        Finally
            '**
            '* Rafraichir le Reste
            '*
            btn_EcrireCle.Enabled = EcritureUnikeySTD
            ' The button state is computed after the ticks, so it matches the rebuilt sum.
            ' ValiderLicence is raised even with no key or after an error.
            RaiseEvent ValiderLicence()
            m_bln_CheckEnCours = False
            Me.Cursor = Cursors.Default
        End Try
    End Sub


#End Region

#Region "Check de module"
    ''' <summary>
    ''' Rebuilds the sum from the state of every item rather than adding or subtracting the changed
    ''' one, so the result does not depend on the order of changes. Example: Multidoc (1), Digit (8)
    ''' and Planning (2048) ticked give 2057.
    ''' </summary>
    Private Sub chk_lst_Modules_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles chk_lst_Modules.ItemCheck
        Try
            m_bln_CheckEnCours = True

            txt_Resultat_SommeModule.Text = ""

            m_int_Somme_Module = 0

            For Each o_Item As CheckedListBoxItem In chk_lst_Modules.Items
                If o_Item.CheckState = CheckState.Checked Then
                    m_int_Somme_Module = m_int_Somme_Module + CInt(o_Item.Value)
                End If
            Next

            ' m_bln_CheckEnCours is still True here, so this text change does not re-tick the
            ' list.
            txt_Resultat_SommeModule.Text = m_int_Somme_Module.ToString()

            btn_EcrireCle.Enabled = EcritureUnikeySTD

        Catch ex As Exception
            MessageErreur(ex.Message, MSG_TITLE, "chk_lst_Modules_ItemCheck", MessageBoxIcon.Error)
        Finally
            m_bln_CheckEnCours = False
        End Try
    End Sub

    Private Sub btn_EcrireCle_Click(sender As Object, e As EventArgs) Handles btn_EcrireCle.Click
        Try
            ' Nothing is written when no key has been read.
            If Not m_o_UNIKEY Is Nothing AndAlso Not m_o_UNIKEY Is DBNull.Value Then
                Me.Cursor = Cursors.WaitCursor
                Select Case m_o_UNIKEY.TypeCle
                    Case cls_Unikey.tTypeCle.Monoposte
                        ' Monoposte keys do not take the user count from the spinner. Only the
                        ' ticked sum is passed.
                        If m_o_UNIKEY.Ecrire(m_int_Somme_Module) Then
                            ' The message shows Somme_Module as the instance reports it after
                            ' Ecrire.
                            XtraMessageBox.Show("La clé UNIKEY STD a été écrite avec le code [" & m_o_UNIKEY.Somme_Module & "].", "Ecriture de la clé UNIKEY STD", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If

                    Case cls_Unikey.tTypeCle.Reseau
                        ' The user count must be set on the instance before Ecrire, which takes
                        ' only the module sum.
                        m_o_UNIKEY.Nb_User_Max = CInt(Me.spin_UserMax.EditValue)
                        If m_o_UNIKEY.Ecrire(m_int_Somme_Module) Then
                            XtraMessageBox.Show("La clé UNIKEY PRO a été écrite avec le code [" & m_o_UNIKEY.Somme_Module & "] pour [" & m_o_UNIKEY.Nb_User_Max & "] utilisateurs", "Ecriture de la clé UNIKEY PRO", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If

                    Case Else
                        ' Ne rien faire si clé absente
                End Select
            End If
        Catch ex As Exception
            MessageErreur(ex.Message, MSG_TITLE, "btn_EcrireCle_Click", MessageBoxIcon.Error)
        Finally

            ' The refresh runs whether the write succeeded or failed, so the form shows the key's
            ' contents as read again.
            Rafraichir_Unikey()
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Erases any key type by writing a zero user count and a zero sum. After the refresh no module
    ''' is ticked, so the write button stays disabled until one is ticked.
    ''' </summary>
    Private Sub btn_EffacerCle_Click(sender As Object, e As EventArgs) Handles btn_EffacerCle.Click
        Try
            If Not m_o_UNIKEY Is Nothing AndAlso Not m_o_UNIKEY Is DBNull.Value Then
                Me.Cursor = Cursors.WaitCursor
                m_o_UNIKEY.Nb_User_Max = 0
                m_o_UNIKEY.Ecrire(0)
            End If
        Catch ex As Exception
            MessageErreur(ex.Message, MSG_TITLE, "btn_EffacerCle_Click", MessageBoxIcon.Error)
        Finally

            Rafraichir_Unikey()
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub txt_Resultat_SommeModule_EditValueChanged(sender As Object, e As EventArgs) Handles txt_Resultat_SommeModule.EditValueChanged
        ' Ignores changes made by code during a refresh or in ItemCheck, so only user edits
        ' re-tick the list.
        If m_bln_CheckEnCours Then Exit Sub

        ' The typed sum is read once: each tick below rewrites the text through the ItemCheck handler.
        Dim str_Somme As String = txt_Resultat_SommeModule.Text
        For Each o_Item As CheckedListBoxItem In chk_lst_Modules.Items
            ' The late-bound And converts the text and the item value to numbers, and an item is
            ' ticked when all its bits are in the typed sum. Example: typing 48 ticks Appel
            ' d'offre (16) and Bati-C (32).
            If (str_Somme And o_Item.Value) = o_Item.Value Then
                o_Item.CheckState = CheckState.Checked
            Else
                o_Item.CheckState = CheckState.Unchecked
            End If
        Next
    End Sub

    ''' <summary>
    ''' Each value is a distinct power of two, so any set of ticked modules adds up to a unique sum.
    ''' Monoposte keys list every module, while network keys list only the modules of the key's
    ''' application.
    ''' </summary>
    Private Sub Remplir_Check_List_Module()
        Try
            ' Cleared first so a refresh never adds to the items left from the previous key.
            chk_lst_Modules.Items.Clear()

            Select Case m_o_UNIKEY.TypeCle
                Case cls_Unikey.tTypeCle.Monoposte
                    '**
                    '* Si le clé sélectionnée est Mono Poste
                    '*
                    chk_lst_Modules.Items.AddRange(New CheckedListBoxItem() {New CheckedListBoxItem("1", "Multidoc"),
                                                                              New CheckedListBoxItem("2", "Estimatif"),
                                                                              New CheckedListBoxItem("4", "Quantitatif"),
                                                                              New CheckedListBoxItem("8", "Digit"),
                                                                              New CheckedListBoxItem("2048", "Planning"),
                                                                              New CheckedListBoxItem("16", "Appel d'offre"),
                                                                              New CheckedListBoxItem("32", "Bati-C"),
                                                                              New CheckedListBoxItem("128", "Optigest - Module de BASE"),
                                                                              New CheckedListBoxItem("256", "Optigest - Module GESTION DE TEMPS"),
                                                                              New CheckedListBoxItem("1024", "Optigest - Module FACTURE"),
                                                                              New CheckedListBoxItem("512", "Optigest - Module SUIVI"),
                                                                              New CheckedListBoxItem("4096", "OptiGest - Module CRC"),
                                                                              New CheckedListBoxItem("16384", "Bimestim")})


                Case cls_Unikey.tTypeCle.Reseau
                    Select Case m_o_UNIKEY.TypeApplication
                        Case tApplication.MultiDoc
                            '**
                            '* Si le clé sélectionnée Multidoc
                            '*
                            chk_lst_Modules.Items.AddRange(New CheckedListBoxItem() {New CheckedListBoxItem("1", "Multidoc"),
                                                                                     New CheckedListBoxItem("2", "Estimatif"),
                                                                                     New CheckedListBoxItem("4", "Quantitatif"),
                                                                                     New CheckedListBoxItem("8", "Digit"),
                                                                                     New CheckedListBoxItem("2048", "Planning"),
                                                                                     New CheckedListBoxItem("16", "Appel d'offre"),
                                                                                     New CheckedListBoxItem("32", "Bati-C")})

                        Case tApplication.Optigest
                            '**
                            '* Si le clé sélectionnée Optigest
                            '*
                            chk_lst_Modules.Items.AddRange(New CheckedListBoxItem() {New CheckedListBoxItem("128", "Optigest - Module de BASE"),
                                                                                     New CheckedListBoxItem("256", "Optigest - Module GESTION DE TEMPS"),
                                                                                     New CheckedListBoxItem("1024", "Optigest - Module FACTURE"),
                                                                                     New CheckedListBoxItem("512", "Optigest - Module SUIVI"),
                                                                                     New CheckedListBoxItem("4096", "OptiGest - Module CRC")})

                        Case tApplication.Bimestim
                            '**
                            '* Si le clé sélectionnée Bimestim
                            '*
                            chk_lst_Modules.Items.AddRange(New CheckedListBoxItem() {New CheckedListBoxItem("16384", "Bimestim")})

                        ' An unknown application leaves the list empty, so no module can be ticked
                        ' or written.
                        Case tApplication.Inconnue
                            '**
                            '* Si le clé sélectionnée Aucune
                            '*
                    End Select
                Case Else
                    '** 
                    '* Si le clé sélectionnée est Aucune
                    '*
                    ' Ne rien faire
            End Select

        Catch ex As Exception

        End Try

    End Sub
#End Region

#End Region

    ''' <summary>
    ''' The caption template is kept in the button's Tag. The radio value is cast to tApplication so
    ''' that its name appears in the caption.
    ''' </summary>
    Private Sub RadioGroup1_EditValueChanged(sender As Object, e As EventArgs) Handles RadioGroup1.EditValueChanged
        btn_Initialiser.Text = String.Format(btn_Initialiser.Tag.ToString(), CType(Me.RadioGroup1.EditValue, tApplication))
    End Sub

    ''' <summary>
    ''' Refreshes afterwards in every case, so the form and ValiderLicence reflect the key after
    ''' initialisation.
    ''' </summary>
    Private Sub btn_Initialiser_Click(sender As Object, e As EventArgs) Handles btn_Initialiser.Click
        ' Acts only when the current key object reports a hardware id. An old-format key is reset,
        ' and any other key is initialised with the radio group's value as the application code.
        If m_o_UNIKEY.IdHardware <> 0 Then
            ' Initialisation de la clé courante
            If m_o_UNIKEY.OLD_Programmation Then
                ' Réinitialisation de la clé
                m_o_UNIKEY.Nb_User_Max = 0
                ' The reset writes zero users and a zero sum instead of calling Initialiser.
                m_o_UNIKEY.Ecrire(0)
            Else
                ' Initialisation de la clé
                m_o_UNIKEY.Initialiser(CInt(Me.RadioGroup1.EditValue))
            End If
        End If
        ' Remise à jour info clé
        Rafraichir_Unikey()
    End Sub
End Class
