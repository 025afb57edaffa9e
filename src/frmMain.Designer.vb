Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents btnGo As System.Windows.Forms.Button
    Friend WithEvents txtINpath As System.Windows.Forms.TextBox
    Friend WithEvents txtOUTpath As System.Windows.Forms.TextBox
    Friend WithEvents lblCurrentSize As System.Windows.Forms.Label
    Friend WithEvents txtRedFactor As System.Windows.Forms.TextBox
    Friend WithEvents lblCurrentSize2 As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents TrackBar1 As System.Windows.Forms.TrackBar
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents picPhoto As System.Windows.Forms.PictureBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents picWatermark As System.Windows.Forms.PictureBox

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        Me.btnGo = New System.Windows.Forms.Button
        Me.txtINpath = New System.Windows.Forms.TextBox
        Me.txtOUTpath = New System.Windows.Forms.TextBox
        Me.lblCurrentSize = New System.Windows.Forms.Label
        Me.txtRedFactor = New System.Windows.Forms.TextBox
        Me.lblCurrentSize2 = New System.Windows.Forms.Label
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.TrackBar1 = New System.Windows.Forms.TrackBar
        Me.Button1 = New System.Windows.Forms.Button
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.Button2 = New System.Windows.Forms.Button
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Label1 = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.picPhoto = New System.Windows.Forms.PictureBox
        Me.Button3 = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel
        Me.picWatermark = New System.Windows.Forms.PictureBox
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnGo
        '
        Me.btnGo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnGo.Enabled = False
        Me.btnGo.Location = New System.Drawing.Point(456, 32)
        Me.btnGo.Name = "btnGo"
        Me.btnGo.Size = New System.Drawing.Size(104, 24)
        Me.btnGo.TabIndex = 10
        Me.btnGo.Text = "Load + Resize"
        '
        'txtINpath
        '
        Me.txtINpath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtINpath.Location = New System.Drawing.Point(384, 8)
        Me.txtINpath.Name = "txtINpath"
        Me.txtINpath.Size = New System.Drawing.Size(16, 20)
        Me.txtINpath.TabIndex = 24
        Me.txtINpath.Text = ""
        Me.txtINpath.Visible = False
        '
        'txtOUTpath
        '
        Me.txtOUTpath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOUTpath.Location = New System.Drawing.Point(384, 40)
        Me.txtOUTpath.Name = "txtOUTpath"
        Me.txtOUTpath.Size = New System.Drawing.Size(16, 20)
        Me.txtOUTpath.TabIndex = 26
        Me.txtOUTpath.Text = ""
        Me.txtOUTpath.Visible = False
        '
        'lblCurrentSize
        '
        Me.lblCurrentSize.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCurrentSize.Location = New System.Drawing.Point(8, 358)
        Me.lblCurrentSize.Name = "lblCurrentSize"
        Me.lblCurrentSize.Size = New System.Drawing.Size(358, 20)
        Me.lblCurrentSize.TabIndex = 27
        Me.lblCurrentSize.Text = "<size>"
        '
        'txtRedFactor
        '
        Me.txtRedFactor.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRedFactor.Location = New System.Drawing.Point(358, 72)
        Me.txtRedFactor.Name = "txtRedFactor"
        Me.txtRedFactor.Size = New System.Drawing.Size(32, 20)
        Me.txtRedFactor.TabIndex = 31
        Me.txtRedFactor.Text = "0.5"
        Me.txtRedFactor.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtRedFactor.Visible = False
        '
        'lblCurrentSize2
        '
        Me.lblCurrentSize2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCurrentSize2.Location = New System.Drawing.Point(400, 182)
        Me.lblCurrentSize2.Name = "lblCurrentSize2"
        Me.lblCurrentSize2.Size = New System.Drawing.Size(198, 16)
        Me.lblCurrentSize2.TabIndex = 37
        Me.lblCurrentSize2.Text = "<size>"
        '
        'TrackBar1
        '
        Me.TrackBar1.Location = New System.Drawing.Point(432, 96)
        Me.TrackBar1.Maximum = 30
        Me.TrackBar1.Minimum = 3
        Me.TrackBar1.Name = "TrackBar1"
        Me.TrackBar1.Size = New System.Drawing.Size(176, 42)
        Me.TrackBar1.TabIndex = 38
        Me.TrackBar1.Value = 15
        '
        'Button1
        '
        Me.Button1.Enabled = False
        Me.Button1.Location = New System.Drawing.Point(456, 64)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(104, 24)
        Me.Button1.TabIndex = 39
        Me.Button1.Text = "Save"
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.CreatePrompt = True
        Me.SaveFileDialog1.FileName = "doc1"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(456, 0)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(104, 24)
        Me.Button2.TabIndex = 40
        Me.Button2.Text = "Open Image"
        '
        'Timer1
        '
        Me.Timer1.Interval = 10
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.Label1.Location = New System.Drawing.Point(408, 144)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 16)
        Me.Label1.TabIndex = 42
        Me.Label1.Text = "Saving"
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.BackColor = System.Drawing.Color.Teal
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Bitmap)
        Me.PictureBox1.Location = New System.Drawing.Point(392, 208)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(222, 222)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox1.TabIndex = 43
        Me.PictureBox1.TabStop = False
        '
        'picPhoto
        '
        Me.picPhoto.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picPhoto.BackColor = System.Drawing.Color.Teal
        Me.picPhoto.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picPhoto.Image = CType(resources.GetObject("picPhoto.Image"), System.Drawing.Bitmap)
        Me.picPhoto.Name = "picPhoto"
        Me.picPhoto.Size = New System.Drawing.Size(350, 350)
        Me.picPhoto.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picPhoto.TabIndex = 44
        Me.picPhoto.TabStop = False
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(584, 32)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(40, 24)
        Me.Button3.TabIndex = 45
        Me.Button3.Text = "Exit"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(584, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 16)
        Me.Label2.TabIndex = 46
        Me.Label2.Text = "v 748"
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.MenuItem3})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem2})
        Me.MenuItem1.Text = "Help"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 0
        Me.MenuItem2.Text = "Documentation"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 1
        Me.MenuItem3.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem4})
        Me.MenuItem3.Text = "About"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 0
        Me.MenuItem4.Text = "Copywrite"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel1.Location = New System.Drawing.Point(8, 392)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(264, 40)
        Me.LinkLabel1.TabIndex = 47
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "www.resizer-vendor.example"
        Me.LinkLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(456, 152)
        Me.ProgressBar1.Minimum = 1
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(144, 8)
        Me.ProgressBar1.Step = 1
        Me.ProgressBar1.TabIndex = 41
        Me.ProgressBar1.Value = 1
        '
        'LinkLabel2
        '
        Me.LinkLabel2.LinkColor = System.Drawing.Color.Green
        Me.LinkLabel2.Location = New System.Drawing.Point(280, 384)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(104, 16)
        Me.LinkLabel2.TabIndex = 48
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Text = "www.partner-site.example"
        '
        'picWatermark
        '
        Me.picWatermark.Image = CType(resources.GetObject("picWatermark.Image"), System.Drawing.Bitmap)
        Me.picWatermark.Location = New System.Drawing.Point(296, 408)
        Me.picWatermark.Name = "picWatermark"
        Me.picWatermark.Size = New System.Drawing.Size(75, 19)
        Me.picWatermark.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picWatermark.TabIndex = 49
        Me.picWatermark.TabStop = False
        Me.picWatermark.Visible = False
        '
        'frmMain
        '
        Me.AutoScale = False
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(632, 453)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.picWatermark, Me.LinkLabel2, Me.ProgressBar1, Me.LinkLabel1, Me.Label2, Me.Button3, Me.picPhoto, Me.PictureBox1, Me.Label1, Me.Button2, Me.Button1, Me.TrackBar1, Me.lblCurrentSize2, Me.txtRedFactor, Me.lblCurrentSize, Me.txtOUTpath, Me.txtINpath, Me.btnGo})
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximumSize = New System.Drawing.Size(640, 480)
        Me.Menu = Me.MainMenu1
        Me.MinimumSize = New System.Drawing.Size(640, 480)
        Me.Name = "frmMain"
        Me.Text = "1 Pup Resizer Shareware , 748"
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
