' Stand-in des éditeurs DevExpress.XtraEditors : zone de texte, zone à boutons, compteur, groupe
' de boutons radio et liste à cocher, bâtis sur les contrôles de System.Windows.Forms.

Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository

Namespace XtraEditors

    ''' <summary>Zone de texte ; EditValueChanged suit chaque changement du texte, saisi ou fixé par code.</summary>
    Public Class TextEdit
        Inherits UserControl

        Protected ReadOnly m_Texte As New TextBox With {.Dock = DockStyle.Fill}
        Private ReadOnly m_Properties As RepositoryItemTextEdit
        Public Event EditValueChanged As EventHandler

        Public Sub New()
            Me.New(New RepositoryItemTextEdit)
        End Sub

        Protected Sub New(ByVal o_Properties As RepositoryItemTextEdit)
            m_Properties = o_Properties
            Controls.Add(m_Texte)
            AddHandler m_Texte.TextChanged, Sub(s, e) SurTexteModifie()
            AddHandler o_Properties.Changed, Sub(s, e) AppliquerProprietes()
        End Sub

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property Properties As RepositoryItemTextEdit
            Get
                Return m_Properties
            End Get
        End Property

        Public Overrides Property Text As String
            Get
                Return m_Texte.Text
            End Get
            Set(ByVal value As String)
                m_Texte.Text = value
                ' Texte réécrit par le programme : le curseur va à la fin, la frappe suivante s'y ajoute
                m_Texte.SelectionStart = m_Texte.TextLength
            End Set
        End Property

        ''' <summary>
        ''' The value always comes back as the text string in this stub, so an Integer set here is
        ''' read back as "5" rather than 5. DevExpress TextEdit keeps the object that was assigned
        ''' until the user edits it.
        ''' </summary>
        Public Overridable Property EditValue As Object
            Get
                Return Text
            End Get
            Set(ByVal value As Object)
                Text = Convert.ToString(value)
            End Set
        End Property

        Protected Overridable Sub SurTexteModifie()
            RaiseEvent EditValueChanged(Me, EventArgs.Empty)
        End Sub

        Protected Overridable Sub AppliquerProprietes()
            m_Properties.Appearance.Appliquer(m_Texte)
            m_Texte.PasswordChar = m_Properties.PasswordChar
            m_Texte.ReadOnly = (m_Properties.TextEditStyle = TextEditStyles.DisableTextEditor)
            m_Texte.BorderStyle = If(m_Properties.BorderStyle = BorderStyles.NoBorder, BorderStyle.None, BorderStyle.Fixed3D)
            Select Case m_Properties.Appearance.TextOptions.HAlignment
                Case HorzAlignment.Center
                    m_Texte.TextAlign = HorizontalAlignment.Center
                Case HorzAlignment.Far
                    m_Texte.TextAlign = HorizontalAlignment.Right
                Case Else
                    m_Texte.TextAlign = HorizontalAlignment.Left
            End Select
        End Sub
    End Class

    ''' <summary>Zone de texte suivie de ses boutons ; un clic lève Properties.ButtonClick.</summary>
    Public Class ButtonEdit
        Inherits TextEdit

        Private ReadOnly m_Boutons As New List(Of Button)
        Private ReadOnly m_Bulles As New ToolTip

        Public Sub New()
            MyBase.New(New RepositoryItemButtonEdit)
        End Sub

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public Shadows ReadOnly Property Properties As RepositoryItemButtonEdit
            Get
                Return CType(MyBase.Properties, RepositoryItemButtonEdit)
            End Get
        End Property

        Protected Overrides Sub AppliquerProprietes()
            MyBase.AppliquerProprietes()
            For Each btn_Ancien In m_Boutons
                Controls.Remove(btn_Ancien)
                btn_Ancien.Dispose()
            Next
            m_Boutons.Clear()
            For Each o_Bouton In Properties.Buttons
                If Not o_Bouton.Visible Then Continue For
                Dim o_Courant As EditorButton = o_Bouton
                Dim btn_Bouton As New Button With {
                    .Dock = If(o_Bouton.IsLeft, DockStyle.Left, DockStyle.Right),
                    .AutoSize = True,
                    .Enabled = o_Bouton.Enabled,
                    .Image = o_Bouton.Image,
                    .TextImageRelation = TextImageRelation.ImageBeforeText,
                    .Text = If(o_Bouton.Kind = ButtonPredefines.Combo, "▼", o_Bouton.Caption)}
                AddHandler btn_Bouton.Click, Sub(s, e) Properties.DeclencherButtonClick(Me, o_Courant)
                m_Bulles.SetToolTip(btn_Bouton, o_Bouton.ToolTip)
                Controls.Add(btn_Bouton)
                m_Boutons.Add(btn_Bouton)
            Next
            m_Texte.BringToFront()
        End Sub
    End Class

    ''' <summary>
    ''' Nombre entier que l'utilisateur fait tourner (boutons, flèches, molette) ou saisit, borné
    ''' à MinValue..MaxValue ; une valeur donnée par code est gardée telle quelle.
    ''' </summary>
    Public Class SpinEdit
        Inherits TextEdit

        Private m_Valeur As Object = 0D
        Private m_bln_ParCode As Boolean
        Private m_bln_Saisi As Boolean

        Public Sub New()
            MyBase.New(New RepositoryItemSpinEdit)
            ' These two fixed buttons stand in for the spin buttons. Because SpinEdit derives from
            ' TextEdit here, entries added to Properties.Buttons are never shown. DevExpress
            ' SpinEdit is a ButtonEdit and draws its spin buttons from that collection.
            Dim btn_Haut As New Button With {.Text = "▲", .Dock = DockStyle.Right, .Width = 20}
            Dim btn_Bas As New Button With {.Text = "▼", .Dock = DockStyle.Right, .Width = 20}
            AddHandler btn_Haut.Click, Sub(s, e) Tourner(1)
            AddHandler btn_Bas.Click, Sub(s, e) Tourner(-1)
            Controls.Add(btn_Haut)
            Controls.Add(btn_Bas)
            m_Texte.BringToFront()
            AddHandler m_Texte.KeyDown, AddressOf Texte_KeyDown
            ' Only digits and control keys get through in this stub, so a minus sign or a decimal
            ' separator cannot be typed. DevExpress SpinEdit accepts both for negative and
            ' fractional values.
            AddHandler m_Texte.KeyPress, Sub(s, e) e.Handled = Not (Char.IsDigit(e.KeyChar) OrElse Char.IsControl(e.KeyChar))
            AddHandler m_Texte.MouseWheel, Sub(s, e) Tourner(Math.Sign(e.Delta))
            AddHandler m_Texte.Leave, AddressOf Texte_Leave
        End Sub

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public Shadows ReadOnly Property Properties As RepositoryItemSpinEdit
            Get
                Return CType(MyBase.Properties, RepositoryItemSpinEdit)
            End Get
        End Property

        Public Overrides Property EditValue As Object
            Get
                Return m_Valeur
            End Get
            Set(ByVal value As Object)
                m_Valeur = value
                m_bln_ParCode = True
                m_Texte.Text = Convert.ToString(value)
                m_bln_ParCode = False
            End Set
        End Property

        Protected Overrides Sub SurTexteModifie()
            Dim dec_Saisie As Decimal
            If Not m_bln_ParCode AndAlso Decimal.TryParse(m_Texte.Text, dec_Saisie) Then
                m_Valeur = dec_Saisie
                m_bln_Saisi = True
            End If
            MyBase.SurTexteModifie()
        End Sub

        Private Sub Tourner(ByVal int_Sens As Integer)
            EditValue = Borner(Convert.ToDecimal(m_Valeur) + int_Sens)
        End Sub

        Private Function Borner(ByVal dec_Valeur As Decimal) As Decimal
            ' Every spun or clamped value is rounded to a whole number here, so typing 2.6 and
            ' leaving gives 3. DevExpress SpinEdit keeps fractional values by default.
            dec_Valeur = Decimal.Round(dec_Valeur)
            If Properties.MinValue <> 0 OrElse Properties.MaxValue <> 0 Then
                dec_Valeur = Math.Max(Properties.MinValue, Math.Min(Properties.MaxValue, dec_Valeur))
            End If
            Return dec_Valeur
        End Function

        Private Sub Texte_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
            If e.KeyCode = Keys.Up OrElse e.KeyCode = Keys.Down Then
                Tourner(If(e.KeyCode = Keys.Up, 1, -1))
                e.Handled = True
            End If
        End Sub

        ' Une saisie hors bornes est ramenée dans les bornes en quittant la zone
        Private Sub Texte_Leave(ByVal sender As Object, ByVal e As EventArgs)
            If m_bln_Saisi Then
                m_bln_Saisi = False
                EditValue = Borner(Convert.ToDecimal(m_Valeur))
            End If
        End Sub
    End Class

    ''' <summary>Un bouton radio par élément ; EditValue est la valeur de l'élément choisi.</summary>
    Public Class RadioGroup
        Inherits Panel

        Private m_Valeur As Object
        Private m_bln_Selection As Boolean
        Private ReadOnly m_Radios As New List(Of RadioButton)
        Public Event EditValueChanged As EventHandler

        Public Sub New()
            SetStyle(ControlStyles.SupportsTransparentBackColor, True)
            AddHandler Properties.Changed, Sub(s, e) AppliquerProprietes()
            AddHandler Resize, Sub(s, e) Disposer()
        End Sub

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property Properties As New RepositoryItemRadioGroup

        Public Property EditValue As Object
            Get
                Return m_Valeur
            End Get
            Set(ByVal value As Object)
                Dim bln_Change As Boolean = Not Object.Equals(m_Valeur, value)
                m_Valeur = value
                Cocher()
                If bln_Change Then RaiseEvent EditValueChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Private Sub AppliquerProprietes()
            Properties.Appearance.Appliquer(Me)
            BorderStyle = BordureWinForms(Properties.BorderStyle)
            For Each rb_Ancien In m_Radios
                Controls.Remove(rb_Ancien)
                rb_Ancien.Dispose()
            Next
            m_Radios.Clear()
            For Each o_Element In Properties.Items
                Dim o_Courant As RadioGroupItem = o_Element
                Dim rb_Radio As New RadioButton With {.Text = o_Element.Description}
                AddHandler rb_Radio.CheckedChanged, Sub(s, e)
                                                        If Not m_bln_Selection AndAlso rb_Radio.Checked Then EditValue = o_Courant.Value
                                                    End Sub
                Controls.Add(rb_Radio)
                m_Radios.Add(rb_Radio)
            Next
            Disposer()
            Cocher()
        End Sub

        Private Sub Disposer()
            If m_Radios.Count = 0 Then Return
            Dim int_Largeur As Integer = ClientSize.Width \ m_Radios.Count
            For i As Integer = 0 To m_Radios.Count - 1
                m_Radios(i).SetBounds(i * int_Largeur, 0, int_Largeur, ClientSize.Height)
            Next
        End Sub

        Private Sub Cocher()
            m_bln_Selection = True
            For i As Integer = 0 To m_Radios.Count - 1
                m_Radios(i).Checked = ValeursEgales(Properties.Items(i).Value, m_Valeur)
            Next
            m_bln_Selection = False
        End Sub

        ' Egalité de valeur, quel que soit le type numérique (1 et CShort(1))
        Private Shared Function ValeursEgales(ByVal o_A As Object, ByVal o_B As Object) As Boolean
            If o_A Is Nothing OrElse o_B Is Nothing Then Return o_A Is o_B
            Try
                Return CBool(o_A = o_B)
            Catch ex As InvalidCastException
                Return False
            End Try
        End Function
    End Class

    ''' <summary>
    ''' Liste à cocher d'éléments (valeur, description) ; ItemCheck est levé après le changement
    ''' d'état d'un élément, par un clic ou par son CheckState fixé par code.
    ''' </summary>
    Public Class CheckedListBoxControl
        Inherits UserControl
        Implements ISupportInitialize

        Private ReadOnly m_Liste As New CheckedListBox With {.Dock = DockStyle.Fill, .IntegralHeight = False}
        Private m_BorderStyle As BorderStyles
        Private m_bln_Synchro As Boolean
        Public Event ItemCheck As ItemCheckEventHandler

        Public Sub New()
            Controls.Add(m_Liste)
            AddHandler Items.Changed, Sub(s, e) RemplirListe()
            AddHandler m_Liste.ItemCheck, AddressOf Liste_ItemCheck
        End Sub

        Public ReadOnly Property Items As New CheckedListBoxItemCollection

        Public Property CheckOnClick As Boolean
            Get
                Return m_Liste.CheckOnClick
            End Get
            Set(ByVal value As Boolean)
                m_Liste.CheckOnClick = value
            End Set
        End Property

        Public Shadows Property BorderStyle As BorderStyles
            Get
                Return m_BorderStyle
            End Get
            Set(ByVal value As BorderStyles)
                m_BorderStyle = value
                m_Liste.BorderStyle = BordureWinForms(value)
            End Set
        End Property

        Private Sub RemplirListe()
            m_bln_Synchro = True
            m_Liste.Items.Clear()
            For Each o_Item In Items
                o_Item.Liste = Me
                m_Liste.Items.Add(o_Item, o_Item.CheckState)
            Next
            m_bln_Synchro = False
        End Sub

        ' Etat changé par code : reporté dans la liste affichée
        Friend Sub EtatModifie(ByVal o_Item As CheckedListBoxItem)
            Dim int_Index As Integer = Items.IndexOf(o_Item)
            If int_Index < 0 Then Return
            m_bln_Synchro = True
            m_Liste.SetItemCheckState(int_Index, o_Item.CheckState)
            m_bln_Synchro = False
            RaiseEvent ItemCheck(Me, New ItemCheckEventArgs())
        End Sub

        ' Etat changé par un clic : l'élément prend son nouvel état avant que l'événement soit levé
        Private Sub Liste_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs)
            If m_bln_Synchro Then Return
            Items(e.Index).DefinirEtat(e.NewValue)
            RaiseEvent ItemCheck(Me, New ItemCheckEventArgs())
        End Sub

        ''' <summary>
        ''' This does nothing in this stub, so each property the designer sets is applied at once,
        ''' whereas DevExpress holds back updates between BeginInit and EndInit.
        ''' </summary>
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
