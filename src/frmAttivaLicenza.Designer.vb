<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmAttivaLicenza
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAttivaLicenza))
        Me.LayoutControl = New DevExpress.XtraLayout.LayoutControl()
        Me.ExitButton = New DevExpress.XtraEditors.SimpleButton()
        Me.DescriptionLabel = New DevExpress.XtraEditors.LabelControl()
        Me.LicenseKeyEdit = New DevExpress.XtraEditors.TextEdit()
        Me.ActivateButton = New DevExpress.XtraEditors.SimpleButton()
        Me.NoticeLabel = New DevExpress.XtraEditors.LabelControl()
        Me.HintLabel = New DevExpress.XtraEditors.LabelControl()
        Me.RootGroup = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.DescriptionItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.HintItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.NoticeItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LicenseKeyItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ActivateItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ExitItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.TopSpacerItem = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.BottomSpacerItem = New DevExpress.XtraLayout.EmptySpaceItem()
        CType(Me.LayoutControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl.SuspendLayout()
        CType(Me.LicenseKeyEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RootGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DescriptionItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.HintItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NoticeItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LicenseKeyItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ActivateItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ExitItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TopSpacerItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BottomSpacerItem, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LayoutControl
        '
        Me.LayoutControl.Controls.Add(Me.ExitButton)
        Me.LayoutControl.Controls.Add(Me.DescriptionLabel)
        Me.LayoutControl.Controls.Add(Me.LicenseKeyEdit)
        Me.LayoutControl.Controls.Add(Me.ActivateButton)
        Me.LayoutControl.Controls.Add(Me.NoticeLabel)
        Me.LayoutControl.Controls.Add(Me.HintLabel)
        Me.LayoutControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl.Name = "LayoutControl1"
        Me.LayoutControl.Root = Me.RootGroup
        Me.LayoutControl.Size = New System.Drawing.Size(572, 351)
        Me.LayoutControl.TabIndex = 7
        Me.LayoutControl.Text = "LayoutControl1"
        '
        'ExitButton
        '
        Me.ExitButton.ImageOptions.Image = KeyResources.GetArchive_32x321()
        Me.ExitButton.Location = New System.Drawing.Point(12, 303)
        Me.ExitButton.Name = "OK_Button"
        Me.ExitButton.Size = New System.Drawing.Size(271, 36)
        Me.ExitButton.StyleController = Me.LayoutControl
        Me.ExitButton.TabIndex = 1
        Me.ExitButton.Text = "Button1"
        '
        'DescriptionLabel
        '
        Me.DescriptionLabel.Appearance.Font = New System.Drawing.Font("Candara", 12.0!)
        Me.DescriptionLabel.Appearance.Options.UseFont = True
        Me.DescriptionLabel.Appearance.Options.UseTextOptions = True
        Me.DescriptionLabel.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.DescriptionLabel.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.DescriptionLabel.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.DescriptionLabel.LineVisible = True
        Me.DescriptionLabel.Location = New System.Drawing.Point(12, 12)
        Me.DescriptionLabel.Name = "LabelControl2"
        Me.DescriptionLabel.Size = New System.Drawing.Size(548, 57)
        Me.DescriptionLabel.StyleController = Me.LayoutControl
        Me.DescriptionLabel.TabIndex = 4
        Me.DescriptionLabel.Text = "LabelControl2"
        '
        'LicenseKeyEdit
        '
        Me.LicenseKeyEdit.Location = New System.Drawing.Point(12, 173)
        Me.LicenseKeyEdit.Name = "TB_SerialNumber"
        Me.LicenseKeyEdit.Properties.Appearance.Font = New System.Drawing.Font("Candara", 12.0!)
        Me.LicenseKeyEdit.Properties.Appearance.Options.UseFont = True
        Me.LicenseKeyEdit.Size = New System.Drawing.Size(548, 26)
        Me.LicenseKeyEdit.StyleController = Me.LayoutControl
        Me.LicenseKeyEdit.TabIndex = 3
        '
        'ActivateButton
        '
        Me.ActivateButton.ImageOptions.Image = KeyResources.GetImageMsBuild()
        Me.ActivateButton.Location = New System.Drawing.Point(287, 303)
        Me.ActivateButton.Name = "Contulta_Button"
        Me.ActivateButton.Size = New System.Drawing.Size(273, 36)
        Me.ActivateButton.StyleController = Me.LayoutControl
        Me.ActivateButton.TabIndex = 0
        Me.ActivateButton.Text = "Button1"
        '
        'NoticeLabel
        '
        Me.NoticeLabel.Appearance.Font = New System.Drawing.Font("Candara", 12.0!)
        Me.NoticeLabel.Appearance.Options.UseFont = True
        Me.NoticeLabel.Appearance.Options.UseTextOptions = True
        Me.NoticeLabel.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.NoticeLabel.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.NoticeLabel.LineVisible = True
        Me.NoticeLabel.Location = New System.Drawing.Point(12, 150)
        Me.NoticeLabel.Name = "LBLLicensedTo"
        Me.NoticeLabel.Size = New System.Drawing.Size(548, 19)
        Me.NoticeLabel.StyleController = Me.LayoutControl
        Me.NoticeLabel.TabIndex = 6
        Me.NoticeLabel.Text = "LabelControl3"
        '
        'HintLabel
        '
        Me.HintLabel.Appearance.Font = New System.Drawing.Font("Candara", 12.0!)
        Me.HintLabel.Appearance.Options.UseFont = True
        Me.HintLabel.Appearance.Options.UseTextOptions = True
        Me.HintLabel.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.HintLabel.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.HintLabel.Location = New System.Drawing.Point(12, 73)
        Me.HintLabel.Name = "lblCodcst"
        Me.HintLabel.Size = New System.Drawing.Size(548, 38)
        Me.HintLabel.StyleController = Me.LayoutControl
        Me.HintLabel.TabIndex = 5
        Me.HintLabel.Text = "LabelControl3"
        '
        'RootGroup
        '
        Me.RootGroup.CustomizationFormText = "Root"
        Me.RootGroup.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.RootGroup.GroupBordersVisible = False
        Me.RootGroup.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.DescriptionItem, Me.HintItem, Me.NoticeItem, Me.LicenseKeyItem, Me.ActivateItem, Me.ExitItem, Me.TopSpacerItem, Me.BottomSpacerItem})
        Me.RootGroup.Name = "Root"
        Me.RootGroup.Size = New System.Drawing.Size(572, 351)
        Me.RootGroup.TextVisible = False
        '
        'DescriptionItem
        '
        Me.DescriptionItem.Control = Me.DescriptionLabel
        Me.DescriptionItem.CustomizationFormText = "LayoutControlItem1"
        Me.DescriptionItem.Location = New System.Drawing.Point(0, 0)
        Me.DescriptionItem.Name = "LayoutControlItem1"
        Me.DescriptionItem.Size = New System.Drawing.Size(552, 61)
        Me.DescriptionItem.TextSize = New System.Drawing.Size(0, 0)
        Me.DescriptionItem.TextVisible = False
        '
        'HintItem
        '
        Me.HintItem.Control = Me.HintLabel
        Me.HintItem.CustomizationFormText = "LayoutControlItem2"
        Me.HintItem.Location = New System.Drawing.Point(0, 61)
        Me.HintItem.Name = "LayoutControlItem2"
        Me.HintItem.Size = New System.Drawing.Size(552, 42)
        Me.HintItem.TextSize = New System.Drawing.Size(0, 0)
        Me.HintItem.TextVisible = False
        '
        'NoticeItem
        '
        Me.NoticeItem.Control = Me.NoticeLabel
        Me.NoticeItem.CustomizationFormText = "LayoutControlItem3"
        Me.NoticeItem.Location = New System.Drawing.Point(0, 138)
        Me.NoticeItem.Name = "LayoutControlItem3"
        Me.NoticeItem.Size = New System.Drawing.Size(552, 23)
        Me.NoticeItem.TextSize = New System.Drawing.Size(0, 0)
        Me.NoticeItem.TextVisible = False
        '
        'LicenseKeyItem
        '
        Me.LicenseKeyItem.Control = Me.LicenseKeyEdit
        Me.LicenseKeyItem.CustomizationFormText = "Nome del server"
        Me.LicenseKeyItem.Location = New System.Drawing.Point(0, 161)
        Me.LicenseKeyItem.Name = "LayoutControlItem4"
        Me.LicenseKeyItem.Size = New System.Drawing.Size(552, 30)
        Me.LicenseKeyItem.Text = "Nome del server"
        Me.LicenseKeyItem.TextSize = New System.Drawing.Size(0, 0)
        Me.LicenseKeyItem.TextVisible = False
        '
        'ActivateItem
        '
        Me.ActivateItem.Control = Me.ActivateButton
        Me.ActivateItem.CustomizationFormText = "LayoutControlItem5"
        Me.ActivateItem.Location = New System.Drawing.Point(275, 291)
        Me.ActivateItem.Name = "LayoutControlItem5"
        Me.ActivateItem.Size = New System.Drawing.Size(277, 40)
        Me.ActivateItem.TextSize = New System.Drawing.Size(0, 0)
        Me.ActivateItem.TextVisible = False
        '
        'ExitItem
        '
        Me.ExitItem.Control = Me.ExitButton
        Me.ExitItem.CustomizationFormText = "LayoutControlItem6"
        Me.ExitItem.Location = New System.Drawing.Point(0, 291)
        Me.ExitItem.Name = "LayoutControlItem6"
        Me.ExitItem.Size = New System.Drawing.Size(275, 40)
        Me.ExitItem.TextSize = New System.Drawing.Size(0, 0)
        Me.ExitItem.TextVisible = False
        '
        'TopSpacerItem
        '
        Me.TopSpacerItem.AllowHotTrack = False
        Me.TopSpacerItem.CustomizationFormText = "EmptySpaceItem1"
        Me.TopSpacerItem.Location = New System.Drawing.Point(0, 103)
        Me.TopSpacerItem.MinSize = New System.Drawing.Size(104, 24)
        Me.TopSpacerItem.Name = "EmptySpaceItem1"
        Me.TopSpacerItem.Size = New System.Drawing.Size(552, 35)
        Me.TopSpacerItem.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.TopSpacerItem.TextSize = New System.Drawing.Size(0, 0)
        '
        'BottomSpacerItem
        '
        Me.BottomSpacerItem.AllowHotTrack = False
        Me.BottomSpacerItem.CustomizationFormText = "EmptySpaceItem2"
        Me.BottomSpacerItem.Location = New System.Drawing.Point(0, 191)
        Me.BottomSpacerItem.Name = "EmptySpaceItem2"
        Me.BottomSpacerItem.Size = New System.Drawing.Size(552, 100)
        Me.BottomSpacerItem.TextSize = New System.Drawing.Size(0, 0)
        '
        'frmAttivaLicenza
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(572, 351)
        Me.Controls.Add(Me.LayoutControl)
        Me.IconOptions.Icon = CType(resources.GetObject("frmAttivaLicenza.IconOptions.Icon"), System.Drawing.Icon)
        Me.Name = "frmAttivaLicenza"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Attivazione della licenza"
        CType(Me.LayoutControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl.ResumeLayout(False)
        CType(Me.LicenseKeyEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RootGroup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DescriptionItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.HintItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NoticeItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LicenseKeyItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ActivateItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ExitItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TopSpacerItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BottomSpacerItem, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ActivateButton As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents ExitButton As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LicenseKeyEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents DescriptionLabel As DevExpress.XtraEditors.LabelControl
    Friend WithEvents NoticeLabel As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LayoutControl As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents RootGroup As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents DescriptionItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents HintItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents NoticeItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LicenseKeyItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ActivateItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ExitItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents TopSpacerItem As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents BottomSpacerItem As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents HintLabel As DevExpress.XtraEditors.LabelControl
End Class
