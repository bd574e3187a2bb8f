<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.Scan = New System.Windows.Forms.Button()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.Feedback = New System.Windows.Forms.Button()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.Status = New System.Windows.Forms.GroupBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.File = New System.Windows.Forms.ToolStripMenuItem()
        Me.UndoRepairToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UndoGoogleChromeRepairToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UndoMozillaFirefoxRepairToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutAuthorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SendAdwareRemovalRequestToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Donateus = New System.Windows.Forms.Button()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.PictureBox8 = New System.Windows.Forms.PictureBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.MenuStrip2 = New System.Windows.Forms.MenuStrip()
        Me.OptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutUsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UndoRepairToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.UndoGoogleChromeRepairToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.UndoMozillaFirefoxRepairToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SendReportsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SendRemovalRequestToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Status.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Scan
        '
        Me.Scan.Location = New System.Drawing.Point(17, 24)
        Me.Scan.Name = "Scan"
        Me.Scan.Size = New System.Drawing.Size(100, 41)
        Me.Scan.TabIndex = 0
        Me.Scan.Text = "Scan"
        Me.Scan.UseVisualStyleBackColor = True
        '
        'Cancel
        '
        Me.Cancel.Location = New System.Drawing.Point(153, 24)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(100, 41)
        Me.Cancel.TabIndex = 1
        Me.Cancel.Text = "Cancel"
        Me.Cancel.UseVisualStyleBackColor = True
        '
        'Feedback
        '
        Me.Feedback.Location = New System.Drawing.Point(290, 24)
        Me.Feedback.Name = "Feedback"
        Me.Feedback.Size = New System.Drawing.Size(100, 41)
        Me.Feedback.TabIndex = 2
        Me.Feedback.Text = "FeedBack"
        Me.Feedback.UseVisualStyleBackColor = True
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(10, 38)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(517, 20)
        Me.ProgressBar1.TabIndex = 4
        '
        'Status
        '
        Me.Status.Controls.Add(Me.Label18)
        Me.Status.Controls.Add(Me.Label1)
        Me.Status.Controls.Add(Me.ProgressBar1)
        Me.Status.Location = New System.Drawing.Point(12, 158)
        Me.Status.Name = "Status"
        Me.Status.Size = New System.Drawing.Size(544, 87)
        Me.Status.TabIndex = 12
        Me.Status.TabStop = False
        Me.Status.Text = "Status"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label18.Location = New System.Drawing.Point(9, 63)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(256, 13)
        Me.Label18.TabIndex = 33
        Me.Label18.Text = "The scanning process may take time, so please wait."
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(70, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Ready to use"
        '
        'File
        '
        Me.File.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UndoRepairToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.File.Name = "File"
        Me.File.Size = New System.Drawing.Size(37, 20)
        Me.File.Text = "File"
        '
        'UndoRepairToolStripMenuItem
        '
        Me.UndoRepairToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UndoGoogleChromeRepairToolStripMenuItem, Me.UndoMozillaFirefoxRepairToolStripMenuItem})
        Me.UndoRepairToolStripMenuItem.Name = "UndoRepairToolStripMenuItem"
        Me.UndoRepairToolStripMenuItem.Size = New System.Drawing.Size(139, 22)
        Me.UndoRepairToolStripMenuItem.Text = "Undo Repair"
        Me.UndoRepairToolStripMenuItem.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'UndoGoogleChromeRepairToolStripMenuItem
        '
        Me.UndoGoogleChromeRepairToolStripMenuItem.Name = "UndoGoogleChromeRepairToolStripMenuItem"
        Me.UndoGoogleChromeRepairToolStripMenuItem.Size = New System.Drawing.Size(226, 22)
        Me.UndoGoogleChromeRepairToolStripMenuItem.Text = "Undo Google Chrome Repair"
        '
        'UndoMozillaFirefoxRepairToolStripMenuItem
        '
        Me.UndoMozillaFirefoxRepairToolStripMenuItem.Name = "UndoMozillaFirefoxRepairToolStripMenuItem"
        Me.UndoMozillaFirefoxRepairToolStripMenuItem.Size = New System.Drawing.Size(226, 22)
        Me.UndoMozillaFirefoxRepairToolStripMenuItem.Text = "Undo Mozilla Firefox Repair"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(139, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        Me.ExitToolStripMenuItem.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutAuthorToolStripMenuItem, Me.SendAdwareRemovalRequestToolStripMenuItem})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(67, 20)
        Me.ToolStripMenuItem1.Text = "About us"
        '
        'AboutAuthorToolStripMenuItem
        '
        Me.AboutAuthorToolStripMenuItem.Name = "AboutAuthorToolStripMenuItem"
        Me.AboutAuthorToolStripMenuItem.Size = New System.Drawing.Size(237, 22)
        Me.AboutAuthorToolStripMenuItem.Text = "About Author"
        '
        'SendAdwareRemovalRequestToolStripMenuItem
        '
        Me.SendAdwareRemovalRequestToolStripMenuItem.Name = "SendAdwareRemovalRequestToolStripMenuItem"
        Me.SendAdwareRemovalRequestToolStripMenuItem.Size = New System.Drawing.Size(237, 22)
        Me.SendAdwareRemovalRequestToolStripMenuItem.Text = "Send Adware Removal Request"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Donateus)
        Me.GroupBox1.Controls.Add(Me.Scan)
        Me.GroupBox1.Controls.Add(Me.Cancel)
        Me.GroupBox1.Controls.Add(Me.Feedback)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 265)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(544, 84)
        Me.GroupBox1.TabIndex = 13
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Options"
        '
        'Donateus
        '
        Me.Donateus.Location = New System.Drawing.Point(417, 24)
        Me.Donateus.Name = "Donateus"
        Me.Donateus.Size = New System.Drawing.Size(110, 41)
        Me.Donateus.TabIndex = 3
        Me.Donateus.Text = "Make a Donation"
        Me.Donateus.UseVisualStyleBackColor = True
        '
        'BackgroundWorker1
        '
        Me.BackgroundWorker1.WorkerReportsProgress = True
        Me.BackgroundWorker1.WorkerSupportsCancellation = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.PictureBox8)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 368)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(544, 165)
        Me.GroupBox2.TabIndex = 24
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Request for Donation"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label15.Location = New System.Drawing.Point(146, 88)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(253, 13)
        Me.Label15.TabIndex = 15
        Me.Label15.Text = "Click on donate button to make a donation."
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(6, 23)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(527, 13)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "Galderix: The ""Adware Removal Tool"" has developed by www.galderix.com" & _
            " team. This product is"
        '
        'PictureBox8
        '
        Me.PictureBox8.BackColor = System.Drawing.SystemColors.Info
        Me.PictureBox8.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox8.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox8.ErrorImage = Nothing
        Me.PictureBox8.Image = My.Resources.Resources.PayPal
        Me.PictureBox8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureBox8.InitialImage = Nothing
        Me.PictureBox8.Location = New System.Drawing.Point(228, 107)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(82, 41)
        Me.PictureBox8.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox8.TabIndex = 14
        Me.PictureBox8.TabStop = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(6, 58)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(395, 13)
        Me.Label9.TabIndex = 12
        Me.Label9.Text = "please consider making a donation. Any small amount would be most appreciated. "
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(6, 41)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(505, 13)
        Me.Label10.TabIndex = 11
        Me.Label10.Text = "completely free of charge but we rely on your donations. If you feel this essenti" & _
            "al tool is worth your support,"
        '
        'MenuStrip2
        '
        Me.MenuStrip2.Dock = System.Windows.Forms.DockStyle.None
        Me.MenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OptionsToolStripMenuItem})
        Me.MenuStrip2.Location = New System.Drawing.Point(-2, 0)
        Me.MenuStrip2.Name = "MenuStrip2"
        Me.MenuStrip2.Size = New System.Drawing.Size(69, 24)
        Me.MenuStrip2.TabIndex = 26
        Me.MenuStrip2.Text = "MenuStrip2"
        '
        'OptionsToolStripMenuItem
        '
        Me.OptionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutUsToolStripMenuItem, Me.UndoRepairToolStripMenuItem1, Me.SendReportsToolStripMenuItem, Me.ExitToolStripMenuItem2})
        Me.OptionsToolStripMenuItem.Name = "OptionsToolStripMenuItem"
        Me.OptionsToolStripMenuItem.Size = New System.Drawing.Size(61, 20)
        Me.OptionsToolStripMenuItem.Text = "Options"
        '
        'AboutUsToolStripMenuItem
        '
        Me.AboutUsToolStripMenuItem.Name = "AboutUsToolStripMenuItem"
        Me.AboutUsToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.AboutUsToolStripMenuItem.Text = "About Author"
        '
        'UndoRepairToolStripMenuItem1
        '
        Me.UndoRepairToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UndoGoogleChromeRepairToolStripMenuItem1, Me.UndoMozillaFirefoxRepairToolStripMenuItem1})
        Me.UndoRepairToolStripMenuItem1.Name = "UndoRepairToolStripMenuItem1"
        Me.UndoRepairToolStripMenuItem1.Size = New System.Drawing.Size(147, 22)
        Me.UndoRepairToolStripMenuItem1.Text = "Undo Repair"
        '
        'UndoGoogleChromeRepairToolStripMenuItem1
        '
        Me.UndoGoogleChromeRepairToolStripMenuItem1.Name = "UndoGoogleChromeRepairToolStripMenuItem1"
        Me.UndoGoogleChromeRepairToolStripMenuItem1.Size = New System.Drawing.Size(226, 22)
        Me.UndoGoogleChromeRepairToolStripMenuItem1.Text = "Undo Google Chrome Repair"
        '
        'UndoMozillaFirefoxRepairToolStripMenuItem1
        '
        Me.UndoMozillaFirefoxRepairToolStripMenuItem1.Name = "UndoMozillaFirefoxRepairToolStripMenuItem1"
        Me.UndoMozillaFirefoxRepairToolStripMenuItem1.Size = New System.Drawing.Size(226, 22)
        Me.UndoMozillaFirefoxRepairToolStripMenuItem1.Text = "Undo Mozilla Firefox Repair"
        '
        'SendReportsToolStripMenuItem
        '
        Me.SendReportsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SendRemovalRequestToolStripMenuItem})
        Me.SendReportsToolStripMenuItem.Name = "SendReportsToolStripMenuItem"
        Me.SendReportsToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.SendReportsToolStripMenuItem.Text = "Send Reports"
        '
        'SendRemovalRequestToolStripMenuItem
        '
        Me.SendRemovalRequestToolStripMenuItem.Name = "SendRemovalRequestToolStripMenuItem"
        Me.SendRemovalRequestToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.SendRemovalRequestToolStripMenuItem.Text = "Send Removal Request"
        '
        'ExitToolStripMenuItem2
        '
        Me.ExitToolStripMenuItem2.Name = "ExitToolStripMenuItem2"
        Me.ExitToolStripMenuItem2.Size = New System.Drawing.Size(147, 22)
        Me.ExitToolStripMenuItem2.Text = "Exit"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.Header1
        Me.PictureBox1.Location = New System.Drawing.Point(11, 27)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(543, 125)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 25
        Me.PictureBox1.TabStop = False
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(567, 543)
        Me.Controls.Add(Me.MenuStrip2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Status)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Adware-Removal-Tool v3.9"
        Me.Status.ResumeLayout(False)
        Me.Status.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip2.ResumeLayout(False)
        Me.MenuStrip2.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Scan As System.Windows.Forms.Button
    Friend WithEvents Cancel As System.Windows.Forms.Button
    Friend WithEvents Feedback As System.Windows.Forms.Button
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Status As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents File As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UndoRepairToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutAuthorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Donateus As System.Windows.Forms.Button
    Friend WithEvents SendAdwareRemovalRequestToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UndoGoogleChromeRepairToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UndoMozillaFirefoxRepairToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuStrip2 As System.Windows.Forms.MenuStrip
    Friend WithEvents OptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutUsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UndoRepairToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UndoGoogleChromeRepairToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UndoMozillaFirefoxRepairToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SendReportsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SendRemovalRequestToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
End Class
