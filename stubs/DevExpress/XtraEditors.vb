' Stand-in de DevExpress.XtraEditors : fenêtres, libellés, boutons, panneaux, groupes, images et
' boîte de message, bâtis sur les contrôles de System.Windows.Forms.

Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Controls

Namespace XtraEditors

    Public Enum LabelAutoSizeMode
        [Default]
        None
    End Enum

    Public Enum ImageLocation
        [Default]
        MiddleCenter
    End Enum

    Public Class XtraForm
        Inherits Form
    End Class

    Public Class XtraUserControl
        Inherits UserControl

        Public Sub New()
            AddHandler Appearance.Changed, Sub(s, e) Appearance.Appliquer(Me)
        End Sub

        Public ReadOnly Property Appearance As New AppearanceObject
    End Class

    Public NotInheritable Class XtraMessageBox
        Public Shared Function Show(ByVal text As String) As DialogResult
            Return MessageBox.Show(text)
        End Function

        Public Shared Function Show(ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon) As DialogResult
            Return MessageBox.Show(text, caption, buttons, icon)
        End Function
    End Class

    Public Class LabelControl
        Inherits Label

        Public Sub New()
            AutoSize = True
            AddHandler Appearance.Changed, AddressOf Appliquer
        End Sub

        Public ReadOnly Property Appearance As New AppearanceObject

        Public Property AutoSizeMode As LabelAutoSizeMode
            Get
                Return If(AutoSize, LabelAutoSizeMode.Default, LabelAutoSizeMode.None)
            End Get
            Set(ByVal value As LabelAutoSizeMode)
                AutoSize = (value <> LabelAutoSizeMode.None)
            End Set
        End Property

        Private Sub Appliquer(ByVal sender As Object, ByVal e As EventArgs)
            Appearance.Appliquer(Me)
            Select Case Appearance.TextOptions.HAlignment
                Case HorzAlignment.Center
                    TextAlign = ContentAlignment.MiddleCenter
                Case HorzAlignment.Far
                    TextAlign = ContentAlignment.MiddleRight
                Case Else
                    TextAlign = ContentAlignment.MiddleLeft
            End Select
        End Sub
    End Class

    Public Class SimpleButton
        Inherits Button

        Public Sub New()
            TextImageRelation = TextImageRelation.ImageBeforeText
            AddHandler Appearance.Changed, Sub(s, e) Appearance.Appliquer(Me)
        End Sub

        Public ReadOnly Property Appearance As New AppearanceObject

        Public Property ShowFocusRectangle As DefaultBoolean = DefaultBoolean.Default

        Protected Overrides ReadOnly Property ShowFocusCues As Boolean
            Get
                Return ShowFocusRectangle <> DefaultBoolean.False AndAlso MyBase.ShowFocusCues
            End Get
        End Property
    End Class

    Public Class PanelControl
        Inherits Panel
        Implements ISupportInitialize

        Private m_BorderStyle As BorderStyles

        Public Sub New()
            SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.ResizeRedraw, True)
            MyBase.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            AddHandler Appearance.Changed, Sub(s, e) Appearance.Appliquer(Me)
        End Sub

        Public ReadOnly Property Appearance As New AppearanceObject

        Public Shadows Property BorderStyle As BorderStyles
            Get
                Return m_BorderStyle
            End Get
            Set(ByVal value As BorderStyles)
                m_BorderStyle = value
                MyBase.BorderStyle = If(value = BorderStyles.NoBorder, System.Windows.Forms.BorderStyle.None, System.Windows.Forms.BorderStyle.FixedSingle)
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>Panneau à légende : une barre de titre avec son image et son texte.</summary>
    Public Class GroupControl
        Inherits PanelControl

        Private Const HAUTEUR_LEGENDE As Integer = 21
        Private m_CaptionImage As Image

        Public Sub New()
            MyBase.BorderStyle = BorderStyles.NoBorder
            AddHandler AppearanceCaption.Changed, Sub(s, e) Invalidate()
        End Sub

        Public ReadOnly Property AppearanceCaption As New AppearanceObject

        Public Property CaptionImage As Image
            Get
                Return m_CaptionImage
            End Get
            Set(ByVal value As Image)
                m_CaptionImage = value
                Invalidate()
            End Set
        End Property

        Public Overrides ReadOnly Property DisplayRectangle As Rectangle
            Get
                Return New Rectangle(2, HAUTEUR_LEGENDE + 2, Math.Max(0, Width - 4), Math.Max(0, Height - HAUTEUR_LEGENDE - 4))
            End Get
        End Property

        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            MyBase.OnTextChanged(e)
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim rect_Legende As New Rectangle(0, 0, Width - 1, HAUTEUR_LEGENDE)
            e.Graphics.FillRectangle(SystemBrushes.ControlLight, rect_Legende)
            e.Graphics.DrawRectangle(SystemPens.ControlDark, 0, 0, Width - 1, Height - 1)
            Dim int_X As Integer = 4
            If m_CaptionImage IsNot Nothing Then
                e.Graphics.DrawImage(m_CaptionImage, int_X, (HAUTEUR_LEGENDE - m_CaptionImage.Height) \ 2)
                int_X += m_CaptionImage.Width + 4
            End If
            Dim o_Couleur As Color = If(AppearanceCaption.ForeColor.IsEmpty, ForeColor, AppearanceCaption.ForeColor)
            TextRenderer.DrawText(e.Graphics, Text, If(AppearanceCaption.Font, Font),
                                  New Rectangle(int_X, 0, Width - int_X, HAUTEUR_LEGENDE), o_Couleur,
                                  TextFormatFlags.Left Or TextFormatFlags.VerticalCenter)
        End Sub
    End Class

    Public Class PictureEdit
        Inherits PictureBox

        Public Sub New()
            SetStyle(ControlStyles.SupportsTransparentBackColor, True)
            SizeMode = PictureBoxSizeMode.CenterImage
            AddHandler Properties.Changed, Sub(s, e)
                                               Properties.Appearance.Appliquer(Me)
                                               BorderStyle = If(Properties.BorderStyle = BorderStyles.NoBorder, System.Windows.Forms.BorderStyle.None, System.Windows.Forms.BorderStyle.FixedSingle)
                                           End Sub
        End Sub

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property Properties As New Repository.RepositoryItemPictureEdit

        Public Property EditValue As Object
            Get
                Return Image
            End Get
            Set(ByVal value As Object)
                Image = TryCast(value, Image)
            End Set
        End Property
    End Class

End Namespace
