' Stand-in de DevExpress.XtraEditors.Controls : énumérations, éléments de liste, boutons
' d'éditeur et arguments d'événements des contrôles du stand-in.

Namespace XtraEditors.Controls

    Public Enum BorderStyles
        [Default]
        NoBorder
        Simple
    End Enum

    Friend Module Bordures
        ' Bordure WinForms d'un style de bordure : aucune pour NoBorder, simple sinon
        Friend Function BordureWinForms(ByVal o_Style As BorderStyles) As System.Windows.Forms.BorderStyle
            Return If(o_Style = BorderStyles.NoBorder, System.Windows.Forms.BorderStyle.None, System.Windows.Forms.BorderStyle.FixedSingle)
        End Function
    End Module

    Public Enum ButtonPredefines
        Glyph
        Combo
    End Enum

    Public Enum CameraMenuItemVisibility
        Auto
    End Enum

    Public Enum TextEditStyles
        Standard
        DisableTextEditor
    End Enum

    ''' <summary>Elément d'un CheckedListBoxControl, affiché par sa description.</summary>
    Public Class CheckedListBoxItem
        Private m_CheckState As CheckState
        Friend Liste As CheckedListBoxControl

        Public Sub New(ByVal value As Object, ByVal description As String)
            Me.Value = value
            Me.Description = description
        End Sub

        Public Property Value As Object
        Public Property Description As String

        ''' <summary>Changé par code, l'état se reporte sur la liste, qui lève ItemCheck.</summary>
        Public Property CheckState As CheckState
            Get
                Return m_CheckState
            End Get
            Set(ByVal value As CheckState)
                If m_CheckState = value Then Return
                m_CheckState = value
                If Liste IsNot Nothing Then Liste.EtatModifie(Me)
            End Set
        End Property

        ' Etat changé par un clic dans la liste, déjà affiché
        Friend Sub DefinirEtat(ByVal value As CheckState)
            m_CheckState = value
        End Sub

        Public Overrides Function ToString() As String
            Return Description
        End Function
    End Class

    Public Class RadioGroupItem
        Public Sub New(ByVal value As Object, ByVal description As String)
            Me.Value = value
            Me.Description = description
        End Sub

        Public Property Value As Object
        Public Property Description As String
    End Class

    ''' <summary>Bouton affiché dans un ButtonEdit.</summary>
    Public Class EditorButton
        Public Sub New(ByVal kind As ButtonPredefines)
            Me.Kind = kind
        End Sub

        ''' <summary>
        ''' Width, image location, shortcut, appearance, tag, super tip and image transparency are
        ''' dropped here, whereas DevExpress keeps each of them on the button.
        ''' </summary>
        Public Sub New(ByVal kind As ButtonPredefines, ByVal caption As String, ByVal width As Integer, ByVal enabled As Boolean,
                       ByVal visible As Boolean, ByVal isLeft As Boolean, ByVal imageLocation As ImageLocation, ByVal image As Image,
                       ByVal shortcut As Utils.KeyShortcut, ByVal appearance As Utils.AppearanceObject, ByVal toolTip As String,
                       ByVal tag As Object, ByVal superTip As Object, ByVal enableImageTransparency As Boolean)
            Me.Kind = kind
            Me.Caption = caption
            Me.Enabled = enabled
            Me.Visible = visible
            Me.IsLeft = isLeft
            Me.Image = image
            Me.ToolTip = toolTip
        End Sub

        Public Property Kind As ButtonPredefines
        Public Property Caption As String = ""
        Public Property Enabled As Boolean = True
        Public Property Visible As Boolean = True
        Public Property IsLeft As Boolean
        Public Property Image As Image
        Public Property ToolTip As String = ""
    End Class

    ''' <summary>Collection qui signale chaque ajout et sa remise à zéro au contrôle qui la montre.</summary>
    Public Class CollectionSignalee(Of T)
        Inherits System.Collections.ObjectModel.Collection(Of T)
        Friend Event Changed As EventHandler

        Public Sub AddRange(ByVal tbl_Elements As T())
            For Each o_Element In tbl_Elements
                Add(o_Element)
            Next
        End Sub

        ''' <summary>
        ''' In this stub only inserts and Clear raise Changed, so removing or replacing an item
        ''' leaves the editor showing the old items. DevExpress collections refresh their editor on
        ''' every change.
        ''' </summary>
        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As T)
            MyBase.InsertItem(index, item)
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Class EditorButtonCollection
        Inherits CollectionSignalee(Of EditorButton)
    End Class

    Public Class RadioGroupItemCollection
        Inherits CollectionSignalee(Of RadioGroupItem)
    End Class

    Public Class CheckedListBoxItemCollection
        Inherits CollectionSignalee(Of CheckedListBoxItem)
    End Class

    Public Class ButtonPressedEventArgs
        Inherits EventArgs

        Public Sub New(ByVal button As EditorButton)
            Me.Button = button
        End Sub

        Public ReadOnly Property Button As EditorButton
    End Class

    Public Delegate Sub ButtonPressedEventHandler(ByVal sender As Object, ByVal e As ButtonPressedEventArgs)

    ''' <summary>Levé après le changement d'état d'un élément.</summary>
    Public Class ItemCheckEventArgs
        Inherits EventArgs
    End Class

    ''' <summary>
    ''' The arguments carry no Index or State here, unlike DevExpress, where ItemCheck gives the
    ''' item's index and new state.
    ''' </summary>
    Public Delegate Sub ItemCheckEventHandler(ByVal sender As Object, ByVal e As ItemCheckEventArgs)

End Namespace
