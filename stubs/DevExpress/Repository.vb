' Stand-in de DevExpress.XtraEditors.Repository : les propriétés (Properties) des éditeurs du
' stand-in ; chaque changement est signalé à l'éditeur, qui l'applique.

Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Controls

Namespace XtraEditors.Repository

    Public MustInherit Class RepositoryItem
        Implements ISupportInitialize

        Private m_BorderStyle As BorderStyles
        Friend Event Changed As EventHandler

        Protected Sub New()
            AddHandler Appearance.Changed, Sub(s, e) Signaler()
        End Sub

        Public ReadOnly Property Appearance As New AppearanceObject

        Public Property BorderStyle As BorderStyles
            Get
                Return m_BorderStyle
            End Get
            Set(ByVal value As BorderStyles)
                m_BorderStyle = value
                Signaler()
            End Set
        End Property

        Protected Sub Signaler()
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class RepositoryItemTextEdit
        Inherits RepositoryItem

        Private m_PasswordChar As Char
        Private m_TextEditStyle As TextEditStyles

        Public Property PasswordChar As Char
            Get
                Return m_PasswordChar
            End Get
            Set(ByVal value As Char)
                m_PasswordChar = value
                Signaler()
            End Set
        End Property

        Public Property TextEditStyle As TextEditStyles
            Get
                Return m_TextEditStyle
            End Get
            Set(ByVal value As TextEditStyles)
                m_TextEditStyle = value
                Signaler()
            End Set
        End Property

        ''' <summary>
        ''' Stored but never read in this stub, so pressing Enter does not validate the editor,
        ''' unlike DevExpress.
        ''' </summary>
        Public Property ValidateOnEnterKey As Boolean
    End Class

    Public Class RepositoryItemButtonEdit
        Inherits RepositoryItemTextEdit

        Public Event ButtonClick As ButtonPressedEventHandler

        Public Sub New()
            AddHandler Buttons.Changed, Sub(s, e) Signaler()
        End Sub

        Public ReadOnly Property Buttons As New EditorButtonCollection

        Friend Sub DeclencherButtonClick(ByVal sender As Object, ByVal o_Bouton As EditorButton)
            RaiseEvent ButtonClick(sender, New ButtonPressedEventArgs(o_Bouton))
        End Sub
    End Class

    Public Class MaskProperties
        ''' <summary>
        ''' The mask is never applied here; SpinEdit only filters keys to digits, whereas DevExpress
        ''' restricts and formats input by EditMask.
        ''' </summary>
        Public Property EditMask As String
    End Class

    Public Class RepositoryItemSpinEdit
        Inherits RepositoryItemButtonEdit

        Public ReadOnly Property Mask As New MaskProperties
        ' Bornes de la saisie ; 0 et 0 : pas de borne
        Public Property MinValue As Decimal
        Public Property MaxValue As Decimal
    End Class

    Public Class RepositoryItemRadioGroup
        Inherits RepositoryItem

        Public Sub New()
            AddHandler Items.Changed, Sub(s, e) Signaler()
        End Sub

        Public ReadOnly Property Items As New RadioGroupItemCollection
    End Class

    Public Class RepositoryItemPictureEdit
        Inherits RepositoryItem

        Public Property ShowCameraMenuItem As CameraMenuItemVisibility
    End Class

End Namespace
