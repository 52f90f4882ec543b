' Stand-in for the DevExpress WinForms editors (DevExpress.XtraEditors), built on
' System.Windows.Forms: what drives behaviour (Text, EditValue, Checked, events) works as in
' WinForms; purely visual settings are kept, or applied where WinForms has the like.
Imports System.ComponentModel
Imports DevExpress.LookAndFeel
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.XtraEditors

    Public Enum ImageLocation
        [Default]
        MiddleCenter
        MiddleLeft
        MiddleRight
        TopCenter
        BottomCenter
    End Enum

    Public Enum LabelAutoSizeMode
        [Default]
        None
        Horizontal
        Vertical
    End Enum

    Public Enum ImageAlignToText
        None
        LeftTop
        LeftCenter
        TopCenter
    End Enum

    Public Class XtraForm
        Inherits Form

        Public ReadOnly Property LookAndFeel As New UserLookAndFeel
    End Class

    Public NotInheritable Class XtraMessageBox
        Private Sub New()
        End Sub

        Public Shared Function Show(ByVal text As String, ByVal caption As String) As DialogResult
            ' All three overloads show the plain WinForms MessageBox here, whereas DevExpress
            ' draws its own skinned message box.
            Return MessageBox.Show(text, caption)
        End Function

        Public Shared Function Show(ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon) As DialogResult
            Return MessageBox.Show(text, caption, buttons, icon)
        End Function

        Public Shared Function Show(ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon, ByVal defaultButton As MessageBoxDefaultButton) As DialogResult
            Return MessageBox.Show(text, caption, buttons, icon, defaultButton)
        End Function
    End Class

    Public Class SimpleButton
        Inherits Button

        Private _imageLocation As ImageLocation

        Public Sub New()
            TextImageRelation = TextImageRelation.ImageBeforeText
        End Sub

        Public Property ImageLocation As ImageLocation
            Get
                Return _imageLocation
            End Get
            Set(ByVal value As ImageLocation)
                _imageLocation = value
                ' Only MiddleRight puts the text before the image; every other value, TopCenter
                ' and BottomCenter included, puts the image first, whereas DevExpress places those
                ' two above and below the text.
                TextImageRelation = If(value = ImageLocation.MiddleRight, TextImageRelation.TextBeforeImage, TextImageRelation.ImageBeforeText)
            End Set
        End Property

        Public Property StyleController As Object
        Public Property SuperTip As SuperToolTip
    End Class

    Public Class LabelControl
        Inherits Label

        Public ReadOnly Property Appearance As New AppearanceObject
        Public Property AutoSizeMode As LabelAutoSizeMode
        Public Property ImageAlignToText As ImageAlignToText
        Public Property StyleController As Object

        ''' <summary>Applies each appearance setting whose Options flag is set.</summary>
        Protected Overrides Sub OnCreateControl()
            ' The appearance is applied once, when the control is created, so later changes to
            ' Appearance are not picked up in this stub, unlike DevExpress, which repaints when
            ' they change.
            Dim options = Appearance.Options
            If options.UseFont AndAlso Appearance.Font IsNot Nothing Then Font = Appearance.Font
            If options.UseBackColor Then BackColor = Appearance.BackColor
            If options.UseForeColor Then ForeColor = Appearance.ForeColor
            If options.UseImage AndAlso Appearance.Image IsNot Nothing Then
                Image = Appearance.Image
                ImageAlign = ContentAlignment.TopLeft
                If ImageAlignToText = ImageAlignToText.LeftTop Then Padding = New Padding(Image.Width + 6, 0, 0, 0)
            End If
            ' Only a Center alignment is applied here; Near, Far and Default leave TextAlign as it
            ' is, whereas DevExpress also honours Far.
            If options.UseTextOptions AndAlso Appearance.TextOptions.HAlignment = HorzAlignment.Center Then
                TextAlign = ContentAlignment.TopCenter
            End If
            Select Case AutoSizeMode
                Case LabelAutoSizeMode.Default, LabelAutoSizeMode.Horizontal
                    AutoSize = True
                Case LabelAutoSizeMode.Vertical
                    Dim textHeight = TextRenderer.MeasureText(Text, Font, New Size(Width - Padding.Horizontal, Integer.MaxValue), TextFormatFlags.WordBreak).Height
                    Height = Math.Max(Height, textHeight + Padding.Vertical)
            End Select
            MyBase.OnCreateControl()
        End Sub
    End Class

    Public Class TextEdit
        Inherits TextBox

        Public ReadOnly Property Properties As New RepositoryItem
        Public Property StyleController As Object
    End Class

    Public Class CheckEdit
        Inherits CheckBox

        Public ReadOnly Property Properties As RepositoryItemCheckEdit

        Public Sub New()
            Properties = New RepositoryItemCheckEdit(Me)
        End Sub

        ''' <summary>The same value as Checked.</summary>
        Public Property EditValue As Object
            Get
                Return Checked
            End Get
            Set(ByVal value As Object)
                Checked = Convert.ToBoolean(value)
            End Set
        End Property
    End Class

    Public Class ComboBoxEdit
        Inherits ComboBox

        Public ReadOnly Property Properties As RepositoryItemComboBox

        Public Sub New()
            Properties = New RepositoryItemComboBox(Me)
        End Sub

        ''' <summary>What the box shows: NullText while nothing is chosen or typed.</summary>
        Public Overrides Property Text As String
            Get
                If SelectedIndex < 0 AndAlso String.IsNullOrEmpty(MyBase.Text) Then Return Properties.NullText
                Return MyBase.Text
            End Get
            Set(ByVal value As String)
                MyBase.Text = value
            End Set
        End Property
    End Class

    ''' <summary>One radio button per item; EditValue is the chosen item's value.</summary>
    Public Class RadioGroup
        Inherits Panel

        Private _editValue As Object

        Public ReadOnly Property Properties As RepositoryItemRadioGroup
        Public Property StyleController As Object
        Public Event EditValueChanged As EventHandler

        Public Sub New()
            Properties = New RepositoryItemRadioGroup(Me)
        End Sub

        Public Property EditValue As Object
            Get
                Return _editValue
            End Get
            Set(ByVal value As Object)
                If Object.Equals(_editValue, value) Then Return
                _editValue = value
                For Each button As RadioButton In Controls
                    button.Checked = Object.Equals(button.Tag, value)
                Next
                RaiseEvent EditValueChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Friend Sub AddButton(ByVal item As RadioGroupItem)
            Dim button As New RadioButton With {.Text = item.Description, .Tag = item.Value, .Checked = Object.Equals(item.Value, _editValue)}
            AddHandler button.CheckedChanged, Sub(sender, e) If button.Checked Then EditValue = button.Tag
            Controls.Add(button)
            ArrangeButtons()
        End Sub

        Protected Overrides Sub OnResize(ByVal eventargs As EventArgs)
            MyBase.OnResize(eventargs)
            ArrangeButtons()
        End Sub

        ''' <summary>Stacked when the group is tall enough for one row per item, else side by side.</summary>
        Private Sub ArrangeButtons()
            Dim count = Controls.Count
            If count = 0 Then Return
            Dim stacked = ClientSize.Height >= count * 20
            For i = 0 To count - 1
                If stacked Then
                    Controls(i).Bounds = New Rectangle(4, i * (ClientSize.Height \ count), ClientSize.Width - 8, ClientSize.Height \ count)
                Else
                    Controls(i).Bounds = New Rectangle(4 + i * (ClientSize.Width \ count), 0, ClientSize.Width \ count - 8, ClientSize.Height)
                End If
            Next
        End Sub
    End Class

    Public Class HyperLinkEdit
        Inherits LinkLabel

        Public ReadOnly Property Properties As New RepositoryItemHyperLinkEdit

        ''' <summary>Shown as the link text.</summary>
        Public Property EditValue As Object
            Get
                Return Text
            End Get
            Set(ByVal value As Object)
                Text = Convert.ToString(value)
            End Set
        End Property
    End Class

    Public Class GroupControl
        Inherits GroupBox
        Implements ISupportInitialize

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraEditors.Controls

    Public Class RadioGroupItem
        Public Sub New(ByVal value As Object, ByVal description As String)
            Me.Value = value
            Me.Description = description
        End Sub

        Public Property Value As Object
        Public Property Description As String
    End Class

    Public Enum ButtonPredefines
        Combo
        Ellipsis
        Glyph
    End Enum

    Public Class EditorButton
        Public Sub New(ByVal kind As ButtonPredefines)
            Me.Kind = kind
        End Sub

        Public Property Kind As ButtonPredefines
    End Class

