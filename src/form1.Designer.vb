Option Strict Off
Option Explicit On
Partial Class form1
#Region "Windows Form Designer generated code "
    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents odlgImage As System.Windows.Forms.OpenFileDialog
    Private WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents sdlgImage As System.Windows.Forms.SaveFileDialog
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(form1))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnSummary = New System.Windows.Forms.Button
        Me.btnInfo = New System.Windows.Forms.Button
        Me.btnNorm = New System.Windows.Forms.Button
        Me.btnSel = New System.Windows.Forms.Button
        Me.trkInfo = New System.Windows.Forms.TrackBar
        Me.trkSum = New System.Windows.Forms.TrackBar
        Me.trkLNorm = New System.Windows.Forms.TrackBar
        Me.trkLSel = New System.Windows.Forms.TrackBar
        Me.cmbFont = New System.Windows.Forms.ComboBox
        Me.stbMain = New System.Windows.Forms.StatusBar
        Me.stbpXY = New System.Windows.Forms.StatusBarPanel
        Me.stbpPicXY = New System.Windows.Forms.StatusBarPanel
        Me.stbpPicDem = New System.Windows.Forms.StatusBarPanel
        Me.stbpSyn = New System.Windows.Forms.StatusBarPanel
        Me.stbpList = New System.Windows.Forms.StatusBarPanel
        Me.picPreview = New System.Windows.Forms.PictureBox
        Me.odlgImage = New System.Windows.Forms.OpenFileDialog
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog
        Me.sdlgImage = New System.Windows.Forms.SaveFileDialog
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.mnuMain = New System.Windows.Forms.MenuItem
        Me.mnuiNew = New System.Windows.Forms.MenuItem
        Me.mnuiXMLSave = New System.Windows.Forms.MenuItem
        Me.mnuiThumb = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.mnuiBackground = New System.Windows.Forms.MenuItem
        Me.mnuiPreview = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.mnuiExit = New System.Windows.Forms.MenuItem
        Me.mnuRegions = New System.Windows.Forms.MenuItem
        Me.mnuiExclude = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mnuiPreviewRegion = New System.Windows.Forms.MenuItem
        Me.mnuiListRegion = New System.Windows.Forms.MenuItem
        Me.mnuiAbout = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.cMenu = New System.Windows.Forms.ContextMenu
        Me.cmnuiBackground = New System.Windows.Forms.MenuItem
        Me.cmnuiPreview = New System.Windows.Forms.MenuItem
        Me.MenuItem10 = New System.Windows.Forms.MenuItem
        Me.cmnuiSynopsis = New System.Windows.Forms.MenuItem
        Me.cmnuiList = New System.Windows.Forms.MenuItem
        Me.MenuItem11 = New System.Windows.Forms.MenuItem
        Me.cmnuiClear = New System.Windows.Forms.MenuItem
        Me.Label1 = New System.Windows.Forms.Label
        Me.pcLayout = New System.Windows.Forms.PictureBox
        CType(Me.trkInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trkSum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trkLNorm, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trkLSel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stbpXY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stbpPicXY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stbpPicDem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stbpSyn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stbpList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnSummary
        '
        Me.btnSummary.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSummary.Location = New System.Drawing.Point(640, 116)
        Me.btnSummary.Name = "btnSummary"
        Me.btnSummary.Size = New System.Drawing.Size(48, 122)
        Me.btnSummary.TabIndex = 45
        Me.btnSummary.Text = "Smry"
        Me.ToolTip1.SetToolTip(Me.btnSummary, "Click To Set SUMMARY  Font Color")
        '
        'btnInfo
        '
        Me.btnInfo.BackColor = System.Drawing.SystemColors.Control
        Me.btnInfo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnInfo.Location = New System.Drawing.Point(640, 0)
        Me.btnInfo.Name = "btnInfo"
        Me.btnInfo.Size = New System.Drawing.Size(48, 116)
        Me.btnInfo.TabIndex = 44
        Me.btnInfo.Text = "Info"
        Me.ToolTip1.SetToolTip(Me.btnInfo, "Click To Set INFO  Font Color")
        '
        'btnNorm
        '
        Me.btnNorm.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNorm.Location = New System.Drawing.Point(640, 238)
        Me.btnNorm.Name = "btnNorm"
        Me.btnNorm.Size = New System.Drawing.Size(48, 116)
        Me.btnNorm.TabIndex = 41
        Me.btnNorm.Text = "List  Norm"
        Me.ToolTip1.SetToolTip(Me.btnNorm, "Click To Set LIST NORMAL  Font Color")
        '
        'btnSel
        '
        Me.btnSel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSel.Location = New System.Drawing.Point(640, 354)
        Me.btnSel.Name = "btnSel"
        Me.btnSel.Size = New System.Drawing.Size(48, 100)
        Me.btnSel.TabIndex = 42
        Me.btnSel.Text = "List Sel"
        Me.ToolTip1.SetToolTip(Me.btnSel, "Click To Set LIST SELECTED  Font Color")
        '
        'trkInfo
        '
        Me.trkInfo.LargeChange = 10
        Me.trkInfo.Location = New System.Drawing.Point(690, 0)
        Me.trkInfo.Maximum = 255
        Me.trkInfo.Name = "trkInfo"
        Me.trkInfo.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.trkInfo.Size = New System.Drawing.Size(45, 116)
        Me.trkInfo.TabIndex = 46
        Me.trkInfo.TickFrequency = 10
        Me.ToolTip1.SetToolTip(Me.trkInfo, "Change Text Alpha Value (Transperancy)")
        Me.trkInfo.Value = 255
        '
        'trkSum
        '
        Me.trkSum.LargeChange = 10
        Me.trkSum.Location = New System.Drawing.Point(690, 116)
        Me.trkSum.Maximum = 255
        Me.trkSum.Name = "trkSum"
        Me.trkSum.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.trkSum.Size = New System.Drawing.Size(45, 116)
        Me.trkSum.TabIndex = 47
        Me.trkSum.TickFrequency = 10
        Me.ToolTip1.SetToolTip(Me.trkSum, "Change Text Alpha Value (Transperancy)")
        Me.trkSum.Value = 255
        '
        'trkLNorm
        '
        Me.trkLNorm.LargeChange = 10
        Me.trkLNorm.Location = New System.Drawing.Point(690, 232)
        Me.trkLNorm.Maximum = 255
        Me.trkLNorm.Name = "trkLNorm"
        Me.trkLNorm.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.trkLNorm.Size = New System.Drawing.Size(45, 116)
        Me.trkLNorm.TabIndex = 48
        Me.trkLNorm.TickFrequency = 10
        Me.ToolTip1.SetToolTip(Me.trkLNorm, "Change Text Alpha Value (Transperancy)")
        Me.trkLNorm.Value = 255
        '
        'trkLSel
        '
        Me.trkLSel.LargeChange = 10
        Me.trkLSel.Location = New System.Drawing.Point(690, 348)
        Me.trkLSel.Maximum = 255
        Me.trkLSel.Name = "trkLSel"
        Me.trkLSel.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.trkLSel.Size = New System.Drawing.Size(45, 106)
        Me.trkLSel.TabIndex = 49
        Me.trkLSel.TickFrequency = 10
        Me.ToolTip1.SetToolTip(Me.trkLSel, "Change Text Alpha Value (Transperancy)")
        Me.trkLSel.Value = 255
        '
        'cmbFont
        '
        Me.cmbFont.BackColor = System.Drawing.SystemColors.Control
        Me.cmbFont.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFont.Items.AddRange(New Object() {"10", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "28", "30", "32", "34", "36", "38", "40"})
        Me.cmbFont.Location = New System.Drawing.Point(688, 454)
        Me.cmbFont.Name = "cmbFont"
        Me.cmbFont.Size = New System.Drawing.Size(48, 22)
        Me.cmbFont.TabIndex = 50
        Me.cmbFont.Text = "22"
        Me.ToolTip1.SetToolTip(Me.cmbFont, "Set Font Size to that of included font")
        '
        'stbMain
        '
        Me.stbMain.Location = New System.Drawing.Point(0, 500)
        Me.stbMain.Name = "stbMain"
        Me.stbMain.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.stbpXY, Me.stbpPicXY, Me.stbpPicDem, Me.stbpSyn, Me.stbpList})
        Me.stbMain.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.stbMain.ShowPanels = True
        Me.stbMain.Size = New System.Drawing.Size(739, 24)
        Me.stbMain.SizingGrip = False
        Me.stbMain.TabIndex = 42
        '
        'stbpXY
        '
        Me.stbpXY.MinWidth = 50
        Me.stbpXY.Text = "stbpXY"
        Me.stbpXY.ToolTipText = "Current Mouse Coordinates"
        Me.stbpXY.Width = 75
        '
        'stbpPicXY
        '
        Me.stbpPicXY.MinWidth = 50
        Me.stbpPicXY.Text = "stbpPicXY"
        Me.stbpPicXY.ToolTipText = "Preview Picture Coordinates"
        Me.stbpPicXY.Width = 75
        '
        'stbpPicDem
        '
        Me.stbpPicDem.MinWidth = 50
        Me.stbpPicDem.Text = "stbpPicDem"
        Me.stbpPicDem.ToolTipText = "Preview Picture Dimensions"
        Me.stbpPicDem.Width = 75
        '
        'stbpSyn
        '
        Me.stbpSyn.MinWidth = 50
        Me.stbpSyn.Text = "stbpSyn"
        Me.stbpSyn.ToolTipText = "Synopsis Origin & Width"
        '
        'stbpList
        '
        Me.stbpList.Text = "stbpList"
        Me.stbpList.ToolTipText = "List Origin"
        Me.stbpList.Width = 75
        '
        'picPreview
        '
        Me.picPreview.Cursor = System.Windows.Forms.Cursors.NoMove2D
        Me.picPreview.Name = "picPreview"
        Me.picPreview.Size = New System.Drawing.Size(1, 1)
        Me.picPreview.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picPreview.TabIndex = 37
        Me.picPreview.TabStop = False
        Me.picPreview.Visible = False
        '
        'odlgImage
        '
        Me.odlgImage.DefaultExt = "*.jpg"
        Me.odlgImage.RestoreDirectory = True
        Me.odlgImage.Title = "Choose Image"
        '
        'ColorDialog1
        '
        Me.ColorDialog1.AnyColor = True
        Me.ColorDialog1.Color = System.Drawing.Color.White
        Me.ColorDialog1.SolidColorOnly = True
        '
        'sdlgImage
        '
        Me.sdlgImage.FileName = "thumb"
        Me.sdlgImage.Filter = "JPG files (*.jpg)|*.jpg"
        Me.sdlgImage.Title = "Save Thumbnail"
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuMain, Me.mnuRegions, Me.mnuiAbout, Me.MenuItem2})
        '
        'mnuMain
        '
        Me.mnuMain.Index = 0
        Me.mnuMain.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuiNew, Me.mnuiXMLSave, Me.mnuiThumb, Me.MenuItem3, Me.mnuiBackground, Me.mnuiPreview, Me.MenuItem4, Me.mnuiExit})
        Me.mnuMain.Text = "Project"
        '
        'mnuiNew
        '
        Me.mnuiNew.Index = 0
        Me.mnuiNew.Shortcut = System.Windows.Forms.Shortcut.F1
        Me.mnuiNew.Text = "New"
        '
        'mnuiXMLSave
        '
        Me.mnuiXMLSave.Index = 1
        Me.mnuiXMLSave.Shortcut = System.Windows.Forms.Shortcut.CtrlS
        Me.mnuiXMLSave.Text = "Save As"
        '
        'mnuiThumb
        '
        Me.mnuiThumb.Index = 2
        Me.mnuiThumb.Text = "Save Thumbnail"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 3
        Me.MenuItem3.Text = "-"
        '
        'mnuiBackground
        '
        Me.mnuiBackground.Index = 4
        Me.mnuiBackground.Shortcut = System.Windows.Forms.Shortcut.F2
        Me.mnuiBackground.Text = "Load Background"
        '
        'mnuiPreview
        '
        Me.mnuiPreview.Index = 5
        Me.mnuiPreview.Shortcut = System.Windows.Forms.Shortcut.F3
        Me.mnuiPreview.Text = "Load Preview Picture"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 6
        Me.MenuItem4.Text = "-"
        '
        'mnuiExit
        '
        Me.mnuiExit.Index = 7
        Me.mnuiExit.Shortcut = System.Windows.Forms.Shortcut.AltF4
        Me.mnuiExit.Text = "Exit"
        '
        'mnuRegions
        '
        Me.mnuRegions.Index = 1
        Me.mnuRegions.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuiExclude, Me.MenuItem1, Me.mnuiPreviewRegion, Me.mnuiListRegion})
        Me.mnuRegions.Text = "SetOrigins"
        '
        'mnuiExclude
        '
        Me.mnuiExclude.Index = 0
        Me.mnuiExclude.Text = "Exclude Preview"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 1
        Me.MenuItem1.Text = "-"
        '
        'mnuiPreviewRegion
        '
        Me.mnuiPreviewRegion.Index = 2
        Me.mnuiPreviewRegion.Shortcut = System.Windows.Forms.Shortcut.F4
        Me.mnuiPreviewRegion.Text = "Set Synopsis"
        '
        'mnuiListRegion
        '
        Me.mnuiListRegion.Index = 3
        Me.mnuiListRegion.Shortcut = System.Windows.Forms.Shortcut.F5
        Me.mnuiListRegion.Text = "Set List"
        '
        'mnuiAbout
        '
        Me.mnuiAbout.Index = 2
        Me.mnuiAbout.Text = "About"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 3
        Me.MenuItem2.Text = ""
        '
        'cMenu
        '
        Me.cMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuiBackground, Me.cmnuiPreview, Me.MenuItem10, Me.cmnuiSynopsis, Me.cmnuiList, Me.MenuItem11, Me.cmnuiClear})
        '
        'cmnuiBackground
        '
        Me.cmnuiBackground.Index = 0
        Me.cmnuiBackground.Text = "Load Background"
        '
        'cmnuiPreview
        '
        Me.cmnuiPreview.Index = 1
        Me.cmnuiPreview.Text = "Load Preview"
        '
        'MenuItem10
        '
        Me.MenuItem10.Index = 2
        Me.MenuItem10.Text = "-"
        '
        'cmnuiSynopsis
        '
        Me.cmnuiSynopsis.Index = 3
        Me.cmnuiSynopsis.Text = "Set Synopsis"
        '
        'cmnuiList
        '
        Me.cmnuiList.Index = 4
        Me.cmnuiList.Text = "Set List"
        '
        'MenuItem11
        '
        Me.MenuItem11.Index = 5
        Me.MenuItem11.Text = "-"
        '
        'cmnuiClear
        '
        Me.cmnuiClear.Index = 6
        Me.cmnuiClear.Text = "Clear Origins"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(640, 452)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(102, 28)
        Me.Label1.TabIndex = 51
        Me.Label1.Text = "Font Size"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pcLayout
        '
        Me.pcLayout.BackColor = System.Drawing.SystemColors.Window
        Me.pcLayout.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pcLayout.Cursor = System.Windows.Forms.Cursors.Cross
        Me.pcLayout.Enabled = False
        Me.pcLayout.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pcLayout.Name = "pcLayout"
        Me.pcLayout.Size = New System.Drawing.Size(640, 480)
        Me.pcLayout.TabIndex = 7
        Me.pcLayout.TabStop = False
        '
        'form1
        '
        Me.AutoScale = False
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(739, 524)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.cmbFont, Me.trkLSel, Me.trkLNorm, Me.trkSum, Me.trkInfo, Me.stbMain, Me.picPreview, Me.pcLayout, Me.btnNorm, Me.btnSel, Me.btnInfo, Me.btnSummary, Me.Label1})
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(745, 556)
        Me.Menu = Me.MainMenu1
        Me.MinimumSize = New System.Drawing.Size(745, 556)
        Me.Name = "form1"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "XBMP Smapper"
        CType(Me.trkInfo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trkSum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trkLNorm, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trkLSel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stbpXY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stbpPicXY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stbpPicDem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stbpSyn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stbpList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnNorm As System.Windows.Forms.Button
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents btnSel As System.Windows.Forms.Button
    Friend WithEvents btnInfo As System.Windows.Forms.Button
    Friend WithEvents btnSummary As System.Windows.Forms.Button
    Friend WithEvents stbMain As System.Windows.Forms.StatusBar
    Friend WithEvents stbpXY As System.Windows.Forms.StatusBarPanel
    Friend WithEvents pcLayout As System.Windows.Forms.PictureBox
    Friend WithEvents stbpPicXY As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stbpPicDem As System.Windows.Forms.StatusBarPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents stbpSyn As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stbpList As System.Windows.Forms.StatusBarPanel
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMain As System.Windows.Forms.MenuItem
    Friend WithEvents mnuiBackground As System.Windows.Forms.MenuItem
    Friend WithEvents cmbFont As System.Windows.Forms.ComboBox
    Friend WithEvents mnuiPreview As System.Windows.Forms.MenuItem
    Friend WithEvents mnuiThumb As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuiXMLSave As System.Windows.Forms.MenuItem
    Friend WithEvents mnuiAbout As System.Windows.Forms.MenuItem
    Friend WithEvents mnuiNew As System.Windows.Forms.MenuItem
    Friend WithEvents trkLSel As System.Windows.Forms.TrackBar
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuiExit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuiExclude As System.Windows.Forms.MenuItem
    Friend WithEvents trkLNorm As System.Windows.Forms.TrackBar
    Friend WithEvents mnuRegions As System.Windows.Forms.MenuItem
    Friend WithEvents mnuiPreviewRegion As System.Windows.Forms.MenuItem
    Friend WithEvents trkSum As System.Windows.Forms.TrackBar
    Friend WithEvents mnuiListRegion As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuiBackground As System.Windows.Forms.MenuItem
    Friend WithEvents trkInfo As System.Windows.Forms.TrackBar
    Friend WithEvents cmnuiPreview As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuiSynopsis As System.Windows.Forms.MenuItem
    Private WithEvents cMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuiList As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem11 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuiClear As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents picPreview As System.Windows.Forms.PictureBox
#End Region
End Class
