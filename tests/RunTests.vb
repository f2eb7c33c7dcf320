Imports System.Text

''' <summary>
''' The main window's run (開始) over documents in a temporary folder.
''' </summary>
Public Class RunTests
    ''' <summary>
    ''' A fixed past write time, far from today, so a date the run kept can be told from one it
    ''' rewrote.
    ''' </summary>
    Private Shared ReadOnly mOLD As New Date(2001, 2, 3, 4, 5, 6)

    ''' <summary>
    ''' A main window with one profile over strFolder, extensions xls,xlsx,docx, setting the title.
    ''' </summary>
    Private Shared Function RunForm(strFolder As String) As frmPropertyChange
        Dim frm = Ui.MainForm()
        ' Logs go under the program's folder, which does not change between tests. A unique
        ' profile name makes LogLines find exactly one log file.
        frm.CmbProjectName.Text = "run" & Guid.NewGuid().ToString("N")
        frm.LstFolder.Items.Add(strFolder)
        frm.TxtExtend.Text = "xls,xlsx,docx"
        frm.ChkFileProperty.Checked = True
        frm.TxtTitle.Text = "新題"
        Return frm
    End Function

    Private Shared Function Start(frm As frmPropertyChange) As List(Of String)
        ' Answers Yes to the start question, or to a refusal message. The list shows which message
        ' came.
        Return Ui.Answer(DialogResult.Yes, Sub() frm.CmdStart.PerformClick())
    End Function

    Private Shared Function LogLines(frm As frmPropertyChange) As String()
        ' Single fails unless exactly one log file matches this profile name.
        Dim strFile As String = Directory.GetFiles(Path.Combine(basFile.pGetPath2Exe, "Log"), frm.CmbProjectName.Text & "_*.txt").Single
        Return File.ReadAllLines(strFile, Encoding.GetEncoding("Shift-JIS"))
    End Function

    <Fact>
    Public Sub RunSetsPropertiesOfBothKindsKeepsDatesAndLogs()
        Ui.Run(Sub()
                   Dim strFolder As String = Ui.NewFolder()
                   ' Three documents of both kinds, xlsx/docx and xls, one of them in a subfolder
                   ' that is only reached with ChkFolderSub.
                   Dim strFiles As String() = {Docs.Make(strFolder, "a.xlsx", "旧", "件"), Docs.Make(strFolder, "b.xls", "旧", "件"), Docs.Make(strFolder, "sub/c.docx", "旧", "件")}
                   ' bad.xlsx matches an extension but is not a document, so it is counted and
                   ' logs the one error. d.txt matches no extension and is never counted.
                   File.WriteAllText(Path.Combine(strFolder, "bad.xlsx"), "not a document")
                   File.WriteAllText(Path.Combine(strFolder, "d.txt"), "x")
                   For Each strFile As String In strFiles
                       ' With ChkFileDate off, the run must leave these write times as they were.
                       File.SetLastWriteTime(strFile, mOLD)
                   Next
                   Dim frm = RunForm(strFolder)
                   frm.ChkFolderSub.Checked = True
                   frm.TxtCompany.Text = "会社"

                   Assert.Equal({"処理を開始します."}, Start(frm))

                   For Each strFile As String In strFiles
                       ' The second value made with the document stays, because its box is blank
                       ' and ChkSpaceSet is off.
                       Assert.Equal({"新題", "件", "会社"}, Docs.Read(strFile))
                       Assert.Equal(mOLD, File.GetLastWriteTime(strFile))
                   Next
                   Assert.True(frm.LstLog.Visible)
                   ' "4" is the three documents plus bad.xlsx.
                   Assert.Equal("4", frm.txtFileCount.Text)
                   Assert.NotEqual("", frm.txtTrnTo.Text & frm.txtTrnMinute.Text)
                   Dim strLog As String() = LogLines(frm)
                   Assert.Contains("File:" & Path.Combine(strFolder, "bad.xlsx"), strLog)
                   Assert.Equal(1, strLog.Count(Function(l) l.StartsWith("   Error:")))
                   Assert.Equal(3, strLog.Count(Function(l) l = "   OK   :File  Property"))
                   Assert.Contains(" タイトル : 新題", strLog)
               End Sub)
    End Sub

    <Fact>
    Public Sub StartRefusesWithItsMessage()
        Ui.Run(Sub()
                   Dim frm = RunForm(Ui.NewFolder())
                   frm.ChkFileProperty.Checked = False
                   ' The refusals come in this order: nothing chosen to change, then an invalid
                   ' creation date ("20200230", February 30), then an empty update date, then no
                   ' extensions.
                   Assert.Equal({"変更条件が未設定です."}, Start(frm))
                   frm.ChkFileDate.Checked = True
                   frm.rdoDateInput.Checked = True
                   frm.TxtYMDCreate.Text = "20200230"
                   frm.TxtYMDUpDate.Text = "20200301"
                   Assert.Equal({"作成日が日付形式として無効です."}, Start(frm))
                   frm.TxtYMDCreate.Text = "20200228"
                   frm.TxtYMDUpDate.Text = ""
                   Assert.Equal({"更新日が日付形式として無効です."}, Start(frm))
                   frm.TxtYMDUpDate.Text = "20200301"
                   frm.TxtExtend.Text = ""
                   Assert.Equal({"拡張子が未設定です."}, Start(frm))
                   ' No refused start fills the start-time box.
                   Assert.Equal("", frm.txtTrnFrom.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub BlankValuesClearOnlyWithSpaceSet()
        Ui.Run(Sub()
                   Dim strFolder As String = Ui.NewFolder()
                   Dim strFile As String = Docs.Make(strFolder, "a.xls", "旧", "件")
                   Dim frm = RunForm(strFolder)
                   ' Without ChkSpaceSet, blank boxes leave "件" in place. The third value was
                   ' never given, so it reads "".
                   Start(frm)
                   Assert.Equal({"新題", "件", ""}, Docs.Read(strFile))
                   frm.ChkSpaceSet.Checked = True
                   ' With ChkSpaceSet, the blank subject box now clears "件".
                   Start(frm)
                   Assert.Equal({"新題", "", ""}, Docs.Read(strFile))
               End Sub)
    End Sub

    <Fact>
    Public Sub ReadOnlyFileSkippedUnlessForcedThenReadOnlyAgain()
        Ui.Run(Sub()
                   Dim strFolder As String = Ui.NewFolder()
                   Dim strFile As String = Docs.Make(strFolder, "a.xlsx", "旧")
                   File.SetAttributes(strFile, FileAttributes.ReadOnly)
                   Dim frm = RunForm(strFolder)
                   frm.ChkFileDate.Checked = True
                   File.SetLastWriteTime(strFile, mOLD)
                   ' A read-only file is skipped whole: title, write time and all, even with
                   ' ChkFileDate on. The log says "→処理しない".
                   Start(frm)
                   Assert.Equal("旧", Docs.Read(strFile)(0))
                   Assert.Equal(mOLD, File.GetLastWriteTime(strFile))
                   Assert.Contains("→処理しない", LogLines(frm))

                   ' With ChkReadOnly, the file is changed and then made read-only again.
                   frm.ChkReadOnly.Checked = True
                   Start(frm)
                   Assert.Equal("新題", Docs.Read(strFile)(0))
                   Assert.True(New FileInfo(strFile).IsReadOnly)
               End Sub)
    End Sub

    <Fact>
    Public Sub DateModesSetTodayOrEnteredDates()
        Ui.Run(Sub()
                   Dim strFolder As String = Ui.NewFolder()
                   Dim strFile As String = Docs.Make(strFolder, "a.docx")
                   Dim frm = RunForm(strFolder)
                   frm.ChkFileProperty.Checked = False
                   frm.ChkFileDate.Checked = True
                   Start(frm)
                   ' The date-now mode writes today's date with no time part, so the write time
                   ' equals Date.Today.
                   Assert.Equal(Date.Today, File.GetLastWriteTime(strFile))

                   frm.rdoDateInput.Checked = True
                   frm.chkLogPutProperty.Checked = True
                   frm.TxtYMDCreate.Text = "20100101"
                   frm.TxtYMDUpDate.Text = "20110615"
                   Start(frm)
                   ' The entered update date "20110615" becomes 2011-06-15 at midnight.
                   Assert.Equal(New Date(2011, 6, 15), File.GetLastWriteTime(strFile))
                   ' The logged value is today at 00:00:00, the write time the first run left, not
                   ' the new date.
                   Assert.Contains("   変更日   : " & Date.Today.ToString("yyyy/MM/dd HH:mm:ss"), LogLines(frm))
               End Sub)
    End Sub

    <Fact>
    Public Sub StopEndsRunBetweenFiles()
        Ui.Run(Sub()
                   Dim strFolder As String = Ui.NewFolder()
                   Dim strFiles As String() = {"a", "b", "c"}.Select(Function(n) Docs.Make(strFolder, n & ".xlsx", "旧")).ToArray
                   Dim frm = RunForm(strFolder)
                   ' A 1 ms timer presses Stop once the Stop button shows, so the run is ended
                   ' partway.
                   Using tmrStop As New Windows.Forms.Timer With {.Interval = 1}
                       AddHandler tmrStop.Tick, Sub() If frm.CmdStop.Visible Then frm.CmdStop.PerformClick()
                       tmrStop.Start()
                       Start(frm)
                   End Using
                   ' At least one of the three files must keep its old title, since the run ended
                   ' before reaching it.
                   Assert.Contains("旧", strFiles.Select(Function(f) Docs.Read(f)(0)))
                   Assert.Equal("中止", frm.txtTrnMinute.Text)
                   Assert.Contains("-----処理中止-----", LogLines(frm))
               End Sub)
    End Sub
End Class
