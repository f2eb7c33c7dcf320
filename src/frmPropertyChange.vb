' A Windows form for keeping named settings sets and for running a batch that rewrites document
' properties and timestamps of files found under a list of folders. Each named set has its own
' folder under basFile.pGetPath2GalratecAppSettingExeRoute. That folder holds ControlSetting.ini,
' key:value lines mirroring the controls, and Folder.lst, one folder per line, while Replace.lst
' at the root lists the names shown in CmbProjectName. Switching the combo first saves the
' controls under mstrPrevName and then loads the new set, so mstrPrevName is expected to name the
' set the controls show. mbolEventsComboBox is raised around code that changes the combo from
' code. CmdStart saves the set, then StartSetInfo collects matching files and changes them one at
' a time while pumping messages so CmdStop can set mbolStop; PutLogToFile then writes a Shift-JIS
' log under the executable's Log folder.
Imports System.IO

Public Class frmPropertyChange

    Private mbolShown As Boolean = False
    ''' <summary>
    ''' Name of the set whose values the controls currently hold. The selection handler saves the
    ''' controls under this name before loading another set; empty means there is nothing to save,
    ''' as after the blank entry or the placeholder.
    ''' </summary>
    Private mstrPrevName As String = ""
    ''' <summary>
    ''' Held True while SetDefault and GetSaveProjectSetting fill the controls from code, and set
    ''' back to False when they finish.
    ''' </summary>
    Private mbolEvents As Boolean = False
    ''' <summary>
    ''' Re-entry guard for CmbProjectName_SelectedIndexChanged: while True that handler returns at
    ''' once, so filling, clearing or deleting combo items from code triggers no save and reload.
    ''' </summary>
    Private mbolEventsComboBox As Boolean = False
    ''' <summary>
    ''' Scratch result of the read-only attribute helpers called from StartSetInfo.
    ''' </summary>
    Private mretCode As basComm.eRetCode = basComm.eRetCode.failed
    ''' <summary>
    ''' Stop request: CmdStop_Click sets it, the per-file loop in StartSetInfo reads it before each
    ''' file, and StartSetInfo clears it at start and end.
    ''' </summary>
    Private mbolStop As Boolean = False
    ''' <summary>
    ''' Chooses which pair of extensions SetExtend adds: xls/xlsx, doc/docx or ppt/pptx.
    ''' </summary>
    Private Enum mExtend
        eExcel = 1
        eWord
        ePowerPoint
    End Enum

    ''' <summary>
    ''' Separator between key and value in ControlSetting.ini. Only its first occurrence splits a
    ''' line, and the key keeps it: "Extend:xls,xlsx" gives key "Extend:" and value "xls,xlsx", and
    ''' later colons stay inside the value.
    ''' </summary>
    Private Const mKEY_KUGI As String = ":"
    ''' <summary>
    ''' Placeholder combo item meaning a fresh set. Selecting it resets the controls, and it is
    ''' skipped whenever Replace.lst or Folder.lst is written.
    ''' </summary>
    Private Const mMSG_NEW As String = "<新規設定>"

    Private Sub frmPropertyChange_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Saves window placement and the name list only. The current set's values are written by
        ' CmdClose, CmdSave, CmdStart or a name switch, so closing from the title bar does not
        ' rewrite ControlSetting.ini.
        Call basCommForm.pGetSaveFormSetting(basComm.eGetSave.eSave, Me, True)
        Call GetSetProjectNameList(basComm.eGetSave.eSave)
    End Sub

    Private Sub frmPropertyChange_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Restores the saved layout, fills the name list with the combo guard up, then resets all
        ' controls, so the form opens on the blank entry with default values.
        Call basCommForm.pGetSaveFormSetting(basComm.eGetSave.eGet, Me)
        Call SetComboBox()
        mstrPrevName = ""
        '*** Titleの表示
        Me.Text = Me.Text & " ver:" & basComm.pGetAppVersion
        '*** Dropイベント
        Me.AllowDrop = True
        ' KeyPreview lets the form's KeyDown and KeyPress handlers see keys before the focused
        ' control; the Enter navigation and the numeric filter depend on it.
        Me.KeyPreview = True
        '*** イベント付加
        LstFolder.AllowDrop = True

        ' The stop button is visible only while StartSetInfo runs.
        CmdStop.Visible = False
        '*** 初期処理
        Call SetDefault()
    End Sub

    Private Sub frmPropertyChange_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If mbolShown Then
        Else
            mbolShown = True
        End If
    End Sub

    Private Sub frmPropertyChange_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Enter works like Tab, moving forward through tab-stop controls, or backward with Shift,
        ' including nested ones and wrapping at the end. Multiline TextBoxes and RichTextBoxes
        ' keep Enter for new lines.
        If e.KeyCode = Keys.Enter Then
            Dim bolMultiLine As Boolean = False
            If TypeOf Me.ActiveControl Is System.Windows.Forms.TextBox Then
                If DirectCast(Me.ActiveControl, System.Windows.Forms.TextBox).Multiline Then bolMultiLine = True
            ElseIf TypeOf Me.ActiveControl Is System.Windows.Forms.RichTextBox Then
                bolMultiLine = True
            End If
            If bolMultiLine = False Then
                If e.Shift Then
                    Me.SelectNextControl(Me.ActiveControl, False, True, True, True)
                Else
                    Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                End If
            End If
        End If
    End Sub

    Private Sub frmPropertyChange_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        ' TextBoxes whose Tag is "num" accept only digits, the dot and Backspace, and any other
        ' key is marked handled so it never reaches the box. Boxes with no Tag are not filtered.
        ' Only typed keys pass through here, not pasted text.
        If TypeOf Me.ActiveControl Is System.Windows.Forms.TextBox Then

            If IsNothing(Me.ActiveControl.Tag) Then
                Exit Sub
            End If

            If Me.ActiveControl.Tag.ToString = "num" Then
                Select Case e.KeyChar
                    Case "0"c To "9"c
                    Case "."
                    ' Chr(Keys.Back) is the backspace character, code 8, kept so the user can
                    ' still delete.
                    Case Chr(Keys.Back).ToString
                    Case Else
                        e.Handled = True
                        Exit Sub
                End Select
            End If
        End If
    End Sub
    Private Sub CmdClose_Click(sender As Object, e As EventArgs) Handles CmdClose.Click
        ' Closing first saves the shown set unless the name is blank or the placeholder. A name
        ' with characters not allowed in a file name keeps the form open and focuses the combo,
        ' because the name becomes a folder name.
        Dim bolSave As Boolean = True
        '*** 設定保存
        If pIn2String(CmbProjectName.Text) = "" Then
        ElseIf CmbProjectName.Text = mMSG_NEW Then
        Else
            If basFile.pChkFileName2InvalidChar(basComm.pIn2String(CmbProjectName.Text)) = basComm.eRetCode.failed Then
                CmbProjectName.Focus()
                bolSave = False
            Else
                Call GetSaveProjectSetting(basComm.eGetSave.eSave, basComm.pIn2String(CmbProjectName.Text))
                ' Puts the name into the combo so the name-list save that follows writes it to
                ' Replace.lst.
                Call pAddComboBoxItem(CmbProjectName.Text, CmbProjectName, True)
                Call GetSetProjectNameList(basComm.eGetSave.eSave)
            End If
        End If
        If bolSave = False Then Exit Sub
        Me.Close()
    End Sub

    ''' <summary>
    ''' Same checks and save as CmdClose without closing. Setting mstrPrevName afterwards matters
    ''' for a newly typed name: typing raises no selection change, so without this a later switch
    ''' would not save the controls under it.
    ''' </summary>
    Private Sub CmdSave_Click(sender As Object, e As EventArgs) Handles CmdSave.Click
        '*** 空白の場合
        If pIn2String(CmbProjectName.Text) = "" Then Exit Sub
        If CmbProjectName.Text = mMSG_NEW Then Exit Sub
        If basFile.pChkFileName2InvalidChar(basComm.pIn2String(CmbProjectName.Text)) = basComm.eRetCode.failed Then
            CmbProjectName.Focus()
            Exit Sub
        End If
        Call GetSaveProjectSetting(basComm.eGetSave.eSave, basComm.pIn2String(CmbProjectName.Text))
        Call pAddComboBoxItem(CmbProjectName.Text, CmbProjectName, True)
        Call GetSetProjectNameList(basComm.eGetSave.eSave)
        mstrPrevName = basComm.pIn2String(CmbProjectName.Text)
    End Sub

    Private Sub CmbProjectName_SelectedValueChanged(sender As Object, e As EventArgs) Handles CmbProjectName.SelectedValueChanged
    End Sub

    ''' <summary>
    ''' Switching sets saves the controls under mstrPrevName first, then the new choice decides what
    ''' is shown. Example: going from set A to set B writes the current controls to A's folder,
    ''' loads B's ControlSetting.ini and Folder.lst, and sets mstrPrevName to B. The blank entry
    ''' keeps the controls but clears mstrPrevName, so the next switch saves nothing.
    ''' </summary>
    Private Sub CmbProjectName_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbProjectName.SelectedIndexChanged
        If mbolEventsComboBox Then Exit Sub
        Call basCommForm.pShowMessageLabel(Me, lblMessage, True, "設定を読み込み中です...", 3)
        If basComm.pIn2String(mstrPrevName) = "" Then
        Else
            Call GetSaveProjectSetting(basComm.eGetSave.eSave, mstrPrevName)
        End If
        Select Case pIn2String(CmbProjectName.Text)
            Case "" : mstrPrevName = ""
            Case mMSG_NEW : Call SetDefault() : mstrPrevName = ""
            Case Else
                '--比較確認時にも呼ばれる
                mbolEventsComboBox = True
                GetSaveProjectSetting(basComm.eGetSave.eGet, CmbProjectName.Text)
                mstrPrevName = CmbProjectName.Text
                mbolEventsComboBox = False
        End Select
        ' Hides the loading message shown at the start of this handler.
        Call basCommForm.pShowMessageLabel(Me, lblMessage, False, "", 3)
    End Sub

    Private Sub LstFolder_DragDrop(sender As Object, e As DragEventArgs) Handles LstFolder.DragDrop
        ' Only dropped paths that are directories are added, and plain files are passed over.
        ' intErrCount rises for each folder added, so the message appears once when none of the
        ' dropped paths was a folder. Dropping two files shows it; dropping a file and a folder
        ' does not.
        Dim strFolder() As String = e.Data.GetData(DataFormats.FileDrop)
        Dim fileAttr As IO.FileAttributes
        Dim strErrMsg As String = "ファイルは追加できません."
        Dim intErrCount As Integer = 0
        Application.DoEvents()
        For intNo As Integer = 0 To strFolder.Length - 1
            fileAttr = IO.File.GetAttributes(strFolder(intNo))
            If (fileAttr And IO.FileAttributes.Directory) = IO.FileAttributes.Directory Then
                Call pAddListBoxItem(strFolder(intNo), LstFolder, True, , True)
                intErrCount += 1
            End If
        Next
        If intErrCount = 0 Then
            MsgBox(strErrMsg, vbCritical + vbOKOnly, "確認")
        End If
        Application.DoEvents()
    End Sub

    Private Sub LstFolder_DragEnter(sender As Object, e As DragEventArgs) Handles LstFolder.DragEnter
        ' Only file-system drops get the Copy effect; for anything else the effect is left as it
        ' was.
        If Not e.Data.GetDataPresent(DataFormats.FileDrop) Then Exit Sub
        e.Effect = DragDropEffects.Copy
    End Sub

    Private Sub CmdDefault_Click(sender As Object, e As EventArgs) Handles CmdDefault.Click
        Call SetDefault()
    End Sub

    Private Sub objMenuDelete1_Click(sender As Object, e As EventArgs) Handles objMenuDelete1.Click
        ' Removal goes by the selected item's text, so the first item equal to that text is
        ' removed; the selection is then cleared.
        If LstFolder.SelectedIndex = -1 Then Exit Sub
        LstFolder.Items.Remove(LstFolder.Text)
        LstFolder.SelectedIndex = -1
    End Sub

    Private Sub objMenuAll_Click(sender As Object, e As EventArgs) Handles objMenuAll.Click
        ' Clear-all runs only when some item is selected and after the user confirms.
        If LstFolder.SelectedIndex = -1 Then Exit Sub
        Dim intRet As MsgBoxResult = MsgBoxResult.No
        Dim strMsg As String
        strMsg = "全ての内容をクリアします."
        intRet = MsgBox(strMsg, vbQuestion + vbYesNo, "確認")
        If intRet = MsgBoxResult.Yes Then
            LstFolder.Items.Clear()
        End If
    End Sub

    Private Sub CmdStart_Click(sender As Object, e As EventArgs) Handles CmdStart.Click
        ' Checks run in order: a name must be present, ChkForm must pass, and the name must be
        ' usable as a folder name; only then does the user confirm. The set is saved before
        ' processing so the stored settings match what the run uses.
        If CmbProjectName.Text.Length = 0 Then Exit Sub
        If ChkForm() = basComm.eRetCode.failed Then Exit Sub
        If basFile.pChkFileName2InvalidChar(basComm.pIn2String(CmbProjectName.Text)) = basComm.eRetCode.failed Then
            CmbProjectName.Focus()
            Exit Sub
        End If
        Dim intRet As MsgBoxResult = MsgBox("処理を開始します.", vbQuestion + vbYesNo, "確認")
        If intRet = MsgBoxResult.Yes Then
            Call basCommForm.pShowMessageLabel(Me, lblMessage, True, "処理中です...", 3)
            Call GetSaveProjectSetting(basComm.eGetSave.eSave, CmbProjectName.Text)
            Call StartSetInfo()
            Call basCommForm.pShowMessageLabel(Me, lblMessage, False, "", 3)
        End If
    End Sub

    Private Sub CmdCloseLog_Click(sender As Object, e As EventArgs) Handles CmdCloseLog.Click
        LstLog.Visible = False
        CmdCloseLog.Visible = False
    End Sub

    Private Sub CmdStop_Click(sender As Object, e As EventArgs) Handles CmdStop.Click
        ' Only raises the flag. The loop in StartSetInfo reads it before the next file, so the
        ' file being processed when the button is pressed is finished first.
        mbolStop = True
        CmdStop.Enabled = True
        Application.DoEvents()
    End Sub

    Private Sub CmdFileList_Click(sender As Object, e As EventArgs) Handles CmdFileList.Click
        Dim strMes As String = ""
        ' The list window opens only with a real set name, a folder selected (not merely present)
        ' in LstFolder and some extensions; the first missing item is reported.
        If basComm.pIn2String(CmbProjectName.Text) = "" Then
            strMes = "設定名が未登録です"
            MsgBox(strMes, vbCritical + vbOKOnly, "確認")
        ElseIf basComm.pIn2String(CmbProjectName.Text) = mMSG_NEW Then
            strMes = "設定名が未登録です"
            MsgBox(strMes, vbCritical + vbOKOnly, "確認")
        ElseIf LstFolder.SelectedIndex = -1 Then
            strMes = "対象フォルダが未設定です"
            MsgBox(strMes, vbCritical + vbOKOnly, "確認")
        ElseIf TxtExtend.Text.Length = 0 Then
            strMes = "拡張子が未設定です"
            MsgBox(strMes, vbCritical + vbOKOnly, "確認")
        Else
            LstLog.Visible = False
            CmdCloseLog.Visible = False
            Dim objFileList As New frmFileList
            ' The list window is a quarter wider than this form, so 800 pixels becomes 1000. It is
            ' disposed afterwards because a form shown with ShowDialog is not disposed when it
            ' closes.
            objFileList.Width = CInt(Me.Width * 1.25)
            objFileList.Height = Me.Height
            objFileList.ShowDialog(Me)
            objFileList.Dispose()
        End If
    End Sub

    Private Sub CmdExplorer_Click(sender As Object, e As EventArgs) Handles CmdExplorer.Click
        Call basFile.pOpenExplorer(basFile.pGetPath2DeskTop)
    End Sub

    Private Sub ChkFileProperty_CheckedChanged(sender As Object, e As EventArgs) Handles ChkFileProperty.CheckedChanged
        ' Checking enables the property group and highlights the box; unchecking disables the
        ' group and restores the form's background colour.
        objGrpProperty.Enabled = ChkFileProperty.Checked
        If ChkFileProperty.Checked = False Then
            ChkFileProperty.BackColor = Me.BackColor
        Else
            ChkFileProperty.BackColor = Color.LightGreen
        End If
    End Sub

    Private Sub ChkReadOnly_CheckedChanged(sender As Object, e As EventArgs) Handles ChkReadOnly.CheckedChanged
        ' The check boxes below that have no group only change colour with their state.
        If ChkReadOnly.Checked = False Then
            ChkReadOnly.BackColor = Me.BackColor
        Else
            ChkReadOnly.BackColor = Color.LightGreen
        End If
    End Sub
    Private Sub ChkFolderSub_CheckedChanged(sender As Object, e As EventArgs) Handles ChkFolderSub.CheckedChanged
        If ChkFolderSub.Checked = False Then
            ChkFolderSub.BackColor = Me.BackColor
        Else
            ChkFolderSub.BackColor = Color.LightGreen
        End If
    End Sub

    Private Sub chkLogPutProperty_CheckedChanged(sender As Object, e As EventArgs) Handles chkLogPutProperty.CheckedChanged
        If chkLogPutProperty.Checked = False Then
            chkLogPutProperty.BackColor = Me.BackColor
        Else
            chkLogPutProperty.BackColor = Color.LightGreen
        End If
    End Sub

    Private Sub ChkFileDate_CheckedChanged(sender As Object, e As EventArgs) Handles ChkFileDate.CheckedChanged
        ' Same pattern as ChkFileProperty, for the date group.
        objGrpDateChange.Enabled = ChkFileDate.Checked
        If ChkFileDate.Checked = False Then
            ChkFileDate.BackColor = Me.BackColor
        Else
            ChkFileDate.BackColor = Color.LightGreen
        End If
    End Sub

    Private Sub CmdSetDate_Click(sender As Object, e As EventArgs) Handles CmdSetDate.Click
        ' The creation date is copied into the update date only when pIsDate accepts it; otherwise
        ' the update date is untouched.
        If basComm.pIsDate(TxtYMDCreate.Text, True) Then
            TxtYMDUpDate.Text = TxtYMDCreate.Text
        End If
    End Sub

    Private Sub CmdAddFolder_Click(sender As Object, e As EventArgs) Handles CmdAddFolder.Click
        Dim strFolder As String = pOpenFolderDialog("対象フォルダ追加")
        ' An empty result from the folder dialog adds nothing.
        If strFolder.Length = 0 Then Exit Sub
        Call pAddListBoxItem(strFolder, LstFolder, True, , True)
    End Sub

    Private Sub CmdHelp_Click(sender As Object, e As EventArgs) Handles CmdHelp.Click
        Try
            ' The help PDF is looked for next to the executable. Any failure to start it, such as
            ' a missing file or no program registered for PDFs, is shown with the exception text.
            System.Diagnostics.Process.Start(basFile.pAdd_PathFile(basFile.pGetExePath, "VELMELIO.pdf"))
        Catch ex As Exception
            Dim strMes As String = "指定ファイルを開けませんでした." & vbNewLine & ex.Message
            MsgBox(strMes, vbCritical + vbOKOnly, "確認")
        End Try
    End Sub

    Private Sub objMenuOpenFolder_Click(sender As Object, e As EventArgs) Handles objMenuOpenFolder.Click
        If LstFolder.SelectedIndex = -1 Then Exit Sub
        Dim strFolder As String
        ' Opens the selected folder in Explorer; nothing happens with no selection.
        strFolder = basComm.pIn2String(LstFolder.Text)
        Call basFile.pOpenExplorer(strFolder)
    End Sub

    Private Sub CmdDelete_Click(sender As Object, e As EventArgs) Handles CmdDelete.Click
        Dim strMsg As String = "設定を削除します."
        Dim intRet As MsgBoxResult = MsgBoxResult.No
        ' Deletion needs a real set name and a Yes answer. It removes the set's folder, and
        ' Replace.lst picks up the removal the next time the name list is saved, for example on
        ' closing.
        If CmbProjectName.Text.Length = 0 Then Exit Sub
        If CmbProjectName.Text = mMSG_NEW Then Exit Sub
        intRet = MsgBox(strMsg, vbQuestion + vbYesNo, "確認")
        If intRet = MsgBoxResult.No Then Exit Sub
        Call DeleteProjectSetting(basComm.pIn2String(CmbProjectName.Text))
    End Sub

    Private Sub CmdAddExcel_Click(sender As Object, e As EventArgs) Handles CmdAddExcel.Click
        Call SetExtend(mExtend.eExcel)
    End Sub

    Private Sub CmdAddWord_Click(sender As Object, e As EventArgs) Handles CmdAddWord.Click
        Call SetExtend(mExtend.eWord)
    End Sub

    Private Sub CmdAddPpt_Click(sender As Object, e As EventArgs) Handles CmdAddPpt.Click
        Call SetExtend(mExtend.ePowerPoint)
    End Sub

    Private Sub cmdOpenLogFolder_Click(sender As Object, e As EventArgs) Handles cmdOpenLogFolder.Click
        ' Same Log folder that PutLogToFile writes to. It is created first so Explorer has a
        ' folder to open even before any run.
        Dim strFolder As String = basFile.pAdd_PathFileNet(basFile.pGetPath2Exe, "Log")
        basFile.pCreateFolder(strFolder)
        basFile.pOpenExplorer(strFolder)
    End Sub

    Private Sub CmdClearExtend_Click(sender As Object, e As EventArgs) Handles CmdClearExtend.Click
        TxtExtend.Text = ""
    End Sub

    ''' <summary>
    ''' Only the first failing check is reported. A change type must be checked and extensions
    ''' entered. When rdoDateInput is checked, both date texts must pass pIsDate, whether or not
    ''' ChkFileDate is checked.
    ''' </summary>
    Private Function ChkForm() As basComm.eRetCode
        '-------------------------------------------------------------------------------
        'OverView :入力チェック
        'Return   :正常(0) 失敗(1)
        '-------------------------------------------------------------------------------

        ChkForm = basComm.eRetCode.ok
        Dim strMsg As String = ""

        If ChkFileProperty.Checked = False And ChkFileDate.Checked = False Then
            strMsg = "変更条件が未設定です."
        ElseIf TxtExtend.Text.Length = 0 Then
            strMsg = "拡張子が未設定です."
        ElseIf rdoDateInput.Checked Then
            If basComm.pIsDate(TxtYMDCreate.Text, True) = False Then
                strMsg = "作成日が日付形式として無効です."
            ElseIf basComm.pIsDate(TxtYMDUpDate.Text, True) = False Then
                strMsg = "更新日が日付形式として無効です."
            End If
        End If

        If strMsg.Length > 0 Then
            ChkForm = basComm.eRetCode.failed
            MsgBox(strMsg, vbQuestion + vbOKOnly, "確認")
        End If
    End Function

    Private Sub EnabledControl(bolOn As Boolean)
        '-------------------------------------------------------------------------------
        'OverView :フォーム内の有効コントロールを制御(タグで指定されたコントロール）
        'Argument :ByVal bolOn As Boolean
        '-------------------------------------------------------------------------------

        Dim objControl As Control = Nothing
        ' Walks only the form's direct children, so tagged controls inside group boxes are not
        ' reached. A Tag equal to "enabled" in any letter case marks a control to switch.
        For Each objControl In Me.Controls
            If IsNothing(objControl.Tag) Then Continue For
            ' Tag is typed Object, so ToLower is resolved at run time.
            Select Case objControl.Tag.tolower.ToString
                Case "enabled" : objControl.Enabled = bolOn
            End Select
        Next
    End Sub
    Private Function DeleteProjectSetting(strName As String) As basComm.eRetCode
        '-------------------------------------------------------------------------------
        'OverView :プロファイル設定の削除
        'Argument :ByVal strName As String
        'Return   :正常(0) 削除失敗(1)
        '-------------------------------------------------------------------------------

        DeleteProjectSetting = basComm.eRetCode.failed
        ' A set's folder is its name under the settings root, the same path GetSaveProjectSetting
        ' builds.
        Dim strPath As String = basFile.pAdd_PathFile(basFile.pGetPath2GalratecAppSettingExeRoute, strName)

        ' A failed folder delete, or any exception, returns failed with no message and leaves the
        ' combo and controls as they were.
        Try
            pRetVal = basFile.pFolderDelete(strPath)
            If pRetVal = basComm.eRetCode.failed Then
                Exit Function
            End If

            ' The guard keeps the selection handler from running when the combo text is cleared.
            ' Otherwise it would save the controls under mstrPrevName, which can be the deleted
            ' name, and GetSaveProjectSetting creates its folder, bringing the deleted set back.
            mbolEventsComboBox = True
            '--初期値
            CmbProjectName.Text = ""

            '--選択リストから削除
            CmbProjectName.Items.Remove(strName)
            ' SetDefault also clears mstrPrevName, so no later switch writes to the deleted name.
            SetDefault()
            mstrPrevName = ""
            mbolEventsComboBox = False

            DeleteProjectSetting = basComm.eRetCode.ok

        Catch ex As Exception
        End Try

    End Function

    Private Sub SetDefault()
        '-------------------------------------------------------------------------------
        'OverView :初期値セット
        '-------------------------------------------------------------------------------
        mbolEvents = True
        ' Resets every listed control to empty or unchecked, with rdoDateNow chosen. ChkFileDate
        ' is not among them, so it keeps its state and the date group follows it.
        LstFolder.Items.Clear()
        TxtExtend.Text = ""
        ChkFolderSub.Checked = False
        ChkReadOnly.Checked = False
        chkLogPutProperty.Checked = False
        ChkFileProperty.Checked = False
        TxtTitle.Text = ""
        TxtSubject.Text = ""
        TxtCategory.Text = ""
        TxtComments.Text = ""
        TxtAuthor.Text = ""
        TxtCompany.Text = ""
        ChkSpaceSet.Checked = False
        objGrpDateChange.Enabled = ChkFileDate.Checked
        rdoDateNow.Checked = True
        rdoDateInput.Checked = False
        TxtYMDCreate.Text = ""
        TxtYMDUpDate.Text = ""
        txtTrnFrom.Text = ""
        txtTrnTo.Text = ""
        txtTrnMinute.Text = ""
        txtFileCount.Text = ""

        '*** LstLogのサイズ設定
        Dim objSize As basCommForm.pinfWH = basCommForm.pGetFormClientSize(Me)
        ' The log list is laid over the property group and stretched to the bottom-right of the
        ' client area, leaving room for the close button. Example: a client area of 800 by 600,
        ' group at left 10 and top 120, and a button 25 high give a log 790 wide and 455 high.
        LstLog.Width = objSize.w - objGrpProperty.Left
        LstLog.Height = objSize.h - objGrpProperty.Top - CmdCloseLog.Height
        LstLog.Left = objGrpProperty.Left
        LstLog.Top = objGrpProperty.Top
        LstLog.BringToFront()
        LstLog.Visible = False
        ' The close button sits at the log's top-right corner and is brought in front of it.
        CmdCloseLog.Left = LstLog.Left + LstLog.Width - CmdCloseLog.Width
        CmdCloseLog.Top = LstLog.Top
        CmdCloseLog.Visible = False
        CmdCloseLog.BringToFront()

        lblStatusMessage.Text = ""
        objProgressBar.Value = 0
        objProgressBar.Visible = False
        ' Group states are set here directly because assigning Checked its current value raises no
        ' CheckedChanged, so those handlers would not run.
        objGrpProperty.Enabled = ChkFileProperty.Checked
        objGrpDateChange.Enabled = ChkFileDate.Checked

        ' With mstrPrevName cleared, the next combo switch saves nothing; code that loads a set
        ' afterwards sets it again.
        mstrPrevName = ""
        mbolEvents = False
    End Sub

    Private Sub SetComboBox()
        ' Wraps the name-list load in the combo guard that it expects.
        mbolEventsComboBox = True
        Call GetSetProjectNameList(basComm.eGetSave.eGet)
        mbolEventsComboBox = False
    End Sub

    Private Function GetSaveProjectSetting(bolGet As basComm.eGetSave, strPrjName As String) As basComm.eRetCode
        '-------------------------------------------------------------------------------
        'OverView :プロファイル設定の取得又は保存
        'Argument :ByVal bolGet As basComm.eGetSave,ByVal strPrjName As String
        'Return   :正常(0) 失敗(1)
        '-------------------------------------------------------------------------------

        GetSaveProjectSetting = basComm.eRetCode.failed
        ' The set's folder is created even when only reading, so loading a name with no saved data
        ' leaves an empty folder behind.
        Dim strPath As String = basFile.pAdd_PathFile(basFile.pGetPath2GalratecAppSettingExeRoute, strPrjName)

        Dim strFileName As String = ""
        Dim strLine As String = ""
        Dim intKugi As Integer = 0
        Dim strKey As String = ""
        Dim strData As String = ""
        Dim dblData As Double = 0
        Dim bolTF As Boolean = False

        Call basFile.pCreatePath(strPath)
        ' Redraw is off for the whole get or save. The early return in the save branch and the end
        ' of the function both turn it back on.
        Call basCommForm.pControlRedrawOff(Me)

        strFileName = basFile.pAdd_PathFile(strPath, "ControlSetting.ini")

        If bolGet = basComm.eGetSave.eGet Then

            '*** コントロール設定値取得
            Call SetDefault()

            ' Loading starts from SetDefault's values, so a key missing from the file leaves its
            ' control at the default, and a missing file gives a fully reset form.
            txtTrnFrom.Text = ""
            txtTrnTo.Text = ""
            txtFileCount.Text = ""

            mbolEvents = True
            If File.Exists(strFileName) = False Then
            Else
                Dim sr As StreamReader = New StreamReader(strFileName)
                Do
                    ' ReadLine returns Nothing at the end of the file. Visual Basic treats Nothing
                    ' as equal to "", so the empty check also skips that final pass, and the Loop
                    ' While test then ends the loop.
                    strLine = sr.ReadLine()
                    If strLine = "" Then
                    Else
                        ' Lines without the separator, such as the dashed header lines, are
                        ' ignored. The "# File Make Date:" line has one but matches no key.
                        intKugi = InStr(strLine, mKEY_KUGI, CompareMethod.Binary)
                        If intKugi > 0 Then
                            strKey = Mid(strLine, 1, intKugi)
                            strData = Mid(strLine, intKugi + 1)
                            ' Every value is turned into both a number and a boolean; each key
                            ' uses only the form it needs.
                            dblData = pIn2Number(strData)
                            ' Booleans round-trip because Boolean.ToString writes True or False
                            ' and the compare is done in upper case; any other text reads as
                            ' False.
                            If (UCase(strData)) = "TRUE" Then
                                bolTF = True
                            Else
                                bolTF = False
                            End If
                            ' Keys must match the written keys exactly, colon and spelling
                            ' included, so this list and the save branch have to change together.
                            Select Case strKey
                                Case "FileReadOnly:" : ChkReadOnly.Checked = bolTF
                                Case "FolderSub:" : ChkFolderSub.Checked = bolTF
                                Case "PutLogProoerty:" : chkLogPutProperty.Checked = bolTF
                                Case "Extend:" : TxtExtend.Text = strData
                                Case "FileProperty:" : ChkFileProperty.Checked = bolTF
                                Case "FilePropertyTitle:" : TxtTitle.Text = strData
                                Case "FilePropertySubject:" : TxtSubject.Text = strData
                                Case "FileProperCategory:" : TxtCategory.Text = strData
                                Case "FilePropertyComments:" : TxtComments.Text = strData
                                Case "FilePropertyAuthor:" : TxtAuthor.Text = strData
                                Case "FilePropertyCompany:" : TxtCompany.Text = strData
                                Case "SpaceSet:" : ChkSpaceSet.Checked = bolTF
                                Case "DateUpdate:" : ChkFileDate.Checked = bolTF
                                ' Lines are applied in file order. The save writes SetDateInput
                                ' before SetDateNow, so the SetDateNow line is the last of the two
                                ' to run.
                                Case "SetDateNow:" : rdoDateNow.Checked = bolTF
                                Case "SetDateInput:" : rdoDateInput.Checked = bolTF
                                Case "SetDateInputCreate:" : TxtYMDCreate.Text = strData
                                Case "SetDateInputUpdate:" : TxtYMDUpDate.Text = strData
                                Case "Trn_From:" : txtTrnFrom.Text = strData
                                Case "Trn_To:" : txtTrnTo.Text = strData
                                Case "Trn_Minute:" : txtTrnMinute.Text = strData
                                ' FileCount is shown with thousands separators, so 1234 becomes
                                ' 1,234.
                                Case "FileCount:" : txtFileCount.Text = dblData.ToString("#,0")

                            End Select
                        End If
                    End If
                Loop While strLine IsNot Nothing
                sr.Close()

                ' Group states are synced after loading because setting a check box to the value
                ' it already has raises no CheckedChanged.
                objGrpProperty.Enabled = ChkFileProperty.Checked
                objGrpDateChange.Enabled = ChkFileDate.Checked
            End If
        Else

            '*** コントロール設定保存
            If File.Exists(strFileName) Then
                Try
                    '--カレントプロジェクトは削除するが,別のプロジェクト同名設定開始中の可能性もある
                    File.Delete(strFileName)
                Catch ex As Exception
                End Try
                If File.Exists(strFileName) Then
                    Call basCommForm.pControlRedrawOn(Me)
                    Exit Function
                End If
            End If

            ' The file is rewritten whole from the controls. The Trn and FileCount lines keep the
            ' last run's start, end, duration and file count.
            Dim sw As StreamWriter = New StreamWriter(strFileName)
            Try
                sw.WriteLine("------------------------------------------------------")
                ' Header lines start with a dash or # and are passed over when reading.
                sw.WriteLine("# File Make Date:" & Format(Now(), "yyyy/MM/dd HH:mm:ss"))
                sw.WriteLine("------------------------------------------------------")
                sw.WriteLine("FileReadOnly:" & ChkReadOnly.Checked.ToString)
                sw.WriteLine("FolderSub:" & ChkFolderSub.Checked.ToString)
                sw.WriteLine("PutLogProoerty:" & chkLogPutProperty.Checked.ToString)
                sw.WriteLine("Extend:" & TxtExtend.Text)
                sw.WriteLine("FileProperty:" & ChkFileProperty.Checked.ToString)
                sw.WriteLine("FilePropertyTitle:" & TxtTitle.Text)
                sw.WriteLine("FilePropertySubject:" & TxtSubject.Text)
                sw.WriteLine("FileProperCategory:" & TxtCategory.Text)
                sw.WriteLine("FilePropertyComments:" & TxtComments.Text)
                sw.WriteLine("FilePropertyAuthor:" & TxtAuthor.Text)
                sw.WriteLine("FilePropertyCompany:" & TxtCompany.Text)
                sw.WriteLine("SpaceSet:" & ChkSpaceSet.Checked.ToString)
                sw.WriteLine("DateUpdate:" & ChkFileDate.Checked.ToString)
                sw.WriteLine("SetDateInput:" & rdoDateInput.Checked.ToString)
                sw.WriteLine("SetDateNow:" & rdoDateNow.Checked.ToString)
                sw.WriteLine("SetDateInputCreate:" & TxtYMDCreate.Text)
                sw.WriteLine("SetDateInputUpdate:" & TxtYMDUpDate.Text)
                sw.WriteLine("Trn_From:" & txtTrnFrom.Text)
                sw.WriteLine("Trn_To:" & txtTrnTo.Text)
                sw.WriteLine("Trn_Minute:" & txtTrnMinute.Text)
                sw.WriteLine("FileCount:" & txtFileCount.Text)
                sw.Close()
            Catch ex As Exception
            End Try
        End If

        ' Folder.lst is read or written in the same direction, after ControlSetting.ini.
        Call GetSaveProjectSettingFolder(bolGet, strPrjName)

        GetSaveProjectSetting = basComm.eRetCode.ok
        Call basCommForm.pControlRedrawOn(Me)
        Call Me.Refresh()
        ' mbolEvents is cleared at the end of both directions.
        mbolEvents = False
    End Function

    Private Sub GetSaveProjectSettingFolder(bolGetSave As basComm.eGetSave, strPrjName As String)
        '-------------------------------------------------------------------------------
        'OverView :プロファイル設定:フォルダー設定 の取得又は保存
        'Argument :ByVal bolGetSave As basComm.eGetSave,ByVal strPrjName As String
        '-------------------------------------------------------------------------------
        Dim strPath As String = basFile.pAdd_PathFile(basFile.pGetPath2GalratecAppSettingExeRoute, strPrjName)
        Dim strFileName As String = ""
        Dim strLine As String = ""
        ' Folder.lst in the set's folder holds one folder path per line.
        strFileName = basFile.pAdd_PathFile(strPath, "Folder.lst")

        If bolGetSave = basComm.eGetSave.eGet Then
            '--取得
            LstFolder.Items.Clear()
            If File.Exists(strFileName) = False Then Exit Sub
            Dim sr As StreamReader = New StreamReader(strFileName)
            Try
                Do
                    strLine = sr.ReadLine()
                    ' Continue Do jumps to the Loop While test, so blank lines are skipped and the
                    ' Nothing at the end of the file stops the loop.
                    If strLine = "" Then Continue Do
                    Call pAddListBoxItem(strLine, LstFolder, True, , True)
                Loop While strLine IsNot Nothing
                sr.Close()
            Catch ex As Exception
            End Try

        Else
            '--保存
            If File.Exists(strFileName) Then
                Try
                    File.Delete(strFileName)
                Catch ex As Exception
                End Try
                If File.Exists(strFileName) Then Exit Sub
            End If

            Dim sw As StreamWriter = New StreamWriter(strFileName, False)
            Try
                For intNo As Integer = 0 To LstFolder.Items.Count - 1
                    ' Blank items and the placeholder are not written.
                    strLine = basComm.pIn2String(LstFolder.Items(intNo))
                    If strLine = "" Then Continue For
                    If strLine = mMSG_NEW Then Continue For
                    sw.WriteLine(strLine)
                Next
                sw.Close()
            Catch ex As Exception
            End Try

        End If

    End Sub

    Private Sub GetSetProjectNameList(bolGetSave As basComm.eGetSave)
        '-------------------------------------------------------------------------------
        'OverView :設定名一覧ファイル
        'Argument :ByVal bolGetSave As basComm.eGetSave
        '-------------------------------------------------------------------------------
        Dim strPath As String = basFile.pGetPath2GalratecAppSettingExeRoute
        Dim strFileName As String = ""
        Dim strLine As String = ""
        ' Replace.lst sits directly in the settings root and lists set names, one per line.
        strFileName = basFile.pAdd_PathFile(strPath, "Replace.lst")

        If bolGetSave = basComm.eGetSave.eGet Then
            '--取得
            CmbProjectName.Items.Clear()
            ' The blank entry and the placeholder are re-added first on every load and skipped on
            ' every save, so they never reach the file.
            CmbProjectName.Items.Add("")
            CmbProjectName.Items.Add(mMSG_NEW)
            If File.Exists(strFileName) = False Then
            Else
                Dim sr As StreamReader = New StreamReader(strFileName)
                Try
                    Do
                        strLine = sr.ReadLine()
                        If strLine = "" Then Continue Do
                        ' Each non-empty line becomes a combo item after the two fixed entries.
                        Call pAddComboBoxItem(strLine, CmbProjectName, True)
                    Loop While strLine IsNot Nothing
                    sr.Close()
                Catch ex As Exception
                End Try
            End If
            ' Selecting index 0 raises SelectedIndexChanged. The caller sets mbolEventsComboBox
            ' first, so that handler returns at once.
            CmbProjectName.SelectedIndex = 0
        Else
            '--保存
            If File.Exists(strFileName) Then
                Try
                    File.Delete(strFileName)
                Catch ex As Exception
                End Try
                If File.Exists(strFileName) Then Exit Sub
            End If

            Dim sw As StreamWriter = New StreamWriter(strFileName, False)
            Try

                '--設定名一覧(個別設定も含め)
                For intNo As Integer = 0 To CmbProjectName.Items.Count - 1
                    strLine = basComm.pIn2String(CmbProjectName.Items(intNo))
                    If strLine = "" Then Continue For
                    If strLine = mMSG_NEW Then Continue For
                    sw.WriteLine(strLine)
                Next
                sw.Close()
            Catch ex As Exception
            End Try

        End If

    End Sub

    Private Sub StartSetInfo()
        '-------------------------------------------------------------------------------
        'OverView :処理
        '-------------------------------------------------------------------------------
        Dim strErrMsg As String = ""    'エラーメッセージ
        Dim intNo As Integer = 0
        Dim intNoChk As Integer = 0
        Dim strExtend As String = basComm.pIn2String(TxtExtend.Text)
        Dim dblCount As Double = 0
        Dim objDSOFileTmp As New basDSOFiledll.pinfDSOFile          'ファイルプロパティ用
        Dim objDSOFile1 As New basDSOFiledll.pinfDSOFile          'ファイルプロパティ用
        Dim objFile As New basFile.pinfFile
        Dim bolFileReadOnly As Boolean = ChkReadOnly.Checked            '強制修正フラグ
        Dim bolReadOnly As Boolean = False                              '読み取り専用処理解除フラグ
        Dim bolFileProperty As Boolean = ChkFileProperty.Checked            'プロパティー変更フラグ
        Dim bolSetFileDate As Boolean = False
        Dim bolFileDate_Date As Boolean = ChkFileDate.Checked               '日付変更フラグ
        Dim bolFileDate_DateNow As Boolean = rdoDateNow.Checked             '当日日付
        ' Captured once at the start, so with the today option every file in the run gets the same
        ' day at midnight. A run started at 14:30 still writes 00:00 as the time.
        Dim strDateNow As String = Format(Now(), "yyyy/MM/dd")     '更新日付
        Dim dtDateTrnFrom As Date = Now()
        Dim dtDateTrnTo As Date = Now()
        Dim bolLogPropertyNowPut As Boolean = False
        Dim bolLogPropertyPut As Boolean = chkLogPutProperty.Checked    'ログに変更前のプロパティを出力するか

        Dim lstFilesFullTmp As New List(Of String)
        Dim strFilesFull As New List(Of String)
        '--編集用Log.一時保存用
        Dim strLogFiles As New List(Of String)
        Dim strFileFull As String = ""
        Dim strLogFileFull As String = ""
        Dim intFileNoChk As Integer = 0

        ' Command buttons and tagged controls are disabled for the run and enabled again after it.
        ' An exception inside the Try is shown and then falls through to the same closing steps.
        Call basCommForm.pEnabledCommandButton(Me, False, False)
        Call EnabledControl(False)

        ' CmdStop is the control shown for interrupting the run.
        CmdStop.Visible = True
        CmdStop.Enabled = True

        LstLog.Items.Clear()
        LstLog.Visible = True
        mbolStop = False

        objProgressBar.Visible = True
        Application.DoEvents()
        Call pAddListBoxItem("処理の開始:" & CmbProjectName.Text & "  " & Format(Now(), "hh:mm:ss"), LstLog, True, , True)

        If bolFileProperty Then Call pAddListBoxItem("  ファイルプロパティの設定を行う.", LstLog, True, , True)
        If bolFileDate_Date Then Call pAddListBoxItem("  ファイル日付の設定を行う.", LstLog, True, , True)
        Call pAddListBoxItem("---------------------------------------------------------------------", LstLog, True, , True)

        LstFile.Items.Clear()
        LstFile.Sorted = False
        ' The start time is shown now; the end time, duration and count are filled after
        ' processing.
        txtTrnFrom.Text = dtDateTrnFrom.ToString("yyyy/MM/dd HH:mm:ss")
        txtTrnTo.Text = ""
        txtTrnMinute.Text = ""
        txtFileCount.Text = ""

        Try
            '-----------------------------
            'ファイルリスト作成
            '-----------------------------
            For intNo = 0 To LstFolder.Items.Count - 1

                ' The first phase gathers the paths from every folder in LstFolder into
                ' strFilesFull before any file is changed, so the file count and progress range
                ' are known first.
                Call basCommForm.pShowMessageLabel(Me, lblMessage, True, "ファイル検索中です...", 3)
                lblStatusMessage.Text = LstFolder.Items(intNo)

                bolLogPropertyNowPut = False
                lstFilesFullTmp = New List(Of String)
                '-----------------------------
                'ファイルパスを取得する
                basComm.pRetVal = basFile.pGetPath2FileFullNameListNetEnumerateFiles(LstFolder.Items(intNo), lstFilesFullTmp, dblCount, ChkFolderSub.Checked, strExtend, False, True, lblMessage)
                ' A folder whose search fails is logged with 0 files and skipped, and the
                ' remaining folders are still searched.
                If basComm.pRetVal = basComm.eRetCode.failed Then
                    '失敗の場合も処理を続行: ファイルのアクセス権限や存在しないパスがある為,字体の失敗として切り分け
                    Call pAddListBoxItem("  対象フォルダ.ファイル数:" & lblStatusMessage.Text & " " & "0件", LstLog, True, , True)
                    GoTo NextFolder1
                End If

                'ファイル番号のカウントをアップ
                intFileNoChk = intFileNoChk + lstFilesFullTmp.Count
                Call pAddListBoxItem("  対象フォルダ.ファイル数:" & lblStatusMessage.Text & " " & Format(lstFilesFullTmp.Count, "#,##0") & "件", LstLog, True, , True)

                For intNoChk = 0 To lstFilesFullTmp.Count - 1
                    strFilesFull.Add(lstFilesFullTmp(intNoChk))
                Next
