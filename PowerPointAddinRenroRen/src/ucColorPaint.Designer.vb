<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucColorPaint
    Inherits System.Windows.Forms.UserControl

    'UserControl はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucColorPaint))
        Me.pbxInjecter = New System.Windows.Forms.PictureBox()
        Me.pbxColorSelected = New System.Windows.Forms.PictureBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.rbtnLine = New System.Windows.Forms.RadioButton()
        Me.rbtnSurface = New System.Windows.Forms.RadioButton()
        Me.tbcColorPalette = New System.Windows.Forms.TabControl()
        Me.tpColor = New System.Windows.Forms.TabPage()
        Me.tpClassicColor = New System.Windows.Forms.TabPage()
        Me.tpExtraction = New System.Windows.Forms.TabPage()
        Me.btnMakeColor = New System.Windows.Forms.Button()
        Me.pbxUnavailable = New System.Windows.Forms.PictureBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.pbxPalleteLoad = New System.Windows.Forms.PictureBox()
        Me.pbxPalleteSave = New System.Windows.Forms.PictureBox()
        Me.pbxPalleteLoadQuick = New System.Windows.Forms.PictureBox()
        Me.pbxPalleteSaveQuick = New System.Windows.Forms.PictureBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnTransparencyGo = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.nudTransparency = New System.Windows.Forms.NumericUpDown()
        Me.btnTransparentNon = New System.Windows.Forms.Button()
        Me.btnTransparentFull = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        CType(Me.pbxInjecter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxColorSelected, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.tbcColorPalette.SuspendLayout()
        CType(Me.pbxUnavailable, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxPalleteLoad, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxPalleteSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxPalleteLoadQuick, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxPalleteSaveQuick, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudTransparency, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pbxInjecter
        '
        Me.pbxInjecter.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxInjecter.Image = CType(resources.GetObject("pbxInjecter.Image"), System.Drawing.Image)
        Me.pbxInjecter.Location = New System.Drawing.Point(42, 66)
        Me.pbxInjecter.Name = "pbxInjecter"
        Me.pbxInjecter.Size = New System.Drawing.Size(20, 20)
        Me.pbxInjecter.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxInjecter.TabIndex = 26
        Me.pbxInjecter.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbxInjecter, "選択図形の色を抽出")
        '
        'pbxColorSelected
        '
        Me.pbxColorSelected.BackColor = System.Drawing.Color.Black
        Me.pbxColorSelected.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxColorSelected.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxColorSelected.Location = New System.Drawing.Point(16, 66)
        Me.pbxColorSelected.Name = "pbxColorSelected"
        Me.pbxColorSelected.Size = New System.Drawing.Size(20, 20)
        Me.pbxColorSelected.TabIndex = 25
        Me.pbxColorSelected.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbxColorSelected, "現在の色で塗りつぶし")
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rbtnLine)
        Me.GroupBox2.Controls.Add(Me.rbtnSurface)
        Me.GroupBox2.Location = New System.Drawing.Point(7, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(171, 47)
        Me.GroupBox2.TabIndex = 29
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "対称"
        '
        'rbtnLine
        '
        Me.rbtnLine.AutoSize = True
        Me.rbtnLine.Location = New System.Drawing.Point(109, 19)
        Me.rbtnLine.Name = "rbtnLine"
        Me.rbtnLine.Size = New System.Drawing.Size(47, 16)
        Me.rbtnLine.TabIndex = 1
        Me.rbtnLine.TabStop = True
        Me.rbtnLine.Text = "枠線"
        Me.rbtnLine.UseVisualStyleBackColor = True
        '
        'rbtnSurface
        '
        Me.rbtnSurface.AutoSize = True
        Me.rbtnSurface.Location = New System.Drawing.Point(7, 19)
        Me.rbtnSurface.Name = "rbtnSurface"
        Me.rbtnSurface.Size = New System.Drawing.Size(35, 16)
        Me.rbtnSurface.TabIndex = 0
        Me.rbtnSurface.TabStop = True
        Me.rbtnSurface.Text = "面"
        Me.rbtnSurface.UseVisualStyleBackColor = True
        '
        'tbcColorPalette
        '
        Me.tbcColorPalette.Controls.Add(Me.tpColor)
        Me.tbcColorPalette.Controls.Add(Me.tpClassicColor)
        Me.tbcColorPalette.Controls.Add(Me.tpExtraction)
        Me.tbcColorPalette.Location = New System.Drawing.Point(3, 94)
        Me.tbcColorPalette.Name = "tbcColorPalette"
        Me.tbcColorPalette.SelectedIndex = 0
        Me.tbcColorPalette.Size = New System.Drawing.Size(196, 142)
        Me.tbcColorPalette.TabIndex = 121
        '
        'tpColor
        '
        Me.tpColor.Location = New System.Drawing.Point(4, 22)
        Me.tpColor.Name = "tpColor"
        Me.tpColor.Padding = New System.Windows.Forms.Padding(3)
        Me.tpColor.Size = New System.Drawing.Size(188, 116)
        Me.tpColor.TabIndex = 0
        Me.tpColor.Text = "標準"
        Me.tpColor.UseVisualStyleBackColor = True
        '
        'tpClassicColor
        '
        Me.tpClassicColor.Location = New System.Drawing.Point(4, 22)
        Me.tpClassicColor.Name = "tpClassicColor"
        Me.tpClassicColor.Padding = New System.Windows.Forms.Padding(3)
        Me.tpClassicColor.Size = New System.Drawing.Size(188, 116)
        Me.tpClassicColor.TabIndex = 1
        Me.tpClassicColor.Text = "クラッシック"
        Me.tpClassicColor.UseVisualStyleBackColor = True
        '
        'tpExtraction
        '
        Me.tpExtraction.Location = New System.Drawing.Point(4, 22)
        Me.tpExtraction.Name = "tpExtraction"
        Me.tpExtraction.Padding = New System.Windows.Forms.Padding(3)
        Me.tpExtraction.Size = New System.Drawing.Size(188, 116)
        Me.tpExtraction.TabIndex = 2
        Me.tpExtraction.Text = "抽出色"
        Me.tpExtraction.UseVisualStyleBackColor = True
        '
        'btnMakeColor
        '
        Me.btnMakeColor.Image = CType(resources.GetObject("btnMakeColor.Image"), System.Drawing.Image)
        Me.btnMakeColor.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnMakeColor.Location = New System.Drawing.Point(7, 242)
        Me.btnMakeColor.Name = "btnMakeColor"
        Me.btnMakeColor.Size = New System.Drawing.Size(86, 23)
        Me.btnMakeColor.TabIndex = 27
        Me.btnMakeColor.Text = "その他の色"
        Me.btnMakeColor.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnMakeColor.UseVisualStyleBackColor = True
        '
        'pbxUnavailable
        '
        Me.pbxUnavailable.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxUnavailable.Image = CType(resources.GetObject("pbxUnavailable.Image"), System.Drawing.Image)
        Me.pbxUnavailable.Location = New System.Drawing.Point(89, 66)
        Me.pbxUnavailable.Name = "pbxUnavailable"
        Me.pbxUnavailable.Size = New System.Drawing.Size(20, 20)
        Me.pbxUnavailable.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbxUnavailable.TabIndex = 122
        Me.pbxUnavailable.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbxUnavailable, "塗りつぶしなし")
        '
        'pbxPalleteLoad
        '
        Me.pbxPalleteLoad.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxPalleteLoad.Image = CType(resources.GetObject("pbxPalleteLoad.Image"), System.Drawing.Image)
        Me.pbxPalleteLoad.Location = New System.Drawing.Point(88, 276)
        Me.pbxPalleteLoad.Name = "pbxPalleteLoad"
        Me.pbxPalleteLoad.Size = New System.Drawing.Size(16, 16)
        Me.pbxPalleteLoad.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxPalleteLoad.TabIndex = 132
        Me.pbxPalleteLoad.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbxPalleteLoad, "抽出色にパレットファイルから読込")
        '
        'pbxPalleteSave
        '
        Me.pbxPalleteSave.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxPalleteSave.Image = CType(resources.GetObject("pbxPalleteSave.Image"), System.Drawing.Image)
        Me.pbxPalleteSave.Location = New System.Drawing.Point(110, 276)
        Me.pbxPalleteSave.Name = "pbxPalleteSave"
        Me.pbxPalleteSave.Size = New System.Drawing.Size(16, 16)
        Me.pbxPalleteSave.TabIndex = 133
        Me.pbxPalleteSave.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbxPalleteSave, "抽出色をパレットファイルとして保存")
        '
        'pbxPalleteLoadQuick
        '
        Me.pbxPalleteLoadQuick.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxPalleteLoadQuick.Image = CType(resources.GetObject("pbxPalleteLoadQuick.Image"), System.Drawing.Image)
        Me.pbxPalleteLoadQuick.Location = New System.Drawing.Point(140, 276)
        Me.pbxPalleteLoadQuick.Name = "pbxPalleteLoadQuick"
        Me.pbxPalleteLoadQuick.Size = New System.Drawing.Size(16, 16)
        Me.pbxPalleteLoadQuick.TabIndex = 134
        Me.pbxPalleteLoadQuick.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbxPalleteLoadQuick, "抽出色をクイック読込")
        '
        'pbxPalleteSaveQuick
        '
        Me.pbxPalleteSaveQuick.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxPalleteSaveQuick.Image = CType(resources.GetObject("pbxPalleteSaveQuick.Image"), System.Drawing.Image)
        Me.pbxPalleteSaveQuick.Location = New System.Drawing.Point(162, 276)
        Me.pbxPalleteSaveQuick.Name = "pbxPalleteSaveQuick"
        Me.pbxPalleteSaveQuick.Size = New System.Drawing.Size(16, 16)
        Me.pbxPalleteSaveQuick.TabIndex = 135
        Me.pbxPalleteSaveQuick.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbxPalleteSaveQuick, "抽出色をクイック保存")
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(118, 389)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(11, 12)
        Me.Label2.TabIndex = 126
        Me.Label2.Text = "%"
        '
        'btnTransparencyGo
        '
        Me.btnTransparencyGo.Location = New System.Drawing.Point(6, 384)
        Me.btnTransparencyGo.Name = "btnTransparencyGo"
        Me.btnTransparencyGo.Size = New System.Drawing.Size(60, 23)
        Me.btnTransparencyGo.TabIndex = 125
        Me.btnTransparencyGo.Text = "半透明"
        Me.btnTransparencyGo.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 333)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 12)
        Me.Label1.TabIndex = 123
        Me.Label1.Text = "透明度"
        '
        'nudTransparency
        '
        Me.nudTransparency.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.nudTransparency.Location = New System.Drawing.Point(68, 387)
        Me.nudTransparency.Name = "nudTransparency"
        Me.nudTransparency.Size = New System.Drawing.Size(44, 19)
        Me.nudTransparency.TabIndex = 124
        Me.nudTransparency.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudTransparency.Value = New Decimal(New Integer() {30, 0, 0, 0})
        '
        'btnTransparentNon
        '
        Me.btnTransparentNon.Location = New System.Drawing.Point(6, 355)
        Me.btnTransparentNon.Name = "btnTransparentNon"
        Me.btnTransparentNon.Size = New System.Drawing.Size(60, 23)
        Me.btnTransparentNon.TabIndex = 127
        Me.btnTransparentNon.Text = "不透明"
        Me.btnTransparentNon.UseVisualStyleBackColor = True
        '
        'btnTransparentFull
        '
        Me.btnTransparentFull.Location = New System.Drawing.Point(82, 355)
        Me.btnTransparentFull.Name = "btnTransparentFull"
        Me.btnTransparentFull.Size = New System.Drawing.Size(60, 23)
        Me.btnTransparentFull.TabIndex = 128
        Me.btnTransparentFull.Text = "透明"
        Me.btnTransparentFull.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(5, 280)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(73, 12)
        Me.Label3.TabIndex = 131
        Me.Label3.Text = "パレットファイル"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(5, 300)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(122, 12)
        Me.Label4.TabIndex = 136
        Me.Label4.Text = "※抽出色表示中に有効"
        '
        'ucColorPaint
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.pbxPalleteSaveQuick)
        Me.Controls.Add(Me.pbxPalleteLoadQuick)
        Me.Controls.Add(Me.pbxPalleteSave)
        Me.Controls.Add(Me.pbxPalleteLoad)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.btnTransparentFull)
        Me.Controls.Add(Me.btnTransparentNon)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnTransparencyGo)
        Me.Controls.Add(Me.nudTransparency)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.pbxUnavailable)
        Me.Controls.Add(Me.tbcColorPalette)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.btnMakeColor)
        Me.Controls.Add(Me.pbxInjecter)
        Me.Controls.Add(Me.pbxColorSelected)
        Me.Name = "ucColorPaint"
        Me.Size = New System.Drawing.Size(204, 470)
        CType(Me.pbxInjecter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxColorSelected, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.tbcColorPalette.ResumeLayout(False)
        CType(Me.pbxUnavailable, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxPalleteLoad, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxPalleteSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxPalleteLoadQuick, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxPalleteSaveQuick, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudTransparency, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pbxInjecter As System.Windows.Forms.PictureBox
    Friend WithEvents pbxColorSelected As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rbtnLine As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnSurface As System.Windows.Forms.RadioButton
    Friend WithEvents tbcColorPalette As System.Windows.Forms.TabControl
    Friend WithEvents tpColor As System.Windows.Forms.TabPage
    Friend WithEvents tpClassicColor As System.Windows.Forms.TabPage
    Friend WithEvents btnMakeColor As System.Windows.Forms.Button
    Friend WithEvents tpExtraction As System.Windows.Forms.TabPage
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents pbxUnavailable As System.Windows.Forms.PictureBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnTransparencyGo As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents nudTransparency As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnTransparentNon As System.Windows.Forms.Button
    Friend WithEvents btnTransparentFull As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents pbxPalleteLoad As System.Windows.Forms.PictureBox
    Friend WithEvents pbxPalleteSave As System.Windows.Forms.PictureBox
    Friend WithEvents pbxPalleteLoadQuick As System.Windows.Forms.PictureBox
    Friend WithEvents pbxPalleteSaveQuick As System.Windows.Forms.PictureBox
    Friend WithEvents Label4 As System.Windows.Forms.Label

End Class
