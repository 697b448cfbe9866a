' Stand-in de DevExpress.XtraSplashScreen et .XtraWaitForm : la fenêtre d'attente, montrée sur le
' fil de l'interface pendant un chargement.

Namespace XtraWaitForm
    ''' <summary>Fenêtre d'attente : la fenêtre dérivée affiche le titre et la description reçus.</summary>
    Public MustInherit Class WaitForm
        Inherits XtraEditors.XtraForm

        Public MustOverride Sub SetCaption(ByVal caption As String)
        Public MustOverride Sub SetDescription(ByVal description As String)
    End Class
End Namespace

Namespace XtraSplashScreen
    Public Class SplashScreenManager
        Inherits Component

        Private ReadOnly m_TypeFenetre As Type
        Private m_Fenetre As XtraWaitForm.WaitForm

        Public Sub New(ByVal parentForm As Form, ByVal waitFormType As Type, ByVal useFadeIn As Boolean, ByVal useFadeOut As Boolean)
            m_TypeFenetre = waitFormType
        End Sub

        Public ReadOnly Property IsSplashFormVisible As Boolean
            Get
                Return m_Fenetre IsNot Nothing AndAlso m_Fenetre.Visible
            End Get
        End Property

        Public Sub ShowWaitForm()
            m_Fenetre = CType(Activator.CreateInstance(m_TypeFenetre), XtraWaitForm.WaitForm)
            m_Fenetre.Show()
            m_Fenetre.Refresh()
        End Sub

        Public Sub SetWaitFormCaption(ByVal caption As String)
            m_Fenetre.SetCaption(caption)
            m_Fenetre.Refresh()
        End Sub

        Public Sub SetWaitFormDescription(ByVal description As String)
            m_Fenetre.SetDescription(description)
            m_Fenetre.Refresh()
        End Sub

        Public Sub CloseWaitForm()
            m_Fenetre.Close()
            m_Fenetre.Dispose()
            m_Fenetre = Nothing
        End Sub
    End Class
End Namespace
