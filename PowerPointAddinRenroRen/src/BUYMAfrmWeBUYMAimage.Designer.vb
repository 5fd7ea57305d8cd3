<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BUYMAfrmWeBUYMAimage
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BUYMAfrmWeBUYMAimage))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tsbtnFolderOpen = New System.Windows.Forms.ToolStripButton()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.tslblMessage = New System.Windows.Forms.ToolStripStatusLabel()
        Me.dgvA = New System.Windows.Forms.DataGridView()
        Me.dgvB = New System.Windows.Forms.DataGridView()
        Me.pbxImage21A = New System.Windows.Forms.PictureBox()
        Me.pbxImage21B = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tcPattern = New System.Windows.Forms.TabControl()
        Me.tpPattern1 = New System.Windows.Forms.TabPage()
        Me.pnl21 = New System.Windows.Forms.Panel()
        Me.pbxBorder21 = New System.Windows.Forms.PictureBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.tpPattern2 = New System.Windows.Forms.TabPage()
        Me.pbxImage22B = New System.Windows.Forms.PictureBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.pbxImage22A = New System.Windows.Forms.PictureBox()
        Me.pbxBorder22 = New System.Windows.Forms.PictureBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.pbxImage23B = New System.Windows.Forms.PictureBox()
        Me.pbxImage23A = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.pbxBorder23 = New System.Windows.Forms.PictureBox()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.pnl31 = New System.Windows.Forms.Panel()
        Me.pbxImage31C = New System.Windows.Forms.PictureBox()
        Me.pbxImage31B = New System.Windows.Forms.PictureBox()
        Me.pbxImage31A = New System.Windows.Forms.PictureBox()
        Me.pbxBorder31 = New System.Windows.Forms.PictureBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.pbxImage32C = New System.Windows.Forms.PictureBox()
        Me.pbxImage32B = New System.Windows.Forms.PictureBox()
        Me.pbxImage32A = New System.Windows.Forms.PictureBox()
        Me.pbxBorder32 = New System.Windows.Forms.PictureBox()
        Me.btnSavePattern1 = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.dgvC = New System.Windows.Forms.DataGridView()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnSendPpPattern1 = New System.Windows.Forms.Button()
        Me.nudborderSpan = New System.Windows.Forms.NumericUpDown()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.nudLogoSpan = New System.Windows.Forms.NumericUpDown()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.ToolStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        CType(Me.dgvA, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxImage21A, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxImage21B, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcPattern.SuspendLayout()
        Me.tpPattern1.SuspendLayout()
        Me.pnl21.SuspendLayout()
        CType(Me.pbxBorder21, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpPattern2.SuspendLayout()
        CType(Me.pbxImage22B, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.pbxImage22A, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxBorder22, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.pbxImage23B, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxImage23A, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxBorder23, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage1.SuspendLayout()
        Me.pnl31.SuspendLayout()
        CType(Me.pbxImage31C, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxImage31B, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxImage31A, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxBorder31, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.pbxImage32C, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxImage32B, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxImage32A, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxBorder32, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudborderSpan, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudLogoSpan, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbtnFolderOpen})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(728, 25)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tsbtnFolderOpen
        '
        Me.tsbtnFolderOpen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnFolderOpen.Image = CType(resources.GetObject("tsbtnFolderOpen.Image"), System.Drawing.Image)
        Me.tsbtnFolderOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnFolderOpen.Name = "tsbtnFolderOpen"
        Me.tsbtnFolderOpen.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnFolderOpen.Text = "ToolStripButton1"
        Me.tsbtnFolderOpen.ToolTipText = "画像読込"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslblMessage})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 639)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(728, 22)
        Me.StatusStrip1.TabIndex = 1
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'tslblMessage
        '
        Me.tslblMessage.Name = "tslblMessage"
        Me.tslblMessage.Size = New System.Drawing.Size(75, 17)
        Me.tslblMessage.Text = "tslblMessage"
        '
        'dgvA
        '
        Me.dgvA.AllowUserToAddRows = False
        Me.dgvA.AllowUserToDeleteRows = False
        Me.dgvA.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvA.Location = New System.Drawing.Point(35, 54)
        Me.dgvA.Name = "dgvA"
        Me.dgvA.ReadOnly = True
        Me.dgvA.RowTemplate.Height = 21
        Me.dgvA.Size = New System.Drawing.Size(137, 582)
        Me.dgvA.TabIndex = 2
        '
        'dgvB
        '
        Me.dgvB.AllowUserToAddRows = False
        Me.dgvB.AllowUserToDeleteRows = False
        Me.dgvB.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvB.Location = New System.Drawing.Point(178, 54)
        Me.dgvB.Name = "dgvB"
        Me.dgvB.ReadOnly = True
        Me.dgvB.RowTemplate.Height = 21
        Me.dgvB.Size = New System.Drawing.Size(137, 582)
        Me.dgvB.TabIndex = 3
        '
        'pbxImage21A
        '
        Me.pbxImage21A.BackColor = System.Drawing.Color.White
        Me.pbxImage21A.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxImage21A.Location = New System.Drawing.Point(6, 6)
        Me.pbxImage21A.Name = "pbxImage21A"
        Me.pbxImage21A.Size = New System.Drawing.Size(60, 120)
        Me.pbxImage21A.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxImage21A.TabIndex = 5
        Me.pbxImage21A.TabStop = False
        '
        'pbxImage21B
        '
        Me.pbxImage21B.BackColor = System.Drawing.Color.White
        Me.pbxImage21B.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxImage21B.Location = New System.Drawing.Point(65, 6)
        Me.pbxImage21B.Name = "pbxImage21B"
        Me.pbxImage21B.Size = New System.Drawing.Size(60, 120)
        Me.pbxImage21B.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxImage21B.TabIndex = 6
        Me.pbxImage21B.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(87, 34)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(13, 12)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "A"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(242, 34)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(13, 12)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "B"
        '
        'tcPattern
        '
        Me.tcPattern.Controls.Add(Me.tpPattern1)
        Me.tcPattern.Controls.Add(Me.tpPattern2)
        Me.tcPattern.Controls.Add(Me.TabPage3)
        Me.tcPattern.Controls.Add(Me.TabPage1)
        Me.tcPattern.Controls.Add(Me.TabPage2)
        Me.tcPattern.Location = New System.Drawing.Point(492, 58)
        Me.tcPattern.Multiline = True
        Me.tcPattern.Name = "tcPattern"
        Me.tcPattern.SelectedIndex = 0
        Me.tcPattern.Size = New System.Drawing.Size(212, 240)
        Me.tcPattern.TabIndex = 10
        '
        'tpPattern1
        '
        Me.tpPattern1.Controls.Add(Me.pnl21)
        Me.tpPattern1.Controls.Add(Me.Label7)
        Me.tpPattern1.Controls.Add(Me.Label3)
        Me.tpPattern1.Location = New System.Drawing.Point(4, 40)
        Me.tpPattern1.Name = "tpPattern1"
        Me.tpPattern1.Padding = New System.Windows.Forms.Padding(3)
        Me.tpPattern1.Size = New System.Drawing.Size(204, 196)
        Me.tpPattern1.TabIndex = 0
        Me.tpPattern1.Text = "2-1"
        Me.tpPattern1.UseVisualStyleBackColor = True
        '
        'pnl21
        '
        Me.pnl21.Controls.Add(Me.pbxImage21A)
        Me.pnl21.Controls.Add(Me.pbxImage21B)
        Me.pnl21.Controls.Add(Me.pbxBorder21)
        Me.pnl21.Location = New System.Drawing.Point(35, 30)
        Me.pnl21.Name = "pnl21"
        Me.pnl21.Size = New System.Drawing.Size(137, 138)
        Me.pnl21.TabIndex = 11
        '
        'pbxBorder21
        '
        Me.pbxBorder21.Location = New System.Drawing.Point(0, 0)
        Me.pbxBorder21.Name = "pbxBorder21"
        Me.pbxBorder21.Size = New System.Drawing.Size(131, 132)
        Me.pbxBorder21.TabIndex = 12
        Me.pbxBorder21.TabStop = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(126, 14)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(13, 12)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "B"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(67, 14)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(13, 12)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "A"
        '
        'tpPattern2
        '
        Me.tpPattern2.Controls.Add(Me.pbxImage22B)
        Me.tpPattern2.Controls.Add(Me.Panel1)
        Me.tpPattern2.Controls.Add(Me.Label5)
        Me.tpPattern2.Controls.Add(Me.Label12)
        Me.tpPattern2.Controls.Add(Me.Button1)
        Me.tpPattern2.Location = New System.Drawing.Point(4, 22)
        Me.tpPattern2.Name = "tpPattern2"
        Me.tpPattern2.Padding = New System.Windows.Forms.Padding(3)
        Me.tpPattern2.Size = New System.Drawing.Size(204, 214)
        Me.tpPattern2.TabIndex = 1
        Me.tpPattern2.Text = "2-2"
        Me.tpPattern2.UseVisualStyleBackColor = True
        '
        'pbxImage22B
        '
        Me.pbxImage22B.BackColor = System.Drawing.Color.White
        Me.pbxImage22B.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxImage22B.Location = New System.Drawing.Point(41, 95)
        Me.pbxImage22B.Name = "pbxImage22B"
        Me.pbxImage22B.Size = New System.Drawing.Size(120, 60)
        Me.pbxImage22B.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxImage22B.TabIndex = 6
        Me.pbxImage22B.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.pbxImage22A)
        Me.Panel1.Controls.Add(Me.pbxBorder22)
        Me.Panel1.Location = New System.Drawing.Point(35, 30)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(137, 138)
        Me.Panel1.TabIndex = 24
        '
        'pbxImage22A
        '
        Me.pbxImage22A.BackColor = System.Drawing.Color.White
        Me.pbxImage22A.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxImage22A.Location = New System.Drawing.Point(6, 6)
        Me.pbxImage22A.Name = "pbxImage22A"
        Me.pbxImage22A.Size = New System.Drawing.Size(120, 60)
        Me.pbxImage22A.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxImage22A.TabIndex = 5
        Me.pbxImage22A.TabStop = False
        '
        'pbxBorder22
        '
        Me.pbxBorder22.Location = New System.Drawing.Point(0, 0)
        Me.pbxBorder22.Name = "pbxBorder22"
        Me.pbxBorder22.Size = New System.Drawing.Size(131, 132)
        Me.pbxBorder22.TabIndex = 12
        Me.pbxBorder22.TabStop = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(18, 117)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(13, 12)
        Me.Label5.TabIndex = 23
        Me.Label5.Text = "B"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(17, 58)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(13, 12)
        Me.Label12.TabIndex = 22
        Me.Label12.Text = "A"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(346, 369)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 21
        Me.Button1.Text = "保存"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Label18)
        Me.TabPage3.Controls.Add(Me.Label19)
        Me.TabPage3.Controls.Add(Me.Panel3)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(204, 214)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "2-3"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(127, 166)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(13, 12)
        Me.Label18.TabIndex = 30
        Me.Label18.Text = "B"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(66, 166)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(13, 12)
        Me.Label19.TabIndex = 28
        Me.Label19.Text = "A"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Label21)
        Me.Panel3.Controls.Add(Me.pbxImage23B)
        Me.Panel3.Controls.Add(Me.pbxImage23A)
        Me.Panel3.Controls.Add(Me.PictureBox3)
        Me.Panel3.Controls.Add(Me.pbxBorder23)
        Me.Panel3.Location = New System.Drawing.Point(35, 30)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(138, 141)
        Me.Panel3.TabIndex = 29
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(54, 13)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(23, 12)
        Me.Label21.TabIndex = 28
        Me.Label21.Text = "ロゴ"
        '
        'pbxImage23B
        '
        Me.pbxImage23B.BackColor = System.Drawing.Color.White
        Me.pbxImage23B.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxImage23B.Location = New System.Drawing.Point(64, 37)
        Me.pbxImage23B.Name = "pbxImage23B"
        Me.pbxImage23B.Size = New System.Drawing.Size(62, 89)
        Me.pbxImage23B.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxImage23B.TabIndex = 22
        Me.pbxImage23B.TabStop = False
        '
        'pbxImage23A
        '
        Me.pbxImage23A.BackColor = System.Drawing.Color.White
        Me.pbxImage23A.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxImage23A.Location = New System.Drawing.Point(6, 37)
        Me.pbxImage23A.Name = "pbxImage23A"
        Me.pbxImage23A.Size = New System.Drawing.Size(60, 89)
        Me.pbxImage23A.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxImage23A.TabIndex = 6
        Me.pbxImage23A.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.BackColor = System.Drawing.Color.White
        Me.PictureBox3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox3.Location = New System.Drawing.Point(6, 7)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(120, 31)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox3.TabIndex = 5
        Me.PictureBox3.TabStop = False
        '
        'pbxBorder23
        '
        Me.pbxBorder23.Location = New System.Drawing.Point(0, 0)
        Me.pbxBorder23.Name = "pbxBorder23"
        Me.pbxBorder23.Size = New System.Drawing.Size(132, 133)
        Me.pbxBorder23.TabIndex = 23
        Me.pbxBorder23.TabStop = False
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.pnl31)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(204, 214)
        Me.TabPage1.TabIndex = 3
        Me.TabPage1.Text = "3-1"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(172, 126)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(13, 12)
        Me.Label6.TabIndex = 22
        Me.Label6.Text = "C"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(172, 58)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(13, 12)
        Me.Label8.TabIndex = 19
        Me.Label8.Text = "B"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(66, 13)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(13, 12)
        Me.Label9.TabIndex = 18
        Me.Label9.Text = "A"
        '
        'pnl31
        '
        Me.pnl31.Controls.Add(Me.pbxImage31C)
        Me.pnl31.Controls.Add(Me.pbxImage31B)
        Me.pnl31.Controls.Add(Me.pbxImage31A)
        Me.pnl31.Controls.Add(Me.pbxBorder31)
        Me.pnl31.Location = New System.Drawing.Point(35, 30)
        Me.pnl31.Name = "pnl31"
        Me.pnl31.Size = New System.Drawing.Size(138, 141)
        Me.pnl31.TabIndex = 20
        '
        'pbxImage31C
        '
        Me.pbxImage31C.BackColor = System.Drawing.Color.White
        Me.pbxImage31C.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxImage31C.Location = New System.Drawing.Point(65, 65)
        Me.pbxImage31C.Name = "pbxImage31C"
        Me.pbxImage31C.Size = New System.Drawing.Size(60, 61)
        Me.pbxImage31C.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxImage31C.TabIndex = 22
        Me.pbxImage31C.TabStop = False
        '
        'pbxImage31B
        '
        Me.pbxImage31B.BackColor = System.Drawing.Color.White
        Me.pbxImage31B.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxImage31B.Location = New System.Drawing.Point(65, 6)
        Me.pbxImage31B.Name = "pbxImage31B"
        Me.pbxImage31B.Size = New System.Drawing.Size(60, 60)
        Me.pbxImage31B.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxImage31B.TabIndex = 6
        Me.pbxImage31B.TabStop = False
        '
        'pbxImage31A
        '
        Me.pbxImage31A.BackColor = System.Drawing.Color.White
        Me.pbxImage31A.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxImage31A.Location = New System.Drawing.Point(6, 6)
        Me.pbxImage31A.Name = "pbxImage31A"
        Me.pbxImage31A.Size = New System.Drawing.Size(60, 120)
        Me.pbxImage31A.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxImage31A.TabIndex = 5
        Me.pbxImage31A.TabStop = False
        '
        'pbxBorder31
        '
        Me.pbxBorder31.Location = New System.Drawing.Point(0, 0)
        Me.pbxBorder31.Name = "pbxBorder31"
        Me.pbxBorder31.Size = New System.Drawing.Size(131, 133)
        Me.pbxBorder31.TabIndex = 23
        Me.pbxBorder31.TabStop = False
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Label15)
        Me.TabPage2.Controls.Add(Me.Label16)
        Me.TabPage2.Controls.Add(Me.Label17)
        Me.TabPage2.Controls.Add(Me.Panel2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 40)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(204, 196)
        Me.TabPage2.TabIndex = 4
        Me.TabPage2.Text = "3-2"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(127, 166)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(13, 12)
        Me.Label15.TabIndex = 26
        Me.Label15.Text = "C"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(66, 166)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(13, 12)
        Me.Label16.TabIndex = 24
        Me.Label16.Text = "B"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(66, 13)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(13, 12)
        Me.Label17.TabIndex = 23
        Me.Label17.Text = "A"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.pbxImage32C)
        Me.Panel2.Controls.Add(Me.pbxImage32B)
        Me.Panel2.Controls.Add(Me.pbxImage32A)
        Me.Panel2.Controls.Add(Me.pbxBorder32)
        Me.Panel2.Location = New System.Drawing.Point(35, 30)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(138, 141)
        Me.Panel2.TabIndex = 25
        '
        'pbxImage32C
        '
        Me.pbxImage32C.BackColor = System.Drawing.Color.White
        Me.pbxImage32C.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxImage32C.Location = New System.Drawing.Point(65, 65)
        Me.pbxImage32C.Name = "pbxImage32C"
        Me.pbxImage32C.Size = New System.Drawing.Size(61, 60)
        Me.pbxImage32C.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxImage32C.TabIndex = 22
        Me.pbxImage32C.TabStop = False
        '
        'pbxImage32B
        '
        Me.pbxImage32B.BackColor = System.Drawing.Color.White
        Me.pbxImage32B.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxImage32B.Location = New System.Drawing.Point(6, 65)
        Me.pbxImage32B.Name = "pbxImage32B"
        Me.pbxImage32B.Size = New System.Drawing.Size(60, 60)
        Me.pbxImage32B.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxImage32B.TabIndex = 6
        Me.pbxImage32B.TabStop = False
        '
        'pbxImage32A
        '
        Me.pbxImage32A.BackColor = System.Drawing.Color.White
        Me.pbxImage32A.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxImage32A.Location = New System.Drawing.Point(6, 6)
        Me.pbxImage32A.Name = "pbxImage32A"
        Me.pbxImage32A.Size = New System.Drawing.Size(120, 60)
        Me.pbxImage32A.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxImage32A.TabIndex = 5
        Me.pbxImage32A.TabStop = False
        '
        'pbxBorder32
        '
        Me.pbxBorder32.Location = New System.Drawing.Point(0, 0)
        Me.pbxBorder32.Name = "pbxBorder32"
        Me.pbxBorder32.Size = New System.Drawing.Size(131, 133)
        Me.pbxBorder32.TabIndex = 23
        Me.pbxBorder32.TabStop = False
        '
        'btnSavePattern1
        '
        Me.btnSavePattern1.Image = CType(resources.GetObject("btnSavePattern1.Image"), System.Drawing.Image)
        Me.btnSavePattern1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSavePattern1.Location = New System.Drawing.Point(497, 414)
        Me.btnSavePattern1.Name = "btnSavePattern1"
        Me.btnSavePattern1.Size = New System.Drawing.Size(84, 23)
        Me.btnSavePattern1.TabIndex = 12
        Me.btnSavePattern1.Text = "画像保存"
        Me.btnSavePattern1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSavePattern1.UseVisualStyleBackColor = True
        Me.btnSavePattern1.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(382, 34)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(13, 12)
        Me.Label4.TabIndex = 17
        Me.Label4.Text = "C"
        '
        'dgvC
        '
        Me.dgvC.AllowUserToAddRows = False
        Me.dgvC.AllowUserToDeleteRows = False
        Me.dgvC.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvC.Location = New System.Drawing.Point(321, 54)
        Me.dgvC.Name = "dgvC"
        Me.dgvC.ReadOnly = True
        Me.dgvC.RowTemplate.Height = 21
        Me.dgvC.Size = New System.Drawing.Size(137, 582)
        Me.dgvC.TabIndex = 12
        '
        'btnSendPpPattern1
        '
        Me.btnSendPpPattern1.Image = CType(resources.GetObject("btnSendPpPattern1.Image"), System.Drawing.Image)
        Me.btnSendPpPattern1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSendPpPattern1.Location = New System.Drawing.Point(497, 376)
        Me.btnSendPpPattern1.Name = "btnSendPpPattern1"
        Me.btnSendPpPattern1.Size = New System.Drawing.Size(96, 23)
        Me.btnSendPpPattern1.TabIndex = 20
        Me.btnSendPpPattern1.Text = "レイアウト作成"
        Me.btnSendPpPattern1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSendPpPattern1.UseVisualStyleBackColor = True
        '
        'nudborderSpan
        '
        Me.nudborderSpan.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.nudborderSpan.Location = New System.Drawing.Point(544, 315)
        Me.nudborderSpan.Name = "nudborderSpan"
        Me.nudborderSpan.Size = New System.Drawing.Size(49, 19)
        Me.nudborderSpan.TabIndex = 24
        Me.nudborderSpan.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(495, 319)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(39, 12)
        Me.Label10.TabIndex = 25
        Me.Label10.Text = "枠付け"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(599, 319)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(17, 12)
        Me.Label11.TabIndex = 26
        Me.Label11.Text = "px"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(599, 344)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(17, 12)
        Me.Label13.TabIndex = 29
        Me.Label13.Text = "px"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(495, 344)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(35, 12)
        Me.Label14.TabIndex = 28
        Me.Label14.Text = "ロゴ幅"
        '
        'nudLogoSpan
        '
        Me.nudLogoSpan.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.nudLogoSpan.Location = New System.Drawing.Point(544, 340)
        Me.nudLogoSpan.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.nudLogoSpan.Minimum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.nudLogoSpan.Name = "nudLogoSpan"
        Me.nudLogoSpan.Size = New System.Drawing.Size(49, 19)
        Me.nudLogoSpan.TabIndex = 27
        Me.nudLogoSpan.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudLogoSpan.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(490, 34)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(49, 12)
        Me.Label20.TabIndex = 30
        Me.Label20.Text = "レイアウト"
        '
        'BUYMAfrmWeBUYMAimage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(728, 661)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.nudLogoSpan)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.nudborderSpan)
        Me.Controls.Add(Me.btnSendPpPattern1)
        Me.Controls.Add(Me.tcPattern)
        Me.Controls.Add(Me.btnSavePattern1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.dgvB)
        Me.Controls.Add(Me.dgvA)
        Me.Controls.Add(Me.dgvC)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "BUYMAfrmWeBUYMAimage"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "レイアウト作成"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        CType(Me.dgvA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxImage21A, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxImage21B, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcPattern.ResumeLayout(False)
        Me.tpPattern1.ResumeLayout(False)
        Me.tpPattern1.PerformLayout()
        Me.pnl21.ResumeLayout(False)
        CType(Me.pbxBorder21, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpPattern2.ResumeLayout(False)
        Me.tpPattern2.PerformLayout()
        CType(Me.pbxImage22B, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        CType(Me.pbxImage22A, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxBorder22, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.pbxImage23B, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxImage23A, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxBorder23, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.pnl31.ResumeLayout(False)
        CType(Me.pbxImage31C, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxImage31B, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxImage31A, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxBorder31, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        CType(Me.pbxImage32C, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxImage32B, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxImage32A, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxBorder32, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudborderSpan, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLogoSpan, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents dgvA As System.Windows.Forms.DataGridView
    Friend WithEvents dgvB As System.Windows.Forms.DataGridView
    Friend WithEvents pbxImage21A As System.Windows.Forms.PictureBox
    Friend WithEvents pbxImage21B As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tcPattern As System.Windows.Forms.TabControl
    Friend WithEvents tpPattern1 As System.Windows.Forms.TabPage
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents tpPattern2 As System.Windows.Forms.TabPage
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents dgvC As System.Windows.Forms.DataGridView
    Friend WithEvents tsbtnFolderOpen As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents pnl21 As System.Windows.Forms.Panel
    Friend WithEvents btnSavePattern1 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents pnl31 As System.Windows.Forms.Panel
    Friend WithEvents pbxImage31A As System.Windows.Forms.PictureBox
    Friend WithEvents pbxImage31B As System.Windows.Forms.PictureBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents pbxImage31C As System.Windows.Forms.PictureBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents tslblMessage As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents btnSendPpPattern1 As System.Windows.Forms.Button
    Friend WithEvents nudborderSpan As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents pbxBorder21 As System.Windows.Forms.PictureBox
    Friend WithEvents pbxBorder31 As System.Windows.Forms.PictureBox
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents pbxImage22B As System.Windows.Forms.PictureBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents pbxImage22A As System.Windows.Forms.PictureBox
    Friend WithEvents pbxBorder22 As System.Windows.Forms.PictureBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents nudLogoSpan As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents pbxImage32C As System.Windows.Forms.PictureBox
    Friend WithEvents pbxImage32B As System.Windows.Forms.PictureBox
    Friend WithEvents pbxImage32A As System.Windows.Forms.PictureBox
    Friend WithEvents pbxBorder32 As System.Windows.Forms.PictureBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents pbxImage23B As System.Windows.Forms.PictureBox
    Friend WithEvents pbxImage23A As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents pbxBorder23 As System.Windows.Forms.PictureBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
End Class
