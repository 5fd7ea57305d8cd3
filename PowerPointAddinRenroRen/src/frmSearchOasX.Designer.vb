<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSearchOasX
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSearchOasX))
        Me.StatusStrip2 = New System.Windows.Forms.StatusStrip()
        Me.tsslMessage = New System.Windows.Forms.ToolStripStatusLabel()
        Me.pbxReverseAll = New System.Windows.Forms.PictureBox()
        Me.pbxUnCheckAll = New System.Windows.Forms.PictureBox()
        Me.pbxCheckAll = New System.Windows.Forms.PictureBox()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.ckbxDeepSearch = New System.Windows.Forms.CheckBox()
        Me.txbFolderName = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnSelectFolder = New System.Windows.Forms.Button()
        Me.dgvSearchResult = New System.Windows.Forms.DataGridView()
        Me.txbTagWord = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnToClipboard = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.StatusStrip2.SuspendLayout()
        CType(Me.pbxReverseAll, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxUnCheckAll, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxCheckAll, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvSearchResult, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'StatusStrip2
        '
        Me.StatusStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsslMessage})
        Me.StatusStrip2.Location = New System.Drawing.Point(0, 353)
        Me.StatusStrip2.Name = "StatusStrip2"
        Me.StatusStrip2.Size = New System.Drawing.Size(357, 22)
        Me.StatusStrip2.TabIndex = 30
        Me.StatusStrip2.Text = "StatusStrip2"
        '
        'tsslMessage
        '
        Me.tsslMessage.Name = "tsslMessage"
        Me.tsslMessage.Size = New System.Drawing.Size(119, 17)
        Me.tsslMessage.Text = "ToolStripStatusLabel1"
        '
        'pbxReverseAll
        '
        Me.pbxReverseAll.Image = CType(resources.GetObject("pbxReverseAll.Image"), System.Drawing.Image)
        Me.pbxReverseAll.Location = New System.Drawing.Point(60, 82)
        Me.pbxReverseAll.Name = "pbxReverseAll"
        Me.pbxReverseAll.Size = New System.Drawing.Size(18, 18)
        Me.pbxReverseAll.TabIndex = 29
        Me.pbxReverseAll.TabStop = False
        Me.pbxReverseAll.Visible = False
        '
        'pbxUnCheckAll
        '
        Me.pbxUnCheckAll.Image = CType(resources.GetObject("pbxUnCheckAll.Image"), System.Drawing.Image)
        Me.pbxUnCheckAll.Location = New System.Drawing.Point(36, 82)
        Me.pbxUnCheckAll.Name = "pbxUnCheckAll"
        Me.pbxUnCheckAll.Size = New System.Drawing.Size(18, 18)
        Me.pbxUnCheckAll.TabIndex = 28
        Me.pbxUnCheckAll.TabStop = False
        Me.pbxUnCheckAll.Visible = False
        '
        'pbxCheckAll
        '
        Me.pbxCheckAll.Image = CType(resources.GetObject("pbxCheckAll.Image"), System.Drawing.Image)
        Me.pbxCheckAll.Location = New System.Drawing.Point(10, 82)
        Me.pbxCheckAll.Name = "pbxCheckAll"
        Me.pbxCheckAll.Size = New System.Drawing.Size(18, 18)
        Me.pbxCheckAll.TabIndex = 27
        Me.pbxCheckAll.TabStop = False
        Me.pbxCheckAll.Visible = False
        '
        'btnSearch
        '
        Me.btnSearch.Location = New System.Drawing.Point(307, 55)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(39, 23)
        Me.btnSearch.TabIndex = 26
        Me.btnSearch.Text = "検索"
        Me.btnSearch.UseVisualStyleBackColor = True
        '
        'ckbxDeepSearch
        '
        Me.ckbxDeepSearch.AutoSize = True
        Me.ckbxDeepSearch.Checked = True
        Me.ckbxDeepSearch.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckbxDeepSearch.Location = New System.Drawing.Point(95, 35)
        Me.ckbxDeepSearch.Name = "ckbxDeepSearch"
        Me.ckbxDeepSearch.Size = New System.Drawing.Size(126, 16)
        Me.ckbxDeepSearch.TabIndex = 25
        Me.ckbxDeepSearch.Text = "下層フォルダーも検索"
        Me.ckbxDeepSearch.UseVisualStyleBackColor = True
        '
        'txbFolderName
        '
        Me.txbFolderName.Location = New System.Drawing.Point(86, 7)
        Me.txbFolderName.Name = "txbFolderName"
        Me.txbFolderName.ReadOnly = True
        Me.txbFolderName.Size = New System.Drawing.Size(215, 19)
        Me.txbFolderName.TabIndex = 22
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(74, 12)
        Me.Label2.TabIndex = 23
        Me.Label2.Text = "検索フォルダー"
        '
        'btnSelectFolder
        '
        Me.btnSelectFolder.Location = New System.Drawing.Point(307, 5)
        Me.btnSelectFolder.Name = "btnSelectFolder"
        Me.btnSelectFolder.Size = New System.Drawing.Size(39, 23)
        Me.btnSelectFolder.TabIndex = 24
        Me.btnSelectFolder.Text = "参照"
        Me.btnSelectFolder.UseVisualStyleBackColor = True
        '
        'dgvSearchResult
        '
        Me.dgvSearchResult.AllowUserToAddRows = False
        Me.dgvSearchResult.AllowUserToDeleteRows = False
        Me.dgvSearchResult.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvSearchResult.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvSearchResult.Location = New System.Drawing.Point(2, 106)
        Me.dgvSearchResult.Name = "dgvSearchResult"
        Me.dgvSearchResult.RowTemplate.Height = 21
        Me.dgvSearchResult.Size = New System.Drawing.Size(354, 189)
        Me.dgvSearchResult.TabIndex = 21
        '
        'txbTagWord
        '
        Me.txbTagWord.Location = New System.Drawing.Point(86, 57)
        Me.txbTagWord.Name = "txbTagWord"
        Me.txbTagWord.Size = New System.Drawing.Size(215, 19)
        Me.txbTagWord.TabIndex = 20
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 60)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 12)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "検索語"
        '
        'btnToClipboard
        '
        Me.btnToClipboard.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnToClipboard.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnToClipboard.Image = CType(resources.GetObject("btnToClipboard.Image"), System.Drawing.Image)
        Me.btnToClipboard.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnToClipboard.Location = New System.Drawing.Point(6, 315)
        Me.btnToClipboard.Name = "btnToClipboard"
        Me.btnToClipboard.Size = New System.Drawing.Size(115, 23)
        Me.btnToClipboard.TabIndex = 32
        Me.btnToClipboard.Text = "スライドに貼付け"
        Me.btnToClipboard.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnToClipboard.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(226, 315)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 31
        Me.btnCancel.Text = "閉じる"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "slide")
        Me.ImageList1.Images.SetKeyName(1, "slide0")
        '
        'frmSearchOasX
        '
        Me.AcceptButton = Me.btnSearch
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(357, 375)
        Me.Controls.Add(Me.btnToClipboard)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.StatusStrip2)
        Me.Controls.Add(Me.pbxReverseAll)
        Me.Controls.Add(Me.pbxUnCheckAll)
        Me.Controls.Add(Me.pbxCheckAll)
        Me.Controls.Add(Me.btnSearch)
        Me.Controls.Add(Me.ckbxDeepSearch)
        Me.Controls.Add(Me.txbFolderName)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnSelectFolder)
        Me.Controls.Add(Me.dgvSearchResult)
        Me.Controls.Add(Me.txbTagWord)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmSearchOasX"
        Me.ShowInTaskbar = False
        Me.Text = "タグ検索"
        Me.TopMost = True
        Me.StatusStrip2.ResumeLayout(False)
        Me.StatusStrip2.PerformLayout()
        CType(Me.pbxReverseAll, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxUnCheckAll, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxCheckAll, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvSearchResult, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents StatusStrip2 As System.Windows.Forms.StatusStrip
    Friend WithEvents tsslMessage As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents pbxReverseAll As System.Windows.Forms.PictureBox
    Friend WithEvents pbxUnCheckAll As System.Windows.Forms.PictureBox
    Friend WithEvents pbxCheckAll As System.Windows.Forms.PictureBox
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents ckbxDeepSearch As System.Windows.Forms.CheckBox
    Friend WithEvents txbFolderName As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnSelectFolder As System.Windows.Forms.Button
    Friend WithEvents dgvSearchResult As System.Windows.Forms.DataGridView
    Friend WithEvents txbTagWord As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnToClipboard As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList

End Class