NextFolder1:
            Next

            '処理メイン
            bolLogPropertyNowPut = False

            '------------------------------------------
            'カウント用プログレスバーセット
            '------------------------------------------
            objProgressBar.Minimum = 0
            ' Maximum is one more than the count, and Value is set to the file's index before it
            ' is processed, so the bar never reaches Maximum in the loop. With 3 files it shows 0,
            ' 1 and 2 out of 4.
            objProgressBar.Maximum = strFilesFull.Count + 1
            objProgressBar.Value = 0
            Call pAddListBoxItem("  対象ファイル数." & Format(strFilesFull.Count, "#,##0"), LstLog, True, , True)

            '------------------------------------------
            'DSO処理ファイルループ
            '------------------------------------------
            Call basCommForm.pShowMessageLabel(Me, lblMessage, True, "設定中です...", 3)

            ' The new property values are read from the controls once, and the same object is
            ' passed for every file.
            objDSOFileTmp.bolSetSpace = ChkSpaceSet.Checked
            objDSOFileTmp.strTitle = basComm.pIn2String(TxtTitle.Text)     '手入力
            objDSOFileTmp.strSubject = basComm.pIn2String(TxtSubject.Text)
            objDSOFileTmp.strCategory = basComm.pIn2String(TxtCategory.Text)
            objDSOFileTmp.strComments = basComm.pIn2String(TxtComments.Text)
            objDSOFileTmp.strAuthor = basComm.pIn2String(TxtAuthor.Text)
            objDSOFileTmp.strCompany = basComm.pIn2String(TxtCompany.Text)
            For intNoChk = 0 To strFilesFull.Count - 1
                strFileFull = strFilesFull(intNoChk)
                ' The stop flag is read before each file, so a stop logs a marker line and leaves
                ' the remaining files untouched.
                If mbolStop Then
                    strLogFiles.Add("-----処理中止-----")
                    Exit For
                End If
                bolLogPropertyNowPut = True
                bolSetFileDate = False
                lblStatusMessage.Text = strFileFull
                objProgressBar.Value = intNoChk
                bolReadOnly = False
                ' DoEvents processes pending UI messages, which is how a click on CmdStop can set
                ' mbolStop during the loop.
                Application.DoEvents()
                strLogFiles.Add("File:" & strFileFull)

                '*** 属性値取得
                objFile = basFile.pGetFileInfo(strFileFull)
                ' A read-only file is skipped unless ChkReadOnly was checked. With it checked, the
                ' attribute is cleared first and bolReadOnly marks it for restoring after the
                ' changes. If clearing fails, the file is skipped.
                If objFile.IsReadOnly Then
                    strLogFiles.Add("読み取り専用属性")
                    If bolFileReadOnly = False Then
                        strLogFiles.Add("→処理しない")
                        GoTo ErrExit1
                    End If
                    strLogFiles.Add("→読み取り専用.属性解除")
                    mretCode = basFile.pFile2SetNotReadOnly(strFileFull)
                    If mretCode = basComm.eRetCode.failed Then
                        strLogFiles.Add("  →属性解除失敗")
                        GoTo ErrExit1
                    End If
                    strLogFiles.Add("  →属性解除")
                    bolReadOnly = True
                End If

                '*** ファイルプロパティ変更
                If bolFileProperty Then
                    If bolLogPropertyPut Then
                        '--プロパティを取得して,ログに出力する.
                        pRetVal = basDSOFiledll.pDSOGetFileProperty(strFileFull, objDSOFile1)
                        strLogFiles.Add(" 変更前の属性")
                        strLogFiles.Add("   タイトル : " & objDSOFile1.strTitle)
                        strLogFiles.Add("   件名     : " & objDSOFile1.strSubject)
                        strLogFiles.Add("   項目分類 : " & objDSOFile1.strCategory)
                        strLogFiles.Add("   コメント : " & objDSOFile1.strComments)
                        strLogFiles.Add("   作成者   : " & objDSOFile1.strAuthor)
                        strLogFiles.Add("   会社名   : " & objDSOFile1.strCompany)
                        strLogFiles.Add("   ソフトウェア名 : " & objDSOFile1.strApplicationName)
                    End If

                    ' A failed property write is logged with the helper's error text, and the date
                    ' step still runs for that file.
                    pRetVal = basDSOFiledll.pDSOSetFileProperty(strFileFull, objDSOFileTmp)
                    If pRetVal = basComm.eRetCode.failed Then
                        strLogFiles.Add("   Error:" & objDSOFileTmp.strErrMsg)
                    Else
                        strLogFiles.Add("   OK   :File  Property")
                    End If
                End If


                '*** ファイル日付の変更
                If bolFileDate_Date = False Then
                    pRetVal = basFile.pSetFile2FileDateTimeInfo(strFileFull, objFile)
                Else
                    ' The today option sets the file date from strDateNow. The input option logs
                    ' the old dates if asked and then applies the typed dates.
                    If bolFileDate_DateNow Then
                        '実行日
                        pRetVal = basFile.pSetFileDateTime(strFileFull, CDate(strDateNow))
                    Else
                        '日付指定
                        If bolLogPropertyPut Then
                            '--日付を取得して,ログに出力する.
                            strLogFiles.Add(" 変更前の日付")
                            strLogFiles.Add("   作成日   : " & objFile.DateCreate.ToString("yyyy/MM/dd HH:mm:ss"))
                            strLogFiles.Add("   変更日   : " & objFile.DateWrite.ToString("yyyy/MM/dd HH:mm:ss"))
                        End If
                        ' All three dates start at Date.MinValue, and creation and write are
                        ' replaced only by text that pIsDate accepts. The access date stays at
                        ' Date.MinValue.
                        objFile.DateCreate = Date.MinValue
                        objFile.DateWrite = Date.MinValue
                        objFile.DateAccess = Date.MinValue
                        If basComm.pIsDate(TxtYMDCreate.Text, True) Then objFile.DateCreate = CDate(TxtYMDCreate.Text)
                        If basComm.pIsDate(TxtYMDUpDate.Text, True) Then objFile.DateWrite = CDate(TxtYMDUpDate.Text)
                        pRetVal = basFile.pSetFile2FileDateTimeInfo(strFileFull, objFile)
                    End If
                End If

                ' The read-only attribute is set again only on files whose attribute this loop
                ' cleared.
                If bolReadOnly Then
                    '*** 読み取り専用の再設定
                    mretCode = basFile.pFile2SetReadOnly(strFileFull, False)
                    If mretCode = basComm.eRetCode.failed Then
                        strLogFiles.Add("　→読み取り専用の設定に失敗")
                    Else
                        strLogFiles.Add("　→読み取り専用の設定に成功")
                    End If
                End If