End Namespace

Namespace DevExpress.XtraEditors.Repository

    Public Class RepositoryItem
        Implements ISupportInitialize

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class RepositoryItemCheckEdit
        Inherits RepositoryItem

        Private ReadOnly _owner As CheckEdit

        Friend Sub New(ByVal owner As CheckEdit)
            _owner = owner
        End Sub

        ''' <summary>The check box's text.</summary>
        Public Property Caption As String
            Get
                Return _owner.Text
            End Get
            Set(ByVal value As String)
                _owner.Text = value
            End Set
        End Property

        ''' <summary>
        ''' AllowHtmlDraw is kept but not applied: the caption goes to the check box's Text as it
        ''' is, so tags show literally, while DevExpress renders them when this is True.
        ''' </summary>
        Public Property AllowHtmlDraw As DefaultBoolean = DefaultBoolean.Default
        Public ReadOnly Property Appearance As New AppearanceObject
    End Class

    Public Class RepositoryItemComboBox
        Inherits RepositoryItem

        Private ReadOnly _owner As ComboBoxEdit

        Friend Sub New(ByVal owner As ComboBoxEdit)
            _owner = owner
        End Sub

        Public ReadOnly Property Items As ComboBox.ObjectCollection
            Get
                Return _owner.Items
            End Get
        End Property

        Public ReadOnly Property Buttons As New List(Of EditorButton)
        Public Property NullText As String = ""
    End Class

    Public Class RadioGroupItemCollection
        Inherits System.Collections.ObjectModel.Collection(Of RadioGroupItem)

        Private ReadOnly _owner As RadioGroup

        Friend Sub New(ByVal owner As RadioGroup)
            _owner = owner
        End Sub

        Public Sub AddRange(ByVal items As RadioGroupItem())
            For Each radioItem In items
                Add(radioItem)
            Next
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As RadioGroupItem)
            MyBase.InsertItem(index, item)
            _owner.AddButton(item)
        End Sub
    End Class

    Public Class RepositoryItemRadioGroup
        Inherits RepositoryItem

        Friend Sub New(ByVal owner As RadioGroup)
            Items = New RadioGroupItemCollection(owner)
        End Sub

        Public ReadOnly Property Items As RadioGroupItemCollection
    End Class

    Public Class RepositoryItemHyperLinkEdit
        Inherits RepositoryItem

        ''' <summary>
        ''' Caption is kept but never shown in this stub; DevExpress shows it in place of the edit
        ''' value when it is set.
        ''' </summary>
        Public Property Caption As String
    End Class

End Namespace
