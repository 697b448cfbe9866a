Imports Programmation_Unikey

Public Class frm_Principal

    Friend myDelegate_ShowWaitForm As AffichageWaitForm

    Friend Delegate Sub AffichageWaitForm(ByVal str_caption As String, ByVal str_description As String)


    Private Sub frm_Principal_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' Closing this window ends the whole application.
        Application.Exit()

    End Sub

    Private Sub frm_Principal_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ShowWaitForm("Veuillez patienter...", "Chargement de la clé")
        ' The key is loaded only once the wait form is up, and the wait form is closed afterwards.
        Me.Unikey1.Charger()
        CloseWaitForm()

    End Sub

    Sub New()

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        Me.myDelegate_ShowWaitForm = AddressOf Traitement_ShowWaitForm
    End Sub

    ''' <summary>
    ''' Affiche la progression d'une exécution, appeler l'autre méthode pour fermer la progression
    ''' </summary>
    ''' <param name="str_Caption">Titre de la fenêtre</param>
    ''' <param name="str_Description">Description dans la fenêtre</param>
    ''' <remarks></remarks>
    Friend Sub ShowWaitForm(Optional ByVal str_Caption As String = "Veuillez patienter...", Optional ByVal str_Description As String = "Chargement")

        Traitement_ShowWaitForm(str_Caption, str_Description)

    End Sub

    ''' <summary>
    ''' Fonction qui affiche la fenêtre du splashscreen d'une manière multithread
    ''' </summary>
    ''' <param name="str_Caption">Titre de la fenêtre</param>
    ''' <param name="str_Description">Description dans la fenêtre</param>
    ''' <remarks></remarks>
    Friend Sub Traitement_ShowWaitForm(ByVal str_Caption As String, ByVal str_Description As String)

        ' Any failure here is swallowed, so loading goes on even without a wait form.
        Try
            If Me.InvokeRequired Then
                ' The delegate points back to this method, so the call repeats on the UI thread
                ' and then takes the Else branch.
                Me.Invoke(Me.myDelegate_ShowWaitForm, str_Caption, str_Description)
            Else
                ' Repeated calls while the form is shown only update its caption and description.
                If Not Me.SplashScreenManager_Wait.IsSplashFormVisible Then
                    Me.SplashScreenManager_Wait.ShowWaitForm()
                End If
                'PROGRESS
                Me.SplashScreenManager_Wait.SetWaitFormCaption(str_Caption)
                Me.SplashScreenManager_Wait.SetWaitFormDescription(str_Description)
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Permet de fermer la fenêtre de progression
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub CloseWaitForm()

        Try
            ' There is no Invoke here, unlike the show method, so call this from the UI thread.
            If Me.SplashScreenManager_Wait.IsSplashFormVisible Then
                Me.SplashScreenManager_Wait.CloseWaitForm()
            End If
        Catch ex As Exception
        End Try

    End Sub


End Class
