<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ATSPfrmSearchOasX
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ATSPfrmSearchOasX))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txbTagWord = New System.Windows.Forms.TextBox()
        Me.txbFolderName = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnSelectFolder = New System.Windows.Forms.Button()
        Me.dgvSearchResult = New System.Windows.Forms.DataGridView()
        Me.ckbxDeepSearch = New System.Windows.Forms.CheckBox()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.pbxCheckAll = New System.Windows.Forms.PictureBox()
        Me.pbxUnCheckAll = New System.Windows.Forms.PictureBox()
        Me.pbxReverseAll = New System.Windows.Forms.PictureBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnToClipboard = New System.Windows.Forms.Button()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.tsslMessage = New System.Windows.Forms.ToolStripStatusLabel()
        CType(Me.dgvSearchResult, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxCheckAll, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxUnCheckAll, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxReverseAll, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 65)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "検索語"
        '
        'txbTagWord
        '
        Me.txbTagWord.Location = New System.Drawing.Point(86, 62)
        Me.txbTagWord.Name = "txbTagWord"
        Me.txbTagWord.Size = New System.Drawing.Size(215, 19)
        Me.txbTagWord.TabIndex = 1
        '
        'txbFolderName
        '
        Me.txbFolderName.Location = New System.Drawing.Point(86, 12)
        Me.txbFolderName.Name = "txbFolderName"
        Me.txbFolderName.ReadOnly = True
        Me.txbFolderName.Size = New System.Drawing.Size(215, 19)
        Me.txbFolderName.TabIndex = 7
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(74, 12)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "検索フォルダー"
        '
        'btnSelectFolder
        '
        Me.btnSelectFolder.Location = New System.Drawing.Point(307, 10)
        Me.btnSelectFolder.Name = "btnSelectFolder"
        Me.btnSelectFolder.Size = New System.Drawing.Size(39, 23)
        Me.btnSelectFolder.TabIndex = 9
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
        Me.dgvSearchResult.Location = New System.Drawing.Point(2, 111)
        Me.dgvSearchResult.Name = "dgvSearchResult"
        Me.dgvSearchResult.RowTemplate.Height = 21
        Me.dgvSearchResult.Size = New System.Drawing.Size(354, 189)
        Me.dgvSearchResult.TabIndex = 6
        '
        'ckbxDeepSearch
        '
        Me.ckbxDeepSearch.AutoSize = True
        Me.ckbxDeepSearch.Checked = True
        Me.ckbxDeepSearch.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckbxDeepSearch.Location = New System.Drawing.Point(95, 40)
        Me.ckbxDeepSearch.Name = "ckbxDeepSearch"
        Me.ckbxDeepSearch.Size = New System.Drawing.Size(126, 16)
        Me.ckbxDeepSearch.TabIndex = 12
        Me.ckbxDeepSearch.Text = "下層フォルダーも検索"
        Me.ckbxDeepSearch.UseVisualStyleBackColor = True
        '
        'btnSearch
        '
        Me.btnSearch.Location = New System.Drawing.Point(307, 60)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(39, 23)
        Me.btnSearch.TabIndex = 13
        Me.btnSearch.Text = "検索"
        Me.btnSearch.UseVisualStyleBackColor = True
        '
        'btnAdd
        '
        Me.btnAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAdd.Image = CType(resources.GetObject("btnAdd.Image"), System.Drawing.Image)
        Me.btnAdd.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAdd.Location = New System.Drawing.Point(8, 317)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(128, 23)
        Me.btnAdd.TabIndex = 10
        Me.btnAdd.Text = "ホワイトボードに追加"
        Me.btnAdd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(270, 317)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 11
        Me.btnCancel.Text = "閉じる"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'pbxCheckAll
        '
        Me.pbxCheckAll.Image = CType(resources.GetObject("pbxCheckAll.Image"), System.Drawing.Image)
        Me.pbxCheckAll.Location = New System.Drawing.Point(10, 87)
        Me.pbxCheckAll.Name = "pbxCheckAll"
        Me.pbxCheckAll.Size = New System.Drawing.Size(18, 18)
        Me.pbxCheckAll.TabIndex = 14
        Me.pbxCheckAll.TabStop = False
        '
        'pbxUnCheckAll
        '
        Me.pbxUnCheckAll.Image = CType(resources.GetObject("pbxUnCheckAll.Image"), System.Drawing.Image)
        Me.pbxUnCheckAll.Location = New System.Drawing.Point(36, 87)
        Me.pbxUnCheckAll.Name = "pbxUnCheckAll"
        Me.pbxUnCheckAll.Size = New System.Drawing.Size(18, 18)
        Me.pbxUnCheckAll.TabIndex = 15
        Me.pbxUnCheckAll.TabStop = False
        '
        'pbxReverseAll
        '
        Me.pbxReverseAll.Image = CType(resources.GetObject("pbxReverseAll.Image"), System.Drawing.Image)
        Me.pbxReverseAll.Location = New System.Drawing.Point(60, 87)
        Me.pbxReverseAll.Name = "pbxReverseAll"
        Me.pbxReverseAll.Size = New System.Drawing.Size(18, 18)
        Me.pbxReverseAll.TabIndex = 16
        Me.pbxReverseAll.TabStop = False
        '
        'btnToClipboard
        '
        Me.btnToClipboard.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnToClipboard.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnToClipboard.Image = CType(resources.GetObject("btnToClipboard.Image"), System.Drawing.Image)
        Me.btnToClipboard.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnToClipboard.Location = New System.Drawing.Point(142, 317)
        Me.btnToClipboard.Name = "btnToClipboard"
        Me.btnToClipboard.Size = New System.Drawing.Size(102, 23)
        Me.btnToClipboard.TabIndex = 17
        Me.btnToClipboard.Text = "シートに貼付け"
        Me.btnToClipboard.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnToClipboard.UseVisualStyleBackColor = True
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsslMessage})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 353)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(357, 22)
        Me.StatusStrip1.TabIndex = 18
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'tsslMessage
        '
        Me.tsslMessage.Name = "tsslMessage"
        Me.tsslMessage.Size = New System.Drawing.Size(119, 17)
        Me.tsslMessage.Text = "ToolStripStatusLabel1"
        '
        'ATSPfrmSearchOasX
        '
        Me.AcceptButton = Me.btnSearch
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(357, 375)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.btnToClipboard)
        Me.Controls.Add(Me.pbxReverseAll)
        Me.Controls.Add(Me.pbxUnCheckAll)
        Me.Controls.Add(Me.pbxCheckAll)
        Me.Controls.Add(Me.btnSearch)
        Me.Controls.Add(Me.ckbxDeepSearch)
        Me.Controls.Add(Me.txbFolderName)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnSelectFolder)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.dgvSearchResult)
        Me.Controls.Add(Me.txbTagWord)
        Me.Controls.Add(Me.Label1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ATSPfrmSearchOasX"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "タグ検索"
        Me.TopMost = True
        CType(Me.dgvSearchResult, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxCheckAll, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxUnCheckAll, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxReverseAll, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txbTagWord As System.Windows.Forms.TextBox
    Friend WithEvents txbFolderName As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnSelectFolder As System.Windows.Forms.Button
    Friend WithEvents dgvSearchResult As System.Windows.Forms.DataGridView
    Friend WithEvents ckbxDeepSearch As System.Windows.Forms.CheckBox
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents pbxCheckAll As System.Windows.Forms.PictureBox
    Friend WithEvents pbxUnCheckAll As System.Windows.Forms.PictureBox
    Friend WithEvents pbxReverseAll As System.Windows.Forms.PictureBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnToClipboard As System.Windows.Forms.Button
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents tsslMessage As System.Windows.Forms.ToolStripStatusLabel
End Class
