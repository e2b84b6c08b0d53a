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
    Friend WithEvents p As System.Windows.Forms.PictureBox
    Friend WithEvents pbCrop As System.Windows.Forms.PictureBox
    Friend WithEvents btnOpen As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnCrop As System.Windows.Forms.Button
    Friend WithEvents lblHeight As System.Windows.Forms.Label
    Friend WithEvents lblWidth As System.Windows.Forms.Label
    Friend WithEvents lblY As System.Windows.Forms.Label
    Friend WithEvents lblX As System.Windows.Forms.Label
    Friend WithEvents txtHeight As System.Windows.Forms.TextBox
    Friend WithEvents txtWidth As System.Windows.Forms.TextBox
    Friend WithEvents txtY As System.Windows.Forms.TextBox
    Friend WithEvents txtX As System.Windows.Forms.TextBox
    Friend WithEvents btnDraw As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        Me.p = New System.Windows.Forms.PictureBox()
        Me.pbCrop = New System.Windows.Forms.PictureBox()
        Me.btnOpen = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnCrop = New System.Windows.Forms.Button()
        Me.lblHeight = New System.Windows.Forms.Label()
        Me.lblWidth = New System.Windows.Forms.Label()
        Me.lblY = New System.Windows.Forms.Label()
        Me.lblX = New System.Windows.Forms.Label()
        Me.txtHeight = New System.Windows.Forms.TextBox()
        Me.txtWidth = New System.Windows.Forms.TextBox()
        Me.txtY = New System.Windows.Forms.TextBox()
        Me.txtX = New System.Windows.Forms.TextBox()
        Me.btnDraw = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'p
        '
        Me.p.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.p.Image = CType(resources.GetObject("p.Image"), System.Drawing.Image)
        Me.p.Location = New System.Drawing.Point(8, 8)
        Me.p.Name = "p"
        Me.p.Size = New System.Drawing.Size(344, 264)
        Me.p.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.p.TabIndex = 0
        Me.p.TabStop = False
        '
        'pbCrop
        '
        Me.pbCrop.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbCrop.Location = New System.Drawing.Point(360, 144)
        Me.pbCrop.Name = "pbCrop"
        Me.pbCrop.Size = New System.Drawing.Size(344, 232)
        Me.pbCrop.TabIndex = 1
        Me.pbCrop.TabStop = False
        '
        'btnOpen
        '
        Me.btnOpen.Location = New System.Drawing.Point(8, 96)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(96, 23)
        Me.btnOpen.TabIndex = 2
        Me.btnOpen.Text = "Open"
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(224, 96)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(96, 23)
        Me.btnSave.TabIndex = 3
        Me.btnSave.Text = "Save"
        '
        'btnCrop
        '
        Me.btnCrop.Location = New System.Drawing.Point(120, 96)
        Me.btnCrop.Name = "btnCrop"
        Me.btnCrop.Size = New System.Drawing.Size(96, 23)
        Me.btnCrop.TabIndex = 4
        Me.btnCrop.Text = "Crop Selection"
        '
        'lblHeight
        '
        Me.lblHeight.Location = New System.Drawing.Point(152, 56)
        Me.lblHeight.Name = "lblHeight"
        Me.lblHeight.Size = New System.Drawing.Size(72, 23)
        Me.lblHeight.TabIndex = 27
        Me.lblHeight.Text = "Height:"
        Me.lblHeight.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblWidth
        '
        Me.lblWidth.Location = New System.Drawing.Point(152, 32)
        Me.lblWidth.Name = "lblWidth"
        Me.lblWidth.Size = New System.Drawing.Size(64, 24)
        Me.lblWidth.TabIndex = 26
        Me.lblWidth.Text = "Width:"
        Me.lblWidth.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblY
        '
        Me.lblY.Location = New System.Drawing.Point(16, 56)
        Me.lblY.Name = "lblY"
        Me.lblY.Size = New System.Drawing.Size(88, 24)
        Me.lblY.TabIndex = 25
        Me.lblY.Text = "Y Coordinates"
        Me.lblY.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblX
        '
        Me.lblX.Location = New System.Drawing.Point(16, 32)
        Me.lblX.Name = "lblX"
        Me.lblX.Size = New System.Drawing.Size(88, 24)
        Me.lblX.TabIndex = 24
        Me.lblX.Text = "X Coordinates"
        Me.lblX.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtHeight
        '
        Me.txtHeight.Location = New System.Drawing.Point(224, 56)
        Me.txtHeight.Name = "txtHeight"
        Me.txtHeight.Size = New System.Drawing.Size(32, 20)
        Me.txtHeight.TabIndex = 23
        Me.txtHeight.Text = "100"
        '
        'txtWidth
        '
        Me.txtWidth.Location = New System.Drawing.Point(224, 32)
        Me.txtWidth.Name = "txtWidth"
        Me.txtWidth.Size = New System.Drawing.Size(32, 20)
        Me.txtWidth.TabIndex = 22
        Me.txtWidth.Text = "100"
        '
        'txtY
        '
        Me.txtY.Location = New System.Drawing.Point(104, 56)
        Me.txtY.Name = "txtY"
        Me.txtY.Size = New System.Drawing.Size(32, 20)
        Me.txtY.TabIndex = 21
        Me.txtY.Text = "6"
        '
        'txtX
        '
        Me.txtX.Location = New System.Drawing.Point(104, 32)
        Me.txtX.Name = "txtX"
        Me.txtX.Size = New System.Drawing.Size(32, 20)
        Me.txtX.TabIndex = 20
        Me.txtX.Text = "220"
        '
        'btnDraw
        '
        Me.btnDraw.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDraw.Location = New System.Drawing.Point(616, 552)
        Me.btnDraw.Name = "btnDraw"
        Me.btnDraw.Size = New System.Drawing.Size(96, 23)
        Me.btnDraw.TabIndex = 28
        Me.btnDraw.Text = "Draw"
        Me.btnDraw.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblX)
        Me.GroupBox1.Controls.Add(Me.txtX)
        Me.GroupBox1.Controls.Add(Me.lblY)
        Me.GroupBox1.Controls.Add(Me.txtY)
        Me.GroupBox1.Controls.Add(Me.lblWidth)
        Me.GroupBox1.Controls.Add(Me.txtWidth)
        Me.GroupBox1.Controls.Add(Me.lblHeight)
        Me.GroupBox1.Controls.Add(Me.txtHeight)
        Me.GroupBox1.Controls.Add(Me.btnCrop)
        Me.GroupBox1.Controls.Add(Me.btnSave)
        Me.GroupBox1.Controls.Add(Me.btnOpen)
        Me.GroupBox1.Location = New System.Drawing.Point(360, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(344, 128)
        Me.GroupBox1.TabIndex = 29
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Controls"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.Location = New System.Drawing.Point(304, 384)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(120, 24)
        Me.LinkLabel1.TabIndex = 30
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Increase Your Traffic"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 288)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(336, 72)
        Me.Label1.TabIndex = 31
        Me.Label1.Text = "Simply highlight the selected area by left clicking. Now drag the box to the desi" & _
        "red area."
        '
        'frmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(714, 416)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.pbCrop)
        Me.Controls.Add(Me.p)
        Me.Controls.Add(Me.btnDraw)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "TelmeBex"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
