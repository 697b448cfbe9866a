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

    ''' <summary>Boîte de message modale : texte, titre, icône et boutons demandés.</summary>
    Public NotInheritable Class XtraMessageBox
        Public Shared Function Show(ByVal text As String) As DialogResult
            Return Show(text, "", MessageBoxButtons.OK, MessageBoxIcon.None)
        End Function

        Public Shared Function Show(ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon) As DialogResult
            Using frm_Message As New XtraForm With {.Text = caption, .FormBorderStyle = FormBorderStyle.FixedDialog,
                                                    .StartPosition = FormStartPosition.CenterScreen, .MinimizeBox = False,
                                                    .MaximizeBox = False, .ShowInTaskbar = False, .AutoSize = True,
                                                    .AutoSizeMode = AutoSizeMode.GrowAndShrink, .Padding = New Padding(10)}
                Dim pnl_Boutons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .AutoSize = True, .FlowDirection = FlowDirection.RightToLeft}
                Dim tbl_Resultats As DialogResult() = ResultatsDesBoutons(buttons)
                For i As Integer = tbl_Resultats.Length - 1 To 0 Step -1
                    Dim btn_Bouton As New Button With {.DialogResult = tbl_Resultats(i), .Text = LibelleBouton(tbl_Resultats(i))}
                    pnl_Boutons.Controls.Add(btn_Bouton)
                    If i = 0 Then frm_Message.AcceptButton = btn_Bouton
                    If tbl_Resultats(i) = DialogResult.Cancel OrElse tbl_Resultats.Length = 1 Then frm_Message.CancelButton = btn_Bouton
                Next
                frm_Message.Controls.Add(New LabelControl With {.Name = "lbl_Message", .Text = text, .Dock = DockStyle.Fill,
                                                                .MaximumSize = New Size(450, 0), .Padding = New Padding(8)})
                frm_Message.Controls.Add(pnl_Boutons)
                Dim o_Icone As Icon = IconeDuMessage(icon)
                If o_Icone IsNot Nothing Then
                    frm_Message.Controls.Add(New PictureBox With {.Image = o_Icone.ToBitmap(), .Dock = DockStyle.Left, .Width = 40,
                                                                  .SizeMode = PictureBoxSizeMode.CenterImage})
                End If
                Return frm_Message.ShowDialog()
            End Using
        End Function

        Private Shared Function ResultatsDesBoutons(ByVal buttons As MessageBoxButtons) As DialogResult()
            Select Case buttons
                Case MessageBoxButtons.OKCancel
                    Return {DialogResult.OK, DialogResult.Cancel}
                Case MessageBoxButtons.YesNo
                    Return {DialogResult.Yes, DialogResult.No}
                Case MessageBoxButtons.YesNoCancel
                    Return {DialogResult.Yes, DialogResult.No, DialogResult.Cancel}
                Case MessageBoxButtons.RetryCancel
                    Return {DialogResult.Retry, DialogResult.Cancel}
                Case MessageBoxButtons.AbortRetryIgnore
                    Return {DialogResult.Abort, DialogResult.Retry, DialogResult.Ignore}
                Case Else
                    Return {DialogResult.OK}
            End Select
        End Function

        ''' <summary>
        ''' Captions are fixed French words in this stub, whereas DevExpress takes them from its
        ''' localizer, so they follow the culture and the localization resources in use.
        ''' </summary>
        Private Shared Function LibelleBouton(ByVal o_Resultat As DialogResult) As String
            Select Case o_Resultat
                Case DialogResult.Cancel : Return "Annuler"
                Case DialogResult.Yes : Return "Oui"
                Case DialogResult.No : Return "Non"
                Case DialogResult.Retry : Return "Réessayer"
                Case DialogResult.Abort : Return "Abandonner"
                Case DialogResult.Ignore : Return "Ignorer"
                Case Else : Return "OK"
            End Select
        End Function

        Private Shared Function IconeDuMessage(ByVal icon As MessageBoxIcon) As Icon
            Select Case icon
                Case MessageBoxIcon.Error : Return SystemIcons.Error
                Case MessageBoxIcon.Warning : Return SystemIcons.Warning
                Case MessageBoxIcon.Question : Return SystemIcons.Question
                Case MessageBoxIcon.Information : Return SystemIcons.Information
                Case Else : Return Nothing
            End Select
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
                MyBase.BorderStyle = BordureWinForms(value)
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

        ''' <summary>
        ''' The caption bar is a fixed 21 pixels high here, whatever the caption font or image size.
        ''' DevExpress sizes it from the skin and the caption font.
        ''' </summary>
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

        ''' <summary>
        ''' No context menu is built in this stub, so ShowCameraMenuItem has no effect. DevExpress
        ''' PictureEdit offers load, save and clipboard commands on right-click.
        ''' </summary>
        Public Sub New()
            SetStyle(ControlStyles.SupportsTransparentBackColor, True)
            SizeMode = PictureBoxSizeMode.CenterImage
            AddHandler Properties.Changed, Sub(s, e)
                                               Properties.Appearance.Appliquer(Me)
                                               BorderStyle = BordureWinForms(Properties.BorderStyle)
                                           End Sub
        End Sub

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property Properties As New Repository.RepositoryItemPictureEdit

        Public Property EditValue As Object
            Get
                Return Image
            End Get
            Set(ByVal value As Object)
                ' Anything that is not an Image, such as a byte array, clears the picture in this
                ' stub, whereas DevExpress PictureEdit also loads an image from bytes.
                Image = TryCast(value, Image)
            End Set
        End Property
    End Class

End Namespace
