<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MultiBackground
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MultiBackground))
        Me.ButScreenNums = New System.Windows.Forms.Button()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ButLoImg = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TBForCurrentImg = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ButOpenCurrent = New System.Windows.Forms.Button()
        Me.OFDForNewImage = New System.Windows.Forms.OpenFileDialog()
        Me.TBForLoadedImg = New System.Windows.Forms.TextBox()
        Me.ButSetImg = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SupportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProductWebpageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CloseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LabCopyright = New System.Windows.Forms.Label()
        Me.TimerForExpand = New System.Windows.Forms.Timer(Me.components)
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TimerForShrink = New System.Windows.Forms.Timer(Me.components)
        Me.RBShrink = New System.Windows.Forms.RadioButton()
        Me.RBBestFit = New System.Windows.Forms.RadioButton()
        Me.RBActual = New System.Windows.Forms.RadioButton()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.TBTestColour = New System.Windows.Forms.TextBox()
        Me.BTSetBG = New System.Windows.Forms.Button()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ButScreenNums
        '
        Me.ButScreenNums.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButScreenNums.Location = New System.Drawing.Point(15, 185)
        Me.ButScreenNums.Name = "ButScreenNums"
        Me.ButScreenNums.Size = New System.Drawing.Size(148, 23)
        Me.ButScreenNums.TabIndex = 1
        Me.ButScreenNums.Text = "Open screen numbering"
        Me.ButScreenNums.UseVisualStyleBackColor = True
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RichTextBox1.Location = New System.Drawing.Point(15, 53)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Size = New System.Drawing.Size(429, 126)
        Me.RichTextBox1.TabIndex = 2
        Me.RichTextBox1.Text = ""
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(131, 18)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Screen information:"
        '
        'ButLoImg
        '
        Me.ButLoImg.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButLoImg.Location = New System.Drawing.Point(15, 294)
        Me.ButLoImg.Name = "ButLoImg"
        Me.ButLoImg.Size = New System.Drawing.Size(107, 23)
        Me.ButLoImg.TabIndex = 4
        Me.ButLoImg.Text = "Load new image"
        Me.ButLoImg.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 232)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(165, 15)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Current desktop background:"
        '
        'TBForCurrentImg
        '
        Me.TBForCurrentImg.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TBForCurrentImg.Location = New System.Drawing.Point(15, 250)
        Me.TBForCurrentImg.Name = "TBForCurrentImg"
        Me.TBForCurrentImg.ReadOnly = True
        Me.TBForCurrentImg.Size = New System.Drawing.Size(343, 23)
        Me.TBForCurrentImg.TabIndex = 6
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(12, 214)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(215, 18)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Desktop background information:"
        '
        'ButOpenCurrent
        '
        Me.ButOpenCurrent.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButOpenCurrent.Location = New System.Drawing.Point(361, 249)
        Me.ButOpenCurrent.Name = "ButOpenCurrent"
        Me.ButOpenCurrent.Size = New System.Drawing.Size(80, 23)
        Me.ButOpenCurrent.TabIndex = 8
        Me.ButOpenCurrent.Text = "Open"
        Me.ButOpenCurrent.UseVisualStyleBackColor = True
        '
        'OFDForNewImage
        '
        Me.OFDForNewImage.Filter = "Image files (*.jpeg;*.jpg;*.png;*.tif;*.tiff;*.gif)|*.jpeg;*.jpg;*.png;*.tif;*.tiff" & _
            ";*.gif|All files (*.*)|*.*"
        '
        'TBForLoadedImg
        '
        Me.TBForLoadedImg.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TBForLoadedImg.Location = New System.Drawing.Point(128, 295)
        Me.TBForLoadedImg.Name = "TBForLoadedImg"
        Me.TBForLoadedImg.ReadOnly = True
        Me.TBForLoadedImg.Size = New System.Drawing.Size(230, 23)
        Me.TBForLoadedImg.TabIndex = 9
        '
        'ButSetImg
        '
        Me.ButSetImg.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButSetImg.Location = New System.Drawing.Point(361, 294)
        Me.ButSetImg.Name = "ButSetImg"
        Me.ButSetImg.Size = New System.Drawing.Size(80, 23)
        Me.ButSetImg.TabIndex = 10
        Me.ButSetImg.Text = "Set"
        Me.ButSetImg.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(12, 276)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(165, 15)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "Set new desktop background:"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.SettingsToolStripMenuItem, Me.AboutToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(453, 26)
        Me.MenuStrip1.TabIndex = 12
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SupportToolStripMenuItem, Me.ProductWebpageToolStripMenuItem, Me.CloseToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 22)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'SupportToolStripMenuItem
        '
        Me.SupportToolStripMenuItem.Name = "SupportToolStripMenuItem"
        Me.SupportToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.SupportToolStripMenuItem.Text = "Email support"
        '
        'ProductWebpageToolStripMenuItem
        '
        Me.ProductWebpageToolStripMenuItem.Name = "ProductWebpageToolStripMenuItem"
        Me.ProductWebpageToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.ProductWebpageToolStripMenuItem.Text = "Product webpage"
        '
        'CloseToolStripMenuItem
        '
        Me.CloseToolStripMenuItem.Name = "CloseToolStripMenuItem"
        Me.CloseToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.CloseToolStripMenuItem.Text = "Close"
        '
        'SettingsToolStripMenuItem
        '
        Me.SettingsToolStripMenuItem.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SettingsToolStripMenuItem.Name = "SettingsToolStripMenuItem"
        Me.SettingsToolStripMenuItem.Size = New System.Drawing.Size(69, 22)
        Me.SettingsToolStripMenuItem.Text = "Settings"
        Me.SettingsToolStripMenuItem.Visible = False
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(58, 22)
        Me.AboutToolStripMenuItem.Text = "About"
        '
        'LabCopyright
        '
        Me.LabCopyright.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.LabCopyright.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabCopyright.Location = New System.Drawing.Point(0, 365)
        Me.LabCopyright.Name = "LabCopyright"
        Me.LabCopyright.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.LabCopyright.Size = New System.Drawing.Size(453, 13)
        Me.LabCopyright.TabIndex = 13
        Me.LabCopyright.Text = "Copyright © MultiBackground - Example Software - 2012"
        '
        'TimerForExpand
        '
        Me.TimerForExpand.Interval = 10
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Calibri", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(32, 340)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(124, 18)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "Advanced settings:"
        '
        'TimerForShrink
        '
        Me.TimerForShrink.Interval = 10
        '
        'RBShrink
        '
        Me.RBShrink.AutoSize = True
        Me.RBShrink.Font = New System.Drawing.Font("Calibri", 9.75!)
        Me.RBShrink.Location = New System.Drawing.Point(12, 373)
        Me.RBShrink.Name = "RBShrink"
        Me.RBShrink.Size = New System.Drawing.Size(138, 19)
        Me.RBShrink.TabIndex = 17
        Me.RBShrink.TabStop = True
        Me.RBShrink.Text = "Shrink to fit (default)"
        Me.RBShrink.UseVisualStyleBackColor = True
        '
        'RBBestFit
        '
        Me.RBBestFit.AutoSize = True
        Me.RBBestFit.Font = New System.Drawing.Font("Calibri", 9.75!)
        Me.RBBestFit.Location = New System.Drawing.Point(12, 396)
        Me.RBBestFit.Name = "RBBestFit"
        Me.RBBestFit.Size = New System.Drawing.Size(62, 19)
        Me.RBBestFit.TabIndex = 18
        Me.RBBestFit.TabStop = True
        Me.RBBestFit.Text = "Best fit"
        Me.RBBestFit.UseVisualStyleBackColor = True
        '
        'RBActual
        '
        Me.RBActual.AutoSize = True
        Me.RBActual.Font = New System.Drawing.Font("Calibri", 9.75!)
        Me.RBActual.Location = New System.Drawing.Point(12, 419)
        Me.RBActual.Name = "RBActual"
        Me.RBActual.Size = New System.Drawing.Size(134, 19)
        Me.RBActual.TabIndex = 19
        Me.RBActual.TabStop = True
        Me.RBActual.Text = "Actual size centered"
        Me.RBActual.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox1.ErrorImage = Nothing
        Me.PictureBox1.Image = Global.MultiBackground.My.Resources.Resources.rightbut
        Me.PictureBox1.InitialImage = Nothing
        Me.PictureBox1.Location = New System.Drawing.Point(12, 338)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(20, 20)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 20
        Me.PictureBox1.TabStop = False
        '
        'ColorDialog1
        '
        Me.ColorDialog1.AnyColor = True
        '
        'TBTestColour
        '
        Me.TBTestColour.Cursor = System.Windows.Forms.Cursors.Default
        Me.TBTestColour.Font = New System.Drawing.Font("Calibri", 9.75!)
        Me.TBTestColour.ForeColor = System.Drawing.Color.White
        Me.TBTestColour.Location = New System.Drawing.Point(292, 373)
        Me.TBTestColour.Name = "TBTestColour"
        Me.TBTestColour.ReadOnly = True
        Me.TBTestColour.Size = New System.Drawing.Size(149, 23)
        Me.TBTestColour.TabIndex = 22
        Me.TBTestColour.Text = "                PREVIEW"
        '
        'BTSetBG
        '
        Me.BTSetBG.Font = New System.Drawing.Font("Calibri", 9.75!)
        Me.BTSetBG.Location = New System.Drawing.Point(292, 399)
        Me.BTSetBG.Name = "BTSetBG"
        Me.BTSetBG.Size = New System.Drawing.Size(149, 39)
        Me.BTSetBG.TabIndex = 23
        Me.BTSetBG.Text = "Set background colour" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(if applicable)"
        Me.BTSetBG.UseVisualStyleBackColor = True
        '
        'MultiBackground
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(453, 378)
        Me.Controls.Add(Me.LabCopyright)
        Me.Controls.Add(Me.BTSetBG)
        Me.Controls.Add(Me.TBTestColour)
        Me.Controls.Add(Me.RBActual)
        Me.Controls.Add(Me.RBBestFit)
        Me.Controls.Add(Me.RBShrink)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.ButSetImg)
        Me.Controls.Add(Me.TBForLoadedImg)
        Me.Controls.Add(Me.ButOpenCurrent)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TBForCurrentImg)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ButLoImg)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.RichTextBox1)
        Me.Controls.Add(Me.ButScreenNums)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "MultiBackground"
        Me.Text = "MultiBackground"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ButScreenNums As System.Windows.Forms.Button
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ButLoImg As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TBForCurrentImg As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ButOpenCurrent As System.Windows.Forms.Button
    Friend WithEvents OFDForNewImage As System.Windows.Forms.OpenFileDialog
    Friend WithEvents TBForLoadedImg As System.Windows.Forms.TextBox
    Friend WithEvents ButSetImg As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents SettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LabCopyright As System.Windows.Forms.Label
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SupportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProductWebpageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CloseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TimerForExpand As System.Windows.Forms.Timer
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TimerForShrink As System.Windows.Forms.Timer
    Friend WithEvents RBShrink As System.Windows.Forms.RadioButton
    Friend WithEvents RBBestFit As System.Windows.Forms.RadioButton
    Friend WithEvents RBActual As System.Windows.Forms.RadioButton
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents TBTestColour As System.Windows.Forms.TextBox
    Friend WithEvents BTSetBG As System.Windows.Forms.Button

End Class
