<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Main
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main))
        Me.pnlMain = New System.Windows.Forms.TableLayoutPanel()
        Me.stsBar = New System.Windows.Forms.StatusStrip()
        Me.stsBarStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.stsBarIcons = New System.Windows.Forms.ToolStripStatusLabel()
        Me.stsBarProgress = New System.Windows.Forms.ToolStripProgressBar()
        Me.lstApps = New AutoRunMenu.ListViewFlickerFree()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.mnuContext = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuContextRun = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuContextRunAsAdmin = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMainRunNoParms = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMainRunAsAdminNoParms = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMainOpenWith = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMainOpenWithAsAdmin = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuContextBrowseHere = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuContextCommandHere = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuContextCommandHereAdmin = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuContextBrowseDrive = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuContextCopyPath = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuContextCopyFullPath = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuContextCopyFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuContextAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuContextEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuContextRemove = New System.Windows.Forms.ToolStripMenuItem()
        Me.imlIconsLarge = New System.Windows.Forms.ImageList(Me.components)
        Me.imlIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.bgwLoadIcons = New System.ComponentModel.BackgroundWorker()
        Me.mnuMain = New System.Windows.Forms.MenuStrip()
        Me.mnuMainFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMainFileAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMainFileEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMainFileRemove = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuMainBrowseDrive = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMainRun = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMainRunNormal = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMainRunAsAdmin = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMainRunNoParm = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMainRunNoParmAdmin = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMainRunOpenWith = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMainRunOpenWithAdmin = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMainTools = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMainView = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMainBG = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMainFont = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuMainViewType = New System.Windows.Forms.ToolStripComboBox()
        Me.mnuMainSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMainOnRun = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuMainRebuildIcons = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.fntListApps = New System.Windows.Forms.FontDialog()
        Me.mnuMainToolsBrowseHere = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMainToolsPromptHere = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMainToolsPromptHereAsAdmin = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMainToolsBrowseDrive = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMainToolsCopyPath = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMainToolsCopyPathAndParms = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMainToolsCopyFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.pnlMain.SuspendLayout()
        Me.stsBar.SuspendLayout()
        Me.mnuContext.SuspendLayout()
        Me.mnuMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlMain
        '
        Me.pnlMain.ColumnCount = 1
        Me.pnlMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.pnlMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.pnlMain.Controls.Add(Me.stsBar, 0, 1)
        Me.pnlMain.Controls.Add(Me.lstApps, 0, 0)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Location = New System.Drawing.Point(0, 24)
        Me.pnlMain.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.RowCount = 2
        Me.pnlMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.pnlMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.pnlMain.Size = New System.Drawing.Size(529, 476)
        Me.pnlMain.TabIndex = 0
        '
        'stsBar
        '
        Me.stsBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.stsBarStatus, Me.stsBarIcons, Me.stsBarProgress})
        Me.stsBar.Location = New System.Drawing.Point(0, 456)
        Me.stsBar.Name = "stsBar"
        Me.stsBar.Size = New System.Drawing.Size(529, 20)
        Me.stsBar.TabIndex = 1
        Me.stsBar.Text = "StatusStrip1"
        '
        'stsBarStatus
        '
        Me.stsBarStatus.Name = "stsBarStatus"
        Me.stsBarStatus.Size = New System.Drawing.Size(514, 15)
        Me.stsBarStatus.Spring = True
        Me.stsBarStatus.Text = "AutoRunMenu"
        Me.stsBarStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'stsBarIcons
        '
        Me.stsBarIcons.Name = "stsBarIcons"
        Me.stsBarIcons.Size = New System.Drawing.Size(0, 15)
        '
        'stsBarProgress
        '
        Me.stsBarProgress.Name = "stsBarProgress"
        Me.stsBarProgress.Size = New System.Drawing.Size(100, 14)
        Me.stsBarProgress.Visible = False
        '
        'lstApps
        '
        Me.lstApps.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader3})
        Me.lstApps.ContextMenuStrip = Me.mnuContext
        Me.lstApps.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstApps.FullRowSelect = True
        Me.lstApps.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lstApps.LargeImageList = Me.imlIconsLarge
        Me.lstApps.Location = New System.Drawing.Point(0, 0)
        Me.lstApps.Margin = New System.Windows.Forms.Padding(0)
        Me.lstApps.MultiSelect = False
        Me.lstApps.Name = "lstApps"
        Me.lstApps.Size = New System.Drawing.Size(529, 456)
        Me.lstApps.SmallImageList = Me.imlIcons
        Me.lstApps.TabIndex = 0
        Me.lstApps.UseCompatibleStateImageBehavior = False
        Me.lstApps.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Name"
        Me.ColumnHeader1.Width = 200
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Command-line parameters"
        Me.ColumnHeader3.Width = 300
        '
        'mnuContext
        '
        Me.mnuContext.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuContextRun, Me.mnuContextRunAsAdmin, Me.mnuMainRunNoParms, Me.mnuMainRunAsAdminNoParms, Me.mnuMainOpenWith, Me.mnuMainOpenWithAsAdmin, Me.ToolStripSeparator1, Me.mnuContextBrowseHere, Me.mnuContextBrowseDrive, Me.ToolStripSeparator9, Me.mnuContextCommandHere, Me.mnuContextCommandHereAdmin, Me.ToolStripSeparator3, Me.mnuContextCopyPath, Me.mnuContextCopyFullPath, Me.mnuContextCopyFile, Me.ToolStripSeparator2, Me.mnuContextAdd, Me.mnuContextEdit, Me.mnuContextRemove})
        Me.mnuContext.Name = "mnuContext"
        Me.mnuContext.Size = New System.Drawing.Size(253, 380)
        '
        'mnuContextRun
        '
        Me.mnuContextRun.Image = Global.AutoRunMenu.My.Resources.Resources.application_go
        Me.mnuContextRun.Name = "mnuContextRun"
        Me.mnuContextRun.Size = New System.Drawing.Size(252, 22)
        Me.mnuContextRun.Text = "Run"
        '
        'mnuContextRunAsAdmin
        '
        Me.mnuContextRunAsAdmin.Image = Global.AutoRunMenu.My.Resources.Resources.application_get
        Me.mnuContextRunAsAdmin.Name = "mnuContextRunAsAdmin"
        Me.mnuContextRunAsAdmin.Size = New System.Drawing.Size(252, 22)
        Me.mnuContextRunAsAdmin.Text = "Run as admin"
        '
        'mnuMainRunNoParms
        '
        Me.mnuMainRunNoParms.Image = Global.AutoRunMenu.My.Resources.Resources.application_go
        Me.mnuMainRunNoParms.Name = "mnuMainRunNoParms"
        Me.mnuMainRunNoParms.Size = New System.Drawing.Size(252, 22)
        Me.mnuMainRunNoParms.Text = "Run without parameters"
        '
        'mnuMainRunAsAdminNoParms
        '
        Me.mnuMainRunAsAdminNoParms.Image = Global.AutoRunMenu.My.Resources.Resources.application_get
        Me.mnuMainRunAsAdminNoParms.Name = "mnuMainRunAsAdminNoParms"
        Me.mnuMainRunAsAdminNoParms.Size = New System.Drawing.Size(252, 22)
        Me.mnuMainRunAsAdminNoParms.Text = "Run as admin without parameters"
        '
        'mnuMainOpenWith
        '
        Me.mnuMainOpenWith.Name = "mnuMainOpenWith"
        Me.mnuMainOpenWith.Size = New System.Drawing.Size(252, 22)
        Me.mnuMainOpenWith.Text = "Open with..."
        '
        'mnuMainOpenWithAsAdmin
        '
        Me.mnuMainOpenWithAsAdmin.Name = "mnuMainOpenWithAsAdmin"
        Me.mnuMainOpenWithAsAdmin.Size = New System.Drawing.Size(252, 22)
        Me.mnuMainOpenWithAsAdmin.Text = "Open with as admin..."
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(249, 6)
        '
        'mnuContextBrowseHere
        '
        Me.mnuContextBrowseHere.Image = Global.AutoRunMenu.My.Resources.Resources.folder
        Me.mnuContextBrowseHere.Name = "mnuContextBrowseHere"
        Me.mnuContextBrowseHere.Size = New System.Drawing.Size(252, 22)
        Me.mnuContextBrowseHere.Text = "Browse here"
        '
        'mnuContextCommandHere
        '
        Me.mnuContextCommandHere.Image = Global.AutoRunMenu.My.Resources.Resources.application_osx_terminal
        Me.mnuContextCommandHere.Name = "mnuContextCommandHere"
        Me.mnuContextCommandHere.Size = New System.Drawing.Size(252, 22)
        Me.mnuContextCommandHere.Text = "Command prompt here"
        '
        'mnuContextCommandHereAdmin
        '
        Me.mnuContextCommandHereAdmin.Image = Global.AutoRunMenu.My.Resources.Resources.application_osx_terminal
        Me.mnuContextCommandHereAdmin.Name = "mnuContextCommandHereAdmin"
        Me.mnuContextCommandHereAdmin.Size = New System.Drawing.Size(252, 22)
        Me.mnuContextCommandHereAdmin.Text = "Command prompt here as admin"
        '
        'mnuContextBrowseDrive
        '
        Me.mnuContextBrowseDrive.Image = Global.AutoRunMenu.My.Resources.Resources.folder
        Me.mnuContextBrowseDrive.Name = "mnuContextBrowseDrive"
        Me.mnuContextBrowseDrive.Size = New System.Drawing.Size(252, 22)
        Me.mnuContextBrowseDrive.Text = "Browse drive"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(249, 6)
        '
        'mnuContextCopyPath
        '
        Me.mnuContextCopyPath.Image = Global.AutoRunMenu.My.Resources.Resources.page_white_copy
        Me.mnuContextCopyPath.Name = "mnuContextCopyPath"
        Me.mnuContextCopyPath.Size = New System.Drawing.Size(252, 22)
        Me.mnuContextCopyPath.Text = "Copy path"
        '
        'mnuContextCopyFullPath
        '
        Me.mnuContextCopyFullPath.Image = Global.AutoRunMenu.My.Resources.Resources.page_white_copy
        Me.mnuContextCopyFullPath.Name = "mnuContextCopyFullPath"
        Me.mnuContextCopyFullPath.Size = New System.Drawing.Size(252, 22)
        Me.mnuContextCopyFullPath.Text = "Copy path +parameters"
        '
        'mnuContextCopyFile
        '
        Me.mnuContextCopyFile.Image = Global.AutoRunMenu.My.Resources.Resources.page_copy
        Me.mnuContextCopyFile.Name = "mnuContextCopyFile"
        Me.mnuContextCopyFile.Size = New System.Drawing.Size(252, 22)
        Me.mnuContextCopyFile.Text = "Copy file"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(249, 6)
        '
        'mnuContextAdd
        '
        Me.mnuContextAdd.Image = Global.AutoRunMenu.My.Resources.Resources.add
        Me.mnuContextAdd.Name = "mnuContextAdd"
        Me.mnuContextAdd.Size = New System.Drawing.Size(252, 22)
        Me.mnuContextAdd.Text = "Add"
        '
        'mnuContextEdit
        '
        Me.mnuContextEdit.Image = Global.AutoRunMenu.My.Resources.Resources.page_white_edit
        Me.mnuContextEdit.Name = "mnuContextEdit"
        Me.mnuContextEdit.Size = New System.Drawing.Size(252, 22)
        Me.mnuContextEdit.Text = "Edit"
        '
        'mnuContextRemove
        '
        Me.mnuContextRemove.Image = Global.AutoRunMenu.My.Resources.Resources.delete
        Me.mnuContextRemove.Name = "mnuContextRemove"
        Me.mnuContextRemove.Size = New System.Drawing.Size(252, 22)
        Me.mnuContextRemove.Text = "Remove"
        '
        'imlIconsLarge
        '
        Me.imlIconsLarge.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.imlIconsLarge.ImageSize = New System.Drawing.Size(32, 32)
        Me.imlIconsLarge.TransparentColor = System.Drawing.Color.Transparent
        '
        'imlIcons
        '
        Me.imlIcons.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.imlIcons.ImageSize = New System.Drawing.Size(16, 16)
        Me.imlIcons.TransparentColor = System.Drawing.Color.Transparent
        '
        'bgwLoadIcons
        '
        Me.bgwLoadIcons.WorkerReportsProgress = True
        Me.bgwLoadIcons.WorkerSupportsCancellation = True
        '
        'mnuMain
        '
        Me.mnuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMainFile, Me.mnuMainRun, Me.mnuMainTools, Me.mnuMainView, Me.mnuMainSettings, Me.AboutToolStripMenuItem})
        Me.mnuMain.Location = New System.Drawing.Point(0, 0)
        Me.mnuMain.Name = "mnuMain"
        Me.mnuMain.Size = New System.Drawing.Size(529, 24)
        Me.mnuMain.TabIndex = 4
        Me.mnuMain.Text = "mnuMain"
        '
        'mnuMainFile
        '
        Me.mnuMainFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMainFileAdd, Me.mnuMainFileEdit, Me.mnuMainFileRemove, Me.ToolStripSeparator6, Me.mnuMainBrowseDrive})
        Me.mnuMainFile.Name = "mnuMainFile"
        Me.mnuMainFile.Size = New System.Drawing.Size(37, 20)
        Me.mnuMainFile.Text = "File"
        '
        'mnuMainFileAdd
        '
        Me.mnuMainFileAdd.Image = Global.AutoRunMenu.My.Resources.Resources.add
        Me.mnuMainFileAdd.Name = "mnuMainFileAdd"
        Me.mnuMainFileAdd.Size = New System.Drawing.Size(141, 22)
        Me.mnuMainFileAdd.Text = "Add"
        '
        'mnuMainFileEdit
        '
        Me.mnuMainFileEdit.Image = Global.AutoRunMenu.My.Resources.Resources.page_white_edit
        Me.mnuMainFileEdit.Name = "mnuMainFileEdit"
        Me.mnuMainFileEdit.Size = New System.Drawing.Size(141, 22)
        Me.mnuMainFileEdit.Text = "Edit"
        '
        'mnuMainFileRemove
        '
        Me.mnuMainFileRemove.Image = Global.AutoRunMenu.My.Resources.Resources.delete
        Me.mnuMainFileRemove.Name = "mnuMainFileRemove"
        Me.mnuMainFileRemove.Size = New System.Drawing.Size(141, 22)
        Me.mnuMainFileRemove.Text = "Remove"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(138, 6)
        '
        'mnuMainBrowseDrive
        '
        Me.mnuMainBrowseDrive.Image = Global.AutoRunMenu.My.Resources.Resources.folder
        Me.mnuMainBrowseDrive.Name = "mnuMainBrowseDrive"
        Me.mnuMainBrowseDrive.Size = New System.Drawing.Size(141, 22)
        Me.mnuMainBrowseDrive.Text = "Browse drive"
        '
        'mnuMainRun
        '
        Me.mnuMainRun.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMainRunNormal, Me.mnuMainRunAsAdmin, Me.mnuMainRunNoParm, Me.mnuMainRunNoParmAdmin, Me.mnuMainRunOpenWith, Me.mnuMainRunOpenWithAdmin})
        Me.mnuMainRun.Name = "mnuMainRun"
        Me.mnuMainRun.Size = New System.Drawing.Size(40, 20)
        Me.mnuMainRun.Text = "Run"
        '
        'mnuMainRunNormal
        '
        Me.mnuMainRunNormal.Image = Global.AutoRunMenu.My.Resources.Resources.application_go
        Me.mnuMainRunNormal.Name = "mnuMainRunNormal"
        Me.mnuMainRunNormal.Size = New System.Drawing.Size(252, 22)
        Me.mnuMainRunNormal.Text = "Run"
        '
        'mnuMainRunAsAdmin
        '
        Me.mnuMainRunAsAdmin.Image = Global.AutoRunMenu.My.Resources.Resources.application_get
        Me.mnuMainRunAsAdmin.Name = "mnuMainRunAsAdmin"
        Me.mnuMainRunAsAdmin.Size = New System.Drawing.Size(252, 22)
        Me.mnuMainRunAsAdmin.Text = "Run as admin"
        '
        'mnuMainRunNoParm
        '
        Me.mnuMainRunNoParm.Image = Global.AutoRunMenu.My.Resources.Resources.application_go
        Me.mnuMainRunNoParm.Name = "mnuMainRunNoParm"
        Me.mnuMainRunNoParm.Size = New System.Drawing.Size(252, 22)
        Me.mnuMainRunNoParm.Text = "Run without parameters"
        '
        'mnuMainRunNoParmAdmin
        '
        Me.mnuMainRunNoParmAdmin.Image = Global.AutoRunMenu.My.Resources.Resources.application_get
        Me.mnuMainRunNoParmAdmin.Name = "mnuMainRunNoParmAdmin"
        Me.mnuMainRunNoParmAdmin.Size = New System.Drawing.Size(252, 22)
        Me.mnuMainRunNoParmAdmin.Text = "Run as admin without parameters"
        '
        'mnuMainRunOpenWith
        '
        Me.mnuMainRunOpenWith.Name = "mnuMainRunOpenWith"
        Me.mnuMainRunOpenWith.Size = New System.Drawing.Size(252, 22)
        Me.mnuMainRunOpenWith.Text = "Open with..."
        '
        'mnuMainRunOpenWithAdmin
        '
        Me.mnuMainRunOpenWithAdmin.Name = "mnuMainRunOpenWithAdmin"
        Me.mnuMainRunOpenWithAdmin.Size = New System.Drawing.Size(252, 22)
        Me.mnuMainRunOpenWithAdmin.Text = "Open with as admin..."
        '
        'mnuMainTools
        '
        Me.mnuMainTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMainToolsBrowseHere, Me.mnuMainToolsBrowseDrive, Me.ToolStripSeparator8, Me.mnuMainToolsPromptHere, Me.mnuMainToolsPromptHereAsAdmin, Me.ToolStripSeparator7, Me.mnuMainToolsCopyPath, Me.mnuMainToolsCopyPathAndParms, Me.mnuMainToolsCopyFile})
        Me.mnuMainTools.Name = "mnuMainTools"
        Me.mnuMainTools.Size = New System.Drawing.Size(46, 20)
        Me.mnuMainTools.Text = "Tools"
        '
        'mnuMainView
        '
        Me.mnuMainView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMainBG, Me.mnuMainFont, Me.ToolStripSeparator5, Me.mnuMainViewType})
        Me.mnuMainView.Name = "mnuMainView"
        Me.mnuMainView.Size = New System.Drawing.Size(44, 20)
        Me.mnuMainView.Text = "View"
        '
        'mnuMainBG
        '
        Me.mnuMainBG.Name = "mnuMainBG"
        Me.mnuMainBG.Size = New System.Drawing.Size(206, 22)
        Me.mnuMainBG.Text = "Show background image"
        '
        'mnuMainFont
        '
        Me.mnuMainFont.Image = Global.AutoRunMenu.My.Resources.Resources.font
        Me.mnuMainFont.Name = "mnuMainFont"
        Me.mnuMainFont.Size = New System.Drawing.Size(206, 22)
        Me.mnuMainFont.Text = "Change Font"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(203, 6)
        '
        'mnuMainViewType
        '
        Me.mnuMainViewType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.mnuMainViewType.Name = "mnuMainViewType"
        Me.mnuMainViewType.Size = New System.Drawing.Size(121, 23)
        '
        'mnuMainSettings
        '
        Me.mnuMainSettings.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMainOnRun, Me.ToolStripSeparator4, Me.mnuMainRebuildIcons})
        Me.mnuMainSettings.Name = "mnuMainSettings"
        Me.mnuMainSettings.Size = New System.Drawing.Size(61, 20)
        Me.mnuMainSettings.Text = "Settings"
        '
        'mnuMainOnRun
        '
        Me.mnuMainOnRun.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.mnuMainOnRun.Name = "mnuMainOnRun"
        Me.mnuMainOnRun.Size = New System.Drawing.Size(121, 23)
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(178, 6)
        '
        'mnuMainRebuildIcons
        '
        Me.mnuMainRebuildIcons.Image = Global.AutoRunMenu.My.Resources.Resources.photo_link
        Me.mnuMainRebuildIcons.Name = "mnuMainRebuildIcons"
        Me.mnuMainRebuildIcons.Size = New System.Drawing.Size(181, 22)
        Me.mnuMainRebuildIcons.Text = "Rebuild icon cache"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(52, 20)
        Me.AboutToolStripMenuItem.Text = "About"
        '
        'mnuMainToolsBrowseHere
        '
        Me.mnuMainToolsBrowseHere.Image = Global.AutoRunMenu.My.Resources.Resources.folder
        Me.mnuMainToolsBrowseHere.Name = "mnuMainToolsBrowseHere"
        Me.mnuMainToolsBrowseHere.Size = New System.Drawing.Size(251, 22)
        Me.mnuMainToolsBrowseHere.Text = "Browse here"
        '
        'mnuMainToolsPromptHere
        '
        Me.mnuMainToolsPromptHere.Image = Global.AutoRunMenu.My.Resources.Resources.application_osx_terminal
        Me.mnuMainToolsPromptHere.Name = "mnuMainToolsPromptHere"
        Me.mnuMainToolsPromptHere.Size = New System.Drawing.Size(251, 22)
        Me.mnuMainToolsPromptHere.Text = "Command prompt here"
        '
        'mnuMainToolsPromptHereAsAdmin
        '
        Me.mnuMainToolsPromptHereAsAdmin.Image = Global.AutoRunMenu.My.Resources.Resources.application_osx_terminal
        Me.mnuMainToolsPromptHereAsAdmin.Name = "mnuMainToolsPromptHereAsAdmin"
        Me.mnuMainToolsPromptHereAsAdmin.Size = New System.Drawing.Size(251, 22)
        Me.mnuMainToolsPromptHereAsAdmin.Text = "Command prompt here as admin"
        '
        'mnuMainToolsBrowseDrive
        '
        Me.mnuMainToolsBrowseDrive.Image = Global.AutoRunMenu.My.Resources.Resources.folder
        Me.mnuMainToolsBrowseDrive.Name = "mnuMainToolsBrowseDrive"
        Me.mnuMainToolsBrowseDrive.Size = New System.Drawing.Size(251, 22)
        Me.mnuMainToolsBrowseDrive.Text = "Browse drive"
        '
        'mnuMainToolsCopyPath
        '
        Me.mnuMainToolsCopyPath.Image = Global.AutoRunMenu.My.Resources.Resources.page_white_copy
        Me.mnuMainToolsCopyPath.Name = "mnuMainToolsCopyPath"
        Me.mnuMainToolsCopyPath.Size = New System.Drawing.Size(251, 22)
        Me.mnuMainToolsCopyPath.Text = "Copy path"
        '
        'mnuMainToolsCopyPathAndParms
        '
        Me.mnuMainToolsCopyPathAndParms.Image = Global.AutoRunMenu.My.Resources.Resources.page_white_copy
        Me.mnuMainToolsCopyPathAndParms.Name = "mnuMainToolsCopyPathAndParms"
        Me.mnuMainToolsCopyPathAndParms.Size = New System.Drawing.Size(251, 22)
        Me.mnuMainToolsCopyPathAndParms.Text = "Copy path + parameters"
        '
        'mnuMainToolsCopyFile
        '
        Me.mnuMainToolsCopyFile.Image = Global.AutoRunMenu.My.Resources.Resources.page_copy
        Me.mnuMainToolsCopyFile.Name = "mnuMainToolsCopyFile"
        Me.mnuMainToolsCopyFile.Size = New System.Drawing.Size(251, 22)
        Me.mnuMainToolsCopyFile.Text = "Copy file"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(248, 6)
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(248, 6)
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(249, 6)
        '
        'Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(529, 500)
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.mnuMain)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.mnuMain
        Me.Name = "Main"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "AutoRunMenu"
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        Me.stsBar.ResumeLayout(False)
        Me.stsBar.PerformLayout()
        Me.mnuContext.ResumeLayout(False)
        Me.mnuMain.ResumeLayout(False)
        Me.mnuMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents pnlMain As TableLayoutPanel
    Friend WithEvents lstApps As ListViewFlickerFree
    Friend WithEvents ColumnHeader1 As ColumnHeader
    Friend WithEvents ColumnHeader3 As ColumnHeader
    Friend WithEvents stsBar As StatusStrip
    Friend WithEvents stsBarStatus As ToolStripStatusLabel
    Friend WithEvents bgwLoadIcons As System.ComponentModel.BackgroundWorker
    Friend WithEvents imlIcons As ImageList
    Friend WithEvents stsBarProgress As ToolStripProgressBar
    Friend WithEvents mnuContext As ContextMenuStrip
    Friend WithEvents mnuMain As MenuStrip
    Friend WithEvents mnuMainSettings As ToolStripMenuItem
    Friend WithEvents mnuMainRebuildIcons As ToolStripMenuItem
    Friend WithEvents fntListApps As FontDialog
    Friend WithEvents mnuContextRun As ToolStripMenuItem
    Friend WithEvents mnuContextBrowseHere As ToolStripMenuItem
    Friend WithEvents mnuContextBrowseDrive As ToolStripMenuItem
    Friend WithEvents mnuContextCommandHere As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents mnuContextCopyPath As ToolStripMenuItem
    Friend WithEvents mnuMainOnRun As ToolStripComboBox
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents stsBarIcons As ToolStripStatusLabel
    Friend WithEvents AboutToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents mnuContextCopyFullPath As ToolStripMenuItem
    Friend WithEvents mnuContextCopyFile As ToolStripMenuItem
    Friend WithEvents imlIconsLarge As ImageList
    Friend WithEvents mnuMainView As ToolStripMenuItem
    Friend WithEvents mnuMainBG As ToolStripMenuItem
    Friend WithEvents mnuMainFont As ToolStripMenuItem
    Friend WithEvents mnuMainViewType As ToolStripComboBox
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
    Friend WithEvents mnuContextRunAsAdmin As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents mnuContextCommandHereAdmin As ToolStripMenuItem
    Friend WithEvents mnuMainRunNoParms As ToolStripMenuItem
    Friend WithEvents mnuMainRunAsAdminNoParms As ToolStripMenuItem
    Friend WithEvents mnuMainOpenWith As ToolStripMenuItem
    Friend WithEvents mnuMainOpenWithAsAdmin As ToolStripMenuItem
    Friend WithEvents mnuMainFile As ToolStripMenuItem
    Friend WithEvents mnuMainFileAdd As ToolStripMenuItem
    Friend WithEvents mnuMainFileEdit As ToolStripMenuItem
    Friend WithEvents mnuMainFileRemove As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents mnuContextAdd As ToolStripMenuItem
    Friend WithEvents mnuContextEdit As ToolStripMenuItem
    Friend WithEvents mnuContextRemove As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As ToolStripSeparator
    Friend WithEvents mnuMainBrowseDrive As ToolStripMenuItem
    Friend WithEvents mnuMainRun As ToolStripMenuItem
    Friend WithEvents mnuMainTools As ToolStripMenuItem
    Friend WithEvents mnuMainRunNormal As ToolStripMenuItem
    Friend WithEvents mnuMainRunAsAdmin As ToolStripMenuItem
    Friend WithEvents mnuMainRunNoParm As ToolStripMenuItem
    Friend WithEvents mnuMainRunNoParmAdmin As ToolStripMenuItem
    Friend WithEvents mnuMainRunOpenWith As ToolStripMenuItem
    Friend WithEvents mnuMainRunOpenWithAdmin As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As ToolStripSeparator
    Friend WithEvents mnuMainToolsBrowseHere As ToolStripMenuItem
    Friend WithEvents mnuMainToolsBrowseDrive As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As ToolStripSeparator
    Friend WithEvents mnuMainToolsPromptHere As ToolStripMenuItem
    Friend WithEvents mnuMainToolsPromptHereAsAdmin As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As ToolStripSeparator
    Friend WithEvents mnuMainToolsCopyPath As ToolStripMenuItem
    Friend WithEvents mnuMainToolsCopyPathAndParms As ToolStripMenuItem
    Friend WithEvents mnuMainToolsCopyFile As ToolStripMenuItem
End Class
