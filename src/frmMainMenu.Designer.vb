Partial Class frmMainMenu
    Inherits DevExpress.XtraEditors.XtraForm

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMainMenu))
        Me.Session = New DevExpress.Xpo.Session(Me.components)
        Me.LayoutControl = New DevExpress.XtraLayout.LayoutControl()
        Me.GenerateDataButton = New DevExpress.XtraEditors.SimpleButton()
        Me.RootGroup = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.HeaderLabel = New DevExpress.XtraLayout.SimpleLabelItem()
        Me.BottomSpaceItem = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.GenerateDataButtonItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.FileGroup = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.ConnectionGroup = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.CheckButton = New DevExpress.XtraEditors.SimpleButton()
        Me.CheckButtonItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.CheckGroup = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.FilePathEdit = New DevExpress.XtraEditors.ButtonEdit()
        Me.DatabaseEdit = New DevExpress.XtraEditors.TextEdit()
        Me.ServerEdit = New DevExpress.XtraEditors.TextEdit()
        Me.ExitButton = New DevExpress.XtraEditors.SimpleButton()
        Me.ImportButton = New DevExpress.XtraEditors.SimpleButton()
        Me.ExitButtonItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ImportButtonItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.FilePathItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.ServerEditItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.DatabaseEditItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.UserNameEdit = New DevExpress.XtraEditors.TextEdit()
        Me.PasswordEdit = New DevExpress.XtraEditors.TextEdit()
        Me.AuthModeCombo = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.AuthModeItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.UserNameItem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.PasswordItem = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.Session, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl.SuspendLayout()
        CType(Me.RootGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.HeaderLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BottomSpaceItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GenerateDataButtonItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FileGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ConnectionGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckButtonItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FilePathEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DatabaseEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ServerEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ExitButtonItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImportButtonItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FilePathItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ServerEditItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DatabaseEditItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UserNameEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PasswordEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AuthModeCombo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AuthModeItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UserNameItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PasswordItem, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LayoutControl
        '
        Me.LayoutControl.Controls.Add(Me.CheckButton)
        Me.LayoutControl.Controls.Add(Me.FilePathEdit)
        Me.LayoutControl.Controls.Add(Me.GenerateDataButton)
        Me.LayoutControl.Controls.Add(Me.DatabaseEdit)
        Me.LayoutControl.Controls.Add(Me.ServerEdit)
        Me.LayoutControl.Controls.Add(Me.ExitButton)
        Me.LayoutControl.Controls.Add(Me.ImportButton)
        Me.LayoutControl.Controls.Add(Me.AuthModeCombo)
        Me.LayoutControl.Controls.Add(Me.UserNameEdit)
        Me.LayoutControl.Controls.Add(Me.PasswordEdit)
        Me.LayoutControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl.Name = "LayoutControl"
        Me.LayoutControl.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(971, 144, 650, 400)
        Me.LayoutControl.Root = Me.RootGroup
        Me.LayoutControl.Size = New System.Drawing.Size(632, 405)
        Me.LayoutControl.TabIndex = 0
        Me.LayoutControl.Text = "LayoutControl"
        '
        'GenerateDataButton
        '
        Me.GenerateDataButton.Location = New System.Drawing.Point(24, 298)
        Me.GenerateDataButton.Name = "GenerateDataButton"
        Me.GenerateDataButton.Size = New System.Drawing.Size(122, 22)
        Me.GenerateDataButton.StyleController = Me.LayoutControl
        Me.GenerateDataButton.TabIndex = 10
        Me.GenerateDataButton.Text = "GenerateDataButton"
        '
        'RootGroup
        '
        Me.RootGroup.CustomizationFormText = "RootGroup"
        Me.RootGroup.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.RootGroup.GroupBordersVisible = False
        Me.RootGroup.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.HeaderLabel, Me.ExitButtonItem, Me.BottomSpaceItem, Me.ImportButtonItem, Me.FileGroup, Me.ConnectionGroup, Me.CheckGroup})
        Me.RootGroup.Name = "RootGroup"
        Me.RootGroup.Size = New System.Drawing.Size(632, 405)
        Me.RootGroup.TextVisible = False
        '
        'HeaderLabel
        '
        Me.HeaderLabel.AllowHotTrack = False
        Me.HeaderLabel.AppearanceItemCaption.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.HeaderLabel.AppearanceItemCaption.BackColor2 = System.Drawing.Color.Gray
        Me.HeaderLabel.AppearanceItemCaption.FontSizeDelta = 4
        Me.HeaderLabel.AppearanceItemCaption.FontStyleDelta = System.Drawing.FontStyle.Bold
        Me.HeaderLabel.AppearanceItemCaption.ForeColor = System.Drawing.Color.White
        Me.HeaderLabel.AppearanceItemCaption.Options.UseBackColor = True
        Me.HeaderLabel.AppearanceItemCaption.Options.UseFont = True
        Me.HeaderLabel.AppearanceItemCaption.Options.UseForeColor = True
        Me.HeaderLabel.CustomizationFormText = ""
        Me.HeaderLabel.ImageOptions.AllowGlyphSkinning = DevExpress.Utils.DefaultBoolean.[False]
        Me.HeaderLabel.Location = New System.Drawing.Point(0, 0)
        Me.HeaderLabel.MaxSize = New System.Drawing.Size(0, 30)
        Me.HeaderLabel.MinSize = New System.Drawing.Size(143, 25)
        Me.HeaderLabel.Name = "HeaderLabel"
        Me.HeaderLabel.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.HeaderLabel.Size = New System.Drawing.Size(612, 25)
        Me.HeaderLabel.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.HeaderLabel.Text = ""
        Me.HeaderLabel.TextSize = New System.Drawing.Size(76, 19)
        '
        'BottomSpaceItem
        '
        Me.BottomSpaceItem.AllowHotTrack = False
        Me.BottomSpaceItem.CustomizationFormText = "BottomSpaceItem"
        Me.BottomSpaceItem.Location = New System.Drawing.Point(0, 324)
        Me.BottomSpaceItem.Name = "BottomSpaceItem"
        Me.BottomSpaceItem.Size = New System.Drawing.Size(612, 21)
        Me.BottomSpaceItem.TextSize = New System.Drawing.Size(0, 0)
        '
        'GenerateDataButtonItem
        '
        Me.GenerateDataButtonItem.Control = Me.GenerateDataButton
        Me.GenerateDataButtonItem.CustomizationFormText = "FilePathItem"
        Me.GenerateDataButtonItem.Location = New System.Drawing.Point(0, 0)
        Me.GenerateDataButtonItem.Name = "GenerateDataButtonItem"
        Me.GenerateDataButtonItem.Size = New System.Drawing.Size(126, 26)
        Me.GenerateDataButtonItem.TextSize = New System.Drawing.Size(0, 0)
        Me.GenerateDataButtonItem.TextVisible = False
        '
        'FileGroup
        '
        Me.FileGroup.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.FilePathItem})
        Me.FileGroup.Location = New System.Drawing.Point(0, 25)
        Me.FileGroup.Name = "FileGroup"
        Me.FileGroup.Size = New System.Drawing.Size(612, 87)
        Me.FileGroup.Text = ""
        '
        'ConnectionGroup
        '
        Me.ConnectionGroup.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.ServerEditItem, Me.DatabaseEditItem, Me.AuthModeItem, Me.UserNameItem, Me.PasswordItem})
        Me.ConnectionGroup.Location = New System.Drawing.Point(0, 112)
        Me.ConnectionGroup.Name = "ConnectionGroup"
        Me.ConnectionGroup.Size = New System.Drawing.Size(612, 141)
        Me.ConnectionGroup.Text = ""
        '
        'CheckButton
        '
        Me.CheckButton.Location = New System.Drawing.Point(150, 298)
        Me.CheckButton.Name = "CheckButton"
        Me.CheckButton.Size = New System.Drawing.Size(458, 22)
        Me.CheckButton.StyleController = Me.LayoutControl
        Me.CheckButton.TabIndex = 12
        Me.CheckButton.Text = ""
        '
        'CheckButtonItem
        '
        Me.CheckButtonItem.Control = Me.CheckButton
        Me.CheckButtonItem.Location = New System.Drawing.Point(126, 0)
        Me.CheckButtonItem.Name = "CheckButtonItem"
        Me.CheckButtonItem.Size = New System.Drawing.Size(462, 26)
        Me.CheckButtonItem.TextSize = New System.Drawing.Size(0, 0)
        Me.CheckButtonItem.TextVisible = False
        '
        'CheckGroup
        '
        Me.CheckGroup.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.CheckButtonItem, Me.GenerateDataButtonItem})
        Me.CheckGroup.Location = New System.Drawing.Point(0, 253)
        Me.CheckGroup.Name = "CheckGroup"
        Me.CheckGroup.Size = New System.Drawing.Size(612, 71)
        Me.CheckGroup.Text = ""
        '
        'FilePathEdit
        '
        Me.FilePathEdit.Location = New System.Drawing.Point(24, 88)
        Me.FilePathEdit.Name = "FilePathEdit"
        Me.FilePathEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.FilePathEdit.Size = New System.Drawing.Size(584, 20)
        Me.FilePathEdit.StyleController = Me.LayoutControl
        Me.FilePathEdit.TabIndex = 11
        '
        'DatabaseEdit
        '
        Me.DatabaseEdit.EditValue = ""
        Me.DatabaseEdit.Location = New System.Drawing.Point(112, 181)
        Me.DatabaseEdit.Name = "DatabaseEdit"
        Me.DatabaseEdit.Size = New System.Drawing.Size(496, 20)
        Me.DatabaseEdit.StyleController = Me.LayoutControl
        Me.DatabaseEdit.TabIndex = 9
        '
        'ServerEdit
        '
        Me.ServerEdit.EditValue = ""
        Me.ServerEdit.Location = New System.Drawing.Point(112, 157)
        Me.ServerEdit.Name = "ServerEdit"
        Me.ServerEdit.Size = New System.Drawing.Size(496, 20)
        Me.ServerEdit.StyleController = Me.LayoutControl
        Me.ServerEdit.TabIndex = 8
        '
        'ExitButton
        '
        Me.ExitButton.ImageOptions.Image = KeyResources.GetArchive_32x321()
        Me.ExitButton.Location = New System.Drawing.Point(12, 357)
        Me.ExitButton.Name = "ExitButton"
        Me.ExitButton.Size = New System.Drawing.Size(301, 36)
        Me.ExitButton.StyleController = Me.LayoutControl
        Me.ExitButton.TabIndex = 7
        Me.ExitButton.Text = ""
        '
        'ImportButton
        '
        Me.ImportButton.ImageOptions.Image = CType(resources.GetObject("ImportButton.ImageOptions.Image"), System.Drawing.Image)
        Me.ImportButton.Location = New System.Drawing.Point(317, 357)
        Me.ImportButton.Name = "ImportButton"
        Me.ImportButton.Size = New System.Drawing.Size(303, 36)
        Me.ImportButton.StyleController = Me.LayoutControl
        Me.ImportButton.TabIndex = 4
        Me.ImportButton.Text = ""
        '
        'ExitButtonItem
        '
        Me.ExitButtonItem.Control = Me.ExitButton
        Me.ExitButtonItem.CustomizationFormText = "ExitButtonItem"
        Me.ExitButtonItem.Location = New System.Drawing.Point(0, 345)
        Me.ExitButtonItem.Name = "ExitButtonItem"
        Me.ExitButtonItem.Size = New System.Drawing.Size(305, 40)
        Me.ExitButtonItem.TextSize = New System.Drawing.Size(0, 0)
        Me.ExitButtonItem.TextVisible = False
        '
        'ImportButtonItem
        '
        Me.ImportButtonItem.Control = Me.ImportButton
        Me.ImportButtonItem.CustomizationFormText = "ImportButtonItem"
        Me.ImportButtonItem.Location = New System.Drawing.Point(305, 345)
        Me.ImportButtonItem.Name = "ImportButtonItem"
        Me.ImportButtonItem.Size = New System.Drawing.Size(307, 40)
        Me.ImportButtonItem.TextSize = New System.Drawing.Size(0, 0)
        Me.ImportButtonItem.TextVisible = False
        '
        'FilePathItem
        '
        Me.FilePathItem.Control = Me.FilePathEdit
        Me.FilePathItem.Location = New System.Drawing.Point(0, 0)
        Me.FilePathItem.Name = "FilePathItem"
        Me.FilePathItem.Size = New System.Drawing.Size(588, 42)
        Me.FilePathItem.Text = ""
        Me.FilePathItem.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.AutoSize
        Me.FilePathItem.TextLocation = DevExpress.Utils.Locations.Top
        Me.FilePathItem.TextSize = New System.Drawing.Size(161, 13)
        Me.FilePathItem.TextToControlDistance = 5
        '
        'ServerEditItem
        '
        Me.ServerEditItem.Control = Me.ServerEdit
        Me.ServerEditItem.CustomizationFormText = ""
        Me.ServerEditItem.Location = New System.Drawing.Point(0, 0)
        Me.ServerEditItem.Name = "ServerEditItem"
        Me.ServerEditItem.Size = New System.Drawing.Size(588, 24)
        Me.ServerEditItem.Text = ""
        Me.ServerEditItem.TextSize = New System.Drawing.Size(76, 13)
        '
        'DatabaseEditItem
        '
        Me.DatabaseEditItem.Control = Me.DatabaseEdit
        Me.DatabaseEditItem.CustomizationFormText = ""
        Me.DatabaseEditItem.Location = New System.Drawing.Point(0, 24)
        Me.DatabaseEditItem.Name = "DatabaseEditItem"
        Me.DatabaseEditItem.Size = New System.Drawing.Size(588, 24)
        Me.DatabaseEditItem.Text = ""
        Me.DatabaseEditItem.TextSize = New System.Drawing.Size(76, 13)
        '
        'UserNameEdit
        '
        Me.UserNameEdit.Location = New System.Drawing.Point(112, 229)
        Me.UserNameEdit.Name = "UserNameEdit"
        Me.UserNameEdit.Size = New System.Drawing.Size(201, 20)
        Me.UserNameEdit.StyleController = Me.LayoutControl
        Me.UserNameEdit.TabIndex = 78
        '
        'PasswordEdit
        '
        Me.PasswordEdit.Location = New System.Drawing.Point(405, 229)
        Me.PasswordEdit.Name = "PasswordEdit"
        Me.PasswordEdit.Properties.UseSystemPasswordChar = True
        Me.PasswordEdit.Size = New System.Drawing.Size(203, 20)
        Me.PasswordEdit.StyleController = Me.LayoutControl
        Me.PasswordEdit.TabIndex = 79
        '
        'AuthModeCombo
        '
        Me.AuthModeCombo.Location = New System.Drawing.Point(112, 205)
        Me.AuthModeCombo.Name = "AuthModeCombo"
        Me.AuthModeCombo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.AuthModeCombo.Properties.Items.AddRange(New Object() {"", ""})
        Me.AuthModeCombo.Size = New System.Drawing.Size(496, 20)
        Me.AuthModeCombo.StyleController = Me.LayoutControl
        Me.AuthModeCombo.TabIndex = 6
        '
        'AuthModeItem
        '
        Me.AuthModeItem.Control = Me.AuthModeCombo
        Me.AuthModeItem.ControlAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.AuthModeItem.CustomizationFormText = ""
        Me.AuthModeItem.Location = New System.Drawing.Point(0, 48)
        Me.AuthModeItem.Name = "AuthModeItem"
        Me.AuthModeItem.Size = New System.Drawing.Size(588, 24)
        Me.AuthModeItem.Text = ""
        Me.AuthModeItem.TextSize = New System.Drawing.Size(76, 13)
        '
        'UserNameItem
        '
        Me.UserNameItem.Control = Me.UserNameEdit
        Me.UserNameItem.ControlAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.UserNameItem.CustomizationFormText = ""
        Me.UserNameItem.Location = New System.Drawing.Point(0, 72)
        Me.UserNameItem.Name = "UserNameItem"
        Me.UserNameItem.Size = New System.Drawing.Size(293, 24)
        Me.UserNameItem.Text = ""
        Me.UserNameItem.TextSize = New System.Drawing.Size(76, 13)
        '
        'PasswordItem
        '
        Me.PasswordItem.Control = Me.PasswordEdit
        Me.PasswordItem.ControlAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.PasswordItem.CustomizationFormText = ""
        Me.PasswordItem.Location = New System.Drawing.Point(293, 72)
        Me.PasswordItem.Name = "PasswordItem"
        Me.PasswordItem.Size = New System.Drawing.Size(295, 24)
        Me.PasswordItem.Text = ""
        Me.PasswordItem.TextSize = New System.Drawing.Size(76, 13)
        '
        'frmMainMenu
        '
        Me.ClientSize = New System.Drawing.Size(632, 405)
        Me.Controls.Add(Me.LayoutControl)
        Me.IconOptions.Icon = CType(resources.GetObject("$this.IconOptions.Icon"), System.Drawing.Icon)
        Me.IconOptions.Image = KeyResources.GetImageCreateTableXml()
        Me.Name = "frmMainMenu"
        Me.Text = ""
        CType(Me.Session, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl.ResumeLayout(False)
        CType(Me.RootGroup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.HeaderLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BottomSpaceItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GenerateDataButtonItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FileGroup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ConnectionGroup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckButtonItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckGroup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FilePathEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DatabaseEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ServerEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ExitButtonItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImportButtonItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FilePathItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ServerEditItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DatabaseEditItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UserNameEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PasswordEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AuthModeCombo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AuthModeItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UserNameItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PasswordItem, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Session As DevExpress.Xpo.Session
    Friend WithEvents LayoutControl As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents ImportButton As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents RootGroup As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents HeaderLabel As DevExpress.XtraLayout.SimpleLabelItem
    Friend WithEvents ImportButtonItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ExitButton As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents ExitButtonItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents BottomSpaceItem As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents DatabaseEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents ServerEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents ServerEditItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents DatabaseEditItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents GenerateDataButton As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents GenerateDataButtonItem As DevExpress.XtraLayout.LayoutControlItem
    Private WithEvents SplashScreenManager1 As DevExpress.XtraSplashScreen.SplashScreenManager
    Friend WithEvents FilePathEdit As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents FileGroup As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents FilePathItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ConnectionGroup As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents CheckButton As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents CheckGroup As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents CheckButtonItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents AuthModeCombo As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents UserNameEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents PasswordEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents AuthModeItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents UserNameItem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents PasswordItem As DevExpress.XtraLayout.LayoutControlItem
End Class
