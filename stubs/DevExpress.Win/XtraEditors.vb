' Stand-in for DevExpress XtraEditors (not served here): thin subclasses of System.Windows.Forms with the members synoTro calls.
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.XtraEditors
    Public Class XtraForm
        Inherits Form
        Public ReadOnly Property IconOptions As New FormIconOptions With {.Owner = Me}
    End Class

    ' Icon is the form's own Icon; Image is only kept.
    Public Class FormIconOptions
        Friend Owner As Form
        Public Image As Image

        Public Property Icon As Icon
            Get
                Return Owner.Icon
            End Get
            Set(value As Icon)
                Owner.Icon = value
            End Set
        End Property
    End Class

    ' ImageOptions.Image is the button's Image, left of the text.
    Public Class SimpleButton
        Inherits Button
        Public ReadOnly Property ImageOptions As New SimpleButtonImageOptions With {.Owner = Me}
        Public StyleController As Object
    End Class

    Public Class SimpleButtonImageOptions
        Friend Owner As Button

        Public Property Image As Image
            Get
                Return Owner.Image
            End Get
            Set(value As Image)
                Owner.Image = value
                Owner.ImageAlign = ContentAlignment.MiddleLeft
                Owner.TextImageRelation = TextImageRelation.ImageBeforeText
            End Set
        End Property
    End Class

    Public Class TextEdit
        Inherits TextBox
        Public ReadOnly Property Properties As New RepositoryItemTextEdit(Me)
        Public StyleController As Object

        ' The box's text; Nothing clears it.
        Public Property EditValue As Object
            Get
                Return Text
            End Get
            Set(value As Object)
                ' Kept only as text, so reading EditValue back gives a String (empty after
                ' Nothing), whereas DevExpress keeps the object that was assigned.
                Text = Convert.ToString(value)
            End Set
        End Property
    End Class

    ' A TextEdit with a small button at its right for each of Properties.Buttons.
    Public Class ButtonEdit
        Inherits TextEdit
        Public Shadows ReadOnly Property Properties As New RepositoryItemButtonEdit(Me)
        Public Event ButtonClick(ByVal sender As Object, ByVal e As ButtonPressedEventArgs)

        Protected Overrides Sub OnCreateControl()
            MyBase.OnCreateControl()
            ' The buttons are built only once, when the control is created, so a button added to
            ' Properties.Buttons after that never appears, unlike in DevExpress.
            For Each editorButton In Properties.Buttons
                ' Every button reads "..." whatever its Kind, whereas in DevExpress a Combo button
                ' shows a drop-down arrow.
                Dim button As New Button With {.Text = "...", .Dock = DockStyle.Right, .Width = 24, .TabStop = False,
                    .BackColor = SystemColors.Control, .Font = New Font(Font.FontFamily, 6)}
                Dim pressed = editorButton
                AddHandler button.Click, Sub() RaiseEvent ButtonClick(Me, New ButtonPressedEventArgs(pressed))
                Controls.Add(button)
            Next
        End Sub
    End Class

    ' A drop-down list; Properties.Items are the combo's own items.
    Public Class ComboBoxEdit
        Inherits ComboBox
        Public ReadOnly Property Properties As New RepositoryItemComboBox(Me)
        Public StyleController As Object

        Public Sub New()
            ' Only listed items can be picked here, whereas a DevExpress ComboBoxEdit lets the
            ' user type text by default.
            DropDownStyle = ComboBoxStyle.DropDownList
        End Sub
    End Class

    Public Class LabelControl
        Inherits Label
        Public ReadOnly Property Appearance As New AppearanceObject With {.Owner = Me}
        Public AutoSizeMode As LabelAutoSizeMode
        Public LineVisible As Boolean
        Public StyleController As Object
    End Class

    Public Enum LabelAutoSizeMode
        None
        Vertical
    End Enum
    Public Enum ScrollUIMode
        [Default]
        Touch
    End Enum

    Public NotInheritable Class XtraMessageBox
        Public Shared Function Show(ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon) As DialogResult
            Return MessageBox.Show(text, caption, buttons, icon)
        End Function
    End Class

    ' Only kept: no visual effect here.
    Public NotInheritable Class WindowsFormsSettings
        Public Shared DPIAware As Boolean
        Public Shared AllowPixelScrolling As DefaultBoolean
        Public Shared ScrollUIMode As ScrollUIMode
        Public Shared DefaultFont, DefaultMenuFont As Font
        Public Shared TouchScaleFactor As Single

        Public Shared Sub SetDPIAware()
            DPIAware = True
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraEditors.Repository
    ' Appearance.Font and UseSystemPasswordChar go to the editor itself.
    Public Class RepositoryItemTextEdit
        Implements ISupportInitialize
        Private ReadOnly _owner As Control
        Public ReadOnly Property Appearance As AppearanceObject

        Friend Sub New(ByVal owner As Control)
            _owner = owner
            Appearance = New AppearanceObject With {.Owner = owner}
        End Sub

        Public Property UseSystemPasswordChar As Boolean
            Get
                Return CType(_owner, TextBox).UseSystemPasswordChar
            End Get
            Set(value As Boolean)
                CType(_owner, TextBox).UseSystemPasswordChar = value
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class RepositoryItemButtonEdit
        Inherits RepositoryItemTextEdit
        ''' <summary>
        ''' Starts empty, so a ButtonEdit shows no button until one is added, whereas a new
        ''' DevExpress ButtonEdit already has one ellipsis button.
        ''' </summary>
        Public ReadOnly Property Buttons As New List(Of EditorButton)

        Friend Sub New(ByVal owner As Control)
            MyBase.New(owner)
        End Sub
    End Class

    Public Class RepositoryItemComboBox
        Inherits RepositoryItemButtonEdit
        Public ReadOnly Property Items As ComboBox.ObjectCollection

        Friend Sub New(ByVal owner As ComboBox)
            MyBase.New(owner)
            Items = owner.Items
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraEditors.Controls
    Public Enum ButtonPredefines
        Ellipsis
        Combo
    End Enum

    Public Class EditorButton
        Public ReadOnly Property Kind As ButtonPredefines

        Public Sub New(Optional ByVal kind As ButtonPredefines = ButtonPredefines.Ellipsis)
            Me.Kind = kind
        End Sub
    End Class

    Public Class ButtonPressedEventArgs
        Inherits EventArgs
        Public ReadOnly Property Button As EditorButton

        Public Sub New(ByVal button As EditorButton)
            Me.Button = button
        End Sub
    End Class
End Namespace
