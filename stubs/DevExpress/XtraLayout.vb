' Stand-in for the DevExpress WinForms layout control (DevExpress.XtraLayout), built on
' System.Windows.Forms: the controls stay where the designer placed them, the layout control
' shows each item's control and draws each visible item's Text as its caption.
Imports System.ComponentModel

Namespace DevExpress.XtraLayout

    Public Enum SizeConstraintsType
        [Default]
        Custom
        SupportHorzAlignment
    End Enum

    Public Class BaseLayoutItem
        Implements ISupportInitialize

        Public Property Name As String
        Public Property Text As String = ""
        Public Property CustomizationFormText As String
        ''' <summary>
        ''' Location, Size, MinSize and MaxSize are kept but never used to place controls here,
        ''' whereas the DevExpress layout control sizes and moves each item's control from them.
        ''' </summary>
        Public Property Location As Point
        Public Property Size As Size
        Public Property MinSize As Size
        Public Property MaxSize As Size
        Public Property SizeConstraintsType As SizeConstraintsType
        Public Property TextLocation As Utils.Locations
        Public Property TextSize As Size
        Public Property TextVisible As Boolean = True
        Public Property AllowHotTrack As Boolean = True

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class LayoutControlItem
        Inherits BaseLayoutItem

        Public Property Control As Control
    End Class

    Public Class EmptySpaceItem
        Inherits BaseLayoutItem
    End Class

    Public Class OptionsItemText
        Public Property TextToControlDistance As Integer
    End Class

    Public Class LayoutControlGroup
        Inherits BaseLayoutItem

        Public ReadOnly Property Items As New List(Of BaseLayoutItem)
        Public Property GroupBordersVisible As Boolean = True
        Public Property EnableIndentsWithoutBorders As Utils.DefaultBoolean = Utils.DefaultBoolean.Default
        Public ReadOnly Property OptionsItemText As New OptionsItemText

        ''' <summary>The control items of this group and of the groups within it.</summary>
        Friend Iterator Function ControlItems() As IEnumerable(Of LayoutControlItem)
            For Each item In Items
                If TypeOf item Is LayoutControlItem Then Yield DirectCast(item, LayoutControlItem)
                If TypeOf item Is LayoutControlGroup Then
                    For Each inner In DirectCast(item, LayoutControlGroup).ControlItems()
                        Yield inner
                    Next
                End If
            Next
        End Function
    End Class

    Public Class LayoutControl
        Inherits Panel
        Implements ISupportInitialize

        Public Property AllowCustomization As Boolean = True
        Public Property Root As LayoutControlGroup

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        ''' <summary>The layout control decides its items' visibility: every item's control is shown.</summary>
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            If Root Is Nothing Then Return
            For Each item In Root.ControlItems()
                If item.Control IsNot Nothing Then item.Control.Visible = True
            Next
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            If Root Is Nothing Then Return
            For Each item In Root.ControlItems()
                If item.TextVisible AndAlso item.Text <> "" AndAlso item.Control IsNot Nothing AndAlso item.Control.Visible Then
                    ' TextLocation is ignored: the caption is always drawn to the left of its
                    ' control, where DevExpress also places it above, below or to the right as
                    ' set.
                    Dim left = item.Control.Left - item.TextSize.Width - Root.OptionsItemText.TextToControlDistance
                    TextRenderer.DrawText(e.Graphics, item.Text, Font, New Point(Math.Max(0, left), item.Control.Top + 3), ForeColor)
                End If
            Next
        End Sub
    End Class

End Namespace
