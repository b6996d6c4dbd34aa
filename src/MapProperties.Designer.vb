<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MapProperties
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
        Me.txtWidth = New System.Windows.Forms.Label()
        Me.NumericWidth = New System.Windows.Forms.NumericUpDown()
        Me.TxtHeight = New System.Windows.Forms.Label()
        Me.NumericHeight = New System.Windows.Forms.NumericUpDown()
        Me.BtnCancel = New System.Windows.Forms.Button()
        Me.BtnOk = New System.Windows.Forms.Button()
        Me.TxtTileset = New System.Windows.Forms.Label()
        Me.ComboTileset = New System.Windows.Forms.ComboBox()
        CType(Me.NumericWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtWidth
        '
        Me.txtWidth.AutoSize = True
        Me.txtWidth.Location = New System.Drawing.Point(12, 9)
        Me.txtWidth.Name = "txtWidth"
        Me.txtWidth.Size = New System.Drawing.Size(38, 13)
        Me.txtWidth.TabIndex = 0
        Me.txtWidth.Text = "Width:"
        '
        'NumericWidth
        '
        Me.NumericWidth.Location = New System.Drawing.Point(56, 7)
        Me.NumericWidth.Name = "NumericWidth"
        Me.NumericWidth.Size = New System.Drawing.Size(46, 20)
        Me.NumericWidth.TabIndex = 1
        '
        'TxtHeight
        '
        Me.TxtHeight.AutoSize = True
        Me.TxtHeight.Location = New System.Drawing.Point(12, 39)
        Me.TxtHeight.Name = "TxtHeight"
        Me.TxtHeight.Size = New System.Drawing.Size(41, 13)
        Me.TxtHeight.TabIndex = 0
        Me.TxtHeight.Text = "Height:"
        '
        'NumericHeight
        '
        Me.NumericHeight.Location = New System.Drawing.Point(56, 37)
        Me.NumericHeight.Name = "NumericHeight"
        Me.NumericHeight.Size = New System.Drawing.Size(46, 20)
        Me.NumericHeight.TabIndex = 1
        '
        'BtnCancel
        '
        Me.BtnCancel.Location = New System.Drawing.Point(125, 107)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(75, 23)
        Me.BtnCancel.TabIndex = 3
        Me.BtnCancel.Text = "Cancel"
        Me.BtnCancel.UseVisualStyleBackColor = True
        '
        'BtnOk
        '
        Me.BtnOk.Location = New System.Drawing.Point(44, 107)
        Me.BtnOk.Name = "BtnOk"
        Me.BtnOk.Size = New System.Drawing.Size(75, 23)
        Me.BtnOk.TabIndex = 3
        Me.BtnOk.Text = "Ok"
        Me.BtnOk.UseVisualStyleBackColor = True
        '
        'TxtTileset
        '
        Me.TxtTileset.AutoSize = True
        Me.TxtTileset.Location = New System.Drawing.Point(12, 72)
        Me.TxtTileset.Name = "TxtTileset"
        Me.TxtTileset.Size = New System.Drawing.Size(41, 13)
        Me.TxtTileset.TabIndex = 4
        Me.TxtTileset.Text = "Tileset:"
        '
        'ComboTileset
        '
        Me.ComboTileset.FormattingEnabled = True
        Me.ComboTileset.Location = New System.Drawing.Point(56, 69)
        Me.ComboTileset.Name = "ComboTileset"
        Me.ComboTileset.Size = New System.Drawing.Size(121, 21)
        Me.ComboTileset.TabIndex = 5
        '
        'MapProperties
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(213, 140)
        Me.Controls.Add(Me.ComboTileset)
        Me.Controls.Add(Me.NumericHeight)
        Me.Controls.Add(Me.TxtTileset)
        Me.Controls.Add(Me.NumericWidth)
        Me.Controls.Add(Me.BtnOk)
        Me.Controls.Add(Me.TxtHeight)
        Me.Controls.Add(Me.BtnCancel)
        Me.Controls.Add(Me.txtWidth)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "MapProperties"
        Me.Text = "Map Properties"
        CType(Me.NumericWidth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericHeight, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtWidth As System.Windows.Forms.Label
    Friend WithEvents NumericWidth As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericHeight As System.Windows.Forms.NumericUpDown
    Friend WithEvents TxtHeight As System.Windows.Forms.Label
    Friend WithEvents BtnCancel As System.Windows.Forms.Button
    Friend WithEvents BtnOk As System.Windows.Forms.Button
    Friend WithEvents TxtTileset As System.Windows.Forms.Label
    Friend WithEvents ComboTileset As System.Windows.Forms.ComboBox
End Class
