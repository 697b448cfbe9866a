' Stand-in de DevExpress.Utils, .Skins et .LookAndFeel : apparences appliquées aux contrôles
' WinForms ; les appels de skin et de look-and-feel relèvent d'un moteur de rendu et ne font rien.

Namespace Utils

    Public Enum DefaultBoolean
        [True]
        [False]
        [Default]
    End Enum

    Public Enum HorzAlignment
        [Default]
        Near
        Center
        Far
    End Enum

    Public Enum WordWrap
        [Default]
        Wrap
        NoWrap
    End Enum

    Public Class KeyShortcut
        ''' <summary>
        ''' The key is dropped in this stub, so pressing it never clicks the button, unlike a
        ''' DevExpress editor button with a shortcut.
        ''' </summary>
        Public Sub New(ByVal key As Keys)
        End Sub
    End Class

    Public Class AppearanceOptions
        ''' <summary>
        ''' The Use flags are stored but never read here, and any font or color that is set gets
        ''' applied. DevExpress applies each of these only while its flag is true.
        ''' </summary>
        Public Property UseFont As Boolean
        Public Property UseForeColor As Boolean
        Public Property UseBackColor As Boolean
        Public Property UseTextOptions As Boolean
    End Class

    Public Class TextOptions
        Private m_HAlignment As HorzAlignment
        Private m_WordWrap As WordWrap
        Friend Event Changed As EventHandler

        Public Property HAlignment As HorzAlignment
            Get
                Return m_HAlignment
            End Get
            Set(ByVal value As HorzAlignment)
                m_HAlignment = value
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property WordWrap As WordWrap
            Get
                Return m_WordWrap
            End Get
            Set(ByVal value As WordWrap)
                m_WordWrap = value
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Police et couleurs d'un contrôle ; chaque changement est appliqué aussitôt au contrôle
    ''' qui l'a abonné.
    ''' </summary>
    Public Class AppearanceObject
        Private m_Font As Font
        Private m_ForeColor As Color
        Private m_BackColor As Color
        Public Event Changed As EventHandler

        Public Sub New()
            AddHandler TextOptions.Changed, Sub(s, e) RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Public ReadOnly Property Options As New AppearanceOptions
        Public ReadOnly Property TextOptions As New TextOptions

        Public Property Font As Font
            Get
                Return m_Font
            End Get
            Set(ByVal value As Font)
                m_Font = value
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property ForeColor As Color
            Get
                Return m_ForeColor
            End Get
            Set(ByVal value As Color)
                m_ForeColor = value
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property BackColor As Color
            Get
                Return m_BackColor
            End Get
            Set(ByVal value As Color)
                m_BackColor = value
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        ''' <summary>Applique la police et les couleurs données à un contrôle.</summary>
        Friend Sub Appliquer(ByVal ctl As Control)
            If m_Font IsNot Nothing Then ctl.Font = m_Font
            If Not m_ForeColor.IsEmpty Then ctl.ForeColor = m_ForeColor
            If Not m_BackColor.IsEmpty Then ctl.BackColor = m_BackColor
        End Sub
    End Class

    Public Class SerializableAppearanceObject
        Inherits AppearanceObject
    End Class

End Namespace

Namespace Skins
    Public NotInheritable Class SkinManager
        Public Shared Sub EnableFormSkins()
        End Sub
    End Class
End Namespace

Namespace LookAndFeel
    Public NotInheritable Class LookAndFeelHelper
        Public Shared Sub ForceDefaultLookAndFeelChanged()
        End Sub
    End Class
End Namespace
