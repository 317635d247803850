' Stand-in for DevExpress XtraLayout (not served here): a plain panel, and layout items that keep their settings.
Imports System.ComponentModel
Imports DevExpress.Utils

Namespace DevExpress.XtraLayout
    ' No layout of its own: the controls keep their Location and Size.
    Public Class LayoutControl
        Inherits Panel
        Implements ISupportInitialize
        ''' <summary>
        ''' Nothing until it is assigned, whereas a DevExpress LayoutControl always has a root
        ''' group.
        ''' </summary>
        Public Root As LayoutControlGroup
        Public ReadOnly OptionsCustomizationForm As New OptionsCustomizationForm
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class OptionsCustomizationForm
        Public DesignTimeCustomizationFormPositionAndSize As Rectangle
    End Class

    Public Enum SizeConstraintsType
        [Default]
        Custom
    End Enum
    Public Enum TextAlignModeItem
        [Default]
        AutoSize
    End Enum

    Public MustInherit Class BaseLayoutItem
        Inherits Component
        Implements ISupportInitialize
        Private _visibility As Utils.LayoutVisibility
        ''' <summary>
        ''' Text and TextSize are only kept, and no caption is drawn beside the control, whereas a
        ''' DevExpress layout item shows its Text as a label.
        ''' </summary>
        Public Name, Text, CustomizationFormText As String
        Public Location As Point
        Public Size, TextSize As Size
        Public TextVisible As Boolean = True
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        ' Never hides the item's controls (a group's: those of all its items); Always shows them.
        Public Property Visibility As Utils.LayoutVisibility
            Get
                Return _visibility
            End Get
            Set(value As Utils.LayoutVisibility)
                _visibility = value
                ShowControls(value <> Utils.LayoutVisibility.Never)
            End Set
        End Property

        Friend Overridable Sub ShowControls(ByVal shown As Boolean)
        End Sub
    End Class

    Public Class LayoutControlItem
        Inherits BaseLayoutItem
        Public Control As Control
        Public ControlAlignment As ContentAlignment
        Public TextAlignMode As TextAlignModeItem
        Public TextLocation As Locations
        Public TextToControlDistance As Integer

        Friend Overrides Sub ShowControls(ByVal shown As Boolean)
            ' Only the control's Visible flag changes, and the other controls do not move into the
            ' freed space as they would in DevExpress.
            If Control IsNot Nothing Then Control.Visible = shown
        End Sub
    End Class

    Public Class LayoutControlGroup
        Inherits BaseLayoutItem
        Public ReadOnly Items As New List(Of BaseLayoutItem)
        Public EnableIndentsWithoutBorders As DefaultBoolean
        Public GroupBordersVisible As Boolean = True

        ' Nested groups too; an item itself set to Never stays hidden.
        Friend Overrides Sub ShowControls(ByVal shown As Boolean)
            For Each item In Items
                item.ShowControls(shown AndAlso item.Visibility <> Utils.LayoutVisibility.Never)
            Next
        End Sub
    End Class

    Public Class EmptySpaceItem
        Inherits BaseLayoutItem
        Public AllowHotTrack As Boolean
        Public MinSize As Size
        Public SizeConstraintsType As SizeConstraintsType
    End Class

    Public Class SimpleLabelItem
        Inherits EmptySpaceItem
        Public MaxSize As Size
        Public Padding As Utils.Padding
        Public ReadOnly AppearanceItemCaption As New AppearanceObject
        Public ReadOnly ImageOptions As New LayoutItemImageOptions
    End Class

    Public Class LayoutItemImageOptions
        Public AllowGlyphSkinning As DefaultBoolean
    End Class
End Namespace

Namespace DevExpress.XtraLayout.Utils
    Public Enum LayoutVisibility
        Always
        Never
    End Enum

    Public Structure Padding
        Public Left, Top, Right, Bottom As Integer
        Public Sub New(ByVal left As Integer, ByVal top As Integer, ByVal right As Integer, ByVal bottom As Integer)
            Me.Left = left
            Me.Top = top
            Me.Right = right
            Me.Bottom = bottom
        End Sub
    End Structure
End Namespace
