' Stand-in for DevExpress Utils, Skins, UserSkins and LookAndFeel (not served here): enums, appearance and skin settings.
Imports System.Reflection

Namespace DevExpress.Utils
    Public Enum DefaultBoolean
        [Default]
        [True]
        [False]
    End Enum
    Public Enum VertAlignment
        [Default]
        Top
    End Enum
    Public Enum WordWrap
        [Default]
        NoWrap
    End Enum
    Public Enum Locations
        [Default]
        Top
    End Enum

    ' Font goes to the owner control, if any; the rest is only kept.
    Public Class AppearanceObject
        Friend Owner As Control
        Private _font As Font
        Public BackColor, BackColor2, ForeColor As Color
        Public FontSizeDelta As Integer
        Public FontStyleDelta As FontStyle
        Public ReadOnly Options As New AppearanceOptions
        Public ReadOnly TextOptions As New AppearanceTextOptions

        Public Property Font As Font
            Get
                Return _font
            End Get
            Set(value As Font)
                _font = value
                If Owner IsNot Nothing Then Owner.Font = value
            End Set
        End Property
    End Class

    Public Class AppearanceOptions
        Public UseFont, UseBackColor, UseForeColor, UseTextOptions As Boolean
    End Class

    Public Class AppearanceTextOptions
        Public VAlignment As VertAlignment
        Public WordWrap As WordWrap
    End Class

    Public NotInheritable Class ResourceImageHelperCore
        ' resourceName is the exact manifest resource name.
        Public Shared Function CreateIconFromResourcesEx(ByVal resourceName As String, ByVal assembly As Assembly) As Icon
            Using stream = assembly.GetManifestResourceStream(resourceName)
                Return New Icon(stream)
            End Using
        End Function
    End Class
End Namespace

Namespace DevExpress.Skins
    Public NotInheritable Class SkinManager
        Public Shared FormSkinsEnabled As Boolean
        Public Shared Sub EnableFormSkins()
            ' Only sets this flag, whereas DevExpress itself turns on skinned borders and title
            ' bars for XtraForms.
            FormSkinsEnabled = True
        End Sub
    End Class
End Namespace

Namespace DevExpress.UserSkins
    Public NotInheritable Class BonusSkins
        Public Shared Registered As Boolean
        Public Shared Sub Register()
            Registered = True
        End Sub
    End Class
End Namespace

Namespace DevExpress.LookAndFeel
    Public Class UserLookAndFeel
        Public Shared ReadOnly [Default] As New UserLookAndFeel
        Public SkinName As String
        Public Sub SetSkinStyle(ByVal skinName As String)
            ' Only stores the name, whereas DevExpress repaints every control that uses the
            ' default look and feel in the named skin.
            Me.SkinName = skinName
        End Sub
    End Class
End Namespace
