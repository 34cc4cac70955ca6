<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtDirectory = New System.Windows.Forms.TextBox
        Me.Directories = New System.Windows.Forms.FolderBrowserDialog
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lstPictures = New System.Windows.Forms.ListView
        Me.colFilename = New System.Windows.Forms.ColumnHeader
        Me.colPicture = New System.Windows.Forms.ColumnHeader
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.btnExit = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.iLandscapeHeight = New System.Windows.Forms.NumericUpDown
        Me.iLandscapeWidth = New System.Windows.Forms.NumericUpDown
        Me.iPortraitHeight = New System.Windows.Forms.NumericUpDown
        Me.iPortraitWidth = New System.Windows.Forms.NumericUpDown
        Me.btnGo = New System.Windows.Forms.Button
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.ProgressBar = New System.Windows.Forms.ProgressBar
        Me.btnAbout = New System.Windows.Forms.Button
        Me.Label9 = New System.Windows.Forms.Label
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnDirectory = New System.Windows.Forms.Button
        Me.cbPreview = New System.Windows.Forms.CheckBox
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.iLandscapeHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iLandscapeWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iPortraitHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iPortraitWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(85, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Select Directory:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(619, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Picture Resizer will automatically resize an entire folder of images for you keep" & _
            "ing their resolution to scale. Simply specify the folder,"
        '
        'txtDirectory
        '
        Me.txtDirectory.Location = New System.Drawing.Point(96, 48)
        Me.txtDirectory.Name = "txtDirectory"
        Me.txtDirectory.Size = New System.Drawing.Size(392, 20)
        Me.txtDirectory.TabIndex = 2
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cbPreview)
        Me.GroupBox1.Controls.Add(Me.lstPictures)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 80)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(512, 304)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Preview:"
        '
        'lstPictures
        '
        Me.lstPictures.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colFilename, Me.colPicture})
        Me.lstPictures.LargeImageList = Me.ImageList
        Me.lstPictures.Location = New System.Drawing.Point(8, 16)
        Me.lstPictures.Name = "lstPictures"
        Me.lstPictures.Size = New System.Drawing.Size(496, 261)
        Me.lstPictures.TabIndex = 0
        Me.lstPictures.UseCompatibleStateImageBehavior = False
        '
        'colFilename
        '
        Me.colFilename.Text = "Filename"
        Me.colFilename.Width = 215
        '
        'colPicture
        '
        Me.colPicture.Text = "Preview"
        Me.colPicture.Width = 114
        '
        'ImageList
        '
        Me.ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList.Images.SetKeyName(0, "iconset_font2.bmp")
        '
        'btnExit
        '
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.Location = New System.Drawing.Point(704, 360)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(72, 24)
        Me.btnExit.TabIndex = 5
        Me.btnExit.Text = "E&xit"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.iLandscapeHeight)
        Me.GroupBox2.Controls.Add(Me.iLandscapeWidth)
        Me.GroupBox2.Controls.Add(Me.iPortraitHeight)
        Me.GroupBox2.Controls.Add(Me.iPortraitWidth)
        Me.GroupBox2.Controls.Add(Me.btnGo)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Location = New System.Drawing.Point(528, 80)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(248, 164)
        Me.GroupBox2.TabIndex = 6
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Resize pictures:"
        '
        'iLandscapeHeight
        '
        Me.iLandscapeHeight.Location = New System.Drawing.Point(168, 104)
        Me.iLandscapeHeight.Maximum = New Decimal(New Integer() {8192, 0, 0, 0})
        Me.iLandscapeHeight.Name = "iLandscapeHeight"
        Me.iLandscapeHeight.Size = New System.Drawing.Size(64, 20)
        Me.iLandscapeHeight.TabIndex = 17
        '
        'iLandscapeWidth
        '
        Me.iLandscapeWidth.Location = New System.Drawing.Point(168, 80)
        Me.iLandscapeWidth.Maximum = New Decimal(New Integer() {8192, 0, 0, 0})
        Me.iLandscapeWidth.Name = "iLandscapeWidth"
        Me.iLandscapeWidth.Size = New System.Drawing.Size(64, 20)
        Me.iLandscapeWidth.TabIndex = 16
        Me.iLandscapeWidth.Value = New Decimal(New Integer() {2000, 0, 0, 0})
        '
        'iPortraitHeight
        '
        Me.iPortraitHeight.Location = New System.Drawing.Point(168, 56)
        Me.iPortraitHeight.Maximum = New Decimal(New Integer() {8192, 0, 0, 0})
        Me.iPortraitHeight.Name = "iPortraitHeight"
        Me.iPortraitHeight.Size = New System.Drawing.Size(64, 20)
        Me.iPortraitHeight.TabIndex = 15
        '
        'iPortraitWidth
        '
        Me.iPortraitWidth.Location = New System.Drawing.Point(168, 32)
        Me.iPortraitWidth.Maximum = New Decimal(New Integer() {8192, 0, 0, 0})
        Me.iPortraitWidth.Name = "iPortraitWidth"
        Me.iPortraitWidth.Size = New System.Drawing.Size(64, 20)
        Me.iPortraitWidth.TabIndex = 14
        Me.iPortraitWidth.Value = New Decimal(New Integer() {1500, 0, 0, 0})
        '
        'btnGo
        '
        Me.btnGo.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnGo.Location = New System.Drawing.Point(162, 130)
        Me.btnGo.Name = "btnGo"
        Me.btnGo.Size = New System.Drawing.Size(80, 24)
        Me.btnGo.TabIndex = 11
        Me.btnGo.Text = "&Go"
        Me.btnGo.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(120, 104)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(41, 13)
        Me.Label8.TabIndex = 8
        Me.Label8.Text = "Height:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(120, 80)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(38, 13)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "Width:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(120, 56)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(41, 13)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Height:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(120, 32)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(38, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Width:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 80)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(99, 13)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Landscape images:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(79, 13)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Portrait images:"
        '
        'ProgressBar
        '
        Me.ProgressBar.Location = New System.Drawing.Point(528, 250)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(248, 16)
        Me.ProgressBar.TabIndex = 7
        '
        'btnAbout
        '
        Me.btnAbout.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnAbout.Location = New System.Drawing.Point(544, 360)
        Me.btnAbout.Name = "btnAbout"
        Me.btnAbout.Size = New System.Drawing.Size(72, 24)
        Me.btnAbout.TabIndex = 8
        Me.btnAbout.Text = "&About"
        Me.btnAbout.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(8, 24)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(160, 13)
        Me.Label9.TabIndex = 9
        Me.Label9.Text = "width, height and then press Go."
        '
        'btnHelp
        '
        Me.btnHelp.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnHelp.Location = New System.Drawing.Point(624, 360)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(72, 24)
        Me.btnHelp.TabIndex = 10
        Me.btnHelp.Text = "&Help"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'btnDirectory
        '
        Me.btnDirectory.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnDirectory.Image = My.Resources.Resources.folder1
        Me.btnDirectory.Location = New System.Drawing.Point(496, 48)
        Me.btnDirectory.Name = "btnDirectory"
        Me.btnDirectory.Size = New System.Drawing.Size(24, 24)
        Me.btnDirectory.TabIndex = 3
        Me.btnDirectory.UseVisualStyleBackColor = True
        '
        'cbPreview
        '
        Me.cbPreview.AutoSize = True
        Me.cbPreview.Location = New System.Drawing.Point(8, 280)
        Me.cbPreview.Name = "cbPreview"
        Me.cbPreview.Size = New System.Drawing.Size(100, 17)
        Me.cbPreview.TabIndex = 11
        Me.cbPreview.Text = "Enable Preview"
        Me.cbPreview.UseVisualStyleBackColor = True
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnExit
        Me.ClientSize = New System.Drawing.Size(785, 391)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.btnAbout)
        Me.Controls.Add(Me.ProgressBar)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnDirectory)
        Me.Controls.Add(Me.txtDirectory)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Picture Resizer v2.0"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.iLandscapeHeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iLandscapeWidth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iPortraitHeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iPortraitWidth, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtDirectory As System.Windows.Forms.TextBox
    Friend WithEvents btnDirectory As System.Windows.Forms.Button
    Friend WithEvents Directories As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lstPictures As System.Windows.Forms.ListView
    Friend WithEvents ImageList As System.Windows.Forms.ImageList
    Friend WithEvents colFilename As System.Windows.Forms.ColumnHeader
    Friend WithEvents colPicture As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnGo As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents iLandscapeHeight As System.Windows.Forms.NumericUpDown
    Friend WithEvents iLandscapeWidth As System.Windows.Forms.NumericUpDown
    Friend WithEvents iPortraitHeight As System.Windows.Forms.NumericUpDown
    Friend WithEvents iPortraitWidth As System.Windows.Forms.NumericUpDown
    Friend WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents btnAbout As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents cbPreview As System.Windows.Forms.CheckBox

End Class
