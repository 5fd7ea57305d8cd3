<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucCalendar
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
        Me.cbxStyle = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dtpFirst = New System.Windows.Forms.DateTimePicker()
        Me.dtpLast = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.nudTransparency = New System.Windows.Forms.NumericUpDown()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rbtnVertical = New System.Windows.Forms.RadioButton()
        Me.rbtnHorizontal = New System.Windows.Forms.RadioButton()
        Me.pbxColorDirect = New System.Windows.Forms.PictureBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txbMemoInitValue = New System.Windows.Forms.TextBox()
        Me.txbFixedFont = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnFixedFont = New System.Windows.Forms.Button()
        Me.btnFontNameCopy = New System.Windows.Forms.Button()
        CType(Me.nudTransparency, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.pbxColorDirect, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cbxStyle
        '
        Me.cbxStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxStyle.FormattingEnabled = True
        Me.cbxStyle.Items.AddRange(New Object() {"選択して下さい。", "日付のみ", "書込みスペースあり"})
        Me.cbxStyle.Location = New System.Drawing.Point(50, 3)
        Me.cbxStyle.Name = "cbxStyle"
        Me.cbxStyle.Size = New System.Drawing.Size(134, 20)
        Me.cbxStyle.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 12)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "スタイル"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 42)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 12)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "開始月"
        '
        'dtpFirst
        '
        Me.dtpFirst.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.dtpFirst.Location = New System.Drawing.Point(50, 37)
        Me.dtpFirst.Name = "dtpFirst"
        Me.dtpFirst.Size = New System.Drawing.Size(83, 19)
        Me.dtpFirst.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.dtpFirst, "年月のみ有効です。日は無視されます。")
        '
        'dtpLast
        '
        Me.dtpLast.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.dtpLast.Location = New System.Drawing.Point(50, 61)
        Me.dtpLast.Name = "dtpLast"
        Me.dtpLast.Size = New System.Drawing.Size(83, 19)
        Me.dtpLast.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.dtpLast, "年月のみ有効です。日は無視されます。")
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 66)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(41, 12)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "終了月"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(5, 250)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 6
        Me.btnOK.Text = "作成"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 133)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(41, 12)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "背景色"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(92, 133)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(41, 12)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "透明度"
        '
        'nudTransparency
        '
        Me.nudTransparency.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.nudTransparency.Location = New System.Drawing.Point(138, 131)
        Me.nudTransparency.Name = "nudTransparency"
        Me.nudTransparency.Size = New System.Drawing.Size(44, 19)
        Me.nudTransparency.TabIndex = 202
        Me.nudTransparency.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.nudTransparency, "0で不透明、1～99で半透明、100で透明となります。")
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(3, 95)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(61, 12)
        Me.Label7.TabIndex = 204
        Me.Label7.Text = "スライド向き"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rbtnVertical)
        Me.GroupBox1.Controls.Add(Me.rbtnHorizontal)
        Me.GroupBox1.Location = New System.Drawing.Point(69, 87)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(115, 29)
        Me.GroupBox1.TabIndex = 205
        Me.GroupBox1.TabStop = False
        '
        'rbtnVertical
        '
        Me.rbtnVertical.AutoSize = True
        Me.rbtnVertical.Location = New System.Drawing.Point(69, 7)
        Me.rbtnVertical.Name = "rbtnVertical"
        Me.rbtnVertical.Size = New System.Drawing.Size(35, 16)
        Me.rbtnVertical.TabIndex = 1
        Me.rbtnVertical.Text = "縦"
        Me.rbtnVertical.UseVisualStyleBackColor = True
        '
        'rbtnHorizontal
        '
        Me.rbtnHorizontal.AutoSize = True
        Me.rbtnHorizontal.Checked = True
        Me.rbtnHorizontal.Location = New System.Drawing.Point(15, 7)
        Me.rbtnHorizontal.Name = "rbtnHorizontal"
        Me.rbtnHorizontal.Size = New System.Drawing.Size(35, 16)
        Me.rbtnHorizontal.TabIndex = 0
        Me.rbtnHorizontal.TabStop = True
        Me.rbtnHorizontal.Text = "横"
        Me.rbtnHorizontal.UseVisualStyleBackColor = True
        '
        'pbxColorDirect
        '
        Me.pbxColorDirect.BackColor = System.Drawing.Color.White
        Me.pbxColorDirect.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxColorDirect.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxColorDirect.Location = New System.Drawing.Point(55, 131)
        Me.pbxColorDirect.Name = "pbxColorDirect"
        Me.pbxColorDirect.Size = New System.Drawing.Size(20, 20)
        Me.pbxColorDirect.TabIndex = 206
        Me.pbxColorDirect.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbxColorDirect, "クリックして背景色を選択します。")
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(3, 166)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(70, 12)
        Me.Label5.TabIndex = 207
        Me.Label5.Text = "メモ初期文字"
        '
        'txbMemoInitValue
        '
        Me.txbMemoInitValue.Location = New System.Drawing.Point(84, 163)
        Me.txbMemoInitValue.Name = "txbMemoInitValue"
        Me.txbMemoInitValue.Size = New System.Drawing.Size(100, 19)
        Me.txbMemoInitValue.TabIndex = 208
        Me.ToolTip1.SetToolTip(Me.txbMemoInitValue, "メモ付きカレンダーの場合に、全てのメモにあらかじめ文字を設定できます。")
        '
        'txbFixedFont
        '
        Me.txbFixedFont.Location = New System.Drawing.Point(5, 225)
        Me.txbFixedFont.Name = "txbFixedFont"
        Me.txbFixedFont.ReadOnly = True
        Me.txbFixedFont.Size = New System.Drawing.Size(179, 19)
        Me.txbFixedFont.TabIndex = 209
        Me.ToolTip1.SetToolTip(Me.txbFixedFont, "図形のフォント欄にコピペします。")
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(3, 201)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(74, 12)
        Me.Label8.TabIndex = 210
        Me.Label8.Text = "固定長フォント"
        '
        'btnFixedFont
        '
        Me.btnFixedFont.Location = New System.Drawing.Point(83, 196)
        Me.btnFixedFont.Name = "btnFixedFont"
        Me.btnFixedFont.Size = New System.Drawing.Size(50, 23)
        Me.btnFixedFont.TabIndex = 211
        Me.btnFixedFont.Text = "選択"
        Me.btnFixedFont.UseVisualStyleBackColor = True
        '
        'btnFontNameCopy
        '
        Me.btnFontNameCopy.Location = New System.Drawing.Point(138, 196)
        Me.btnFontNameCopy.Name = "btnFontNameCopy"
        Me.btnFontNameCopy.Size = New System.Drawing.Size(50, 23)
        Me.btnFontNameCopy.TabIndex = 212
        Me.btnFontNameCopy.Text = "コピー"
        Me.btnFontNameCopy.UseVisualStyleBackColor = True
        '
        'ucCalendar
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.btnFontNameCopy)
        Me.Controls.Add(Me.btnFixedFont)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txbFixedFont)
        Me.Controls.Add(Me.txbMemoInitValue)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.pbxColorDirect)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.nudTransparency)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.dtpLast)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.dtpFirst)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cbxStyle)
        Me.Name = "ucCalendar"
        Me.Size = New System.Drawing.Size(232, 287)
        CType(Me.nudTransparency, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.pbxColorDirect, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cbxStyle As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dtpFirst As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpLast As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents nudTransparency As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rbtnVertical As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnHorizontal As System.Windows.Forms.RadioButton
    Friend WithEvents pbxColorDirect As System.Windows.Forms.PictureBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txbMemoInitValue As System.Windows.Forms.TextBox
    Friend WithEvents txbFixedFont As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents btnFixedFont As System.Windows.Forms.Button
    Friend WithEvents btnFontNameCopy As System.Windows.Forms.Button

End Class
