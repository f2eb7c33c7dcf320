<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPropertyChange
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPropertyChange))
        Me.objStatus = New System.Windows.Forms.StatusStrip()
        Me.objProgressBar = New System.Windows.Forms.ToolStripProgressBar()
        Me.lblStatusMessage = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TxtExtend = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.CmdAddFolder = New System.Windows.Forms.Button()
        Me.CmdExplorer = New System.Windows.Forms.Button()
        Me.CmdFileList = New System.Windows.Forms.Button()
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.LstFolder = New System.Windows.Forms.ListBox()
        Me.objMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.objMenuDelete1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.objMenuAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.objMenuOpenFolder = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.CmdSave = New System.Windows.Forms.Button()
        Me.CmbProjectName = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.objGrpProperty = New System.Windows.Forms.GroupBox()
        Me.ChkSpaceSet = New System.Windows.Forms.CheckBox()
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
        Me.objGrpDateChange = New System.Windows.Forms.GroupBox()
        Me.CmdSetDate = New System.Windows.Forms.Button()
        Me.TxtYMDUpDate = New System.Windows.Forms.MaskedTextBox()
        Me.TxtYMDCreate = New System.Windows.Forms.MaskedTextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.rdoDateNow = New System.Windows.Forms.RadioButton()
        Me.rdoDateInput = New System.Windows.Forms.RadioButton()
        Me.ChkFileProperty = New System.Windows.Forms.CheckBox()
        Me.CmdStop = New System.Windows.Forms.Button()
        Me.CmdStart = New System.Windows.Forms.Button()
        Me.CmdDefault = New System.Windows.Forms.Button()
        Me.CmdClose = New System.Windows.Forms.Button()
        Me.ChkFileDate = New System.Windows.Forms.CheckBox()
        Me.objToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.CmdHelp = New System.Windows.Forms.Button()
        Me.CmdDelete = New System.Windows.Forms.Button()
        Me.CmdAddExcel = New System.Windows.Forms.Button()
        Me.CmdAddWord = New System.Windows.Forms.Button()
        Me.CmdAddPpt = New System.Windows.Forms.Button()
        Me.CmdClearExtend = New System.Windows.Forms.Button()
        Me.cmdOpenLogFolder = New System.Windows.Forms.Button()
        Me.LstFile = New System.Windows.Forms.ListBox()
        Me.LstLog = New System.Windows.Forms.ListBox()
        Me.CmdCloseLog = New System.Windows.Forms.Button()
        Me.ChkFolderSub = New System.Windows.Forms.CheckBox()
        Me.ChkReadOnly = New System.Windows.Forms.CheckBox()
        Me.LstExtend = New System.Windows.Forms.ListBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtTrnFrom = New System.Windows.Forms.TextBox()
        Me.txtTrnTo = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtFileCount = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtTrnMinute = New System.Windows.Forms.TextBox()
        Me.chkLogPutProperty = New System.Windows.Forms.CheckBox()
        Me.objStatus.SuspendLayout()
        Me.objMenu.SuspendLayout()
        Me.objGrpProperty.SuspendLayout()
        Me.objGrpDateChange.SuspendLayout()
        Me.SuspendLayout()
        '
        'objStatus
        '
        Me.objStatus.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.objProgressBar, Me.lblStatusMessage})
        Me.objStatus.Location = New System.Drawing.Point(0, 462)
        Me.objStatus.Name = "objStatus"
        Me.objStatus.Size = New System.Drawing.Size(683, 22)
        Me.objStatus.TabIndex = 0
        Me.objStatus.Text = "StatusStrip1"
        '
        'objProgressBar
        '
        Me.objProgressBar.Name = "objProgressBar"
        Me.objProgressBar.Size = New System.Drawing.Size(100, 16)
        '
        'lblStatusMessage
        '
        Me.lblStatusMessage.Name = "lblStatusMessage"
        Me.lblStatusMessage.Size = New System.Drawing.Size(12, 17)
        Me.lblStatusMessage.Text = "-"
        '
        'TxtExtend
        '
        Me.TxtExtend.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TxtExtend.Location = New System.Drawing.Point(126, 153)
        Me.TxtExtend.Name = "TxtExtend"
        Me.TxtExtend.Size = New System.Drawing.Size(348, 19)
        Me.TxtExtend.TabIndex = 306
        Me.TxtExtend.TabStop = False
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(12, 156)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(108, 12)
        Me.Label26.TabIndex = 314
        Me.Label26.Text = "拡張子(カンマ区切り)"
        '
        'CmdAddFolder
        '
        Me.CmdAddFolder.Location = New System.Drawing.Point(101, 34)
        Me.CmdAddFolder.Name = "CmdAddFolder"
        Me.CmdAddFolder.Size = New System.Drawing.Size(103, 22)
        Me.CmdAddFolder.TabIndex = 313
        Me.CmdAddFolder.TabStop = False
        Me.CmdAddFolder.Text = "↓フォルダの追加"
        Me.objToolTip.SetToolTip(Me.CmdAddFolder, "フォルダを追加する")
        Me.CmdAddFolder.UseVisualStyleBackColor = True
        '
        'CmdExplorer
        '
        Me.CmdExplorer.Location = New System.Drawing.Point(210, 34)
        Me.CmdExplorer.Name = "CmdExplorer"
        Me.CmdExplorer.Size = New System.Drawing.Size(83, 22)
        Me.CmdExplorer.TabIndex = 311
        Me.CmdExplorer.TabStop = False
        Me.CmdExplorer.Text = "Explorer"
        Me.objToolTip.SetToolTip(Me.CmdExplorer, "Explorerを起動する")
        Me.CmdExplorer.UseVisualStyleBackColor = True
        '
        'CmdFileList
        '
        Me.CmdFileList.Location = New System.Drawing.Point(299, 34)
        Me.CmdFileList.Name = "CmdFileList"
        Me.CmdFileList.Size = New System.Drawing.Size(43, 22)
        Me.CmdFileList.TabIndex = 312
        Me.CmdFileList.TabStop = False
        Me.CmdFileList.Text = "一覧"
        Me.objToolTip.SetToolTip(Me.CmdFileList, "一覧表示する")
        Me.CmdFileList.UseVisualStyleBackColor = True
        '
        'lblMessage
        '
        Me.lblMessage.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblMessage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMessage.Location = New System.Drawing.Point(101, 76)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(195, 42)
        Me.lblMessage.TabIndex = 309
        Me.lblMessage.Text = "処理中です..."
        Me.lblMessage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblMessage.Visible = False
        '
        'LstFolder
        '
        Me.LstFolder.AllowDrop = True
        Me.LstFolder.ContextMenuStrip = Me.objMenu
        Me.LstFolder.FormattingEnabled = True
        Me.LstFolder.ItemHeight = 12
        Me.LstFolder.Location = New System.Drawing.Point(25, 59)
        Me.LstFolder.Name = "LstFolder"
        Me.LstFolder.Size = New System.Drawing.Size(486, 88)
        Me.LstFolder.TabIndex = 307
        Me.LstFolder.TabStop = False
        '
        'objMenu
        '
        Me.objMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.objMenuDelete1, Me.objMenuAll, Me.objMenuOpenFolder})
        Me.objMenu.Name = "objMenu"
        Me.objMenu.Size = New System.Drawing.Size(145, 70)
        '
        'objMenuDelete1
        '
        Me.objMenuDelete1.Name = "objMenuDelete1"
        Me.objMenuDelete1.Size = New System.Drawing.Size(144, 22)
        Me.objMenuDelete1.Text = "選択行の削除"
        '
        'objMenuAll
        '
        Me.objMenuAll.Name = "objMenuAll"
        Me.objMenuAll.Size = New System.Drawing.Size(144, 22)
        Me.objMenuAll.Text = "全て削除"
        '
        'objMenuOpenFolder
        '
        Me.objMenuOpenFolder.Name = "objMenuOpenFolder"
        Me.objMenuOpenFolder.Size = New System.Drawing.Size(144, 22)
        Me.objMenuOpenFolder.Text = "Explorer"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(12, 39)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(74, 12)
        Me.Label10.TabIndex = 308
        Me.Label10.Text = "対象のフォルダ"
        '
        'CmdSave
        '
        Me.CmdSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CmdSave.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdSave.Location = New System.Drawing.Point(299, 5)
        Me.CmdSave.Name = "CmdSave"
        Me.CmdSave.Size = New System.Drawing.Size(43, 23)
        Me.CmdSave.TabIndex = 310
        Me.CmdSave.TabStop = False
        Me.CmdSave.Text = "保存"
        Me.objToolTip.SetToolTip(Me.CmdSave, "設定を保存する")
        Me.CmdSave.UseVisualStyleBackColor = False
        '
        'CmbProjectName
        '
        Me.CmbProjectName.FormattingEnabled = True
        Me.CmbProjectName.Location = New System.Drawing.Point(86, 6)
        Me.CmbProjectName.Name = "CmbProjectName"
        Me.CmbProjectName.Size = New System.Drawing.Size(207, 20)
        Me.CmbProjectName.TabIndex = 305
        Me.CmbProjectName.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 304
        Me.Label1.Text = "設定名称"
        '
        'objGrpProperty
        '
        Me.objGrpProperty.Controls.Add(Me.ChkSpaceSet)
        Me.objGrpProperty.Controls.Add(Me.TxtCompany)
        Me.objGrpProperty.Controls.Add(Me.TxtAuthor)
        Me.objGrpProperty.Controls.Add(Me.TxtComments)
        Me.objGrpProperty.Controls.Add(Me.TxtCategory)
        Me.objGrpProperty.Controls.Add(Me.Label20)
        Me.objGrpProperty.Controls.Add(Me.Label19)
        Me.objGrpProperty.Controls.Add(Me.Label18)
        Me.objGrpProperty.Controls.Add(Me.Label17)
        Me.objGrpProperty.Controls.Add(Me.TxtSubject)
        Me.objGrpProperty.Controls.Add(Me.TxtTitle)
        Me.objGrpProperty.Controls.Add(Me.Label16)
        Me.objGrpProperty.Controls.Add(Me.Label15)
        Me.objGrpProperty.Location = New System.Drawing.Point(25, 270)
        Me.objGrpProperty.Name = "objGrpProperty"
        Me.objGrpProperty.Size = New System.Drawing.Size(317, 185)
        Me.objGrpProperty.TabIndex = 315
        Me.objGrpProperty.TabStop = False
        Me.objGrpProperty.Text = "プロパティ"
        '
        'ChkSpaceSet
        '
        Me.ChkSpaceSet.AutoSize = True
        Me.ChkSpaceSet.Location = New System.Drawing.Point(66, 163)
        Me.ChkSpaceSet.Name = "ChkSpaceSet"
        Me.ChkSpaceSet.Size = New System.Drawing.Size(241, 16)
        Me.ChkSpaceSet.TabIndex = 329
        Me.ChkSpaceSet.TabStop = False
        Me.ChkSpaceSet.Text = "空白値をセットする(✔しないと空白にならない)"
        Me.ChkSpaceSet.UseVisualStyleBackColor = True
        '
        'TxtCompany
        '
        Me.TxtCompany.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TxtCompany.Location = New System.Drawing.Point(86, 137)
        Me.TxtCompany.Name = "TxtCompany"
        Me.TxtCompany.Size = New System.Drawing.Size(221, 19)
        Me.TxtCompany.TabIndex = 57
        '
        'TxtAuthor
        '
        Me.TxtAuthor.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TxtAuthor.Location = New System.Drawing.Point(86, 113)
        Me.TxtAuthor.Name = "TxtAuthor"
        Me.TxtAuthor.Size = New System.Drawing.Size(221, 19)
        Me.TxtAuthor.TabIndex = 56
        '
        'TxtComments
        '
        Me.TxtComments.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TxtComments.Location = New System.Drawing.Point(86, 88)
        Me.TxtComments.Name = "TxtComments"
        Me.TxtComments.Size = New System.Drawing.Size(221, 19)
        Me.TxtComments.TabIndex = 55
        '
        'TxtCategory
        '
        Me.TxtCategory.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TxtCategory.Location = New System.Drawing.Point(86, 63)
        Me.TxtCategory.Name = "TxtCategory"
        Me.TxtCategory.Size = New System.Drawing.Size(221, 19)
        Me.TxtCategory.TabIndex = 54
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(18, 91)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(38, 12)
        Me.Label20.TabIndex = 147
        Me.Label20.Text = "コメント"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(18, 140)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(41, 12)
        Me.Label19.TabIndex = 146
        Me.Label19.Text = "会社名"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(16, 68)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(53, 12)
        Me.Label18.TabIndex = 145
        Me.Label18.Text = "項目分類"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(18, 117)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(41, 12)
        Me.Label17.TabIndex = 144
        Me.Label17.Text = "作成者"
        '
        'TxtSubject
        '
        Me.TxtSubject.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TxtSubject.Location = New System.Drawing.Point(86, 38)
        Me.TxtSubject.Name = "TxtSubject"
        Me.TxtSubject.Size = New System.Drawing.Size(221, 19)
        Me.TxtSubject.TabIndex = 53
        '
        'TxtTitle
        '
        Me.TxtTitle.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TxtTitle.Location = New System.Drawing.Point(86, 14)
        Me.TxtTitle.Name = "TxtTitle"
        Me.TxtTitle.Size = New System.Drawing.Size(221, 19)
        Me.TxtTitle.TabIndex = 52
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(16, 41)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(29, 12)
        Me.Label16.TabIndex = 143
        Me.Label16.Text = "件名"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(16, 17)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(40, 12)
        Me.Label15.TabIndex = 142
        Me.Label15.Text = "タイトル"
        '
        'objGrpDateChange
        '
        Me.objGrpDateChange.Controls.Add(Me.CmdSetDate)
        Me.objGrpDateChange.Controls.Add(Me.TxtYMDUpDate)
        Me.objGrpDateChange.Controls.Add(Me.TxtYMDCreate)
        Me.objGrpDateChange.Controls.Add(Me.Label25)
        Me.objGrpDateChange.Controls.Add(Me.Label12)
        Me.objGrpDateChange.Controls.Add(Me.Label11)
        Me.objGrpDateChange.Controls.Add(Me.rdoDateNow)
        Me.objGrpDateChange.Controls.Add(Me.rdoDateInput)
        Me.objGrpDateChange.Location = New System.Drawing.Point(364, 269)
        Me.objGrpDateChange.Name = "objGrpDateChange"
        Me.objGrpDateChange.Size = New System.Drawing.Size(300, 137)
        Me.objGrpDateChange.TabIndex = 110
        Me.objGrpDateChange.TabStop = False
        '
        'CmdSetDate
        '
        Me.CmdSetDate.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdSetDate.Location = New System.Drawing.Point(187, 74)
        Me.CmdSetDate.Name = "CmdSetDate"
        Me.CmdSetDate.Size = New System.Drawing.Size(87, 23)
        Me.CmdSetDate.TabIndex = 205
        Me.CmdSetDate.TabStop = False
        Me.CmdSetDate.Text = "作成日を複写"
        Me.CmdSetDate.UseVisualStyleBackColor = True
        '
        'TxtYMDUpDate
        '
        Me.TxtYMDUpDate.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TxtYMDUpDate.Location = New System.Drawing.Point(81, 76)
        Me.TxtYMDUpDate.Mask = "0000/00/00"
        Me.TxtYMDUpDate.Name = "TxtYMDUpDate"
        Me.TxtYMDUpDate.Size = New System.Drawing.Size(101, 19)
        Me.TxtYMDUpDate.TabIndex = 114
        Me.TxtYMDUpDate.ValidatingType = GetType(Date)
        '
        'TxtYMDCreate
        '
        Me.TxtYMDCreate.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TxtYMDCreate.Location = New System.Drawing.Point(81, 51)
        Me.TxtYMDCreate.Mask = "0000/00/00"
        Me.TxtYMDCreate.Name = "TxtYMDCreate"
        Me.TxtYMDCreate.Size = New System.Drawing.Size(101, 19)
        Me.TxtYMDCreate.TabIndex = 113
        Me.TxtYMDCreate.ValidatingType = GetType(Date)
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label25.ForeColor = System.Drawing.Color.Maroon
        Me.Label25.Location = New System.Drawing.Point(141, 106)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(143, 11)
        Me.Label25.TabIndex = 162
        Me.Label25.Text = "※日付の形式は、yyyy/mm/dd"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(32, 78)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(41, 12)
        Me.Label12.TabIndex = 145
        Me.Label12.Text = "更新日"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(32, 54)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(41, 12)
        Me.Label11.TabIndex = 144
        Me.Label11.Text = "作成日"
        '
        'rdoDateNow
        '
        Me.rdoDateNow.AutoSize = True
        Me.rdoDateNow.Checked = True
        Me.rdoDateNow.Location = New System.Drawing.Point(10, 12)
        Me.rdoDateNow.Name = "rdoDateNow"
        Me.rdoDateNow.Size = New System.Drawing.Size(262, 16)
        Me.rdoDateNow.TabIndex = 111
        Me.rdoDateNow.TabStop = True
        Me.rdoDateNow.Text = "日付を全て処理日(当日日付)とする(時間は00時)"
        Me.rdoDateNow.UseVisualStyleBackColor = True
        '
        'rdoDateInput
        '
        Me.rdoDateInput.AutoSize = True
        Me.rdoDateInput.Location = New System.Drawing.Point(10, 31)
        Me.rdoDateInput.Name = "rdoDateInput"
        Me.rdoDateInput.Size = New System.Drawing.Size(234, 16)
        Me.rdoDateInput.TabIndex = 112
        Me.rdoDateInput.Text = "日付は下記日付けをセットする(時間は00時)"
        Me.rdoDateInput.UseVisualStyleBackColor = True
        '
        'ChkFileProperty
        '
        Me.ChkFileProperty.AutoSize = True
        Me.ChkFileProperty.Location = New System.Drawing.Point(12, 252)
        Me.ChkFileProperty.Name = "ChkFileProperty"
        Me.ChkFileProperty.Size = New System.Drawing.Size(164, 16)
        Me.ChkFileProperty.TabIndex = 317
        Me.ChkFileProperty.TabStop = False
        Me.ChkFileProperty.Tag = "ENABLED"
        Me.ChkFileProperty.Text = "ファイルのプロパティを設定する"
        Me.ChkFileProperty.UseVisualStyleBackColor = True
        '
        'CmdStop
        '
        Me.CmdStop.BackColor = System.Drawing.Color.Red
        Me.CmdStop.ForeColor = System.Drawing.Color.White
        Me.CmdStop.Location = New System.Drawing.Point(465, 6)
        Me.CmdStop.Name = "CmdStop"
        Me.CmdStop.Size = New System.Drawing.Size(63, 47)
        Me.CmdStop.TabIndex = 318
        Me.CmdStop.Text = "中断"
        Me.objToolTip.SetToolTip(Me.CmdStop, "処理を中断する")
        Me.CmdStop.UseVisualStyleBackColor = False
        '
        'CmdStart
        '
        Me.CmdStart.BackColor = System.Drawing.SystemColors.Control
        Me.CmdStart.Location = New System.Drawing.Point(534, 6)
        Me.CmdStart.Name = "CmdStart"
        Me.CmdStart.Size = New System.Drawing.Size(63, 47)
        Me.CmdStart.TabIndex = 319
        Me.CmdStart.TabStop = False
        Me.CmdStart.Text = "開始"
        Me.objToolTip.SetToolTip(Me.CmdStart, "ファイル属性の設定変更を開始する")
        Me.CmdStart.UseVisualStyleBackColor = False
        '
        'CmdDefault
        '
        Me.CmdDefault.Location = New System.Drawing.Point(603, 30)
        Me.CmdDefault.Name = "CmdDefault"
        Me.CmdDefault.Size = New System.Drawing.Size(63, 23)
        Me.CmdDefault.TabIndex = 321
        Me.CmdDefault.TabStop = False
        Me.CmdDefault.Text = "初期値"
        Me.CmdDefault.UseVisualStyleBackColor = True
        '
        'CmdClose
        '
        Me.CmdClose.BackColor = System.Drawing.Color.Gray
        Me.CmdClose.ForeColor = System.Drawing.Color.White
        Me.CmdClose.Location = New System.Drawing.Point(603, 6)
        Me.CmdClose.Name = "CmdClose"
        Me.CmdClose.Size = New System.Drawing.Size(63, 23)
        Me.CmdClose.TabIndex = 320
        Me.CmdClose.TabStop = False
        Me.CmdClose.Text = "終了"
        Me.CmdClose.UseVisualStyleBackColor = False
        '
        'ChkFileDate
        '
        Me.ChkFileDate.AutoSize = True
        Me.ChkFileDate.Location = New System.Drawing.Point(354, 252)
        Me.ChkFileDate.Name = "ChkFileDate"
        Me.ChkFileDate.Size = New System.Drawing.Size(134, 16)
        Me.ChkFileDate.TabIndex = 322
        Me.ChkFileDate.TabStop = False
        Me.ChkFileDate.Tag = "ENABLED"
        Me.ChkFileDate.Text = "ファイル日付を変更する"
        Me.ChkFileDate.UseVisualStyleBackColor = True
        '
        'CmdHelp
        '
        Me.CmdHelp.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdHelp.Location = New System.Drawing.Point(639, 59)
        Me.CmdHelp.Name = "CmdHelp"
        Me.CmdHelp.Size = New System.Drawing.Size(25, 23)
        Me.CmdHelp.TabIndex = 326
        Me.CmdHelp.TabStop = False
        Me.CmdHelp.Text = "?"
        Me.objToolTip.SetToolTip(Me.CmdHelp, "Helpの表示")
        Me.CmdHelp.UseVisualStyleBackColor = True
        '
        'CmdDelete
        '
        Me.CmdDelete.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdDelete.Location = New System.Drawing.Point(348, 5)
        Me.CmdDelete.Name = "CmdDelete"
        Me.CmdDelete.Size = New System.Drawing.Size(43, 23)
        Me.CmdDelete.TabIndex = 329
        Me.CmdDelete.TabStop = False
        Me.CmdDelete.Text = "削除"
        Me.objToolTip.SetToolTip(Me.CmdDelete, "設定を削除する")
        Me.CmdDelete.UseVisualStyleBackColor = True
        '
        'CmdAddExcel
        '
        Me.CmdAddExcel.Location = New System.Drawing.Point(517, 95)
        Me.CmdAddExcel.Name = "CmdAddExcel"
        Me.CmdAddExcel.Size = New System.Drawing.Size(80, 23)
        Me.CmdAddExcel.TabIndex = 330
        Me.CmdAddExcel.TabStop = False
        Me.CmdAddExcel.Text = "Excel"
        Me.objToolTip.SetToolTip(Me.CmdAddExcel, "Excel拡張子を追加する")
        Me.CmdAddExcel.UseVisualStyleBackColor = True
        '
        'CmdAddWord
        '
        Me.CmdAddWord.Location = New System.Drawing.Point(517, 124)
        Me.CmdAddWord.Name = "CmdAddWord"
        Me.CmdAddWord.Size = New System.Drawing.Size(80, 23)
        Me.CmdAddWord.TabIndex = 331
        Me.CmdAddWord.TabStop = False
        Me.CmdAddWord.Text = "Word"
        Me.objToolTip.SetToolTip(Me.CmdAddWord, "Word拡張子を追加する")
        Me.CmdAddWord.UseVisualStyleBackColor = True
        '
        'CmdAddPpt
        '
        Me.CmdAddPpt.Location = New System.Drawing.Point(517, 151)
        Me.CmdAddPpt.Name = "CmdAddPpt"
        Me.CmdAddPpt.Size = New System.Drawing.Size(80, 23)
        Me.CmdAddPpt.TabIndex = 332
        Me.CmdAddPpt.TabStop = False
        Me.CmdAddPpt.Text = "PowerPoint"
        Me.objToolTip.SetToolTip(Me.CmdAddPpt, "PowerPoint拡張子を追加する")
        Me.CmdAddPpt.UseVisualStyleBackColor = True
        '
        'CmdClearExtend
        '
        Me.CmdClearExtend.Location = New System.Drawing.Point(480, 151)
        Me.CmdClearExtend.Name = "CmdClearExtend"
        Me.CmdClearExtend.Size = New System.Drawing.Size(31, 23)
        Me.CmdClearExtend.TabIndex = 334
        Me.CmdClearExtend.TabStop = False
        Me.CmdClearExtend.Text = "!"
        Me.objToolTip.SetToolTip(Me.CmdClearExtend, "拡張子を初期化する")
        Me.CmdClearExtend.UseVisualStyleBackColor = True
        '
        'cmdOpenLogFolder
        '
        Me.cmdOpenLogFolder.Location = New System.Drawing.Point(584, 426)
        Me.cmdOpenLogFolder.Name = "cmdOpenLogFolder"
        Me.cmdOpenLogFolder.Size = New System.Drawing.Size(80, 23)
        Me.cmdOpenLogFolder.TabIndex = 344
        Me.cmdOpenLogFolder.TabStop = False
        Me.cmdOpenLogFolder.Text = "ログフォルダ"
        Me.objToolTip.SetToolTip(Me.cmdOpenLogFolder, "ログフォルダを開く")
        Me.cmdOpenLogFolder.UseVisualStyleBackColor = True
        '
        'LstFile
        '
        Me.LstFile.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LstFile.FormattingEnabled = True
        Me.LstFile.ItemHeight = 12
        Me.LstFile.Location = New System.Drawing.Point(639, 95)
        Me.LstFile.Name = "LstFile"
        Me.LstFile.Size = New System.Drawing.Size(100, 16)
        Me.LstFile.TabIndex = 325
        Me.LstFile.Visible = False
        '
        'LstLog
        '
        Me.LstLog.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LstLog.FormattingEnabled = True
        Me.LstLog.ItemHeight = 12
        Me.LstLog.Location = New System.Drawing.Point(639, 117)
        Me.LstLog.Name = "LstLog"
        Me.LstLog.Size = New System.Drawing.Size(77, 16)
        Me.LstLog.TabIndex = 324
        Me.LstLog.Visible = False
        '
        'CmdCloseLog
        '
        Me.CmdCloseLog.BackColor = System.Drawing.Color.Gray
        Me.CmdCloseLog.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdCloseLog.ForeColor = System.Drawing.Color.White
        Me.CmdCloseLog.Location = New System.Drawing.Point(639, 161)
        Me.CmdCloseLog.Name = "CmdCloseLog"
        Me.CmdCloseLog.Size = New System.Drawing.Size(75, 23)
        Me.CmdCloseLog.TabIndex = 323
        Me.CmdCloseLog.TabStop = False
        Me.CmdCloseLog.Text = "Log閉じる"
        Me.CmdCloseLog.UseVisualStyleBackColor = False
        Me.CmdCloseLog.Visible = False
        '
        'ChkFolderSub
        '
        Me.ChkFolderSub.AutoSize = True
        Me.ChkFolderSub.Location = New System.Drawing.Point(25, 178)
        Me.ChkFolderSub.Name = "ChkFolderSub"
        Me.ChkFolderSub.Size = New System.Drawing.Size(139, 16)
        Me.ChkFolderSub.TabIndex = 328
        Me.ChkFolderSub.TabStop = False
        Me.ChkFolderSub.Tag = "ENABLED"
        Me.ChkFolderSub.Text = "サブフォルダも対象にする"
        Me.ChkFolderSub.UseVisualStyleBackColor = True
        '
        'ChkReadOnly
        '
        Me.ChkReadOnly.AutoSize = True
        Me.ChkReadOnly.Location = New System.Drawing.Point(25, 199)
        Me.ChkReadOnly.Name = "ChkReadOnly"
        Me.ChkReadOnly.Size = New System.Drawing.Size(274, 16)
        Me.ChkReadOnly.TabIndex = 327
        Me.ChkReadOnly.TabStop = False
        Me.ChkReadOnly.Tag = "ENABLED"
        Me.ChkReadOnly.Text = "読み取り専用(プロパティの設定)も強制的に処理する"
        Me.ChkReadOnly.UseVisualStyleBackColor = True
        '
        'LstExtend
        '
        Me.LstExtend.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LstExtend.FormattingEnabled = True
        Me.LstExtend.ItemHeight = 12
        Me.LstExtend.Location = New System.Drawing.Point(639, 139)
        Me.LstExtend.Name = "LstExtend"
        Me.LstExtend.Size = New System.Drawing.Size(77, 16)
        Me.LstExtend.TabIndex = 333
        Me.LstExtend.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(332, 182)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(59, 12)
        Me.Label2.TabIndex = 336
        Me.Label2.Text = "開始/終了"
        '
        'txtTrnFrom
        '
        Me.txtTrnFrom.BackColor = System.Drawing.Color.Navy
        Me.txtTrnFrom.ForeColor = System.Drawing.Color.White
        Me.txtTrnFrom.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtTrnFrom.Location = New System.Drawing.Point(393, 179)
        Me.txtTrnFrom.Name = "txtTrnFrom"
        Me.txtTrnFrom.ReadOnly = True
        Me.txtTrnFrom.Size = New System.Drawing.Size(135, 19)
        Me.txtTrnFrom.TabIndex = 337
        Me.txtTrnFrom.TabStop = False
        Me.txtTrnFrom.Text = "yyyy/MM/dd HH:mm:ss"
        '
        'txtTrnTo
        '
        Me.txtTrnTo.BackColor = System.Drawing.Color.Navy
        Me.txtTrnTo.ForeColor = System.Drawing.Color.White
        Me.txtTrnTo.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtTrnTo.Location = New System.Drawing.Point(534, 179)
        Me.txtTrnTo.Name = "txtTrnTo"
        Me.txtTrnTo.ReadOnly = True
        Me.txtTrnTo.Size = New System.Drawing.Size(135, 19)
        Me.txtTrnTo.TabIndex = 338
        Me.txtTrnTo.TabStop = False
        Me.txtTrnTo.Text = "yyyy/MM/dd HH:mm:ss"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(340, 203)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(51, 12)
        Me.Label3.TabIndex = 339
        Me.Label3.Text = "ファイル数"
        '
        'txtFileCount
        '
        Me.txtFileCount.BackColor = System.Drawing.Color.Navy
        Me.txtFileCount.ForeColor = System.Drawing.Color.White
        Me.txtFileCount.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtFileCount.Location = New System.Drawing.Point(393, 199)
        Me.txtFileCount.Name = "txtFileCount"
        Me.txtFileCount.ReadOnly = True
        Me.txtFileCount.Size = New System.Drawing.Size(81, 19)
        Me.txtFileCount.TabIndex = 340
        Me.txtFileCount.TabStop = False
        Me.txtFileCount.Text = "9,999,999"
        Me.txtFileCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(542, 204)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(73, 12)
        Me.Label4.TabIndex = 341
        Me.Label4.Text = "処理時間(分)"
        '
        'txtTrnMinute
        '
        Me.txtTrnMinute.BackColor = System.Drawing.Color.Navy
        Me.txtTrnMinute.ForeColor = System.Drawing.Color.White
        Me.txtTrnMinute.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtTrnMinute.Location = New System.Drawing.Point(618, 200)
        Me.txtTrnMinute.Name = "txtTrnMinute"
        Me.txtTrnMinute.ReadOnly = True
        Me.txtTrnMinute.Size = New System.Drawing.Size(51, 19)
        Me.txtTrnMinute.TabIndex = 342
        Me.txtTrnMinute.TabStop = False
        Me.txtTrnMinute.Text = "9,999"
        Me.txtTrnMinute.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkLogPutProperty
        '
        Me.chkLogPutProperty.AutoSize = True
        Me.chkLogPutProperty.Location = New System.Drawing.Point(25, 221)
        Me.chkLogPutProperty.Name = "chkLogPutProperty"
        Me.chkLogPutProperty.Size = New System.Drawing.Size(205, 16)
        Me.chkLogPutProperty.TabIndex = 343
        Me.chkLogPutProperty.TabStop = False
        Me.chkLogPutProperty.Tag = "ENABLED"
        Me.chkLogPutProperty.Text = "ログに変更前のプロパティ値を出力する"
        Me.chkLogPutProperty.UseVisualStyleBackColor = True
        '
        'frmPropertyChange
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(683, 484)
        Me.Controls.Add(Me.cmdOpenLogFolder)
        Me.Controls.Add(Me.chkLogPutProperty)
        Me.Controls.Add(Me.txtTrnMinute)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtFileCount)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtTrnTo)
        Me.Controls.Add(Me.txtTrnFrom)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.CmdClearExtend)
        Me.Controls.Add(Me.LstExtend)
        Me.Controls.Add(Me.CmdAddPpt)
        Me.Controls.Add(Me.CmdAddWord)
        Me.Controls.Add(Me.CmdAddExcel)
        Me.Controls.Add(Me.CmdDelete)
        Me.Controls.Add(Me.ChkFolderSub)
        Me.Controls.Add(Me.ChkReadOnly)
        Me.Controls.Add(Me.CmdHelp)
        Me.Controls.Add(Me.LstFile)
        Me.Controls.Add(Me.LstLog)
        Me.Controls.Add(Me.CmdCloseLog)
        Me.Controls.Add(Me.ChkFileDate)
        Me.Controls.Add(Me.objGrpDateChange)
        Me.Controls.Add(Me.CmdStop)
        Me.Controls.Add(Me.CmdStart)
        Me.Controls.Add(Me.CmdDefault)
        Me.Controls.Add(Me.CmdClose)
        Me.Controls.Add(Me.ChkFileProperty)
        Me.Controls.Add(Me.objGrpProperty)
        Me.Controls.Add(Me.TxtExtend)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.CmdAddFolder)
        Me.Controls.Add(Me.CmdExplorer)
        Me.Controls.Add(Me.CmdFileList)
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.LstFolder)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.CmdSave)
        Me.Controls.Add(Me.CmbProjectName)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.objStatus)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmPropertyChange"
        Me.Text = "velmeLio"
        Me.objStatus.ResumeLayout(False)
        Me.objStatus.PerformLayout()
        Me.objMenu.ResumeLayout(False)
        Me.objGrpProperty.ResumeLayout(False)
        Me.objGrpProperty.PerformLayout()
        Me.objGrpDateChange.ResumeLayout(False)
        Me.objGrpDateChange.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents objStatus As StatusStrip
    Friend WithEvents lblStatusMessage As ToolStripStatusLabel
    Friend WithEvents TxtExtend As TextBox
    Friend WithEvents Label26 As Label
    Friend WithEvents CmdAddFolder As Button
    Friend WithEvents CmdExplorer As Button
    Friend WithEvents CmdFileList As Button
    Friend WithEvents lblMessage As Label
    Friend WithEvents LstFolder As ListBox
    Friend WithEvents Label10 As Label
    Friend WithEvents CmdSave As Button
    Friend WithEvents CmbProjectName As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents objGrpProperty As GroupBox
    Friend WithEvents TxtCompany As TextBox
    Friend WithEvents TxtAuthor As TextBox
    Friend WithEvents TxtComments As TextBox
    Friend WithEvents TxtCategory As TextBox
    Friend WithEvents Label20 As Label
    Friend WithEvents Label19 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents TxtSubject As TextBox
    Friend WithEvents TxtTitle As TextBox
    Friend WithEvents Label16 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents objGrpDateChange As GroupBox
    Friend WithEvents CmdSetDate As Button
    Friend WithEvents TxtYMDUpDate As MaskedTextBox
    Friend WithEvents TxtYMDCreate As MaskedTextBox
    Friend WithEvents Label25 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents rdoDateNow As RadioButton
    Friend WithEvents rdoDateInput As RadioButton
    Friend WithEvents ChkFileProperty As CheckBox
    Friend WithEvents CmdStop As Button
    Friend WithEvents CmdStart As Button
    Friend WithEvents CmdDefault As Button
    Friend WithEvents CmdClose As Button
    Friend WithEvents ChkFileDate As CheckBox
    Friend WithEvents objToolTip As ToolTip
    Friend WithEvents objMenu As ContextMenuStrip
    Friend WithEvents objMenuDelete1 As ToolStripMenuItem
    Friend WithEvents objMenuAll As ToolStripMenuItem
    Friend WithEvents objMenuOpenFolder As ToolStripMenuItem
    Friend WithEvents LstFile As ListBox
    Friend WithEvents LstLog As ListBox
    Friend WithEvents CmdCloseLog As Button
    Friend WithEvents CmdHelp As Button
    Friend WithEvents objProgressBar As ToolStripProgressBar
    Friend WithEvents ChkFolderSub As CheckBox
    Friend WithEvents ChkReadOnly As CheckBox
    Friend WithEvents ChkSpaceSet As System.Windows.Forms.CheckBox
    Friend WithEvents CmdDelete As Button
    Friend WithEvents CmdAddExcel As Button
    Friend WithEvents CmdAddWord As Button
    Friend WithEvents CmdAddPpt As Button
    Friend WithEvents LstExtend As ListBox
    Friend WithEvents CmdClearExtend As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents txtTrnFrom As TextBox
    Friend WithEvents txtTrnTo As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents txtFileCount As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents txtTrnMinute As TextBox
    Friend WithEvents chkLogPutProperty As CheckBox
    Friend WithEvents cmdOpenLogFolder As Button
End Class