' Skipped files jump here, past the property write, the date change and the read-only restore.
ErrExit1:
            Next

        Catch ex As Exception
            '失敗
            strErrMsg = "StartSetInfo.で処理エラーがありました."
            strErrMsg = strErrMsg & vbNewLine & " " & ex.Message
            strErrMsg = strErrMsg & vbNewLine & " のエラーです."
            MessageBox.Show(Me, strErrMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

        ' The duration is whole seconds divided by 60, so 150 seconds shows 2.50. A stopped run
        ' shows the stop text instead of an end time.
        dtDateTrnTo = Now()
        ' txtFileCount shows the number of files found, including any not reached after a stop.
        txtFileCount.Text = strFilesFull.Count.ToString("#,0")
        If mbolStop Then
            txtTrnTo.Text = ""
            txtTrnMinute.Text = "中止"
        Else
            txtTrnTo.Text = dtDateTrnTo.ToString("yyyy/MM/dd HH:mm:ss")
            txtTrnMinute.Text = (DateDiff(DateInterval.Second, dtDateTrnFrom, dtDateTrnTo) / 60).ToString("0.00")
        End If
        ' strLogFileFull receives the log's full path by reference.
        Call PutLogToFile(strLogFiles, strLogFileFull, strDateNow)
        lblStatusMessage.Text = ""
        objProgressBar.Minimum = 0
        objProgressBar.Maximum = 0
        objProgressBar.Visible = False
        Call basCommForm.pEnabledCommandButton(Me, True, False)
        Call EnabledControl(True)
        ' The log list and its close button are brought to the front so the summary is visible
        ' after the run.
        LstLog.BringToFront()
        LstLog.Visible = True
        CmdCloseLog.BringToFront()
        CmdCloseLog.Visible = True

        CmdStop.Visible = False
        mbolStop = False

    End Sub

    Private Sub PutLogToFile(strLogs As List(Of String), ByRef rFileFull As String, strDateNow As String)
        Dim strErrMsg As String = "" 'エラーメッセージ
        Dim strLogPath As String = ""
        Dim strLogFile As String = ""
        Dim sw As System.IO.StreamWriter = Nothing
        Dim lngNo As Long = 0
        strLogPath = basFile.pAdd_PathFileNet(basFile.pGetPath2Exe, "Log")
        ' The log name is the trimmed set name, an underscore and the time to the minute, then
        ' invalid file-name characters are replaced. A second run of the same set in the same
        ' minute gets the same name, and with append False it replaces the first log.
        strLogFile = Me.CmbProjectName.Text.Trim & "_" & Now().ToString("yyyyMMddHHmm") & ".txt"

        basFile.pCreateFolder(strLogPath)

        strLogFile = basFile.pReplaceInvalidCharA(strLogFile)
        rFileFull = basFile.pAdd_PathFileNet(strLogPath, strLogFile)

        Try
            ' Written in Shift-JIS. The file holds the settings as the controls show them at write
            ' time, then the LstLog summary lines, then the per-file lines from strLogs.
            sw = New System.IO.StreamWriter(rFileFull, False, System.Text.Encoding.GetEncoding("Shift-JIS"))

            sw.WriteLine("#-----------------------------------------------")
            sw.WriteLine("# App Name    : " & basFile.pGetAppExeName)
            sw.WriteLine("# App Version : " & basComm.pGetAppVersion)
            sw.WriteLine("# Date Create : " & Now().ToString("yyyy/MM/dd HH:mm:ss"))
            sw.WriteLine("#-----------------------------------------------")
            sw.WriteLine("")
            sw.WriteLine("#-----------------------------------------------")
            sw.WriteLine("# 設定内容")

            sw.WriteLine(" プロジェクト名 : " & Me.CmbProjectName.Text.Trim)
            sw.WriteLine(" フォルダ ")
            ' Every folder in LstFolder is listed, not only the selected one.
            For lngNo = 0 To LstFolder.Items.Count - 1
                sw.WriteLine(LstFolder.Items(lngNo))
            Next
            sw.WriteLine("")
            sw.WriteLine(" 拡張子 : " & Me.TxtExtend.Text.Trim)
            If ChkFolderSub.Checked = False Then
                sw.WriteLine(" ×:サブフォルダも対象しない")
            Else
                sw.WriteLine(" ○:" & ChkFolderSub.Text)
            End If
            If ChkReadOnly.Checked = False Then
                sw.WriteLine(" ×:読み取り専用(プロパティの設定)も強制的に処理しない")
            Else
                sw.WriteLine(" ○:" & ChkReadOnly.Text)
            End If
            If chkLogPutProperty.Checked = False Then
                sw.WriteLine(" ×:ログに変更前のプロパティ値を出力しない")
            Else
                sw.WriteLine(" ○:" & chkLogPutProperty.Text)
            End If
            sw.WriteLine("")
            If ChkFileProperty.Checked = False Then
                sw.WriteLine(" ×:ファイルプロパティは設定しない.")
            Else
                sw.WriteLine(" ○:ファイルプロパティは設定する.")
                sw.WriteLine(" タイトル : " & Me.TxtTitle.Text.Trim)
                sw.WriteLine(" 件名     : " & Me.TxtSubject.Text.Trim)
                sw.WriteLine(" 項目分類 : " & Me.TxtCategory.Text.Trim)
                sw.WriteLine(" コメント : " & Me.TxtComments.Text.Trim)
                sw.WriteLine(" 作成者   : " & Me.TxtAuthor.Text.Trim)
                sw.WriteLine(" 会社名   : " & Me.TxtCompany.Text.Trim)

            End If
            sw.WriteLine("")
            If ChkFileDate.Checked = False Then
                sw.WriteLine(" ×:ファイル日付は変更しない.")
            Else
                sw.WriteLine(" ○:ファイル日付は変更する.")
                ' For the today option the same strDateNow used during the run is written for both
                ' dates.
                If rdoDateNow.Checked Then
                    sw.WriteLine(" " & rdoDateNow.Text)
                    sw.WriteLine(" 作成日 : " & strDateNow)
                    sw.WriteLine(" 変更日 : " & strDateNow)
                Else
                    sw.WriteLine(" " & rdoDateInput.Text)
                    sw.WriteLine(" 作成日 : " & TxtYMDCreate.Text)
                    sw.WriteLine(" 変更日 : " & TxtYMDUpDate.Text)
                End If
            End If
            sw.WriteLine("#-----------------------------------------------")
            sw.WriteLine("# ログヘッダー")
            ' The header section copies the summary lines that StartSetInfo added to LstLog.
            For lngNo = 0 To LstLog.Items.Count - 1
                sw.WriteLine(LstLog.Items(lngNo))
            Next
            sw.WriteLine("#-----------------------------------------------")
            sw.WriteLine("# ログ明細")
            ' The detail section holds one File line per processed file and its result lines, in
            ' processing order.
            For lngNo = 0 To strLogs.Count - 1
                sw.WriteLine(strLogs(lngNo))
            Next
            sw.WriteLine("")
            sw.Close()

        Catch ex As Exception
            '失敗
            strErrMsg = "PutLogToFile.で処理エラーがありました."
            strErrMsg = strErrMsg & vbNewLine & " " & ex.Message
            strErrMsg = strErrMsg & vbNewLine & " のエラーです."
            MessageBox.Show(Me, strErrMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub SetExtend(eSetExtend As mExtend)
        Dim strExtend As String = ""
        Dim bolChk As Boolean = False
        Dim strExts() As String = Nothing
        Dim intNo As Integer = 0
        Dim intNoChk As Integer = 0
        ' LstExtend serves as a working list: it is cleared, filled from TxtExtend, and then given
        ' the chosen pair.
        LstExtend.Items.Clear()

        ' An empty text box, or one holding only blank entries between commas, is simply replaced
        ' by the chosen pair.
        If TxtExtend.Text.Length = 0 Then
            bolChk = True
        Else
            '--拡張子取得
            strExts = Split(TxtExtend.Text, ",")
            If strExts.Length = 0 Then
                bolChk = True
            Else
            End If
        End If

        If bolChk = False Then

            For intNoChk = 0 To strExts.Length - 1
                If basComm.pIn2String(strExts(intNoChk)) = "" Then Continue For
                ' Existing entries are lower-cased, and blank entries between commas are dropped
                ' before merging.
                LstExtend.Items.Add(LCase(basComm.pIn2String(strExts(intNoChk))))
            Next

            intNo = LstExtend.Items.Count
            If intNo = 0 Then
                bolChk = True
            Else
                ReDim strExts(1)
                Select Case eSetExtend
                    Case mExtend.eExcel : strExts(0) = "xls" : strExts(1) = "xlsx"
                    Case mExtend.eWord : strExts(0) = "doc" : strExts(1) = "docx"
                    Case mExtend.ePowerPoint : strExts(0) = "ppt" : strExts(1) = "pptx"
                End Select

                ' An unchanged count after adding the pair means neither extension was added, and
                ' the text box is left as typed. Example: "pdf,docx" with doc/docx gives pdf and
                ' docx (count 2); if doc is added and docx is not, the count becomes 3 and the
                ' text becomes "pdf,docx,doc".
                For intNoChk = 0 To 1
                    Call pAddListBoxItem(strExts(intNoChk), LstExtend, True, , True)
                Next
                If LstExtend.Items.Count = intNo Then Exit Sub

                TxtExtend.Text = ""
                ' The text is rebuilt from the list in list order, joined by commas without
                ' spaces.
                For intNoChk = 0 To LstExtend.Items.Count - 1
                    If intNoChk = 0 Then
                        TxtExtend.Text = LstExtend.Items(intNoChk)
                    Else
                        TxtExtend.Text = TxtExtend.Text & "," & LstExtend.Items(intNoChk)
                    End If
                Next
            End If
        End If

        If bolChk Then
            ' Fallback used when there was nothing to merge with: the text box gets just the
            ' chosen pair.
            Select Case eSetExtend
                Case mExtend.eExcel : strExtend = "xls,xlsx"
                Case mExtend.eWord : strExtend = "doc,docx"
                Case mExtend.ePowerPoint : strExtend = "ppt,pptx"
            End Select
            TxtExtend.Text = strExtend
        End If

    End Sub

End Class
