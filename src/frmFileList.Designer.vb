<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFileList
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFileList))
        Me.objGrid = New System.Windows.Forms.DataGridView()
        Me.objMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.objMenuOpenFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.objMenuOpenFolder = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.objMenuProperty = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdReload = New System.Windows.Forms.Button()
        Me.CmdClose = New System.Windows.Forms.Button()
        Me.CmdSave = New System.Windows.Forms.Button()
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.objStatus = New System.Windows.Forms.StatusStrip()
        Me.lblNum = New System.Windows.Forms.ToolStripStatusLabel()
        Me.objProgressBar = New System.Windows.Forms.ToolStripProgressBar()
        Me.lblStatusMessage = New System.Windows.Forms.ToolStripStatusLabel()
        Me.LstFile = New System.Windows.Forms.ListBox()
        Me.CmbTitle = New System.Windows.Forms.ComboBox()
        Me.TxtSet = New System.Windows.Forms.TextBox()
        Me.CmdSetAll = New System.Windows.Forms.Button()
        Me.CmdSetClear = New System.Windows.Forms.Button()
        Me.ChkReadOnly = New System.Windows.Forms.CheckBox()
        Me.ChkDateUpdate = New System.Windows.Forms.CheckBox()
        Me.CmdStop = New System.Windows.Forms.Button()
        Me.chkWhere = New System.Windows.Forms.CheckBox()
        Me.TxtCompany = New System.Windows.Forms.TextBox()
        Me.TxtAuthor = New System.Windows.Forms.TextBox()
        Me.TxtComments = New System.Windows.Forms.TextBox()
        Me.TxtCategory = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.TxtSubject = New System.Windows.Forms.TextBox()
        Me.TxtTitle = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.panWhere = New System.Windows.Forms.Panel()
        Me.cmdUnCheckAll = New System.Windows.Forms.Button()
        Me.cmdCheckAll = New System.Windows.Forms.Button()
        Me.chkMatchCompany = New System.Windows.Forms.CheckBox()
        Me.chkMatchAuthor = New System.Windows.Forms.CheckBox()
        Me.chkMatchComments = New System.Windows.Forms.CheckBox()
        Me.chkMatchCategory = New System.Windows.Forms.CheckBox()
        Me.chkMatchSubject = New System.Windows.Forms.CheckBox()
        Me.chkMatchTitle = New System.Windows.Forms.CheckBox()
        CType(Me.objGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.objMenu.SuspendLayout()
        Me.objStatus.SuspendLayout()
        Me.panWhere.SuspendLayout()
        Me.SuspendLayout()
        '
        'objGrid
        '
        Me.objGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.objGrid.ContextMenuStrip = Me.objMenu
        Me.objGrid.Location = New System.Drawing.Point(3, 53)
        Me.objGrid.Name = "objGrid"
        Me.objGrid.RowTemplate.Height = 21
        Me.objGrid.Size = New System.Drawing.Size(855, 428)
        Me.objGrid.TabIndex = 0
        '
        'objMenu
        '
        Me.objMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.objMenuOpenFile, Me.objMenuOpenFolder, Me.ToolStripMenuItem1, Me.objMenuProperty})
        Me.objMenu.Name = "objMenu"
        Me.objMenu.Size = New System.Drawing.Size(192, 76)
        '
        'objMenuOpenFile
        '
        Me.objMenuOpenFile.Name = "objMenuOpenFile"
        Me.objMenuOpenFile.Size = New System.Drawing.Size(191, 22)
        Me.objMenuOpenFile.Text = "ファイルを開く"
        '
        'objMenuOpenFolder
        '
        Me.objMenuOpenFolder.Name = "objMenuOpenFolder"
        Me.objMenuOpenFolder.Size = New System.Drawing.Size(191, 22)
        Me.objMenuOpenFolder.Text = "フォルダを開く"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(188, 6)
        '
        'objMenuProperty
        '
        Me.objMenuProperty.Name = "objMenuProperty"
        Me.objMenuProperty.Size = New System.Drawing.Size(191, 22)
        Me.objMenuProperty.Text = "ファイル・プロパティを確認"
        '
        'CmdReload
        '
        Me.CmdReload.Location = New System.Drawing.Point(3, 3)
        Me.CmdReload.Name = "CmdReload"
        Me.CmdReload.Size = New System.Drawing.Size(75, 23)
        Me.CmdReload.TabIndex = 1
        Me.CmdReload.TabStop = False
        Me.CmdReload.Text = "再読み込み"
        Me.CmdReload.UseVisualStyleBackColor = True
        '
        'CmdClose
        '
        Me.CmdClose.BackColor = System.Drawing.Color.Gray
        Me.CmdClose.ForeColor = System.Drawing.Color.White
        Me.CmdClose.Location = New System.Drawing.Point(783, 3)
        Me.CmdClose.Name = "CmdClose"
        Me.CmdClose.Size = New System.Drawing.Size(75, 23)
        Me.CmdClose.TabIndex = 2
        Me.CmdClose.TabStop = False
        Me.CmdClose.Text = "閉じる"
        Me.CmdClose.UseVisualStyleBackColor = False
        '
        'CmdSave
        '
        Me.CmdSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.CmdSave.Location = New System.Drawing.Point(702, 3)
        Me.CmdSave.Name = "CmdSave"
        Me.CmdSave.Size = New System.Drawing.Size(75, 23)
        Me.CmdSave.TabIndex = 3
        Me.CmdSave.TabStop = False
        Me.CmdSave.Text = "変更"
        Me.CmdSave.UseVisualStyleBackColor = False
        '
        'lblMessage
        '
        Me.lblMessage.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblMessage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMessage.Location = New System.Drawing.Point(82, 412)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(269, 42)
        Me.lblMessage.TabIndex = 155
        Me.lblMessage.Text = "処理中です..."
        Me.lblMessage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblMessage.Visible = False
        '
        'objStatus
        '
        Me.objStatus.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblNum, Me.objProgressBar, Me.lblStatusMessage})
        Me.objStatus.Location = New System.Drawing.Point(0, 471)
        Me.objStatus.Name = "objStatus"
        Me.objStatus.Size = New System.Drawing.Size(867, 22)
        Me.objStatus.TabIndex = 156
        Me.objStatus.Text = "StatusStrip1"
        '
        'lblNum
        '
        Me.lblNum.BackColor = System.Drawing.SystemColors.Control
        Me.lblNum.ForeColor = System.Drawing.Color.Black
        Me.lblNum.Name = "lblNum"
        Me.lblNum.Size = New System.Drawing.Size(25, 17)
        Me.lblNum.Text = "000"
        '
        'objProgressBar
        '
        Me.objProgressBar.Name = "objProgressBar"
        Me.objProgressBar.Size = New System.Drawing.Size(100, 16)
        '
        'lblStatusMessage
        '
        Me.lblStatusMessage.BackColor = System.Drawing.Color.Green
        Me.lblStatusMessage.BorderStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.lblStatusMessage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.lblStatusMessage.ForeColor = System.Drawing.Color.White
        Me.lblStatusMessage.Name = "lblStatusMessage"
        Me.lblStatusMessage.Size = New System.Drawing.Size(22, 17)
        Me.lblStatusMessage.Text = "---"
        '
        'LstFile
        '
        Me.LstFile.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LstFile.FormattingEnabled = True
        Me.LstFile.ItemHeight = 12
        Me.LstFile.Location = New System.Drawing.Point(677, 31)
        Me.LstFile.Name = "LstFile"
        Me.LstFile.Size = New System.Drawing.Size(100, 16)
        Me.LstFile.TabIndex = 159
        Me.LstFile.Visible = False
        '
        'CmbTitle
        '
        Me.CmbTitle.FormattingEnabled = True
        Me.CmbTitle.Location = New System.Drawing.Point(108, 5)
        Me.CmbTitle.Name = "CmbTitle"
        Me.CmbTitle.Size = New System.Drawing.Size(121, 20)
        Me.CmbTitle.TabIndex = 160
        Me.CmbTitle.TabStop = False
        '
        'TxtSet
        '
        Me.TxtSet.Location = New System.Drawing.Point(236, 5)
        Me.TxtSet.Name = "TxtSet"
        Me.TxtSet.Size = New System.Drawing.Size(146, 19)
        Me.TxtSet.TabIndex = 161
        Me.TxtSet.TabStop = False
        '
        'CmdSetAll
        '
        Me.CmdSetAll.Location = New System.Drawing.Point(388, 3)
        Me.CmdSetAll.Name = "CmdSetAll"
        Me.CmdSetAll.Size = New System.Drawing.Size(109, 23)
        Me.CmdSetAll.TabIndex = 162
        Me.CmdSetAll.TabStop = False
        Me.CmdSetAll.Text = "一括で値をセット"
        Me.CmdSetAll.UseVisualStyleBackColor = True
        '
        'CmdSetClear
        '
        Me.CmdSetClear.Location = New System.Drawing.Point(503, 3)
        Me.CmdSetClear.Name = "CmdSetClear"
        Me.CmdSetClear.Size = New System.Drawing.Size(75, 23)
        Me.CmdSetClear.TabIndex = 163
        Me.CmdSetClear.TabStop = False
        Me.CmdSetClear.Text = "一括クリア"
        Me.CmdSetClear.UseVisualStyleBackColor = True
        '
        'ChkReadOnly
        '
        Me.ChkReadOnly.AutoSize = True
        Me.ChkReadOnly.Location = New System.Drawing.Point(343, 31)
        Me.ChkReadOnly.Name = "ChkReadOnly"
        Me.ChkReadOnly.Size = New System.Drawing.Size(318, 16)
        Me.ChkReadOnly.TabIndex = 165
        Me.ChkReadOnly.TabStop = False
        Me.ChkReadOnly.Text = "読み取り専用(プロパティの設定)のファイルも強制的に処理する"
        Me.ChkReadOnly.UseVisualStyleBackColor = True
        '
        'ChkDateUpdate
        '
        Me.ChkDateUpdate.AutoSize = True
        Me.ChkDateUpdate.Location = New System.Drawing.Point(147, 31)
        Me.ChkDateUpdate.Name = "ChkDateUpdate"
        Me.ChkDateUpdate.Size = New System.Drawing.Size(178, 16)
        Me.ChkDateUpdate.TabIndex = 164
        Me.ChkDateUpdate.TabStop = False
        Me.ChkDateUpdate.Text = "ファイル更新日付けを変更しない"
        Me.ChkDateUpdate.UseVisualStyleBackColor = True
        '
        'CmdStop
        '
        Me.CmdStop.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CmdStop.Location = New System.Drawing.Point(586, 3)
        Me.CmdStop.Name = "CmdStop"
        Me.CmdStop.Size = New System.Drawing.Size(75, 23)
        Me.CmdStop.TabIndex = 166
        Me.CmdStop.TabStop = False
        Me.CmdStop.Text = "中止"
        Me.CmdStop.UseVisualStyleBackColor = False
        '
        'chkWhere
        '
        Me.chkWhere.AutoSize = True
        Me.chkWhere.Location = New System.Drawing.Point(21, 31)
        Me.chkWhere.Name = "chkWhere"
        Me.chkWhere.Size = New System.Drawing.Size(105, 16)
        Me.chkWhere.TabIndex = 167
        Me.chkWhere.TabStop = False
        Me.chkWhere.Text = "条件指定を適用"
        Me.chkWhere.UseVisualStyleBackColor = True
        Me.chkWhere.Visible = False
        '
        'TxtCompany
        '
        Me.TxtCompany.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TxtCompany.Location = New System.Drawing.Point(83, 163)
        Me.TxtCompany.Name = "TxtCompany"
        Me.TxtCompany.Size = New System.Drawing.Size(131, 19)
        Me.TxtCompany.TabIndex = 57
        '
        'TxtAuthor
        '
        Me.TxtAuthor.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TxtAuthor.Location = New System.Drawing.Point(83, 139)
        Me.TxtAuthor.Name = "TxtAuthor"
        Me.TxtAuthor.Size = New System.Drawing.Size(131, 19)
        Me.TxtAuthor.TabIndex = 56
        '
        'TxtComments
        '
        Me.TxtComments.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TxtComments.Location = New System.Drawing.Point(83, 114)
        Me.TxtComments.Name = "TxtComments"
        Me.TxtComments.Size = New System.Drawing.Size(131, 19)
        Me.TxtComments.TabIndex = 55
        '
        'TxtCategory
        '
        Me.TxtCategory.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TxtCategory.Location = New System.Drawing.Point(83, 89)
        Me.TxtCategory.Name = "TxtCategory"
        Me.TxtCategory.Size = New System.Drawing.Size(131, 19)
        Me.TxtCategory.TabIndex = 54
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(26, 117)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(38, 12)
        Me.Label20.TabIndex = 147
        Me.Label20.Text = "コメント"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(26, 166)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(41, 12)
        Me.Label19.TabIndex = 146
        Me.Label19.Text = "会社名"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(24, 94)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(53, 12)
        Me.Label18.TabIndex = 145
        Me.Label18.Text = "項目分類"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(26, 143)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(41, 12)
        Me.Label17.TabIndex = 144
        Me.Label17.Text = "作成者"
        '
        'TxtSubject
        '
        Me.TxtSubject.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TxtSubject.Location = New System.Drawing.Point(83, 64)
        Me.TxtSubject.Name = "TxtSubject"
        Me.TxtSubject.Size = New System.Drawing.Size(131, 19)
        Me.TxtSubject.TabIndex = 53
        '
        'TxtTitle
        '
        Me.TxtTitle.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TxtTitle.Location = New System.Drawing.Point(83, 40)
        Me.TxtTitle.Name = "TxtTitle"
        Me.TxtTitle.Size = New System.Drawing.Size(131, 19)
        Me.TxtTitle.TabIndex = 52
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(24, 67)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(29, 12)
        Me.Label16.TabIndex = 143
        Me.Label16.Text = "件名"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(24, 43)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(40, 12)
        Me.Label15.TabIndex = 142
        Me.Label15.Text = "タイトル"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Green
        Me.Label1.Location = New System.Drawing.Point(14, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(182, 12)
        Me.Label1.TabIndex = 148
        Me.Label1.Text = "変更条件に一致するときに[変更]する"
        '
        'panWhere
        '
        Me.panWhere.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.panWhere.Controls.Add(Me.cmdUnCheckAll)
        Me.panWhere.Controls.Add(Me.cmdCheckAll)
        Me.panWhere.Controls.Add(Me.chkMatchCompany)
        Me.panWhere.Controls.Add(Me.chkMatchAuthor)
        Me.panWhere.Controls.Add(Me.chkMatchComments)
        Me.panWhere.Controls.Add(Me.chkMatchCategory)
        Me.panWhere.Controls.Add(Me.chkMatchSubject)
        Me.panWhere.Controls.Add(Me.chkMatchTitle)
        Me.panWhere.Controls.Add(Me.Label1)
        Me.panWhere.Controls.Add(Me.TxtTitle)
        Me.panWhere.Controls.Add(Me.TxtCompany)
        Me.panWhere.Controls.Add(Me.Label15)
        Me.panWhere.Controls.Add(Me.TxtAuthor)
        Me.panWhere.Controls.Add(Me.Label16)
        Me.panWhere.Controls.Add(Me.TxtComments)
        Me.panWhere.Controls.Add(Me.TxtSubject)
        Me.panWhere.Controls.Add(Me.TxtCategory)
        Me.panWhere.Controls.Add(Me.Label17)
        Me.panWhere.Controls.Add(Me.Label20)
        Me.panWhere.Controls.Add(Me.Label18)
        Me.panWhere.Controls.Add(Me.Label19)
        Me.panWhere.Location = New System.Drawing.Point(432, 108)
        Me.panWhere.Name = "panWhere"
        Me.panWhere.Size = New System.Drawing.Size(356, 189)
        Me.panWhere.TabIndex = 317
        '
        'cmdUnCheckAll
        '
        Me.cmdUnCheckAll.Location = New System.Drawing.Point(290, 11)
        Me.cmdUnCheckAll.Name = "cmdUnCheckAll"
        Me.cmdUnCheckAll.Size = New System.Drawing.Size(61, 23)
        Me.cmdUnCheckAll.TabIndex = 165
        Me.cmdUnCheckAll.TabStop = False
        Me.cmdUnCheckAll.Text = "全て外す"
        Me.cmdUnCheckAll.UseVisualStyleBackColor = True
        '
        'cmdCheckAll
        '
        Me.cmdCheckAll.Location = New System.Drawing.Point(227, 11)
        Me.cmdCheckAll.Name = "cmdCheckAll"
        Me.cmdCheckAll.Size = New System.Drawing.Size(61, 23)
        Me.cmdCheckAll.TabIndex = 164
        Me.cmdCheckAll.TabStop = False
        Me.cmdCheckAll.Text = "全て一致"
        Me.cmdCheckAll.UseVisualStyleBackColor = True
        '
        'chkMatchCompany
        '
        Me.chkMatchCompany.AutoSize = True
        Me.chkMatchCompany.Location = New System.Drawing.Point(234, 166)
        Me.chkMatchCompany.Name = "chkMatchCompany"
        Me.chkMatchCompany.Size = New System.Drawing.Size(48, 16)
        Me.chkMatchCompany.TabIndex = 154
        Me.chkMatchCompany.TabStop = False
        Me.chkMatchCompany.Text = "一致"
        Me.chkMatchCompany.UseVisualStyleBackColor = True
        '
        'chkMatchAuthor
        '
        Me.chkMatchAuthor.AutoSize = True
        Me.chkMatchAuthor.Location = New System.Drawing.Point(234, 141)
        Me.chkMatchAuthor.Name = "chkMatchAuthor"
        Me.chkMatchAuthor.Size = New System.Drawing.Size(48, 16)
        Me.chkMatchAuthor.TabIndex = 153
        Me.chkMatchAuthor.TabStop = False
        Me.chkMatchAuthor.Text = "一致"
        Me.chkMatchAuthor.UseVisualStyleBackColor = True
        '
        'chkMatchComments
        '
        Me.chkMatchComments.AutoSize = True
        Me.chkMatchComments.Location = New System.Drawing.Point(234, 116)
        Me.chkMatchComments.Name = "chkMatchComments"
        Me.chkMatchComments.Size = New System.Drawing.Size(48, 16)
        Me.chkMatchComments.TabIndex = 152
        Me.chkMatchComments.TabStop = False
        Me.chkMatchComments.Text = "一致"
        Me.chkMatchComments.UseVisualStyleBackColor = True
        '
        'chkMatchCategory
        '
        Me.chkMatchCategory.AutoSize = True
        Me.chkMatchCategory.Location = New System.Drawing.Point(234, 93)
        Me.chkMatchCategory.Name = "chkMatchCategory"
        Me.chkMatchCategory.Size = New System.Drawing.Size(48, 16)
        Me.chkMatchCategory.TabIndex = 151
        Me.chkMatchCategory.TabStop = False
        Me.chkMatchCategory.Text = "一致"
        Me.chkMatchCategory.UseVisualStyleBackColor = True
        '
        'chkMatchSubject
        '
        Me.chkMatchSubject.AutoSize = True
        Me.chkMatchSubject.Location = New System.Drawing.Point(234, 66)
        Me.chkMatchSubject.Name = "chkMatchSubject"
        Me.chkMatchSubject.Size = New System.Drawing.Size(48, 16)
        Me.chkMatchSubject.TabIndex = 150
        Me.chkMatchSubject.TabStop = False
        Me.chkMatchSubject.Text = "一致"
        Me.chkMatchSubject.UseVisualStyleBackColor = True
        '
        'chkMatchTitle
        '
        Me.chkMatchTitle.AutoSize = True
        Me.chkMatchTitle.Location = New System.Drawing.Point(234, 42)
        Me.chkMatchTitle.Name = "chkMatchTitle"
        Me.chkMatchTitle.Size = New System.Drawing.Size(48, 16)
        Me.chkMatchTitle.TabIndex = 149
        Me.chkMatchTitle.TabStop = False
        Me.chkMatchTitle.Text = "一致"
        Me.chkMatchTitle.UseVisualStyleBackColor = True
        '
        'frmFileList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(867, 493)
        Me.Controls.Add(Me.panWhere)
        Me.Controls.Add(Me.chkWhere)
        Me.Controls.Add(Me.CmdStop)
        Me.Controls.Add(Me.ChkReadOnly)
        Me.Controls.Add(Me.ChkDateUpdate)
        Me.Controls.Add(Me.CmdSetClear)
        Me.Controls.Add(Me.CmdSetAll)
        Me.Controls.Add(Me.TxtSet)
        Me.Controls.Add(Me.CmbTitle)
        Me.Controls.Add(Me.LstFile)
        Me.Controls.Add(Me.objStatus)
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.CmdSave)
        Me.Controls.Add(Me.CmdClose)
        Me.Controls.Add(Me.CmdReload)
        Me.Controls.Add(Me.objGrid)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmFileList"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ファイル一覧"
        CType(Me.objGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.objMenu.ResumeLayout(False)
        Me.objStatus.ResumeLayout(False)
        Me.objStatus.PerformLayout()
        Me.panWhere.ResumeLayout(False)
        Me.panWhere.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents objGrid As System.Windows.Forms.DataGridView
    Friend WithEvents CmdReload As System.Windows.Forms.Button
    Friend WithEvents CmdClose As System.Windows.Forms.Button
    Friend WithEvents CmdSave As System.Windows.Forms.Button
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents objStatus As System.Windows.Forms.StatusStrip
    Friend WithEvents objProgressBar As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents lblStatusMessage As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblNum As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents objMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents objMenuOpenFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents objMenuOpenFolder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LstFile As System.Windows.Forms.ListBox
    Friend WithEvents CmbTitle As System.Windows.Forms.ComboBox
    Friend WithEvents TxtSet As System.Windows.Forms.TextBox
    Friend WithEvents CmdSetAll As System.Windows.Forms.Button
    Friend WithEvents CmdSetClear As System.Windows.Forms.Button
    Friend WithEvents ChkReadOnly As System.Windows.Forms.CheckBox
    Friend WithEvents ChkDateUpdate As System.Windows.Forms.CheckBox
    Friend WithEvents CmdStop As System.Windows.Forms.Button
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents objMenuProperty As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chkWhere As System.Windows.Forms.CheckBox
    Friend WithEvents TxtCompany As System.Windows.Forms.TextBox
    Friend WithEvents TxtAuthor As System.Windows.Forms.TextBox
    Friend WithEvents TxtComments As System.Windows.Forms.TextBox
    Friend WithEvents TxtCategory As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents TxtSubject As System.Windows.Forms.TextBox
    Friend WithEvents TxtTitle As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents panWhere As System.Windows.Forms.Panel
    Friend WithEvents chkMatchCompany As System.Windows.Forms.CheckBox
    Friend WithEvents chkMatchAuthor As System.Windows.Forms.CheckBox
    Friend WithEvents chkMatchComments As System.Windows.Forms.CheckBox
    Friend WithEvents chkMatchCategory As System.Windows.Forms.CheckBox
    Friend WithEvents chkMatchSubject As System.Windows.Forms.CheckBox
    Friend WithEvents chkMatchTitle As System.Windows.Forms.CheckBox
    Friend WithEvents cmdUnCheckAll As System.Windows.Forms.Button
    Friend WithEvents cmdCheckAll As System.Windows.Forms.Button
End Class
