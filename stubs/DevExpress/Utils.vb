' Stand-in for the DevExpress WinForms controls (DevExpress.Utils and DevExpress.LookAndFeel):
' appearance, tooltip and look-and-feel settings, kept for the controls built on
' System.Windows.Forms in this library.

Namespace DevExpress.Utils

    Public Enum WordWrap
        [Default]
        Wrap
        NoWrap
    End Enum

    Public Enum HorzAlignment
        [Default]
        Near
        Center
        Far
    End Enum

    Public Enum DefaultBoolean
        [True]
        [False]
        [Default]
    End Enum

    Public Enum Locations
        [Default]
        Top
        Bottom
        Left
        Right
    End Enum

    Public Class ToolTipItem
        Public Property Text As String
        Public Property LeftIndent As Integer
    End Class

    Public Class ToolTipTitleItem
        Inherits ToolTipItem
    End Class

    Public Class SuperToolTip
        Public ReadOnly Property Items As New List(Of ToolTipItem)
    End Class

    Public Class AppearanceOptions
        Public Property UseFont As Boolean
        Public Property UseBackColor As Boolean
        Public Property UseForeColor As Boolean
        Public Property UseImage As Boolean
        Public Property UseTextOptions As Boolean
    End Class

    Public Class TextOptions
        Public Property WordWrap As WordWrap
        Public Property HAlignment As HorzAlignment
    End Class

    ''' <summary>Settings that a control applies for each Options flag that is set.</summary>
    Public Class AppearanceObject
        ''' <summary>
        ''' Setting Font, BackColor, ForeColor or Image leaves its Options flag False in this stub,
        ''' unlike DevExpress, which sets the matching flag on assignment.
        ''' </summary>
        Public Property Font As Font
        Public Property BackColor As Color
        Public Property ForeColor As Color
        Public Property Image As Image
        Public ReadOnly Property Options As New AppearanceOptions
        Public ReadOnly Property TextOptions As New TextOptions
    End Class

End Namespace

Namespace DevExpress.LookAndFeel

    Public Enum LookAndFeelStyle
        Flat
        UltraFlat
        Style3D
        Office2003
        Skin
    End Enum

    Public Class UserLookAndFeel
        Public Property Style As LookAndFeelStyle
        Public Property UseDefaultLookAndFeel As Boolean = True
        Public Property UseWindowsXPTheme As Boolean
    End Class

End Namespace
