<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MPLicenseActivate
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MPLicenseActivate))
        Dim SuperToolTip1 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip
        Dim ToolTipTitleItem1 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem
        Dim ToolTipItem1 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl
        Me.MPLicenseActivateConvertedLayout = New DevExpress.XtraLayout.LayoutControl
        Me.PanelControl1ConvertedLayout = New DevExpress.XtraLayout.LayoutControl
        Me.btnCancel = New DevExpress.XtraEditors.SimpleButton
        Me.btnProxy = New DevExpress.XtraEditors.SimpleButton
        Me.btnActivate = New DevExpress.XtraEditors.SimpleButton
        Me.rgrpInternetActivation = New DevExpress.XtraEditors.RadioGroup
        Me.txtComputerKey = New DevExpress.XtraEditors.TextEdit
        Me.txtActivationKey = New DevExpress.XtraEditors.TextEdit
        Me.LayoutControlGroup3 = New DevExpress.XtraLayout.LayoutControlGroup
        Me.LayoutControlItem5 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItemComputerKey = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem15 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem9 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem11 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem12 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem
        Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem
        CType(Me.MPLicenseActivateConvertedLayout, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MPLicenseActivateConvertedLayout.SuspendLayout()
        CType(Me.PanelControl1ConvertedLayout, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl1ConvertedLayout.SuspendLayout()
        CType(Me.rgrpInternetActivation.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtComputerKey.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtActivationKey.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItemComputerKey, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LabelControl1
        '
        Me.LabelControl1.Appearance.BackColor = System.Drawing.Color.Navy
        Me.LabelControl1.Appearance.ForeColor = System.Drawing.Color.White
        Me.LabelControl1.Appearance.Image = My.Resources.Resources.sphere_ok_48
        Me.LabelControl1.Appearance.Options.UseBackColor = True
        Me.LabelControl1.Appearance.Options.UseForeColor = True
        Me.LabelControl1.Appearance.Options.UseImage = True
        Me.LabelControl1.Appearance.Options.UseTextOptions = True
        Me.LabelControl1.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LabelControl1.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.LabelControl1.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl1.ImageAlignToText = DevExpress.XtraEditors.ImageAlignToText.LeftTop
        Me.LabelControl1.Location = New System.Drawing.Point(5, 5)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(651, 86)
        Me.LabelControl1.StyleController = Me.MPLicenseActivateConvertedLayout
        Me.LabelControl1.TabIndex = 0
        Me.LabelControl1.Text = resources.GetString("LabelControl1.Text")
        '
        'MPLicenseActivateConvertedLayout
        '
        Me.MPLicenseActivateConvertedLayout.AllowCustomization = False
        Me.MPLicenseActivateConvertedLayout.Controls.Add(Me.LabelControl1)
        Me.MPLicenseActivateConvertedLayout.Controls.Add(Me.PanelControl1ConvertedLayout)
        Me.MPLicenseActivateConvertedLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MPLicenseActivateConvertedLayout.Location = New System.Drawing.Point(0, 0)
        Me.MPLicenseActivateConvertedLayout.Name = "MPLicenseActivateConvertedLayout"
        Me.MPLicenseActivateConvertedLayout.Root = Me.LayoutControlGroup1
        Me.MPLicenseActivateConvertedLayout.Size = New System.Drawing.Size(665, 260)
        Me.MPLicenseActivateConvertedLayout.TabIndex = 2
        '
        'PanelControl1ConvertedLayout
        '
        Me.PanelControl1ConvertedLayout.AllowCustomization = False
        Me.PanelControl1ConvertedLayout.Controls.Add(Me.btnCancel)
        Me.PanelControl1ConvertedLayout.Controls.Add(Me.btnProxy)
        Me.PanelControl1ConvertedLayout.Controls.Add(Me.btnActivate)
        Me.PanelControl1ConvertedLayout.Controls.Add(Me.rgrpInternetActivation)
        Me.PanelControl1ConvertedLayout.Controls.Add(Me.txtComputerKey)
        Me.PanelControl1ConvertedLayout.Controls.Add(Me.txtActivationKey)
        Me.PanelControl1ConvertedLayout.Location = New System.Drawing.Point(5, 101)
        Me.PanelControl1ConvertedLayout.Name = "PanelControl1ConvertedLayout"
        Me.PanelControl1ConvertedLayout.Root = Me.LayoutControlGroup3
        Me.PanelControl1ConvertedLayout.Size = New System.Drawing.Size(655, 154)
        Me.PanelControl1ConvertedLayout.TabIndex = 4
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(557, 111)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(93, 24)
        Me.btnCancel.StyleController = Me.PanelControl1ConvertedLayout
        Me.btnCancel.TabIndex = 16
        Me.btnCancel.Text = "Cancel"
        '
        'btnProxy
        '
        Me.btnProxy.Location = New System.Drawing.Point(5, 111)
        Me.btnProxy.Name = "btnProxy"
        Me.btnProxy.Size = New System.Drawing.Size(102, 24)
        Me.btnProxy.StyleController = Me.PanelControl1ConvertedLayout
        ToolTipTitleItem1.Text = "Proxy Server"
        ToolTipItem1.LeftIndent = 6
        ToolTipItem1.Text = "If you are behind a proxy server (e.g. in a corporate setting) you may provide pro" & _
            "xy server information by clicking this button."
        SuperToolTip1.Items.Add(ToolTipTitleItem1)
        SuperToolTip1.Items.Add(ToolTipItem1)
        Me.btnProxy.SuperTip = SuperToolTip1
        Me.btnProxy.TabIndex = 15
        Me.btnProxy.Text = "Proxy Server"
        '
        'btnActivate
        '
        Me.btnActivate.Location = New System.Drawing.Point(117, 111)
        Me.btnActivate.Name = "btnActivate"
        Me.btnActivate.Size = New System.Drawing.Size(430, 24)
        Me.btnActivate.StyleController = Me.PanelControl1ConvertedLayout
        Me.btnActivate.TabIndex = 14
        Me.btnActivate.Text = "Activate"
        '
        'rgrpInternetActivation
        '
        Me.rgrpInternetActivation.EditValue = True
        Me.rgrpInternetActivation.Location = New System.Drawing.Point(5, 5)
        Me.rgrpInternetActivation.Name = "rgrpInternetActivation"
        Me.rgrpInternetActivation.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(True, "Activate this product via the Internet."), New DevExpress.XtraEditors.Controls.RadioGroupItem(False, "Activate this product via email.")})
        Me.rgrpInternetActivation.Size = New System.Drawing.Size(645, 28)
        Me.rgrpInternetActivation.StyleController = Me.PanelControl1ConvertedLayout
        Me.rgrpInternetActivation.TabIndex = 0
        '
        'txtComputerKey
        '
        Me.txtComputerKey.Location = New System.Drawing.Point(206, 77)
        Me.txtComputerKey.Name = "txtComputerKey"
        Me.txtComputerKey.Size = New System.Drawing.Size(444, 20)
        Me.txtComputerKey.StyleController = Me.PanelControl1ConvertedLayout
        Me.txtComputerKey.TabIndex = 4
        Me.txtComputerKey.Visible = False
        '
        'txtActivationKey
        '
        Me.txtActivationKey.Location = New System.Drawing.Point(206, 43)
        Me.txtActivationKey.Name = "txtActivationKey"
        Me.txtActivationKey.Size = New System.Drawing.Size(444, 20)
        Me.txtActivationKey.StyleController = Me.PanelControl1ConvertedLayout
        Me.txtActivationKey.TabIndex = 1
        '
        'LayoutControlGroup3
        '
        Me.LayoutControlGroup3.CustomizationFormText = "Root"
        Me.LayoutControlGroup3.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup3.GroupBordersVisible = False
        Me.LayoutControlGroup3.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem5, Me.LayoutControlItemComputerKey, Me.LayoutControlItem15, Me.LayoutControlItem9, Me.LayoutControlItem11, Me.LayoutControlItem12})
        Me.LayoutControlGroup3.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup3.Name = "Root"
        Me.LayoutControlGroup3.OptionsItemText.TextToControlDistance = 5
        Me.LayoutControlGroup3.Size = New System.Drawing.Size(655, 154)
        Me.LayoutControlGroup3.TextVisible = False
        '
        'LayoutControlItem5
        '
        Me.LayoutControlItem5.Control = Me.rgrpInternetActivation
        Me.LayoutControlItem5.CustomizationFormText = "LayoutControlItem5"
        Me.LayoutControlItem5.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem5.MaxSize = New System.Drawing.Size(0, 38)
        Me.LayoutControlItem5.MinSize = New System.Drawing.Size(60, 38)
        Me.LayoutControlItem5.Name = "LayoutControlItem5"
        Me.LayoutControlItem5.Size = New System.Drawing.Size(655, 38)
        Me.LayoutControlItem5.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem5.TextLocation = DevExpress.Utils.Locations.Bottom
        Me.LayoutControlItem5.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem5.TextVisible = False
        '
        'LayoutControlItemComputerKey
        '
        Me.LayoutControlItemComputerKey.Control = Me.txtComputerKey
        Me.LayoutControlItemComputerKey.CustomizationFormText = "Product Computer Key:"
        Me.LayoutControlItemComputerKey.Location = New System.Drawing.Point(0, 72)
        Me.LayoutControlItemComputerKey.MaxSize = New System.Drawing.Size(0, 34)
        Me.LayoutControlItemComputerKey.MinSize = New System.Drawing.Size(261, 34)
        Me.LayoutControlItemComputerKey.Name = "LayoutControlItemComputerKey"
        Me.LayoutControlItemComputerKey.Size = New System.Drawing.Size(655, 34)
        Me.LayoutControlItemComputerKey.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItemComputerKey.Text = "Product Computer Key:"
        Me.LayoutControlItemComputerKey.TextSize = New System.Drawing.Size(196, 13)
        '
        'LayoutControlItem15
        '
        Me.LayoutControlItem15.Control = Me.txtActivationKey
        Me.LayoutControlItem15.CustomizationFormText = "Product Activation Key:"
        Me.LayoutControlItem15.Location = New System.Drawing.Point(0, 38)
        Me.LayoutControlItem15.MaxSize = New System.Drawing.Size(0, 34)
        Me.LayoutControlItem15.MinSize = New System.Drawing.Size(261, 34)
        Me.LayoutControlItem15.Name = "LayoutControlItem15"
        Me.LayoutControlItem15.Size = New System.Drawing.Size(655, 34)
        Me.LayoutControlItem15.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem15.Text = "Product Activation Key:"
        Me.LayoutControlItem15.TextSize = New System.Drawing.Size(196, 13)
        '
        'LayoutControlItem9
        '
        Me.LayoutControlItem9.Control = Me.btnActivate
        Me.LayoutControlItem9.CustomizationFormText = "LayoutControlItem9"
        Me.LayoutControlItem9.Location = New System.Drawing.Point(112, 106)
        Me.LayoutControlItem9.Name = "LayoutControlItem9"
        Me.LayoutControlItem9.Size = New System.Drawing.Size(440, 48)
        Me.LayoutControlItem9.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem9.TextVisible = False
        '
        'LayoutControlItem11
        '
        Me.LayoutControlItem11.Control = Me.btnProxy
        Me.LayoutControlItem11.CustomizationFormText = "LayoutControlItem11"
        Me.LayoutControlItem11.Location = New System.Drawing.Point(0, 106)
        Me.LayoutControlItem11.Name = "LayoutControlItem11"
        Me.LayoutControlItem11.Size = New System.Drawing.Size(112, 48)
        Me.LayoutControlItem11.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem11.TextVisible = False
        '
        'LayoutControlItem12
        '
        Me.LayoutControlItem12.Control = Me.btnCancel
        Me.LayoutControlItem12.CustomizationFormText = "LayoutControlItem12"
        Me.LayoutControlItem12.Location = New System.Drawing.Point(552, 106)
        Me.LayoutControlItem12.Name = "LayoutControlItem12"
        Me.LayoutControlItem12.Size = New System.Drawing.Size(103, 48)
        Me.LayoutControlItem12.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem12.TextVisible = False
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.CustomizationFormText = "LayoutControlGroup1"
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup2, Me.LayoutControlItem3})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "LayoutControlGroup1"
        Me.LayoutControlGroup1.OptionsItemText.TextToControlDistance = 5
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(665, 260)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlGroup2
        '
        Me.LayoutControlGroup2.CustomizationFormText = "Root"
        Me.LayoutControlGroup2.GroupBordersVisible = False
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem2})
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup2.Name = "Root"
        Me.LayoutControlGroup2.OptionsItemText.TextToControlDistance = 5
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(665, 96)
        Me.LayoutControlGroup2.Text = "Root"
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.LabelControl1
        Me.LayoutControlItem2.CustomizationFormText = "LayoutControlItem2"
        Me.LayoutControlItem2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem2.MaxSize = New System.Drawing.Size(661, 96)
        Me.LayoutControlItem2.MinSize = New System.Drawing.Size(661, 96)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(665, 96)
        Me.LayoutControlItem2.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem2.TextVisible = False
        '
        'LayoutControlItem3
        '
        Me.LayoutControlItem3.Control = Me.PanelControl1ConvertedLayout
        Me.LayoutControlItem3.CustomizationFormText = "LayoutControlItem3"
        Me.LayoutControlItem3.Location = New System.Drawing.Point(0, 96)
        Me.LayoutControlItem3.Name = "LayoutControlItem3"
        Me.LayoutControlItem3.Size = New System.Drawing.Size(665, 164)
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem3.TextVisible = False
        '
        'MPLicenseActivate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(665, 260)
        Me.ControlBox = False
        Me.Controls.Add(Me.MPLicenseActivateConvertedLayout)
        Me.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Flat
        Me.LookAndFeel.UseDefaultLookAndFeel = False
        Me.LookAndFeel.UseWindowsXPTheme = True
        Me.Name = "MPLicenseActivate"
        Me.Text = "Activate this Product"
        CType(Me.MPLicenseActivateConvertedLayout, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MPLicenseActivateConvertedLayout.ResumeLayout(False)
        CType(Me.PanelControl1ConvertedLayout, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl1ConvertedLayout.ResumeLayout(False)
        CType(Me.rgrpInternetActivation.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtComputerKey.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtActivationKey.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItemComputerKey, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtActivationKey As DevExpress.XtraEditors.TextEdit
    Friend WithEvents rgrpInternetActivation As DevExpress.XtraEditors.RadioGroup
    Friend WithEvents txtComputerKey As DevExpress.XtraEditors.TextEdit
    Friend WithEvents MPLicenseActivateConvertedLayout As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents PanelControl1ConvertedLayout As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents LayoutControlGroup3 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem5 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItemComputerKey As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem15 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem3 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents btnActivate As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LayoutControlItem9 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents btnCancel As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnProxy As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LayoutControlItem11 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem12 As DevExpress.XtraLayout.LayoutControlItem
End Class
