<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LevelEditor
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LevelEditor))
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.NewToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.OpenToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.SaveToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.PencilToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.RectangleToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.FloodFillToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.TileModeToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ObjectModeToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.PropertiesToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.SettingsToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.DXPanel = New System.Windows.Forms.Panel()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabTiles = New System.Windows.Forms.TabPage()
        Me.FlowTiles = New System.Windows.Forms.FlowLayoutPanel()
        Me.TabObjects = New System.Windows.Forms.TabPage()
        Me.FlowObjects = New System.Windows.Forms.FlowLayoutPanel()
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.StatusStrip = New System.Windows.Forms.StatusStrip()
        Me.LabelRectangle = New System.Windows.Forms.ToolStripStatusLabel()
        Me.LabelSpring = New System.Windows.Forms.ToolStripStatusLabel()
        Me.LabelMapSize = New System.Windows.Forms.ToolStripStatusLabel()
        Me.LabelMouseLocation = New System.Windows.Forms.ToolStripStatusLabel()
        Me.SplitHorisontal = New System.Windows.Forms.SplitContainer()
        Me.PictureCurrentTile = New System.Windows.Forms.PictureBox()
        Me.PictureCurrentObject = New System.Windows.Forms.PictureBox()
        Me.ToolStrip.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabTiles.SuspendLayout()
        Me.TabObjects.SuspendLayout()
        Me.StatusStrip.SuspendLayout()
        CType(Me.SplitHorisontal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitHorisontal.Panel1.SuspendLayout()
        Me.SplitHorisontal.Panel2.SuspendLayout()
        Me.SplitHorisontal.SuspendLayout()
        CType(Me.PictureCurrentTile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureCurrentObject, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip
        '
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripButton, Me.OpenToolStripButton, Me.SaveToolStripButton, Me.ToolStripSeparator3, Me.PencilToolStripButton, Me.RectangleToolStripButton, Me.FloodFillToolStripButton, Me.ToolStripSeparator2, Me.TileModeToolStripButton, Me.ObjectModeToolStripButton, Me.ToolStripSeparator1, Me.PropertiesToolStripButton, Me.SettingsToolStripButton})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.Size = New System.Drawing.Size(964, 25)
        Me.ToolStrip.TabIndex = 1
        Me.ToolStrip.Text = "ToolStrip1"
        '
        'NewToolStripButton
        '
        Me.NewToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.NewToolStripButton.Image = CType(resources.GetObject("NewToolStripButton.Image"), System.Drawing.Image)
        Me.NewToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.NewToolStripButton.Name = "NewToolStripButton"
        Me.NewToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.NewToolStripButton.Text = "&New"
        '
        'OpenToolStripButton
        '
        Me.OpenToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.OpenToolStripButton.Image = CType(resources.GetObject("OpenToolStripButton.Image"), System.Drawing.Image)
        Me.OpenToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.OpenToolStripButton.Name = "OpenToolStripButton"
        Me.OpenToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.OpenToolStripButton.Text = "&Open"
        '
        'SaveToolStripButton
        '
        Me.SaveToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SaveToolStripButton.Image = CType(resources.GetObject("SaveToolStripButton.Image"), System.Drawing.Image)
        Me.SaveToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SaveToolStripButton.Name = "SaveToolStripButton"
        Me.SaveToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.SaveToolStripButton.Text = "&Save"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'PencilToolStripButton
        '
        Me.PencilToolStripButton.Checked = True
        Me.PencilToolStripButton.CheckOnClick = True
        Me.PencilToolStripButton.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PencilToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PencilToolStripButton.Image = My.Resources.Resources.PencilIcon
        Me.PencilToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PencilToolStripButton.Name = "PencilToolStripButton"
        Me.PencilToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.PencilToolStripButton.Text = "ToolStripButton2"
        Me.PencilToolStripButton.ToolTipText = "Pencil Mode"
        '
        'RectangleToolStripButton
        '
        Me.RectangleToolStripButton.CheckOnClick = True
        Me.RectangleToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.RectangleToolStripButton.Image = My.Resources.Resources.RectangleIcon
        Me.RectangleToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.RectangleToolStripButton.Name = "RectangleToolStripButton"
        Me.RectangleToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.RectangleToolStripButton.Text = "ToolStripButton3"
        Me.RectangleToolStripButton.ToolTipText = "Rectangle Mode"
        '
        'FloodFillToolStripButton
        '
        Me.FloodFillToolStripButton.CheckOnClick = True
        Me.FloodFillToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.FloodFillToolStripButton.Image = My.Resources.Resources.FloodFillIcon
        Me.FloodFillToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.FloodFillToolStripButton.Name = "FloodFillToolStripButton"
        Me.FloodFillToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.FloodFillToolStripButton.Text = "ToolStripButton1"
        Me.FloodFillToolStripButton.ToolTipText = "Flood Fill Mode"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'TileModeToolStripButton
        '
        Me.TileModeToolStripButton.Checked = True
        Me.TileModeToolStripButton.CheckOnClick = True
        Me.TileModeToolStripButton.CheckState = System.Windows.Forms.CheckState.Checked
        Me.TileModeToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TileModeToolStripButton.Image = My.Resources.Resources.TileModeIcon
        Me.TileModeToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TileModeToolStripButton.Name = "TileModeToolStripButton"
        Me.TileModeToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.TileModeToolStripButton.Text = "Tile Mode"
        '
        'ObjectModeToolStripButton
        '
        Me.ObjectModeToolStripButton.CheckOnClick = True
        Me.ObjectModeToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ObjectModeToolStripButton.Image = My.Resources.Resources.ObjectModeIcon
        Me.ObjectModeToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ObjectModeToolStripButton.Name = "ObjectModeToolStripButton"
        Me.ObjectModeToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.ObjectModeToolStripButton.Text = "Object Mode"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'PropertiesToolStripButton
        '
        Me.PropertiesToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PropertiesToolStripButton.Image = My.Resources.Resources.PropertiesIcon
        Me.PropertiesToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PropertiesToolStripButton.Name = "PropertiesToolStripButton"
        Me.PropertiesToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.PropertiesToolStripButton.Text = "Tile Mode"
        Me.PropertiesToolStripButton.ToolTipText = "Map properties"
        '
        'SettingsToolStripButton
        '
        Me.SettingsToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SettingsToolStripButton.Image = My.Resources.Resources.SettingsIcon
        Me.SettingsToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SettingsToolStripButton.Name = "SettingsToolStripButton"
        Me.SettingsToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.SettingsToolStripButton.Text = "ToolStripButton1"
        Me.SettingsToolStripButton.ToolTipText = "Settings"
        '
        'DXPanel
        '
        Me.DXPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DXPanel.Location = New System.Drawing.Point(0, 0)
        Me.DXPanel.Name = "DXPanel"
        Me.DXPanel.Size = New System.Drawing.Size(159, 121)
        Me.DXPanel.TabIndex = 0
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabTiles)
        Me.TabControl1.Controls.Add(Me.TabObjects)
        Me.TabControl1.Location = New System.Drawing.Point(0, 44)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(215, 430)
        Me.TabControl1.TabIndex = 0
        '
        'TabTiles
        '
        Me.TabTiles.Controls.Add(Me.FlowTiles)
        Me.TabTiles.Location = New System.Drawing.Point(4, 22)
        Me.TabTiles.Name = "TabTiles"
        Me.TabTiles.Padding = New System.Windows.Forms.Padding(3)
        Me.TabTiles.Size = New System.Drawing.Size(207, 404)
        Me.TabTiles.TabIndex = 0
        Me.TabTiles.Text = "Tiles"
        Me.TabTiles.UseVisualStyleBackColor = True
        '
        'FlowTiles
        '
        Me.FlowTiles.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowTiles.Location = New System.Drawing.Point(3, 3)
        Me.FlowTiles.Name = "FlowTiles"
        Me.FlowTiles.Size = New System.Drawing.Size(201, 398)
        Me.FlowTiles.TabIndex = 0
        '
        'TabObjects
        '
        Me.TabObjects.Controls.Add(Me.FlowObjects)
        Me.TabObjects.Location = New System.Drawing.Point(4, 22)
        Me.TabObjects.Name = "TabObjects"
        Me.TabObjects.Padding = New System.Windows.Forms.Padding(3)
        Me.TabObjects.Size = New System.Drawing.Size(207, 404)
        Me.TabObjects.TabIndex = 1
        Me.TabObjects.Text = "Objects"
        Me.TabObjects.UseVisualStyleBackColor = True
        '
        'FlowObjects
        '
        Me.FlowObjects.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowObjects.Location = New System.Drawing.Point(3, 3)
        Me.FlowObjects.Name = "FlowObjects"
        Me.FlowObjects.Size = New System.Drawing.Size(199, 400)
        Me.FlowObjects.TabIndex = 1
        '
        'OpenFileDialog
        '
        Me.OpenFileDialog.FileName = "OpenFileDialog1"
        Me.OpenFileDialog.Filter = "Map files|*.xml"
        '
        'SaveFileDialog
        '
        Me.SaveFileDialog.Filter = "Map files|*.xml"
        '
        'StatusStrip
        '
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LabelRectangle, Me.LabelSpring, Me.LabelMapSize, Me.LabelMouseLocation})
        Me.StatusStrip.Location = New System.Drawing.Point(0, 501)
        Me.StatusStrip.Name = "StatusStrip"
        Me.StatusStrip.Size = New System.Drawing.Size(964, 22)
        Me.StatusStrip.TabIndex = 3
        Me.StatusStrip.Text = "StatusStrip1"
        '
        'LabelRectangle
        '
        Me.LabelRectangle.Image = My.Resources.Resources.RectangleIcon
        Me.LabelRectangle.Name = "LabelRectangle"
        Me.LabelRectangle.Size = New System.Drawing.Size(222, 17)
        Me.LabelRectangle.Text = "Position: (0, 0), Size: 0 x 0, Area: 0 Tiles"
        Me.LabelRectangle.Visible = False
        '
        'LabelSpring
        '
        Me.LabelSpring.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.None
        Me.LabelSpring.Name = "LabelSpring"
        Me.LabelSpring.Size = New System.Drawing.Size(842, 17)
        Me.LabelSpring.Spring = True
        '
        'LabelMapSize
        '
        Me.LabelMapSize.Image = My.Resources.Resources.MapSizeIcon
        Me.LabelMapSize.Name = "LabelMapSize"
        Me.LabelMapSize.Size = New System.Drawing.Size(58, 17)
        Me.LabelMapSize.Text = "20 x 15"
        '
        'LabelMouseLocation
        '
        Me.LabelMouseLocation.Image = My.Resources.Resources.CursorPositionIcon
        Me.LabelMouseLocation.Name = "LabelMouseLocation"
        Me.LabelMouseLocation.Size = New System.Drawing.Size(49, 17)
        Me.LabelMouseLocation.Text = "(0, 0)"
        '
        'SplitHorisontal
        '
        Me.SplitHorisontal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitHorisontal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitHorisontal.Location = New System.Drawing.Point(0, 25)
        Me.SplitHorisontal.Name = "SplitHorisontal"
        '
        'SplitHorisontal.Panel1
        '
        Me.SplitHorisontal.Panel1.Controls.Add(Me.DXPanel)
        '
        'SplitHorisontal.Panel2
        '
        Me.SplitHorisontal.Panel2.Controls.Add(Me.PictureCurrentTile)
        Me.SplitHorisontal.Panel2.Controls.Add(Me.TabControl1)
        Me.SplitHorisontal.Panel2.Controls.Add(Me.PictureCurrentObject)
        Me.SplitHorisontal.Size = New System.Drawing.Size(964, 476)
        Me.SplitHorisontal.SplitterDistance = 744
        Me.SplitHorisontal.TabIndex = 4
        '
        'PictureCurrentTile
        '
        Me.PictureCurrentTile.Location = New System.Drawing.Point(4, 6)
        Me.PictureCurrentTile.Name = "PictureCurrentTile"
        Me.PictureCurrentTile.Size = New System.Drawing.Size(32, 32)
        Me.PictureCurrentTile.TabIndex = 1
        Me.PictureCurrentTile.TabStop = False
        '
        'PictureCurrentObject
        '
        Me.PictureCurrentObject.Location = New System.Drawing.Point(42, 6)
        Me.PictureCurrentObject.Name = "PictureCurrentObject"
        Me.PictureCurrentObject.Size = New System.Drawing.Size(32, 32)
        Me.PictureCurrentObject.TabIndex = 1
        Me.PictureCurrentObject.TabStop = False
        '
        'LevelEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(964, 523)
        Me.Controls.Add(Me.SplitHorisontal)
        Me.Controls.Add(Me.StatusStrip)
        Me.Controls.Add(Me.ToolStrip)
        Me.DoubleBuffered = True
        Me.Name = "LevelEditor"
        Me.Text = "Level Editor"
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabTiles.ResumeLayout(False)
        Me.TabObjects.ResumeLayout(False)
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        Me.SplitHorisontal.Panel1.ResumeLayout(False)
        Me.SplitHorisontal.Panel2.ResumeLayout(False)
        CType(Me.SplitHorisontal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitHorisontal.ResumeLayout(False)
        CType(Me.PictureCurrentTile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureCurrentObject, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents NewToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents OpenToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents SaveToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents FlowTiles As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents PropertiesToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents SettingsToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabTiles As System.Windows.Forms.TabPage
    Friend WithEvents TabObjects As System.Windows.Forms.TabPage
    Friend WithEvents FlowObjects As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TileModeToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ObjectModeToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DXPanel As System.Windows.Forms.Panel
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PencilToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents RectangleToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents FloodFillToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents StatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents SplitHorisontal As System.Windows.Forms.SplitContainer
    Friend WithEvents LabelRectangle As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents LabelMapSize As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents LabelMouseLocation As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents PictureCurrentTile As System.Windows.Forms.PictureBox
    Friend WithEvents PictureCurrentObject As System.Windows.Forms.PictureBox
    Friend WithEvents LabelSpring As System.Windows.Forms.ToolStripStatusLabel

End Class
