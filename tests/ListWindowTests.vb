''' <summary>
''' The list window (一覧) over documents in a temporary folder, opened from the main window.
''' </summary>
Public Class ListWindowTests
    ''' <summary>
    ''' Grid columns the tests read. Column 1 is the row state: "変更" when edited, "不可" when
    ''' unreadable, "" otherwise. Columns 5 and 6 hold title and subject. The tests also read
    ''' columns 3 (name), 4 (extension), 11 (read-only mark) and 14 (write time) by number.
    ''' </summary>
    Private Const COL_変更 As Integer = 1
    Private Const COL_タイトル As Integer = 5
    Private Const COL_件名 As Integer = 6

    ''' <summary>
    ''' Fills the main window for the list: profile "一覧", one folder selected, three extensions and
    ''' subfolders on. The main form is returned so a test can change its fields or read its log.
    ''' </summary>
    Private Shared Function MainWith(strFolder As String) As frmPropertyChange
        Dim frm = Ui.MainForm()
        frm.CmbProjectName.Text = "一覧"
        frm.LstFolder.Items.Add(strFolder)
        frm.LstFolder.SelectedIndex = 0
        frm.TxtExtend.Text = "xls,xlsx,docx"
        frm.ChkFolderSub.Checked = True
        Return frm
    End Function

    ''' <summary>
    ''' Pumps the message queue a few times after Show, so the grid is filled before the test
    ''' asserts on it.
    ''' </summary>
    Private Shared Function OpenList() As frmFileList
        Dim frmList As New frmFileList
        frmList.Show()
        For intNo As Integer = 1 To 5
            Application.DoEvents()
        Next
        Return frmList
    End Function

    ''' <summary>
    ''' Appending "" turns a Nothing cell value into "", so empty cells compare equal to "".
    ''' </summary>
    Private Shared Function Cell(frmList As frmFileList, intCol As Integer, intRow As Integer) As String
        Return CStr(frmList.objGrid.Item(intCol, intRow).Value) & ""
    End Function

    <Fact>
    Public Sub ListWindowOpensOnlyWithNameFolderAndExtension()
        ' The checks go in order: profile name, folder, extension. Each failure shows one message,
        ' answered OK, and no list opens. The following lines clear one field at a time.
        Ui.Run(Sub()
                   Dim frm = Ui.MainForm()
                   Assert.Equal({"設定名が未登録です"}, Ui.Answer(DialogResult.OK, Sub() frm.CmdFileList.PerformClick()))
                   MainWith(Ui.NewFolder())
                   frm.LstFolder.SelectedIndex = -1
                   Assert.Equal({"対象フォルダが未設定です"}, Ui.Answer(DialogResult.OK, Sub() frm.CmdFileList.PerformClick()))
                   frm.LstFolder.SelectedIndex = 0
                   frm.TxtExtend.Text = ""
                   Assert.Equal({"拡張子が未設定です"}, Ui.Answer(DialogResult.OK, Sub() frm.CmdFileList.PerformClick()))
                   frm.TxtExtend.Text = "xlsx"
                   ' With all three set, the only dialog seen carries "ファイル一覧", and it is answered
                   ' Cancel.
                   Assert.Equal({"ファイル一覧"}, Ui.Answer(DialogResult.Cancel, Sub() frm.CmdFileList.PerformClick()))
               End Sub)
    End Sub

    <Fact>
    Public Sub ListShowsOneRowPerFileByPathWithPropertiesAndLockedUnreadable()
        Ui.Run(Sub()
                   ' There are five files: three real documents (c.docx sits in a subfolder and is
                   ' made read-only), bad.xlsx, which is not a document, and e.txt, whose
                   ' extension is not listed.
                   Dim strFolder As String = Ui.NewFolder()
                   Docs.Make(strFolder, "b.xlsx", "題B", "件B")
                   Docs.Make(strFolder, "a.xls", "題A")
                   Dim strRO As String = Docs.Make(strFolder, "sub/c.docx", "題C")
                   File.SetAttributes(strRO, FileAttributes.ReadOnly)
                   File.WriteAllText(Path.Combine(strFolder, "bad.xlsx"), "x")
                   File.WriteAllText(Path.Combine(strFolder, "e.txt"), "x")
                   MainWith(strFolder)
                   Dim frmList = OpenList()

                   ' e.txt is left out. Rows go by path, with the name in column 3, so sub\c.docx
                   ' comes after bad.xlsx.
                   Assert.Equal("4 ファイル", frmList.lblNum.Text)
                   Assert.Equal({"a.xls", "b.xlsx", "bad.xlsx", "c.docx"}, Enumerable.Range(0, 4).Select(Function(i) Cell(frmList, 3, i)))
                   ' a.xls has no subject and is not edited, so its state cell is empty.
                   Assert.Equal({"題A", "", ""}, {Cell(frmList, COL_タイトル, 0), Cell(frmList, COL_件名, 0), Cell(frmList, COL_変更, 0)})
                   Assert.Equal({"題B", "件B", "xlsx"}, {Cell(frmList, COL_タイトル, 1), Cell(frmList, COL_件名, 1), Cell(frmList, 4, 1)})
                   ' bad.xlsx cannot be read. Its state is "不可" and its cells are locked, unlike
                   ' the read-only but readable c.docx row.
                   Assert.Equal("不可", Cell(frmList, COL_変更, 2))
                   Assert.True(frmList.objGrid.Item(COL_タイトル, 2).ReadOnly)
                   Assert.False(frmList.objGrid.Item(COL_タイトル, 3).ReadOnly)
                   Assert.Equal("題C", Cell(frmList, COL_タイトル, 3))
                   ' Only the read-only file gets "○" in column 11.
                   Assert.Equal({"○", ""}, {Cell(frmList, 11, 3), Cell(frmList, 11, 1)})
                   ' Column 14 holds the file's last write time as a Date value, not as text.
                   Assert.Equal(File.GetLastWriteTime(strRO), frmList.objGrid.Item(14, 3).Value)

                   ' A file added later shows up only after CmdReload.
                   Docs.Make(strFolder, "0.xlsx")
                   frmList.CmdReload.PerformClick()
                   Assert.Equal("5 ファイル", frmList.lblNum.Text)
                   frmList.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub EditsMarkRowsAndSaveWritesThemKeepingDates()
        Ui.Run(Sub()
                   Dim strFolder As String = Ui.NewFolder()
                   Dim strA As String = Docs.Make(strFolder, "a.xlsx", "題A", "件A")
                   Dim strB As String = Docs.Make(strFolder, "b.xls", "題B", "件B")
                   File.WriteAllText(Path.Combine(strFolder, "c.xlsx"), "x")
                   ' The old write time is put on a.xlsx. After the save, with ChkDateUpdate
                   ' checked as asserted below, the test expects that time to be unchanged.
                   Dim dtOld As New Date(2005, 6, 7, 8, 9, 10)
                   File.SetLastWriteTime(strA, dtOld)
                   MainWith(strFolder)
                   Dim frmList = OpenList()
                   Assert.True(frmList.ChkDateUpdate.Checked)

                   ' Editing one cell marks only its own row.
                   frmList.objGrid.Item(COL_タイトル, 0).Value = "手入力"
                   Assert.Equal({"変更", ""}, {Cell(frmList, COL_変更, 0), Cell(frmList, COL_変更, 1)})
                   ' Set-all with an empty TxtSet changes nothing: b.xls keeps "件B" and its row
                   ' stays unmarked.
                   frmList.CmbTitle.SelectedItem = "件名"
                   frmList.CmdSetAll.PerformClick()
                   Assert.Equal({"件B", ""}, {Cell(frmList, COL_件名, 1), Cell(frmList, COL_変更, 1)})
                   ' With a value, every readable row takes it and is marked. The unreadable
                   ' c.xlsx row keeps "不可" and no subject.
                   frmList.TxtSet.Text = "一括"
                   frmList.CmdSetAll.PerformClick()
                   Assert.Equal({"変更", "変更", "不可"}, Enumerable.Range(0, 3).Select(Function(i) Cell(frmList, COL_変更, i)))
                   Assert.Equal("", Cell(frmList, COL_件名, 2))

                   ' Save writes the marked rows, then clears their marks. Only "不可" stays.
                   frmList.CmdSave.PerformClick()
                   Assert.Equal({"手入力", "一括", ""}, Docs.Read(strA))
                   Assert.Equal({"題B", "一括", ""}, Docs.Read(strB))
                   Assert.Equal(dtOld, File.GetLastWriteTime(strA))
                   Assert.Equal({"", "", "不可"}, Enumerable.Range(0, 3).Select(Function(i) Cell(frmList, COL_変更, i)))

                   ' CmdSetClear asks first. Answered Yes, it empties the subject and marks the
                   ' row again.
                   Ui.Answer(DialogResult.Yes, Sub() frmList.CmdSetClear.PerformClick())
                   Assert.Equal("", Cell(frmList, COL_件名, 1))
                   Assert.Equal("変更", Cell(frmList, COL_変更, 1))
                   frmList.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub ReadOnlyRowsWrittenOnlyWhenForcedAndFailuresReachMainLog()
        Ui.Run(Sub()
                   Dim strFolder As String = Ui.NewFolder()
                   Dim strFile As String = Docs.Make(strFolder, "a.xlsx", "題")
                   Dim strGone As String = Docs.Make(strFolder, "b.xlsx", "題")
                   ' a.xlsx is read-only, and b.xlsx is deleted after the edit, so the first save
                   ' writes neither.
                   File.SetAttributes(strFile, FileAttributes.ReadOnly)
                   Dim frm = MainWith(strFolder)
                   Dim frmList = OpenList()
                   frmList.CmbTitle.SelectedItem = "タイトル"
                   frmList.TxtSet.Text = "新"
                   frmList.CmdSetAll.PerformClick()
                   File.Delete(strGone)

                   frmList.CmdSave.PerformClick()
                   ' Without ChkReadOnly the read-only file is skipped and keeps its mark.
                   Assert.Equal("題", Docs.Read(strFile)(0))
                   Assert.Equal("変更", Cell(frmList, COL_変更, 0))
                   ' The deleted file's failure reaches the main window's log as "Error:" plus its
                   ' path. One more entry follows, and the log is shown.
                   Assert.Equal({"Error:" & strGone}, frm.LstLog.Items.Cast(Of String).Take(1))
                   Assert.Equal(2, frm.LstLog.Items.Count)
                   Assert.True(frm.LstLog.Visible)

                   ' With ChkReadOnly checked the file is written, and the read-only attribute is
                   ' on again afterwards.
                   frmList.ChkReadOnly.Checked = True
                   frmList.CmdSave.PerformClick()
                   Assert.Equal("新", Docs.Read(strFile)(0))
                   Assert.True(New FileInfo(strFile).IsReadOnly)
                   Assert.Equal("", Cell(frmList, COL_変更, 0))
                   frmList.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub StopEndsSaveBetweenFiles()
        Ui.Run(Sub()
                   Dim strFolder As String = Ui.NewFolder()
                   Dim strFiles As String() = {"a", "b", "c", "d", "e"}.Select(Function(n) Docs.Make(strFolder, n & ".xlsx", "題")).ToArray
                   MainWith(strFolder)
                   Dim frmList = OpenList()
                   frmList.CmbTitle.SelectedItem = "タイトル"
                   frmList.TxtSet.Text = "新"
                   frmList.CmdSetAll.PerformClick()
                   ' The timer can tick only while the save lets window messages through. It
                   ' presses Stop as soon as Stop is shown and enabled.
                   Using tmrStop As New Windows.Forms.Timer With {.Interval = 1}
                       AddHandler tmrStop.Tick, Sub()
                                                   If frmList.CmdStop.Visible AndAlso frmList.CmdStop.Enabled Then frmList.CmdStop.PerformClick()
                                               End Sub
                       tmrStop.Start()
                       frmList.CmdSave.PerformClick()
                   End Using
                   ' The first file is written and unmarked, while the fifth keeps its old title
                   ' and its mark. Files in between are not checked.
                   Assert.Equal({"新", "題"}, {Docs.Read(strFiles(0))(0), Docs.Read(strFiles(4))(0)})
                   Assert.Equal({"", "変更"}, {Cell(frmList, COL_変更, 0), Cell(frmList, COL_変更, 4)})
                   frmList.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub ConditionsPanelTicksAndSettingsComeBackPerProfile()
        Ui.Run(Sub()
                   Dim frm = MainWith(Ui.NewFolder())
                   Dim frmList = OpenList()
                   ' An empty list sets and saves nothing, and the window stays usable.
                   frmList.CmbTitle.SelectedItem = "タイトル"
                   ' The folder is empty, so set-all and save have nothing to do. Save must still
                   ' be enabled afterwards.
                   frmList.TxtSet.Text = "新"
                   frmList.CmdSetAll.PerformClick()
                   frmList.CmdSave.PerformClick()
                   Assert.True(frmList.CmdSave.Enabled)
                   ' Checking chkWhere shows the conditions panel. The two buttons tick and untick
                   ' all six match boxes.
                   frmList.chkWhere.Checked = True
                   Assert.True(frmList.panWhere.Visible)
                   frmList.cmdCheckAll.PerformClick()
                   Assert.True(frmList.chkMatchTitle.Checked And frmList.chkMatchSubject.Checked And frmList.chkMatchCategory.Checked And frmList.chkMatchComments.Checked And frmList.chkMatchAuthor.Checked And frmList.chkMatchCompany.Checked)
                   frmList.cmdUnCheckAll.PerformClick()
                   Assert.False(frmList.chkMatchTitle.Checked Or frmList.chkMatchSubject.Checked Or frmList.chkMatchCategory.Checked Or frmList.chkMatchComments.Checked Or frmList.chkMatchAuthor.Checked Or frmList.chkMatchCompany.Checked)
                   frmList.chkMatchAuthor.Checked = True
                   frmList.TxtCompany.Text = "株式会社"
                   ' CmdClose disposes the window. Its settings come back the next time profile
                   ' "一覧" is opened.
                   frmList.CmdClose.PerformClick()
                   Assert.True(frmList.IsDisposed)

                   ' Another profile starts with its own settings. Going back to "一覧" restores the
                   ' ticked and unticked boxes and TxtCompany.
                   frm.CmbProjectName.Text = "別"
                   Dim frmOther = OpenList()
                   Assert.False(frmOther.chkWhere.Checked Or frmOther.chkMatchAuthor.Checked)
                   frmOther.Close()
                   frm.CmbProjectName.Text = "一覧"
                   Dim frmNext = OpenList()
                   Assert.True(frmNext.chkWhere.Checked)
                   Assert.True(frmNext.chkMatchAuthor.Checked)
                   Assert.False(frmNext.chkMatchTitle.Checked)
                   Assert.Equal("株式会社", frmNext.TxtCompany.Text)
                   frmNext.Close()
               End Sub)
    End Sub
End Class
