''' <summary>
''' Lists the files under the folders chosen on frmPropertyChange in a grid, shows each file's
''' document properties (title, subject, category, comments, author, company), lets the user edit
''' them cell by cell or in bulk, and writes the marked rows back to the files. GetFileList2DataGrid
''' fills the grid. It reads attributes with pGetFileInfo and properties with pDSOGetFileProperty,
''' and rows whose properties can't be read get the 不可 status and locked cells. Typed edits
''' (CellValueChanged) and bulk edits (SetData2Grid) both put 変更 in the status column, and SaveData
''' writes only those rows through pDSOSetFileProperty, optionally keeping file dates and lifting
''' the read-only attribute for the write. The flag mbolGridEventsOn is held True during
''' programmatic grid writes so the grid handlers do not treat them as user edits. The filter
''' panel's control states are loaded from a per-project settings file on Load and saved to it on
''' closing.
''' </summary>
Public Class frmFileList
    ''' <summary>
    ''' Re-entry guard for CmdReload_Click: while a list build is running and calling DoEvents, a
    ''' second Reload click returns at once.
    ''' </summary>
    Private mbolEvents As Boolean = False
    ''' <summary>
    ''' Set on the first Shown event so the automatic list build runs only once per form instance.
    ''' </summary>
    Private mbolShown As Boolean = False
    ''' <summary>
    ''' When True, RowEnter and CellValueChanged return at once, and GridIni does too;
    ''' GetFileList2DataGrid, SaveData and SetData2Grid hold it True around their own grid writes so
    ''' those writes are not marked as user edits.
    ''' </summary>
    Private mbolGridEventsOn As Boolean = False
    Private mChangeData As Boolean = False                              'データが変更されているかの確認用
    Public pPathRoot As String = ""                                     'ファイルパス選択の起点
    ''' <summary>
    ''' Stop request from CmdStop_Click; SaveData checks it after each row and leaves its loop, and
    ''' CmdSave_Click resets it to False before every run.
    ''' </summary>
    Private mbolStop As Boolean = False

    ''' <summary>
    ''' Compared against ClientSize in the Resize handler; a smaller client area is pushed back up
    ''' to these values.
    ''' </summary>
    Private Const mMIN_WIDTH As Integer = 883 'フォームサイズの幅の最小サイズのデフォルト
    Private Const mMIN_HEIGHT As Integer = 532 'フォームサイズの高さの最小サイズのデフォルト

    '各カラム名
    Private Const COL_NO = 0                                       '0:NO番号
    ''' <summary>
    ''' The column numbers must follow the order of Columns.Add in GridIni, because every cell is
    ''' reached by these indices; GridIni also uses the range COL_NO To COL_拡張子 to decide which
    ''' columns sort.
    ''' </summary>
    Private Const COL_変更 = 1                                     '1: 変更ステータス
    Private Const COL_パス名 = 2                                   '2: ファイルのパス名
    Private Const COL_ファイル名 = 3                               '3: ファイル名
    Private Const COL_拡張子 = 4                                   '4: 拡張子
    Private Const COL_タイトル = 5                                 '5: タイトル
    Private Const COL_件名 = 6                                     '6: 件名
    Private Const COL_項目分類 = 7                                 '7: 項目分類
    Private Const COL_コメント = 8                                 '8: コメント
    Private Const COL_作成者 = 9                                   '9: 作成者
    Private Const COL_会社名 = 10                                  '10: 会社名
    Private Const COL_読取専用 = 11                                '11: 読み取り専用
    Private Const COL_APPNAME = 12                                 '12: アプリケーション名
    Private Const COL_作成日 = 13                                  '13: ファイル作成日
    Private Const COL_変更日 = 14                                  '14: ファイル更新日
    Private Const COL_FILEFULL = 15                                 '15: ファイルのフルパス名
    '各コントロールの名称
    Private Const mMSG_変更 = "変更"
    ''' <summary>
    ''' Status-column values: 変更 marks a row for SaveData, and 不可 marks a row whose properties could
    ''' not be read, which SetData2Grid skips.
    ''' </summary>
    Private Const mMSG_不可 = "不可"
    ''' <summary>
    ''' These texts are both the CmbTitle entries added in SetComboBox and the keys SetData2Grid
    ''' maps to columns, so changing one changes both.
    ''' </summary>
    Private Const mMSG_タイトル = "タイトル"
    Private Const mMSG_件名 = "件名"
    Private Const mMSG_項目分類 = "項目分類"
    Private Const mMSG_コメント = "コメント"
    Private Const mMSG_作成者 = "作成者"
    Private Const mMSG_会社名 = "会社名"
    '読み取り専用
    Private Const mMSG_READONLY = "○"
    ''' <summary>
    ''' The read-only column holds ○ or an empty string; SaveData compares the cell to ○ to decide
    ''' whether the file is read-only.
    ''' </summary>
    Private Const mMSG_NOTREADONLY = ""

    ''' <summary>
    ''' Saves the filter panel state under the project currently named on frmPropertyChange, the
    ''' same name Load read from.
    ''' </summary>
    Private Sub frmFileList_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'プロジェクトの設定の保存

        GetSaveProjectSetting(basComm.eGetSave.eSave, frmPropertyChange.CmbProjectName.Text)

    End Sub

    ''' <summary>
    ''' Restores saved control states before the grid is built. It then hides the progress bar, the
    ''' stop button, the filter panel and the log list on frmPropertyChange, and clears that log,
    ''' since SaveData adds its errors there.
    ''' </summary>
    Private Sub frmFileList_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'プロジェクトの設定値の取得

        GetSaveProjectSetting(basComm.eGetSave.eGet, frmPropertyChange.CmbProjectName.Text)


        lblStatusMessage.Text = ""
        lblNum.Text = ""
        objProgressBar.Visible = False
        CmdStop.Visible = False

        panWhere.Visible = False
        frmPropertyChange.LstLog.Visible = False
        frmPropertyChange.LstLog.Items.Clear()

        ' A checked ChkDateUpdate means SaveData keeps the file dates, so it starts as the inverse
        ' of ChkFileDate on frmPropertyChange.
        ChkDateUpdate.Checked = Not frmPropertyChange.ChkFileDate.Checked
        ChkReadOnly.Checked = frmPropertyChange.ChkReadOnly.Checked

        'コンボボックスへのセット
        SetComboBox()

        '一覧表の初期化
        GridIni()
    End Sub

    ''' <summary>
    ''' On the first Shown event, DoEvents lets the form paint before the slow list build runs
    ''' through the Reload handler, so the window is visible while files are read.
    ''' </summary>
    Private Sub frmFileList_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If mbolShown Then
        Else

            mbolShown = True
            System.Windows.Forms.Application.DoEvents()
            CmdReload_Click(sender, e)
            Call basCommForm.pMouseCursorWait(False)
        End If
    End Sub

    ''' <summary>
    ''' Keeps the client area at or above the minimum size, then lays out the grid, the right-hand
    ''' buttons and, when visible, the filter panel.
    ''' </summary>
    Private Sub frmFileList_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        Dim intNewBtnTop As Integer = 0
        Dim sizForm As System.Drawing.Size
        Dim bolSizeSet As Boolean = False

        '***画面サイズのチェック***
        sizForm = Me.ClientSize
        ' Example: a client width of 800 is below 883, so the form width is set to 883 and
        ' ClientSize is read again, because the layout below must use the corrected size.
        If sizForm.Width < mMIN_WIDTH Or sizForm.Height < mMIN_HEIGHT Then
            If sizForm.Width < mMIN_WIDTH Then Me.Width = mMIN_WIDTH
            If sizForm.Height < mMIN_HEIGHT Then Me.Height = mMIN_HEIGHT
            bolSizeSet = True

            sizForm = Me.ClientSize
        End If

        '全体の幅、高さの変更
        objGrid.Width = sizForm.Width - (objGrid.Left * 2)
        ' The grid fills the width minus equal left and right margins, and the height minus its
        ' top offset scaled by 1.15 and the status strip; with Top 40, a status height of 22 and a
        ' client height of 532, this gives 532 - 46 - 22 = 464.
        objGrid.Height = sizForm.Height - (objGrid.Top * 1.15) - (objStatus.Height)

        '右側ボタンの左側移動
        CmdClose.Left = sizForm.Width - CmdClose.Width
        ' CmdSave sits one and a quarter button widths left of CmdClose; with an 80-pixel
        ' CmdClose, its left edge is 100 pixels left of CmdClose's left edge.
        CmdSave.Left = CmdClose.Left - CmdClose.Width - (CmdClose.Width / 4)

        ' The panel is only placed while visible; chkWhere_CheckedChanged calls this handler when
        ' the panel is shown, so it lands at the bottom right for the current size.
        If chkWhere.Checked = True Then
            '右下のpanelの移動
            panWhere.Left = sizForm.Width - panWhere.Width - (objGrid.Left * 2)
            panWhere.Top = sizForm.Height - panWhere.Height - (objStatus.Height)

        End If

        ' The status label tells the user when the size was clamped, and is emptied on any other
        ' resize. Because the menu handlers return while this label is empty, a resize also leaves
        ' them inactive until another row is entered.
        If bolSizeSet = True Then
            lblStatusMessage.Text = " 画面の最小値です."
            lblStatusMessage.Visible = True
        Else
            lblStatusMessage.Text = ""
            lblStatusMessage.Visible = False
        End If
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Private Sub CmdClose_Click(sender As System.Object, e As System.EventArgs) Handles CmdClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' mbolEvents keeps a second click from starting another build while DoEvents inside
    ''' GetFileList2DataGrid lets clicks through.
    ''' </summary>
    Private Sub CmdReload_Click(sender As System.Object, e As System.EventArgs) Handles CmdReload.Click
        If mbolEvents Then
            Exit Sub
        End If

        mbolEvents = True
        Call GetFileList2DataGrid()
        mbolEvents = False
    End Sub

    ''' <summary>
    ''' Shows the Stop button and clears mbolStop before SaveData, so an earlier stop request does
    ''' not end this run at once; the button is hidden again after SaveData returns.
    ''' </summary>
    Private Sub CmdSave_Click(sender As System.Object, e As System.EventArgs) Handles CmdSave.Click

        Call basCommForm.pEnabledCommandButton(Me, False, False, True)
        CmdStop.Visible = True
        CmdStop.Enabled = True
        mbolStop = False

        Call SaveData()

        Call basCommForm.pEnabledCommandButton(Me, True, False, True)
        CmdStop.Visible = False
        CmdStop.Enabled = False
    End Sub

    ''' <summary>
    ''' Checks all six match boxes; each box's CheckedChanged handler then colors it green.
    ''' </summary>
    Private Sub cmdCheckAll_Click(sender As System.Object, e As System.EventArgs) Handles cmdCheckAll.Click
        chkMatchTitle.Checked = True
        chkMatchSubject.Checked = True
        chkMatchCategory.Checked = True
        chkMatchComments.Checked = True
        chkMatchAuthor.Checked = True
        chkMatchCompany.Checked = True
        TxtTitle.Focus()
    End Sub

    ''' <summary>
    ''' Unchecks all six match boxes; their handlers reset the back colors to the form color.
    ''' </summary>
    Private Sub cmdUnCheckAll_Click(sender As System.Object, e As System.EventArgs) Handles cmdUnCheckAll.Click
        chkMatchTitle.Checked = False
        chkMatchSubject.Checked = False
        chkMatchCategory.Checked = False
        chkMatchComments.Checked = False
        chkMatchAuthor.Checked = False
        chkMatchCompany.Checked = False
        TxtTitle.Focus()
    End Sub

    Private Sub CmdSetClear_Click(sender As System.Object, e As System.EventArgs) Handles CmdSetClear.Click

        ' Nothing happens until a property is picked in CmbTitle.
        If CmbTitle.SelectedIndex = -1 Then
            Exit Sub
        End If

        Dim strMsg As String = CmbTitle.Text & "をクリアします."
        ' Only a Yes answer empties the chosen property in every editable row through
        ' SetData2Grid; an empty value is allowed here, unlike in CmdSetAll_Click.
        Dim ret As MsgBoxResult = MsgBox(strMsg, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "確認")
        If ret = vbYes Then
            SetData2Grid(CmbTitle.Text, "")
        End If
    End Sub

    Private Sub CmdStop_Click(sender As System.Object, e As System.EventArgs) Handles CmdStop.Click
        ' Only raises the flag; SaveData finishes the row in progress and leaves its loop at the
        ' next check. DoEvents lets the disabled button repaint.
        mbolStop = True
        CmdStop.Enabled = False
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Private Sub chkWhere_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkWhere.CheckedChanged

        ' Showing the panel also reruns the Resize layout, so the panel is placed at the bottom
        ' right of the current size.
        panWhere.Visible = chkWhere.Checked
        System.Windows.Forms.Application.DoEvents()

        If chkWhere.Checked = False Then
            chkWhere.BackColor = Me.BackColor
        Else
            chkWhere.BackColor = Drawing.Color.LightGreen
            frmFileList_Resize(sender, e)
        End If

    End Sub

    ''' <summary>
    ''' A green back color marks the option as on; each option box below follows the same pattern.
    ''' </summary>
    Private Sub ChkDateUpdate_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles ChkDateUpdate.CheckedChanged
        If ChkDateUpdate.Checked = False Then
            ChkDateUpdate.BackColor = Me.BackColor
        Else
            ChkDateUpdate.BackColor = Drawing.Color.LightGreen
        End If
    End Sub

    Private Sub ChkReadOnly_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles ChkReadOnly.CheckedChanged
        If ChkReadOnly.Checked = False Then
            ChkReadOnly.BackColor = Me.BackColor
        Else
            ChkReadOnly.BackColor = Drawing.Color.LightGreen
        End If
    End Sub

