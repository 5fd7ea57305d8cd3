<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucColorFind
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucColorFind))
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rbtnSlide = New System.Windows.Forms.RadioButton()
        Me.rbtnSelectedArea = New System.Windows.Forms.RadioButton()
        Me.ckbxCompareTransparency = New System.Windows.Forms.CheckBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.rbtnLine = New System.Windows.Forms.RadioButton()
        Me.rbtnSurface = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSearch
        '
        Me.btnSearch.Image = CType(resources.GetObject("btnSearch.Image"), System.Drawing.Image)
        Me.btnSearch.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSearch.Location = New System.Drawing.Point(10, 159)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(59, 23)
        Me.btnSearch.TabIndex = 16
        Me.btnSearch.Text = "検索"
        Me.btnSearch.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSearch.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.Image = CType(resources.GetObject("btnDelete.Image"), System.Drawing.Image)
        Me.btnDelete.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDelete.Location = New System.Drawing.Point(91, 159)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(60, 23)
        Me.btnDelete.TabIndex = 19
        Me.btnDelete.Text = "削除"
        Me.btnDelete.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rbtnSlide)
        Me.GroupBox1.Controls.Add(Me.rbtnSelectedArea)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 13)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(171, 47)
        Me.GroupBox1.TabIndex = 20
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "範囲"
        '
        'rbtnSlide
        '
        Me.rbtnSlide.AutoSize = True
        Me.rbtnSlide.Location = New System.Drawing.Point(90, 19)
        Me.rbtnSlide.Name = "rbtnSlide"
        Me.rbtnSlide.Size = New System.Drawing.Size(70, 16)
        Me.rbtnSlide.TabIndex = 1
        Me.rbtnSlide.TabStop = True
        Me.rbtnSlide.Text = "現スライド"
        Me.rbtnSlide.UseVisualStyleBackColor = True
        '
        'rbtnSelectedArea
        '
        Me.rbtnSelectedArea.AutoSize = True
        Me.rbtnSelectedArea.Location = New System.Drawing.Point(7, 19)
        Me.rbtnSelectedArea.Name = "rbtnSelectedArea"
        Me.rbtnSelectedArea.Size = New System.Drawing.Size(71, 16)
        Me.rbtnSelectedArea.TabIndex = 0
        Me.rbtnSelectedArea.TabStop = True
        Me.rbtnSelectedArea.Text = "選択範囲"
        Me.rbtnSelectedArea.UseVisualStyleBackColor = True
        '
        'ckbxCompareTransparency
        '
        Me.ckbxCompareTransparency.AutoSize = True
        Me.ckbxCompareTransparency.Location = New System.Drawing.Point(10, 128)
        Me.ckbxCompareTransparency.Name = "ckbxCompareTransparency"
        Me.ckbxCompareTransparency.Size = New System.Drawing.Size(93, 16)
        Me.ckbxCompareTransparency.TabIndex = 22
        Me.ckbxCompareTransparency.Text = "透過率も比較"
        Me.ckbxCompareTransparency.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rbtnLine)
        Me.GroupBox2.Controls.Add(Me.rbtnSurface)
        Me.GroupBox2.Location = New System.Drawing.Point(3, 66)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(171, 47)
        Me.GroupBox2.TabIndex = 25
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "対称"
        '
        'rbtnLine
        '
        Me.rbtnLine.AutoSize = True
        Me.rbtnLine.Location = New System.Drawing.Point(90, 19)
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
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 215)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(193, 12)
        Me.Label1.TabIndex = 26
        Me.Label1.Text = "※グループ化された図形は対象外です。"
        '
        'ucColorFind
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.ckbxCompareTransparency)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnSearch)
        Me.Name = "ucColorFind"
        Me.Size = New System.Drawing.Size(212, 320)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rbtnSlide As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnSelectedArea As System.Windows.Forms.RadioButton
    Friend WithEvents ckbxCompareTransparency As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rbtnLine As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnSurface As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label

End Class
