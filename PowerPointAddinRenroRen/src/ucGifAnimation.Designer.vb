<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucGifAnimation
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucGifAnimation))
        Me.btnOK = New System.Windows.Forms.Button
        Me.nudRepeatTimes = New System.Windows.Forms.NumericUpDown
        Me.Label2 = New System.Windows.Forms.Label
        Me.tmShp = New System.Windows.Forms.Timer(Me.components)
        Me.nudDisplayTimeStd = New System.Windows.Forms.NumericUpDown
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.btnPreview = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.nudProcWait = New System.Windows.Forms.NumericUpDown
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.pbxUp = New System.Windows.Forms.PictureBox
        Me.pbxDown = New System.Windows.Forms.PictureBox
        Me.pbxImportFrames = New System.Windows.Forms.PictureBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.pbxProcWait = New System.Windows.Forms.PictureBox
        Me.pbxInjecter = New System.Windows.Forms.PictureBox
        Me.dgvCut = New System.Windows.Forms.DataGridView
        Me.nudDisplayTime = New System.Windows.Forms.NumericUpDown
        Me.Label8 = New System.Windows.Forms.Label
        Me.ckbxTranspaent = New System.Windows.Forms.CheckBox
        Me.cbxDisposaMothod = New System.Windows.Forms.ComboBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.pbxTransparentColor = New System.Windows.Forms.PictureBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.pbxNew = New System.Windows.Forms.PictureBox
        CType(Me.nudRepeatTimes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudDisplayTimeStd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudProcWait, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxUp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxImportFrames, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxProcWait, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxInjecter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvCut, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudDisplayTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxTransparentColor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxNew, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Image = CType(resources.GetObject("btnOK.Image"), System.Drawing.Image)
        Me.btnOK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOK.Location = New System.Drawing.Point(94, 384)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(60, 23)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "保存"
        Me.btnOK.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'nudRepeatTimes
        '
        Me.nudRepeatTimes.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.nudRepeatTimes.Location = New System.Drawing.Point(83, 3)
        Me.nudRepeatTimes.Name = "nudRepeatTimes"
        Me.nudRepeatTimes.Size = New System.Drawing.Size(61, 19)
        Me.nudRepeatTimes.TabIndex = 23
        Me.nudRepeatTimes.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(63, 12)
        Me.Label2.TabIndex = 22
        Me.Label2.Text = "リピート回数"
        '
        'nudDisplayTimeStd
        '
        Me.nudDisplayTimeStd.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.nudDisplayTimeStd.Location = New System.Drawing.Point(83, 28)
        Me.nudDisplayTimeStd.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nudDisplayTimeStd.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudDisplayTimeStd.Name = "nudDisplayTimeStd"
        Me.nudDisplayTimeStd.Size = New System.Drawing.Size(61, 19)
        Me.nudDisplayTimeStd.TabIndex = 25
        Me.nudDisplayTimeStd.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudDisplayTimeStd.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 30)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(77, 12)
        Me.Label1.TabIndex = 24
        Me.Label1.Text = "標準表示時間"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(149, 30)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(47, 12)
        Me.Label3.TabIndex = 26
        Me.Label3.Text = "10ミリ秒 "
        '
        'btnPreview
        '
        Me.btnPreview.Image = CType(resources.GetObject("btnPreview.Image"), System.Drawing.Image)
        Me.btnPreview.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPreview.Location = New System.Drawing.Point(0, 384)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(75, 23)
        Me.btnPreview.TabIndex = 27
        Me.btnPreview.Text = "プレビュー"
        Me.btnPreview.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnPreview.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(149, 58)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(31, 12)
        Me.Label4.TabIndex = 30
        Me.Label4.Text = "ミリ秒"
        '
        'nudProcWait
        '
        Me.nudProcWait.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.nudProcWait.Location = New System.Drawing.Point(83, 56)
        Me.nudProcWait.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nudProcWait.Minimum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.nudProcWait.Name = "nudProcWait"
        Me.nudProcWait.Size = New System.Drawing.Size(61, 19)
        Me.nudProcWait.TabIndex = 29
        Me.nudProcWait.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudProcWait.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(3, 58)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(74, 12)
        Me.Label5.TabIndex = 28
        Me.Label5.Text = "処理待ち時間"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(149, 5)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(41, 12)
        Me.Label6.TabIndex = 31
        Me.Label6.Text = "0:無限 "
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(3, 91)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(136, 12)
        Me.Label7.TabIndex = 34
        Me.Label7.Text = "コマ別表示時間(10ミリ秒)  "
        '
        'pbxUp
        '
        Me.pbxUp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxUp.Image = CType(resources.GetObject("pbxUp.Image"), System.Drawing.Image)
        Me.pbxUp.Location = New System.Drawing.Point(134, 110)
        Me.pbxUp.Name = "pbxUp"
        Me.pbxUp.Size = New System.Drawing.Size(20, 20)
        Me.pbxUp.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxUp.TabIndex = 35
        Me.pbxUp.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbxUp, "選択行の順番を一つ下げます。")
        '
        'pbxDown
        '
        Me.pbxDown.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxDown.Image = CType(resources.GetObject("pbxDown.Image"), System.Drawing.Image)
        Me.pbxDown.Location = New System.Drawing.Point(109, 110)
        Me.pbxDown.Name = "pbxDown"
        Me.pbxDown.Size = New System.Drawing.Size(20, 20)
        Me.pbxDown.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxDown.TabIndex = 36
        Me.pbxDown.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbxDown, "選択行の順番を一つ上げます。")
        '
        'pbxImportFrames
        '
        Me.pbxImportFrames.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxImportFrames.Image = CType(resources.GetObject("pbxImportFrames.Image"), System.Drawing.Image)
        Me.pbxImportFrames.Location = New System.Drawing.Point(36, 110)
        Me.pbxImportFrames.Name = "pbxImportFrames"
        Me.pbxImportFrames.Size = New System.Drawing.Size(20, 20)
        Me.pbxImportFrames.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxImportFrames.TabIndex = 37
        Me.pbxImportFrames.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbxImportFrames, "選択したコマ図形を取り込みます。")
        '
        'pbxProcWait
        '
        Me.pbxProcWait.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxProcWait.Image = CType(resources.GetObject("pbxProcWait.Image"), System.Drawing.Image)
        Me.pbxProcWait.Location = New System.Drawing.Point(186, 55)
        Me.pbxProcWait.Name = "pbxProcWait"
        Me.pbxProcWait.Size = New System.Drawing.Size(20, 20)
        Me.pbxProcWait.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxProcWait.TabIndex = 41
        Me.pbxProcWait.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbxProcWait, "処理待ち時間を保存します。")
        '
        'pbxInjecter
        '
        Me.pbxInjecter.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxInjecter.Image = CType(resources.GetObject("pbxInjecter.Image"), System.Drawing.Image)
        Me.pbxInjecter.Location = New System.Drawing.Point(72, 324)
        Me.pbxInjecter.Name = "pbxInjecter"
        Me.pbxInjecter.Size = New System.Drawing.Size(16, 16)
        Me.pbxInjecter.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxInjecter.TabIndex = 48
        Me.pbxInjecter.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbxInjecter, "選択図形の色を抽出")
        '
        'dgvCut
        '
        Me.dgvCut.AllowUserToAddRows = False
        Me.dgvCut.AllowUserToDeleteRows = False
        Me.dgvCut.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvCut.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.dgvCut.Location = New System.Drawing.Point(5, 136)
        Me.dgvCut.Name = "dgvCut"
        Me.dgvCut.ReadOnly = True
        Me.dgvCut.RowTemplate.Height = 21
        Me.dgvCut.Size = New System.Drawing.Size(149, 133)
        Me.dgvCut.TabIndex = 38
        '
        'nudDisplayTime
        '
        Me.nudDisplayTime.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.nudDisplayTime.Location = New System.Drawing.Point(90, 275)
        Me.nudDisplayTime.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nudDisplayTime.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudDisplayTime.Name = "nudDisplayTime"
        Me.nudDisplayTime.Size = New System.Drawing.Size(61, 19)
        Me.nudDisplayTime.TabIndex = 39
        Me.nudDisplayTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudDisplayTime.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(7, 277)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(77, 12)
        Me.Label8.TabIndex = 40
        Me.Label8.Text = "変更表示時間"
        '
        'ckbxTranspaent
        '
        Me.ckbxTranspaent.AutoSize = True
        Me.ckbxTranspaent.Location = New System.Drawing.Point(5, 301)
        Me.ckbxTranspaent.Name = "ckbxTranspaent"
        Me.ckbxTranspaent.Size = New System.Drawing.Size(48, 16)
        Me.ckbxTranspaent.TabIndex = 42
        Me.ckbxTranspaent.Text = "透過"
        Me.ckbxTranspaent.UseVisualStyleBackColor = True
        '
        'cbxDisposaMothod
        '
        Me.cbxDisposaMothod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxDisposaMothod.FormattingEnabled = True
        Me.cbxDisposaMothod.Items.AddRange(New Object() {"何もしない", "重ねる", "背景色で塗りつぶす", "前に戻す"})
        Me.cbxDisposaMothod.Location = New System.Drawing.Point(63, 349)
        Me.cbxDisposaMothod.Name = "cbxDisposaMothod"
        Me.cbxDisposaMothod.Size = New System.Drawing.Size(143, 20)
        Me.cbxDisposaMothod.TabIndex = 43
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(3, 352)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(53, 12)
        Me.Label9.TabIndex = 44
        Me.Label9.Text = "描画方法"
        '
        'pbxTransparentColor
        '
        Me.pbxTransparentColor.BackColor = System.Drawing.Color.White
        Me.pbxTransparentColor.Location = New System.Drawing.Point(50, 324)
        Me.pbxTransparentColor.Name = "pbxTransparentColor"
        Me.pbxTransparentColor.Size = New System.Drawing.Size(16, 16)
        Me.pbxTransparentColor.TabIndex = 45
        Me.pbxTransparentColor.TabStop = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(3, 327)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(41, 12)
        Me.Label10.TabIndex = 46
        Me.Label10.Text = "透過職"
        '
        'pbxNew
        '
        Me.pbxNew.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxNew.Image = CType(resources.GetObject("pbxNew.Image"), System.Drawing.Image)
        Me.pbxNew.Location = New System.Drawing.Point(5, 110)
        Me.pbxNew.Name = "pbxNew"
        Me.pbxNew.Size = New System.Drawing.Size(20, 20)
        Me.pbxNew.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxNew.TabIndex = 49
        Me.pbxNew.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbxNew, "選択したコマ図形を取り込みます。")
        '
        'ucGifAnimation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.Controls.Add(Me.pbxNew)
        Me.Controls.Add(Me.pbxInjecter)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.pbxTransparentColor)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.cbxDisposaMothod)
        Me.Controls.Add(Me.ckbxTranspaent)
        Me.Controls.Add(Me.pbxProcWait)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.nudDisplayTime)
        Me.Controls.Add(Me.dgvCut)
        Me.Controls.Add(Me.pbxImportFrames)
        Me.Controls.Add(Me.pbxDown)
        Me.Controls.Add(Me.pbxUp)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.nudProcWait)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.btnPreview)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.nudDisplayTimeStd)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.nudRepeatTimes)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnOK)
        Me.Name = "ucGifAnimation"
        Me.Size = New System.Drawing.Size(218, 501)
        CType(Me.nudRepeatTimes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudDisplayTimeStd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudProcWait, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxUp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxImportFrames, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxProcWait, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxInjecter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvCut, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudDisplayTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxTransparentColor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxNew, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents nudRepeatTimes As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tmShp As System.Windows.Forms.Timer
    Friend WithEvents nudDisplayTimeStd As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents nudProcWait As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents pbxUp As System.Windows.Forms.PictureBox
    Friend WithEvents pbxDown As System.Windows.Forms.PictureBox
    Friend WithEvents pbxImportFrames As System.Windows.Forms.PictureBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents dgvCut As System.Windows.Forms.DataGridView
    Friend WithEvents nudDisplayTime As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents pbxProcWait As System.Windows.Forms.PictureBox
    Friend WithEvents ckbxTranspaent As System.Windows.Forms.CheckBox
    Friend WithEvents cbxDisposaMothod As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents pbxTransparentColor As System.Windows.Forms.PictureBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents pbxInjecter As System.Windows.Forms.PictureBox
    Friend WithEvents pbxNew As System.Windows.Forms.PictureBox

End Class