#Region "条件指定"
    ''' <summary>
    ''' Each match box gets the same green-when-checked coloring, including when a value restored
    ''' from the settings file changes its state.
    ''' </summary>
    Private Sub chkMatchTitle_CheckedChanged(sender As Object, e As EventArgs) Handles chkMatchTitle.CheckedChanged
        If chkMatchTitle.Checked = False Then
            chkMatchTitle.BackColor = Me.BackColor
        Else
            chkMatchTitle.BackColor = Drawing.Color.LightGreen
        End If
    End Sub

    Private Sub chkMatchSubject_CheckedChanged(sender As Object, e As EventArgs) Handles chkMatchSubject.CheckedChanged
        If chkMatchSubject.Checked = False Then
            chkMatchSubject.BackColor = Me.BackColor
        Else
            chkMatchSubject.BackColor = Drawing.Color.LightGreen
        End If
    End Sub

    Private Sub chkMatchCategory_CheckedChanged(sender As Object, e As EventArgs) Handles chkMatchCategory.CheckedChanged
        If chkMatchCategory.Checked = False Then
            chkMatchCategory.BackColor = Me.BackColor
        Else
            chkMatchCategory.BackColor = Drawing.Color.LightGreen
        End If
    End Sub

    Private Sub chkMatchComments_CheckedChanged(sender As Object, e As EventArgs) Handles chkMatchComments.CheckedChanged
        If chkMatchComments.Checked = False Then
            chkMatchComments.BackColor = Me.BackColor
        Else
            chkMatchComments.BackColor = Drawing.Color.LightGreen
        End If
    End Sub

    Private Sub chkMatchAuthor_CheckedChanged(sender As Object, e As EventArgs) Handles chkMatchAuthor.CheckedChanged
        If chkMatchAuthor.Checked = False Then
            chkMatchAuthor.BackColor = Me.BackColor
        Else
            chkMatchAuthor.BackColor = Drawing.Color.LightGreen
        End If
    End Sub

    Private Sub chkMatchCompany_CheckedChanged(sender As Object, e As EventArgs) Handles chkMatchCompany.CheckedChanged
        If chkMatchCompany.Checked = False Then
            chkMatchCompany.BackColor = Me.BackColor
        Else
            chkMatchCompany.BackColor = Drawing.Color.LightGreen
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Opens the selected row's file with its associated program through Process.Start. The guard
    ''' relies on lblStatusMessage, which RowEnter fills with the row's full path and which the list
    ''' build, SaveData, SetData2Grid and Resize empty.
    ''' </summary>
    Private Sub objMenuOpen_Click(sender As Object, e As EventArgs) Handles objMenuOpenFile.Click
        '選択中のファイルを開く
        If lblStatusMessage.Text.Length = 0 Then
            Exit Sub
        End If

        ' Copies the full path to the status line before opening; errors from Process.Start are
        ' reported in a message box instead of escaping the handler.
        lblStatusMessage.Text = CStr(objGrid.Item(COL_FILEFULL, objGrid.CurrentCell.RowIndex).Value)

        Try
            ' エクスプローラで指定されたファイルを開く
            Process.Start(objGrid.Item(COL_FILEFULL, objGrid.CurrentCell.RowIndex).Value)

        Catch ex As Exception
            Dim strMSG As String = "指定ファイルを開けませんでした." & vbCrLf & ex.Message
            MsgBox(strMSG, MsgBoxStyle.Critical, "確認")
        End Try
    End Sub

    ''' <summary>
    ''' Opens the folder of the selected row, taken from the path column rather than the hidden
    ''' full-path column, with pOpenExplorer; guarded like the other menu entries.
    ''' </summary>
    Private Sub objMenuOpenFolder_Click(sender As Object, e As EventArgs) Handles objMenuOpenFolder.Click
        '選択中のフォルダを開く
        If lblStatusMessage.Text.Length = 0 Then
            Exit Sub
        End If

        Dim strTemp As String = ""
        '選択中のセル
        strTemp = pIn2String(objGrid(COL_パス名, objGrid.CurrentCell.RowIndex).Value, False, "", False)
        'フォルダを開く
        pOpenExplorer(strTemp)
    End Sub

    ''' <summary>
    ''' Passes the selected row's full path to pOpenFileProperties; guarded the same way as the
    ''' other menu entries.
    ''' </summary>
    Private Sub objMenuProperty_Click(sender As Object, e As EventArgs) Handles objMenuProperty.Click
        'ファイルプロパティを開く
        If lblStatusMessage.Text.Length = 0 Then
            Exit Sub
        End If

        Dim strTemp As String = ""
        '選択中のセル
        strTemp = pIn2String(objGrid.Item(COL_FILEFULL, objGrid.CurrentCell.RowIndex).Value, False, "", False)

        'ファイルプロパティを開く
        pOpenFileProperties(strTemp)

    End Sub

    ''' <summary>
    ''' Writes TxtSet into the chosen property of every row not marked 不可. An empty TxtSet is
    ''' ignored, so clearing goes through CmdSetClear with its confirmation.
    ''' </summary>
    Private Sub CmdSetAll_Click(sender As System.Object, e As System.EventArgs) Handles CmdSetAll.Click

        If CmbTitle.SelectedIndex = -1 Then
            Exit Sub
        End If

        If TxtSet.Text.Length = 0 Then
            Exit Sub
        End If

        '変更内容のセット
        Call SetData2Grid(CmbTitle.Text, TxtSet.Text)

    End Sub

    ''' <summary>
    ''' Shows the entered row's full path in the status line, which also enables the context-menu
    ''' handlers. It is skipped during programmatic fills, while rows may still be incomplete.
    ''' </summary>
    Private Sub objGrid_RowEnter(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles objGrid.RowEnter

        If mbolGridEventsOn = True Then
            Exit Sub

        Else
            lblStatusMessage.Text = CStr(objGrid.Item(COL_FILEFULL, e.RowIndex).Value)
        End If
    End Sub

    ''' <summary>
    ''' Marks a user edit. The status cell becomes 変更 in pink, so SaveData will write the row, and
    ''' the edited cell is tinted too; mChangeData records that something was edited.
    ''' </summary>
    Private Sub objGrid_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles objGrid.CellValueChanged
        '値が変更されたとき.

        If mbolGridEventsOn = True Then
            Exit Sub
        End If


        '行の装飾
        objGrid.Item(COL_変更, e.RowIndex).Value = mMSG_変更
        objGrid.Item(COL_変更, e.RowIndex).Style.ForeColor = Color.Black
        objGrid.Item(COL_変更, e.RowIndex).Style.BackColor = Color.LightPink

        objGrid.Item(e.ColumnIndex, e.RowIndex).Style.ForeColor = Color.Black
        objGrid.Item(e.ColumnIndex, e.RowIndex).Style.BackColor = Color.LightPink
        mChangeData = True

        lblStatusMessage.Text = CStr(objGrid.Item(COL_FILEFULL, objGrid.CurrentCell.RowIndex).Value)

    End Sub


    ''' <summary>
    ''' Rebuilds all columns with their read-only flags, sort modes, widths and alignments, then
    ''' clears the edit flag. Column widths come from the measured header text, so they follow the
    ''' form font.
    ''' </summary>
    Private Sub GridIni()
        '一覧表の初期化
        Dim g As System.Drawing.Graphics
        Dim s As String = ""
        ' The Graphics object is created before the guard, so both exits dispose it.
        g = Me.CreateGraphics()

        ' Returns at once while mbolGridEventsOn is True. GetFileList2DataGrid sets the flag
        ' before calling here, so on a reload the columns built at Load stay and only the rows are
        ' cleared there.
        If mbolGridEventsOn = True Then
            g.Dispose()
            Exit Sub
        End If

        mbolGridEventsOn = True

        System.Windows.Forms.Application.DoEvents()

        objGrid.AllowUserToAddRows = False              '行追加禁止
        objGrid.Rows.Clear()
        objGrid.Columns.Clear()
        ' With EditOnEnter, an editable property cell starts editing as soon as it is entered, so
        ' the user can type into it directly.
        objGrid.EditMode = DataGridViewEditMode.EditOnEnter

        'カラム情報
        objGrid.RowTemplate.Height = 15                                                ' Row の高さ
        objGrid.RowTemplate.MinimumHeight = 15                                         ' 最低の高さを15に設定
        objGrid.RowHeadersWidth = 20                                                   ' 行ヘッダーの幅
        objGrid.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        objGrid.ColumnHeadersHeight = 30
        objGrid.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter        ' ヘッダーの表示位置を変更

        objGrid.RowCount = 0
        objGrid.MultiSelect = False                             '複数行選択
        objGrid.DefaultCellStyle.Font = New Font(objGrid.DefaultCellStyle.Font.FontFamily, 9, FontStyle.Regular)        '文字サイズ

        ' Columns are added in COL_ order, and each is named COL_ plus its index, for example
        ' COL_5 for the title column.
        objGrid.Columns.Add("COL_" & COL_NO.ToString, "No")
        objGrid.Columns.Add("COL_" & COL_変更.ToString, mMSG_変更)
        objGrid.Columns.Add("COL_" & COL_パス名.ToString, "パス名")
        objGrid.Columns.Add("COL_" & COL_ファイル名.ToString, "ファイル名")
        objGrid.Columns.Add("COL_" & COL_拡張子.ToString, "拡張子")


        objGrid.Columns.Add("COL_" & COL_タイトル.ToString, mMSG_タイトル)
        objGrid.Columns.Add("COL_" & COL_件名.ToString, mMSG_件名)
        objGrid.Columns.Add("COL_" & COL_項目分類.ToString, mMSG_項目分類)
        objGrid.Columns.Add("COL_" & COL_コメント.ToString, mMSG_コメント)
        objGrid.Columns.Add("COL_" & COL_作成者.ToString, mMSG_作成者)
        objGrid.Columns.Add("COL_" & COL_会社名.ToString, mMSG_会社名)
        objGrid.Columns.Add("COL_" & COL_読取専用.ToString, "読取" & vbCrLf & "専用")
        objGrid.Columns.Add("COL_" & COL_APPNAME.ToString, "Application")

        objGrid.Columns.Add("COL_" & COL_作成日.ToString, "作成日")
        objGrid.Columns.Add("COL_" & COL_変更日.ToString, "変更日")
        objGrid.Columns.Add("COL_" & COL_FILEFULL.ToString, "FileFull")

        ' Every column starts editable; the two lists below lock all but the six property columns
        ' COL_タイトル to COL_会社名, the only ones the user can type into.
        For Each objColumn As DataGridViewColumn In objGrid.Columns
            objGrid.Columns(objColumn.Index).ReadOnly = False

            Select Case objColumn.Index
                Case COL_NO, COL_変更, COL_拡張子, COL_読取専用, COL_APPNAME
                    objGrid.Columns(objColumn.Index).ReadOnly = True
                Case COL_パス名, COL_ファイル名, COL_作成日, COL_変更日, COL_FILEFULL
                    objGrid.Columns(objColumn.Index).ReadOnly = True
            End Select

            ' Only the first five columns (No to 拡張子) sort on a header click; the property columns
            ' do not.
            Select Case objColumn.Index
                Case COL_NO To COL_拡張子
                    objColumn.SortMode = DataGridViewColumnSortMode.Automatic
                Case Else
                    objColumn.SortMode = DataGridViewColumnSortMode.NotSortable
            End Select

            ' The base width is the header text plus one extra wide character; for 拡張子, the text
            ' 拡張子あ is measured. The cases below scale this, and the property columns instead get
            ' twice the measured width of 項目分類.
            s = objGrid.Columns(objColumn.Index).HeaderCell.Value & "あ"
            objColumn.Width = g.MeasureString(s, Me.Font).Width

            objGrid.Columns(objColumn.Index).CellTemplate.Style.Alignment = DataGridViewContentAlignment.MiddleLeft    '対象のセル内の文字列の表示位置

            Select Case objColumn.Index
                Case COL_NO
                    objColumn.Width = g.MeasureString(s, Me.Font).Width * 1.25
                    objGrid.Columns(objColumn.Index).CellTemplate.Style.Alignment = DataGridViewContentAlignment.MiddleCenter        '対象のセル内の文字列の表示位置
                Case COL_変更
                    objColumn.Width = g.MeasureString(s, Me.Font).Width * 1
                    objGrid.Columns(objColumn.Index).CellTemplate.Style.Alignment = DataGridViewContentAlignment.MiddleCenter        '対象のセル内の文字列の表示位置
                Case COL_パス名
                    objColumn.Width = g.MeasureString(s, Me.Font).Width * 2
                    objGrid.Columns(objColumn.Index).CellTemplate.Style.Alignment = DataGridViewContentAlignment.MiddleLeft        '対象のセル内の文字列の表示位置
                Case COL_ファイル名
                    objColumn.Width = g.MeasureString(s, Me.Font).Width * 4
                    objGrid.Columns(objColumn.Index).CellTemplate.Style.Alignment = DataGridViewContentAlignment.MiddleLeft        '対象のセル内の文字列の表示位置
                Case COL_拡張子
                    objColumn.Width = g.MeasureString(s, Me.Font).Width * 1
                    objGrid.Columns(objColumn.Index).CellTemplate.Style.Alignment = DataGridViewContentAlignment.MiddleCenter        '対象のセル内の文字列の表示位置
                Case COL_タイトル
                    objColumn.Width = g.MeasureString(mMSG_項目分類, Me.Font).Width * 2
                    objGrid.Columns(objColumn.Index).CellTemplate.Style.Alignment = DataGridViewContentAlignment.MiddleLeft        '対象のセル内の文字列の表示位置
                Case COL_件名, COL_作成者, COL_会社名
                    objColumn.Width = g.MeasureString(mMSG_項目分類, Me.Font).Width * 2
                    objGrid.Columns(objColumn.Index).CellTemplate.Style.Alignment = DataGridViewContentAlignment.MiddleLeft        '対象のセル内の文字列の表示位置
                Case COL_項目分類
                    objColumn.Width = g.MeasureString(mMSG_項目分類, Me.Font).Width * 2
                    objGrid.Columns(objColumn.Index).CellTemplate.Style.Alignment = DataGridViewContentAlignment.MiddleLeft        '対象のセル内の文字列の表示位置
                Case COL_コメント
                    objColumn.Width = g.MeasureString(mMSG_項目分類, Me.Font).Width * 2
                    objGrid.Columns(objColumn.Index).CellTemplate.Style.Alignment = DataGridViewContentAlignment.MiddleLeft        '対象のセル内の文字列の表示位置
                Case COL_読取専用
                    objColumn.Width = g.MeasureString(s, Me.Font).Width * 1
                    objGrid.Columns(objColumn.Index).CellTemplate.Style.Alignment = DataGridViewContentAlignment.MiddleCenter        '対象のセル内の文字列の表示位置
                Case COL_APPNAME
                    objColumn.Width = g.MeasureString(mMSG_項目分類, Me.Font).Width * 2
                    objGrid.Columns(objColumn.Index).CellTemplate.Style.Alignment = DataGridViewContentAlignment.MiddleLeft        '対象のセル内の文字列の表示位置
                Case COL_作成日, COL_変更日
                    objColumn.Width = g.MeasureString(s, Me.Font).Width * 2
                Case COL_FILEFULL
                    ' The full path stays in a hidden column; the menu handlers, RowEnter and
                    ' SaveData read it from there.
                    objColumn.Visible = False
                    objGrid.Columns(objColumn.Index).CellTemplate.Style.Alignment = DataGridViewContentAlignment.MiddleLeft        '対象のセル内の文字列の表示位置
                Case Else
                    objGrid.Columns(objColumn.Index).CellTemplate.Style.Alignment = DataGridViewContentAlignment.MiddleLeft        '対象のセル内の文字列の表示位置
            End Select
        Next

        '固定する列を指定(横スクロール時の固定)
        objGrid.Columns(COL_ファイル名).Frozen = True

        System.Windows.Forms.Application.DoEvents()

        ' The edit flag is cleared because any earlier rows are gone.
        mbolGridEventsOn = False
        mChangeData = False
        g.Dispose()

    End Sub

    ''' <summary>
    ''' Adds the six property names in the same order as the property columns.
    ''' </summary>
    Private Sub SetComboBox()
        'コンボボックスのリストを作る
        CmbTitle.Items.Add(mMSG_タイトル)                   'タイトル
        CmbTitle.Items.Add(mMSG_件名)                       '件名
        CmbTitle.Items.Add(mMSG_項目分類)                   '項目分類
        CmbTitle.Items.Add(mMSG_コメント)                   'コメント
        CmbTitle.Items.Add(mMSG_作成者)                     '作成者
        CmbTitle.Items.Add(mMSG_会社名)                     '会社名

    End Sub


    ''' <summary>
    ''' Collects files from every folder listed on frmPropertyChange, using its extension text and
    ''' subfolder option, then adds one grid row per file with its attributes and document
    ''' properties. Grid events stay off and redraw stays suspended for the whole run.
    ''' </summary>
    Private Sub GetFileList2DataGrid()
        Dim lngRetCode As basComm.eRetCode = basComm.eRetCode.failed
        Dim i As Integer = 0
        Dim j As Integer = 0
        Dim strFiles As List(Of String) = New List(Of String)
        Dim typCurr As basFile.pinfFile = New basFile.pinfFile

        Dim strExtend As String = frmPropertyChange.TxtExtend.Text
        Dim dblTotalBytes As Double = 0.0 ' このフォルダとサブフォルダの総 byte 数を保存する

        Dim lngRow As Integer = 0
        Dim lngCol As Integer = 0
        Dim typInfDSO As basDSOFiledll.pinfDSOFile = New basDSOFiledll.pinfDSOFile
        Dim strFileName As String = ""
        Dim strReadOnly As String = ""                              '読取専用
        Dim bolFolderSub As Boolean = frmPropertyChange.ChkFolderSub.Checked  'サブフォルダの処理も同時に実施

        Call basCommForm.pEnabledCommandButton(Me, False, False, True)
        mbolGridEventsOn = True
        Call basCommForm.pShowMessageLabel(Me, lblMessage, True, "ファイル一覧の作成中です...", 3)
        Call basCommForm.pControlRedrawOff(objGrid)

        ' GridIni returns at its guard here because mbolGridEventsOn is already True; RowCount = 0
        ' is what empties the grid.
        Call GridIni()
        LstFile.Items.Clear()
        ' Sorting is off while collecting and is turned on once afterwards, so the list is sorted
        ' in one pass before the rows are built.
        LstFile.Sorted = False
        objGrid.RowCount = 0

        'LstFolderから対象のフォルダのサブフォルダ内のファイル一覧を取得
        For i = 0 To frmPropertyChange.LstFolder.Items.Count - 1

            lblStatusMessage.Text = CStr(frmPropertyChange.LstFolder.Items.Item(i))

            ' A fresh list for each folder, so each folder's result is added to LstFile on its
            ' own.
            strFiles = New List(Of String)

            '選択されているフォルダ内のファイル一覧を取得
            lngRetCode = pGetPath2FileFullNameListNetEnumerateFiles(CStr(frmPropertyChange.LstFolder.Items.Item(i)), strFiles, dblTotalBytes, bolFolderSub, strExtend, False, True, lblMessage, DateTime.MinValue)

            '*****次
            If lngRetCode = basComm.eRetCode.failed Then
                ' A folder that cannot be listed is skipped, and the remaining folders are still
                ' read.
                Continue For
            End If

            For j = 0 To strFiles.Count - 1
                pAddListBoxItem(strFiles.Item(j), LstFile, True, False, False, False, False, False, True)
            Next
        Next

        ' Any exception while filling ends the loop in the empty Catch; rows added so far stay,
        ' and the file count and cleanup below still run.
        Try
            'フォルダ内の該当するファイルを全部取得
            LstFile.Sorted = True

            objProgressBar.Minimum = 0
            objProgressBar.Maximum = LstFile.Items.Count - 1
            Call basCommForm.pShowMessageLabel(Me, lblMessage, True, "属性の取得中です...", 3)

            For j = 0 To LstFile.Items.Count - 1
                strFileName = CStr(LstFile.Items.Item(j))
                lngCol = lngCol + 1

                lblStatusMessage.Text = strFileName

                ' DoEvents every fifth file (5, 10, 15, ...) keeps the window responsive without
                ' paying that cost on every file.
                If lngCol Mod 5 = 0 Then
                    System.Windows.Forms.Application.DoEvents()
                End If
                typCurr = pGetFileInfo(strFileName, False, True)

                If typCurr.IsReadOnly = True Then
                    strReadOnly = mMSG_READONLY
                Else
                    strReadOnly = mMSG_NOTREADONLY
                End If

                '行の追加
                objGrid.Rows.Add("ROW_" & Format(lngCol, "0000"))
                ' Rows.Add puts ROW_0001, ROW_0002 and so on into the first cell, and the next
                ' line overwrites it with the 1-based row number; lngRow is the index of the row
                ' just added.
                lngRow = objGrid.RowCount - 1

                '各列に値の入力
                objGrid.Item(COL_NO, lngRow).Value = lngRow + 1                 'No
                objGrid.Item(COL_変更, lngRow).Value = ""                       '変更ステータス
                objGrid.Item(COL_パス名, lngRow).Value = pGetFilePathName2PathName(strFileName)           'パス名
                objGrid.Item(COL_ファイル名, lngRow).Value = typCurr.Name        'ファイル名
                objGrid.Item(COL_拡張子, lngRow).Value = typCurr.Extend         '拡張子
                objGrid.Item(COL_読取専用, lngRow).Value = strReadOnly          '読取専用
                objGrid.Item(COL_作成日, lngRow).Value = typCurr.DateCreate     '作成日
                objGrid.Item(COL_変更日, lngRow).Value = typCurr.DateWrite      '更新日
                objGrid.Item(COL_FILEFULL, lngRow).Value = strFileName          'フルパス名称

                'ファイル・プロパティ取得

                lngRetCode = pDSOGetFileProperty(strFileName, typInfDSO)

                ' When the properties can't be read, the row is marked 不可, its six property cells
                ' are locked and its cells take the form's color. SetData2Grid then skips the row,
                ' and SaveData leaves it alone because its status is not 変更.
                If lngRetCode = basComm.eRetCode.failed Then
                    objGrid.Item(COL_変更, lngRow).Value = mMSG_不可
                    objGrid.Item(COL_タイトル, lngRow).ReadOnly = True
                    objGrid.Item(COL_件名, lngRow).ReadOnly = True
                    objGrid.Item(COL_項目分類, lngRow).ReadOnly = True
                    objGrid.Item(COL_コメント, lngRow).ReadOnly = True
                    objGrid.Item(COL_作成者, lngRow).ReadOnly = True
                    objGrid.Item(COL_会社名, lngRow).ReadOnly = True


                    objGrid.Item(COL_NO, lngRow).Style.BackColor = Me.BackColor
                    objGrid.Item(COL_変更, lngRow).Style.BackColor = Me.BackColor
                    objGrid.Item(COL_パス名, lngRow).Style.BackColor = Me.BackColor
                    objGrid.Item(COL_ファイル名, lngRow).Style.BackColor = Me.BackColor
                    objGrid.Item(COL_拡張子, lngRow).Style.BackColor = Me.BackColor
                    objGrid.Item(COL_タイトル, lngRow).Style.BackColor = Me.BackColor
                    objGrid.Item(COL_件名, lngRow).Style.BackColor = Me.BackColor
                    objGrid.Item(COL_項目分類, lngRow).Style.BackColor = Me.BackColor
                    objGrid.Item(COL_コメント, lngRow).Style.BackColor = Me.BackColor
                    objGrid.Item(COL_作成者, lngRow).Style.BackColor = Me.BackColor
                    objGrid.Item(COL_会社名, lngRow).Style.BackColor = Me.BackColor
                    objGrid.Item(COL_読取専用, lngRow).Style.BackColor = Me.BackColor
                    objGrid.Item(COL_APPNAME, lngRow).Style.BackColor = Me.BackColor
                    objGrid.Item(COL_作成日, lngRow).Style.BackColor = Me.BackColor
                    objGrid.Item(COL_変更日, lngRow).Style.BackColor = Me.BackColor


                Else
                    'プロパティ情報

                    objGrid.Item(COL_タイトル, lngRow).Value = typInfDSO.strTitle
                    ' These values are set while grid events are off, so a loaded row starts with
                    ' an empty status.
                    objGrid.Item(COL_件名, lngRow).Value = typInfDSO.strSubject
                    objGrid.Item(COL_項目分類, lngRow).Value = typInfDSO.strCategory
                    objGrid.Item(COL_コメント, lngRow).Value = typInfDSO.strComments
                    objGrid.Item(COL_作成者, lngRow).Value = typInfDSO.strAuthor
                    objGrid.Item(COL_会社名, lngRow).Value = typInfDSO.strCompany
                    objGrid.Item(COL_APPNAME, lngRow).Value = typInfDSO.strApplicationName
                End If

            Next
        Catch ex As Exception

        End Try

        lblStatusMessage.Text = ""
        ' Example: 1234 rows are shown as 1,234 ファイル.
        lblNum.Text = Format(objGrid.RowCount, "#,##0") & " ファイル"

        ' Events and redraw come back on only after every row exists.
        mbolGridEventsOn = False
        Call basCommForm.pControlRedrawOn(objGrid)

        Call basCommForm.pEnabledCommandButton(Me, True, False, True)
        Call basCommForm.pShowMessageLabel(Me, lblMessage, False, "", 3)
    End Sub
    
    
    ''' <summary>
    ''' Writes the six property cells back for each row whose status is 変更, stopping early if
    ''' mbolStop is set. Failures go to LstLog on frmPropertyChange and keep the 変更 status, so a
    ''' later save tries them again; successful rows get an empty status.
    ''' </summary>
    Private Sub SaveData()


        Dim tmp As String
        Dim i As Integer = 0
        Dim typCurr As basFile.pinfFile = New basFile.pinfFile
        Dim typInfDSO As basDSOFiledll.pinfDSOFile = New basDSOFiledll.pinfDSOFile

        Dim lngRetCode As basComm.eRetCode = basComm.eRetCode.failed

        Dim strFilePathName As String = ""
        ' Both options are read once, so changing the boxes during a run has no effect on that
        ' run.
        Dim bolDateUpdateNo As Boolean = ChkDateUpdate.Checked
        Dim bolSetReadOnly As Boolean = ChkReadOnly.Checked
        Dim bolReadOnlyCheck As Boolean = False

        mbolGridEventsOn = True
        Call basCommForm.pControlRedrawOff(objGrid)
        objProgressBar.Visible = True
        objProgressBar.Minimum = 0
        ' Math.Max keeps the maximum at 0 for an empty grid, since each row index becomes the
        ' progress value.
        objProgressBar.Maximum = Math.Max(objGrid.RowCount - 1, 0)

        Call basCommForm.pShowMessageLabel(Me, lblMessage, True, "処理中です...", 3)

        For i = 0 To objGrid.RowCount - 1
            objProgressBar.Value = i

            tmp = pIn2String(objGrid.Item(COL_変更, i).Value, False, "", False)
            ' Rows with an empty or 不可 status are not written.
            If tmp = mMSG_変更 Then
                '変更対象なら処理実行
                lblStatusMessage.Text = objGrid.Item(COL_FILEFULL, i).Value & "を処理中です..."

                '処理実行
                strFilePathName = CStr(objGrid.Item(COL_FILEFULL, i).Value)
                System.Windows.Forms.Application.DoEvents()

                '読み取り専用チェック(true-読み取り専用)
                tmp = pIn2String(objGrid.Item(COL_読取専用, i).Value, False, "", False)
                ' Read-only is judged from the ○ stored when the list was built, not read again
                ' from the file.
                If tmp = mMSG_READONLY Then
                    bolReadOnlyCheck = True
                Else
                    bolReadOnlyCheck = False
                End If

                ' Without ChkReadOnly, read-only files are left untouched; with it, the attribute
                ' is lifted for the write and set again afterwards.
                If bolSetReadOnly = False Then
                    'プロパティの変更しないにチェックが無いなら、読取専用プロパティは変えない
                    If bolReadOnlyCheck = True Then
                        'Checkが無く読込専用なら、処理しない
                        GoTo NextRow
                    End If
                End If
                '読取専用を強制的に処理する場合は,属性を解除してから書き込む(下で元に戻す)
                If bolReadOnlyCheck = True Then basComm.pRetVal = pFile2SetNotReadOnly(strFilePathName)

                ' The current dates are read before the write so they can be put back after it.
                If bolDateUpdateNo = True Then
                    '更新日付けを保存するならここで保存しておく
                    typCurr = pGetFileInfo(strFilePathName, False, True)
                End If

                'ファイル・プロパティ変更
                typInfDSO.bolSetSpace = True                                'True: 空文字をセットする False:変更無しの項目はそのままにしておく

                ' CStr of an empty cell gives an empty string, which is sent as an empty value
                ' because bolSetSpace is True.
                typInfDSO.strTitle = CStr(objGrid.Item(COL_タイトル, i).Value)
                typInfDSO.strSubject = CStr(objGrid.Item(COL_件名, i).Value)
                typInfDSO.strCategory = CStr(objGrid.Item(COL_項目分類, i).Value)
                typInfDSO.strComments = CStr(objGrid.Item(COL_コメント, i).Value)
                typInfDSO.strAuthor = CStr(objGrid.Item(COL_作成者, i).Value)
                typInfDSO.strCompany = CStr(objGrid.Item(COL_会社名, i).Value)

                lngRetCode = basDSOFiledll.pDSOSetFileProperty(strFilePathName, typInfDSO)
                ' On failure, the path and the error text from typInfDSO go to the log, and the
                ' status stays 変更.
                If lngRetCode = basComm.eRetCode.failed Then
                    frmPropertyChange.LstLog.Items.Add("Error:" & strFilePathName)
                    frmPropertyChange.LstLog.Items.Add("     :" & typInfDSO.strErrMsg)
                Else
                    ' On success, the status cell is emptied and turned white; the edited cells
                    ' keep their pink tint.
                    objGrid.Item(COL_変更, i).Value = ""
                    objGrid.Item(COL_変更, i).Style.ForeColor = Color.Black
                    objGrid.Item(COL_変更, i).Style.BackColor = Color.White
                End If

                ' Dates are written back while the read-only attribute is still lifted, before it
                ' is set again.
                If bolDateUpdateNo = True Then
                    basComm.pRetVal = pSetFile2FileDateTimeInfo(strFilePathName, typCurr)
                End If
                If bolReadOnlyCheck = True Then
                    basComm.pRetVal = pFile2SetReadOnly(strFilePathName, False)
                End If
            End If
NextRow:
            ' Checked on every row, skipped ones included, so Stop takes effect right after the
            ' current row.
            If mbolStop = True Then
                Exit For
            End If
        Next

        Call basCommForm.pControlRedrawOn(objGrid)

        Call basCommForm.pShowMessageLabel(Me, lblMessage, False, "", 3)
        lblStatusMessage.Text = ""

        ' The log list and its close button appear only when at least one write failed.
        If frmPropertyChange.LstLog.Items.Count > 0 Then
            frmPropertyChange.LstLog.Visible = True
            frmPropertyChange.CmdCloseLog.BringToFront()
            frmPropertyChange.CmdCloseLog.Visible = True
        End If

        mbolGridEventsOn = False

        objProgressBar.Visible = False

        System.Windows.Forms.Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Puts strSet into one property column of every row not marked 不可 and marks each such row 変更.
    ''' strTitle is expected to be one of the six CmbTitle texts, which select the column.
    ''' </summary>
    Private Sub SetData2Grid(ByVal strTitle As String, ByVal strSet As String)
        '変更内容のセット
        Dim i As Integer = 0
        Dim c As Integer = 0
        Dim tmp As String = ""

        Select Case strTitle
            Case mMSG_タイトル
                c = COL_タイトル
            Case mMSG_件名
                c = COL_件名
            Case mMSG_項目分類
                c = COL_項目分類
            Case mMSG_コメント
                c = COL_コメント
            Case mMSG_作成者
                c = COL_作成者
            Case mMSG_会社名
                c = COL_会社名
            Case Else
        End Select

        ' With grid events off, CellValueChanged does not run, so this loop sets the status cell
        ' itself, and the changed cells are not tinted.
        mbolGridEventsOn = True
        objProgressBar.Visible = True
        objProgressBar.Minimum = 0
        objProgressBar.Maximum = Math.Max(objGrid.RowCount - 1, 0)

        Call basCommForm.pShowMessageLabel(Me, lblMessage, True, "処理中です...", 3)

        For i = 0 To objGrid.RowCount - 1
            objProgressBar.Value = i

            tmp = pIn2String(objGrid.Item(COL_変更, i).Value, False, "", False)
            If tmp = mMSG_不可 Then
                '入力不可の行は飛ばす
                Continue For
            End If

            '入力された値をセット.
            objGrid.Item(c, i).Value = strSet

            '行の装飾
            objGrid.Item(COL_変更, i).Value = mMSG_変更
            objGrid.Item(COL_変更, i).Style.ForeColor = Color.Black
            objGrid.Item(COL_変更, i).Style.BackColor = Color.LightPink
        Next

        Call basCommForm.pShowMessageLabel(Me, lblMessage, False, "", 3)
        lblStatusMessage.Text = ""
        mbolGridEventsOn = False
        objProgressBar.Visible = False

        System.Windows.Forms.Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Reads or writes the form's control states as Name:Value lines in a Shift-JIS file named
    ''' after the form plus _ControlSetting.ini. The file sits in a folder named after the project
    ''' under the application settings path, and that folder is created first on both paths.
    ''' </summary>
    Private Sub GetSaveProjectSetting(bolGet As basComm.eGetSave, strPrjName As String)

        Dim strPathProject As String = basFile.pAdd_PathFile(basFile.pGetPath2GalratecAppSettingExeRoute(), strPrjName)
        Dim strSetFileName As String = ""
        Dim tmp As String = ""
        Dim intPos As Integer = 0
        Dim strCtlName As String = ""
        Dim strCtlVal As String = ""
        Dim dblCtlVal As Double = 0.0
        Dim bolCVal As Boolean = False

        basFile.pCreatePath(strPathProject)

        strSetFileName = basFile.pAdd_PathFile(strPathProject, Me.Name & "_ControlSetting.ini")
        If bolGet = basComm.eGetSave.eGet Then
            ' Without a file, the controls keep their designer defaults.
            If System.IO.File.Exists(strSetFileName) = False Then
                'ファイルなしなら抜ける
                Exit Sub
            End If
            '取得--------------------------------------------------------------
            Try
                Dim sr As System.IO.StreamReader = New System.IO.StreamReader(strSetFileName, System.Text.Encoding.GetEncoding("Shift-JIS"))

                ' ReadLine returns Nothing at the end of the file. Nothing compares equal to an
                ' empty string in VB, so that last pass does nothing, and the loop then ends.
                Do
                    tmp = sr.ReadLine
                    If tmp <> "" Then
                        ' Example: for CheckWhere:True, the first colon is at position 11, so the
                        ' name is CheckWhere: with the colon kept and the value is True. Values
                        ' may contain more colons, since only the first one splits the line.
                        intPos = InStr(tmp, ":")
                        If intPos > 0 Then
                            strCtlName = Mid(tmp, 1, intPos)
                            strCtlVal = Mid(tmp, intPos + 1)
                            dblCtlVal = pIn2Number(strCtlVal)

                            ' Boolean.ToString writes True or False, so the upper-case comparison
                            ' turns True into True and anything else into False.
                            If strCtlVal.ToUpper = "TRUE" Then bolCVal = True Else bolCVal = False
                            ' Each key must match the text written in the save branch exactly,
                            ' including FileProperCategory:, and lines with any other name are
                            ' ignored.
                            Select Case strCtlName
                                Case "CheckWhere:"
                                    chkWhere.Checked = bolCVal
                                Case "FilePropertyTitle:"
                                    TxtTitle.Text = strCtlVal
                                Case "FilePropertySubject:"
                                    TxtSubject.Text = strCtlVal
                                Case "FileProperCategory:"
                                    TxtCategory.Text = strCtlVal
                                Case "FilePropertyComments:"
                                    TxtComments.Text = strCtlVal
                                Case "FilePropertyAuthor:"
                                    TxtAuthor.Text = strCtlVal
                                Case "FilePropertyCompany:"
                                    TxtCompany.Text = strCtlVal
                                Case "CheckTitle:"
                                    chkMatchTitle.Checked = bolCVal
                                Case "CheckSubject:"
                                    chkMatchSubject.Checked = bolCVal
                                Case "CheckCategory:"
                                    chkMatchCategory.Checked = bolCVal
                                Case "CheckComments:"
                                    chkMatchComments.Checked = bolCVal
                                Case "CheckAuthor:"
                                    chkMatchAuthor.Checked = bolCVal
                                Case "CheckCompany:"
                                    chkMatchCompany.Checked = bolCVal
                                Case Else
                            End Select
                        End If
                    End If
                Loop Until tmp Is Nothing

                '閉じる
                sr.Close()


            Catch ex As Exception
            End Try
        Else
            '保存--------------------------------------------------------------
            Try
                ' An old file is deleted first; if it still exists afterwards, the save is dropped
                ' rather than written.
                If System.IO.File.Exists(strSetFileName) = True Then
                    Try
                        System.IO.File.Delete(strSetFileName)
                    Catch ex As Exception
                    End Try

                    If System.IO.File.Exists(strSetFileName) = True Then
                        Exit Sub
                    End If
                End If
                ' Append is False, so the file is written from scratch.
                Dim objFile As System.IO.StreamWriter = New System.IO.StreamWriter(strSetFileName, False, System.Text.Encoding.GetEncoding("Shift-JIS"))

                Try
                    objFile.WriteLine("------------------------------------------------------")
                    ' The dated header line contains a colon, but its name matches no key, so
                    ' reading ignores it.
                    objFile.WriteLine("# File Make Date:" & Format(Now(), "yyyy/MM/dd HH:mm:ss"))
                    objFile.WriteLine("------------------------------------------------------")
                    objFile.WriteLine("CheckWhere:" & chkWhere.Checked.ToString)
                    objFile.WriteLine("FilePropertyTitle:" & TxtTitle.Text)
                    objFile.WriteLine("FilePropertySubject:" & TxtSubject.Text)
                    objFile.WriteLine("FileProperCategory:" & TxtCategory.Text)
                    objFile.WriteLine("FilePropertyComments:" & TxtComments.Text)
                    objFile.WriteLine("FilePropertyAuthor:" & TxtAuthor.Text)
                    objFile.WriteLine("FilePropertyCompany:" & TxtCompany.Text)

                    objFile.WriteLine("CheckTitle:" & chkMatchTitle.Checked.ToString)
                    objFile.WriteLine("CheckSubject:" & chkMatchSubject.Checked.ToString)
                    objFile.WriteLine("CheckCategory:" & chkMatchCategory.Checked.ToString)
                    objFile.WriteLine("CheckComments:" & chkMatchComments.Checked.ToString)
                    objFile.WriteLine("CheckAuthor:" & chkMatchAuthor.Checked.ToString)
                    objFile.WriteLine("CheckCompany:" & chkMatchCompany.Checked.ToString)

                    objFile.Close()
                Catch ex As Exception
                End Try

            Catch ex As Exception
            End Try
        End If


    End Sub

End Class
