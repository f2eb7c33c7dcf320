''' <summary>
''' The main window's jobs other than the run: profiles, folders, extensions, defaults and keys.
''' </summary>
Public Class MainWindowTests
    ''' <summary>
    ''' Builds a path inside one profile's folder under the settings root. With an empty strFile, as
    ''' the delete test passes, Path.Combine drops the empty part and yields the profile folder
    ''' itself, so Directory.Exists can check it.
    ''' </summary>
    Private Shared Function ProfileFile(strName As String, strFile As String) As String
        Return Path.Combine(basFile.pGetPath2GalratecAppSettingExeRoute, strName, strFile)
    End Function

    <Fact>
    Public Sub SaveWritesProfileFilesAndNameList()
        ' Saving writes each setting as a "Key:value" line in the profile's ControlSetting.ini and
        ' one listed folder per line in Folder.lst. It also writes the profile name into
        ' Replace.lst at the root, and adds the name to the combo.
        Ui.Run(Sub()
                   Dim frm = Ui.MainForm()
                   Dim strFolder As String = Ui.NewFolder()
                   frm.LstFolder.Items.Add(strFolder)
                   frm.TxtExtend.Text = "xls,xlsx"
                   frm.ChkFolderSub.Checked = True
                   frm.ChkFileProperty.Checked = True
                   ' The title holds a colon of its own, so the check shows the value is written
                   ' unchanged after the key's colon.
                   frm.TxtTitle.Text = "題名:副題"
                   frm.CmbProjectName.Text = "経理"
                   frm.CmdSave.PerformClick()

                   Dim strIni As String() = File.ReadAllLines(ProfileFile("経理", "ControlSetting.ini"))
                   Assert.Contains("Extend:xls,xlsx", strIni)
                   Assert.Contains("FolderSub:True", strIni)
                   Assert.Contains("FilePropertyTitle:題名:副題", strIni)
                   Assert.Equal({strFolder}, File.ReadAllLines(ProfileFile("経理", "Folder.lst")))
                   ' Ui.Run gives each test a new settings root, so Replace.lst holds this one
                   ' name and nothing left from other tests.
                   Assert.Equal({"経理"}, File.ReadAllLines(Path.Combine(basFile.pGetPath2GalratecAppSettingExeRoute, "Replace.lst")))
                   Assert.Contains("経理", frm.CmbProjectName.Items.Cast(Of String))
               End Sub)
    End Sub

    <Fact>
    Public Sub SaveRefusesBlankNewAndInvalidNames()
        Ui.Run(Sub()
                   Dim frm = Ui.MainForm()
                   ' Tried in turn: a blank name, the "<新規設定>" item, and three names holding ':',
                   ' '/' or '*'.
                   For Each strName As String In {"", "<新規設定>", "a:b", "a/b", "a*b"}
                       ' Focus is put elsewhere before each save, so a move back to the name box
                       ' can be seen.
                       frm.ActiveControl = frm.TxtExtend
                       frm.CmbProjectName.Text = strName
                       frm.CmdSave.PerformClick()
                       ' Only "a:b", "a/b" and "a*b" pass this test ("" has length 0 and "<新規設定>"
                       ' starts with '<'). For these invalid names the save must put focus back on
                       ' the name box.
                       If strName.Length > 1 AndAlso strName(0) = "a"c Then Assert.Same(frm.CmbProjectName, frm.ActiveControl)
                   Next
                   ' No refused save may create the name list in the new settings root.
                   Assert.False(File.Exists(Path.Combine(basFile.pGetPath2GalratecAppSettingExeRoute, "Replace.lst")))
                   ' The combo still holds only the two items a new window starts with.
                   Assert.Equal(2, frm.CmbProjectName.Items.Count)
               End Sub)
    End Sub

    <Fact>
    Public Sub SwitchingProfilesSavesShownAndLoadsChosen()
        Ui.Run(Sub()
                   Dim frm = Ui.MainForm()
                   frm.CmbProjectName.Text = "A"
                   frm.TxtExtend.Text = "doc"
                   frm.ChkReadOnly.Checked = True
                   frm.chkLogPutProperty.Checked = True
                   frm.ChkFileDate.Checked = True
                   frm.ChkFileProperty.Checked = True
                   frm.ChkSpaceSet.Checked = True
                   frm.TxtCategory.Text = "分類"
                   frm.TxtCompany.Text = "会社"
                   ' A comma-grouped count is stored and restored as text, unchanged.
                   frm.txtFileCount.Text = "1,234"
                   frm.rdoDateInput.Checked = True
                   ' A date typed as yyyymmdd comes back formatted, so "20200102" reads
                   ' "2020/01/02" at the check below.
                   frm.TxtYMDCreate.Text = "20200102"
                   frm.LstFolder.Items.Add("/tmp/a")
                   frm.CmdSave.PerformClick()
                   frm.CmbProjectName.Text = "B"
                   frm.TxtExtend.Text = "ppt"
                   frm.CmdSave.PerformClick()
                   ' Changed after B's save and left unsaved; the check on B's file below shows
                   ' that switching profiles saves the shown values first.
                   frm.TxtExtend.Text = "ppt,pptx"
                   ' Appends "/tmp/a" a second time, so A's Folder.lst lists it twice. Loading A
                   ' must still show it once.
                   File.AppendAllText(ProfileFile("A", "Folder.lst"), "/tmp/a" & vbNewLine)

                   ' Setting SelectedItem is what triggers the save of B and the load of A.
                   frm.CmbProjectName.SelectedItem = "A"
                   Assert.Equal("doc", frm.TxtExtend.Text)
                   Assert.True(frm.ChkReadOnly.Checked And frm.chkLogPutProperty.Checked And frm.ChkFileDate.Checked And frm.ChkFileProperty.Checked And frm.ChkSpaceSet.Checked)
                   Assert.Equal({"分類", "会社", "1,234"}, {frm.TxtCategory.Text, frm.TxtCompany.Text, frm.txtFileCount.Text})
                   Assert.True(frm.rdoDateInput.Checked)
                   Assert.Equal("2020/01/02", frm.TxtYMDCreate.Text)
                   Assert.Equal({"/tmp/a"}, frm.LstFolder.Items.Cast(Of String))
                   Assert.Contains("Extend:ppt,pptx", File.ReadAllLines(ProfileFile("B", "ControlSetting.ini")))

                   ' Choosing "<新規設定>" empties the form: no extensions, no folders, and the date
                   ' mode back on rdoDateNow.
                   frm.CmbProjectName.SelectedItem = "<新規設定>"
                   Assert.Equal("", frm.TxtExtend.Text)
                   Assert.Equal(0, frm.LstFolder.Items.Count)
                   Assert.True(frm.rdoDateNow.Checked)
               End Sub)
    End Sub

    <Fact>
    Public Sub DeleteAfterYesRemovesFolderAndName()
        Ui.Run(Sub()
                   Dim frm = Ui.MainForm()
                   frm.CmbProjectName.Text = "消す"
                   frm.CmdSave.PerformClick()
                   ' With No, the delete must leave the profile folder in place.
                   Ui.Answer(DialogResult.No, Sub() frm.CmdDelete.PerformClick())
                   Assert.True(Directory.Exists(ProfileFile("消す", "")))
                   ' Ui.Answer returns the text of each modal window it closed. Yes here must come
                   ' after exactly one question with this message.
                   Dim lstTexts = Ui.Answer(DialogResult.Yes, Sub() frm.CmdDelete.PerformClick())
                   Assert.Equal({"設定を削除します."}, lstTexts)
                   Assert.False(Directory.Exists(ProfileFile("消す", "")))
                   Assert.DoesNotContain("消す", frm.CmbProjectName.Items.Cast(Of String))
               End Sub)
    End Sub

    <Fact>
    Public Sub CloseKeepsProfileNamesAndPlaceForNextStart()
        Ui.Run(Sub()
                   Dim frm = Ui.MainForm()
                   frm.CmbProjectName.Text = "残す"
                   frm.TxtExtend.Text = "xlsx"
                   ' The window's place is set before closing; a new window must come back with
                   ' the same bounds.
                   frm.Bounds = New Drawing.Rectangle(40, 30, 700, 520)
                   ' Closing must save the shown profile without a press of the save button.
                   frm.CmdClose.PerformClick()
                   Assert.True(frm.IsDisposed)
                   Assert.Contains("Extend:xlsx", File.ReadAllLines(ProfileFile("残す", "ControlSetting.ini")))

                   ' The default instance of a disposed form is created anew, so this is a new
                   ' window reading what the close stored.
                   Dim frmNext = Ui.MainForm()
                   Assert.Contains("残す", frmNext.CmbProjectName.Items.Cast(Of String))
                   Assert.Equal(New Drawing.Rectangle(40, 30, 700, 520), frmNext.Bounds)
               End Sub)
    End Sub

    <Fact>
    Public Sub FolderDialogCancelAddsNothingAndMenusDeleteRows()
        Ui.Run(Sub()
                   Dim frm = Ui.MainForm()
                   Dim strFolder As String = "/tmp/a"
                   ' Cancelling the folder dialog must show exactly one modal window and add no
                   ' row.
                   Assert.Equal(1, Ui.Answer(DialogResult.Cancel, Sub() frm.CmdAddFolder.PerformClick()).Count)
                   Assert.Equal(0, frm.LstFolder.Items.Count)
                   frm.LstFolder.Items.Add(strFolder)
                   frm.LstFolder.Items.Add("/tmp/b")
                   frm.LstFolder.Items.Add("/tmp/c")
                   frm.LstFolder.SelectedIndex = 1
                   ' Removes only the selected row: index 1 ("/tmp/b") out of a, b, c leaves a and
                   ' c.
                   frm.objMenuDelete1.PerformClick()
                   Assert.Equal({strFolder, "/tmp/c"}, frm.LstFolder.Items.Cast(Of String))
                   frm.LstFolder.SelectedIndex = 0
                   ' The all-rows menu asks first. No keeps both rows, and Yes below removes them
                   ' all.
                   Ui.Answer(DialogResult.No, Sub() frm.objMenuAll.PerformClick())
                   Assert.Equal(2, frm.LstFolder.Items.Count)
                   Ui.Answer(DialogResult.Yes, Sub() frm.objMenuAll.PerformClick())
                   Assert.Equal(0, frm.LstFolder.Items.Count)
               End Sub)
    End Sub

    <Fact>
    Public Sub ExtensionButtonsAddPairsLowercasedWithoutRepeats()
        Ui.Run(Sub()
                   Dim frm = Ui.MainForm()
                   ' On an empty box, the Excel button gives its pair "xls,xlsx".
                   frm.CmdAddExcel.PerformClick()
                   Assert.Equal("xls,xlsx", frm.TxtExtend.Text)
                   ' "DOC,,xls" after the Word button becomes "doc,xls,docx": "DOC" is lowercased,
                   ' the empty entry is dropped, "doc" is not repeated, and only "docx" is
                   ' appended.
                   frm.TxtExtend.Text = "DOC,,xls"
                   frm.CmdAddWord.PerformClick()
                   Assert.Equal("doc,xls,docx", frm.TxtExtend.Text)
                   frm.CmdAddPpt.PerformClick()
                   ' A second press adds nothing, since both of its extensions are already
                   ' present.
                   frm.CmdAddPpt.PerformClick()
                   Assert.Equal("doc,xls,docx,ppt,pptx", frm.TxtExtend.Text)
                   frm.CmdClearExtend.PerformClick()
                   Assert.Equal("", frm.TxtExtend.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub DefaultsResetFormAndDateCopyNeedsValidDate()
        Ui.Run(Sub()
                   Dim frm = Ui.MainForm()
                   frm.ChkFileDate.Checked = True
                   frm.TxtYMDCreate.Text = "20211231"
                   ' The date copy puts the creation date, formatted, into the update date.
                   frm.CmdSetDate.PerformClick()
                   Assert.Equal("2021/12/31", frm.TxtYMDUpDate.Text)
                   ' Month 13 and then an empty box are both refused, leaving the update date at
                   ' "2021/12/31".
                   frm.TxtYMDCreate.Text = "20211301"
                   frm.CmdSetDate.PerformClick()
                   frm.TxtYMDCreate.Text = ""
                   frm.CmdSetDate.PerformClick()
                   Assert.Equal("2021/12/31", frm.TxtYMDUpDate.Text)

                   frm.TxtTitle.Text = "t"
                   frm.ChkReadOnly.Checked = True
                   frm.LstFolder.Items.Add("/tmp")
                   ' Defaults clear text boxes, checks and the folder list alike.
                   frm.CmdDefault.PerformClick()
                   Assert.Equal("", frm.TxtTitle.Text)
                   Assert.False(frm.ChkReadOnly.Checked)
                   Assert.Equal(0, frm.LstFolder.Items.Count)
               End Sub)
    End Sub

    <Fact>
    Public Sub EnterMovesFocusForwardAndShiftEnterBack()
        Ui.Run(Sub()
                   Dim frm = Ui.MainForm()
                   frm.ChkFileProperty.Checked = True
                   frm.ActiveControl = frm.TxtSubject
                   ' OnKeyDown is not public, so it is reached by reflection. Enter from
                   ' TxtSubject lands on TxtCategory.
                   Ui.CallPrivate(frm, "OnKeyDown", New KeyEventArgs(Keys.Enter))
                   Assert.Same(frm.TxtCategory, frm.ActiveControl)
                   ' Two Shift+Enter presses step back twice, TxtCategory to TxtSubject to
                   ' TxtTitle, which shows the order Title, Subject, Category.
                   Ui.CallPrivate(frm, "OnKeyDown", New KeyEventArgs(Keys.Enter Or Keys.Shift))
                   Ui.CallPrivate(frm, "OnKeyDown", New KeyEventArgs(Keys.Enter Or Keys.Shift))
                   Assert.Same(frm.TxtTitle, frm.ActiveControl)
               End Sub)
    End Sub
End Class
