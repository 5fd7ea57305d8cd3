<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImageFilterPreviewWhole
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImageFilterPreviewWhole))
        Me.pbxSource = New System.Windows.Forms.PictureBox()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.pbxImageSave = New System.Windows.Forms.PictureBox()
        Me.pbxClose = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.pbxBinaryInsertToSlide = New System.Windows.Forms.PictureBox()
        Me.pbxColorWhite = New System.Windows.Forms.PictureBox()
        Me.pbxColorTransParent = New System.Windows.Forms.PictureBox()
        Me.pbxColorBack = New System.Windows.Forms.PictureBox()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.pbxImageSaveQuick = New System.Windows.Forms.PictureBox()
        CType(Me.pbxSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxImageSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxBinaryInsertToSlide, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxColorWhite, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxColorTransParent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxColorBack, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxImageSaveQuick, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pbxSource
        '
        Me.pbxSource.Cursor = System.Windows.Forms.Cursors.Default
        Me.pbxSource.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pbxSource.Location = New System.Drawing.Point(0, 0)
        Me.pbxSource.Name = "pbxSource"
        Me.pbxSource.Size = New System.Drawing.Size(954, 681)
        Me.pbxSource.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxSource.TabIndex = 1
        Me.pbxSource.TabStop = False
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer1.IsSplitterFixed = True
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.pbxSource)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.pbxImageSaveQuick)
        Me.SplitContainer1.Panel2.Controls.Add(Me.PictureBox3)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pbxImageSave)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pbxClose)
        Me.SplitContainer1.Panel2.Controls.Add(Me.PictureBox2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.PictureBox1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pbxBinaryInsertToSlide)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pbxColorWhite)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pbxColorTransParent)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pbxColorBack)
        Me.SplitContainer1.Size = New System.Drawing.Size(984, 681)
        Me.SplitContainer1.SplitterDistance = 954
        Me.SplitContainer1.TabIndex = 2
        '
        'PictureBox3
        '
        Me.PictureBox3.BackColor = System.Drawing.Color.White
        Me.PictureBox3.Cursor = System.Windows.Forms.Cursors.Default
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(3, 193)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(20, 5)
        Me.PictureBox3.TabIndex = 231
        Me.PictureBox3.TabStop = False
        '
        'pbxImageSave
        '
        Me.pbxImageSave.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxImageSave.Image = CType(resources.GetObject("pbxImageSave.Image"), System.Drawing.Image)
        Me.pbxImageSave.Location = New System.Drawing.Point(3, 138)
        Me.pbxImageSave.Name = "pbxImageSave"
        Me.pbxImageSave.Size = New System.Drawing.Size(20, 20)
        Me.pbxImageSave.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxImageSave.TabIndex = 230
        Me.pbxImageSave.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbxImageSave, "画像ファイルとして書き出します。")
        '
        'pbxClose
        '
        Me.pbxClose.BackColor = System.Drawing.Color.White
        Me.pbxClose.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxClose.Image = CType(resources.GetObject("pbxClose.Image"), System.Drawing.Image)
        Me.pbxClose.Location = New System.Drawing.Point(3, 203)
        Me.pbxClose.Name = "pbxClose"
        Me.pbxClose.Size = New System.Drawing.Size(20, 20)
        Me.pbxClose.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxClose.TabIndex = 229
        Me.pbxClose.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbxClose, "プレビュー画面を閉じます。")
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.White
        Me.PictureBox2.Cursor = System.Windows.Forms.Cursors.Default
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(3, 101)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(20, 5)
        Me.PictureBox2.TabIndex = 228
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Default
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(3, 38)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(20, 5)
        Me.PictureBox1.TabIndex = 227
        Me.PictureBox1.TabStop = False
        '
        'pbxBinaryInsertToSlide
        '
        Me.pbxBinaryInsertToSlide.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxBinaryInsertToSlide.Image = CType(resources.GetObject("pbxBinaryInsertToSlide.Image"), System.Drawing.Image)
        Me.pbxBinaryInsertToSlide.Location = New System.Drawing.Point(3, 112)
        Me.pbxBinaryInsertToSlide.Name = "pbxBinaryInsertToSlide"
        Me.pbxBinaryInsertToSlide.Size = New System.Drawing.Size(20, 20)
        Me.pbxBinaryInsertToSlide.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxBinaryInsertToSlide.TabIndex = 226
        Me.pbxBinaryInsertToSlide.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbxBinaryInsertToSlide, "加工画像をスライドに挿入します")
        '
        'pbxColorWhite
        '
        Me.pbxColorWhite.BackColor = System.Drawing.Color.White
        Me.pbxColorWhite.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxColorWhite.Location = New System.Drawing.Point(3, 75)
        Me.pbxColorWhite.Name = "pbxColorWhite"
        Me.pbxColorWhite.Size = New System.Drawing.Size(20, 20)
        Me.pbxColorWhite.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxColorWhite.TabIndex = 211
        Me.pbxColorWhite.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbxColorWhite, "クリックして白の背景色を設定します。")
        '
        'pbxColorTransParent
        '
        Me.pbxColorTransParent.BackColor = System.Drawing.Color.White
        Me.pbxColorTransParent.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxColorTransParent.Image = CType(resources.GetObject("pbxColorTransParent.Image"), System.Drawing.Image)
        Me.pbxColorTransParent.Location = New System.Drawing.Point(3, 49)
        Me.pbxColorTransParent.Name = "pbxColorTransParent"
        Me.pbxColorTransParent.Size = New System.Drawing.Size(20, 20)
        Me.pbxColorTransParent.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxColorTransParent.TabIndex = 210
        Me.pbxColorTransParent.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbxColorTransParent, "クリックして透過の背景色を設定します。")
        '
        'pbxColorBack
        '
        Me.pbxColorBack.BackColor = System.Drawing.Color.White
        Me.pbxColorBack.Image = CType(resources.GetObject("pbxColorBack.Image"), System.Drawing.Image)
        Me.pbxColorBack.Location = New System.Drawing.Point(3, 12)
        Me.pbxColorBack.Name = "pbxColorBack"
        Me.pbxColorBack.Size = New System.Drawing.Size(20, 20)
        Me.pbxColorBack.TabIndex = 209
        Me.pbxColorBack.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbxColorBack, "クリックして任意の背景色を設定します。")
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "Transparent")
        '
        'pbxImageSaveQuick
        '
        Me.pbxImageSaveQuick.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxImageSaveQuick.Image = CType(resources.GetObject("pbxImageSaveQuick.Image"), System.Drawing.Image)
        Me.pbxImageSaveQuick.Location = New System.Drawing.Point(3, 164)
        Me.pbxImageSaveQuick.Name = "pbxImageSaveQuick"
        Me.pbxImageSaveQuick.Size = New System.Drawing.Size(20, 20)
        Me.pbxImageSaveQuick.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxImageSaveQuick.TabIndex = 233
        Me.pbxImageSaveQuick.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbxImageSaveQuick, "クイック書き出し")
        '
        'frmImageFilterPreviewWhole
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(984, 681)
        Me.Controls.Add(Me.SplitContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Name = "frmImageFilterPreviewWhole"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "プレビュー"
        CType(Me.pbxSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxImageSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxBinaryInsertToSlide, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxColorWhite, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxColorTransParent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxColorBack, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxImageSaveQuick, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pbxSource As System.Windows.Forms.PictureBox
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents pbxColorTransParent As System.Windows.Forms.PictureBox
    Friend WithEvents pbxColorBack As System.Windows.Forms.PictureBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents pbxColorWhite As System.Windows.Forms.PictureBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents pbxBinaryInsertToSlide As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents pbxClose As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents pbxImageSave As System.Windows.Forms.PictureBox
    Friend WithEvents pbxImageSaveQuick As System.Windows.Forms.PictureBox

End Class
