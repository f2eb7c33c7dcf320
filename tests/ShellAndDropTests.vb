''' <summary>
''' Shell actions through the Shell.Application stand-in, the help file, and dropping folders.
''' </summary>
Public Class ShellAndDropTests
    <Fact>
    Public Sub ShellActionsReachShellStandIn()
        Ui.Run(Sub()
                   Dim strFolder As String = Ui.NewFolder()
                   Docs.Make(strFolder, "a.xlsx")
                   Dim strFile As String = Docs.Make(strFolder, "b.xlsx")
                   Dim frm = Ui.MainForm()
                   frm.CmbProjectName.Text = "shell"
                   frm.TxtExtend.Text = "xlsx"
                   frm.LstFolder.Items.Add(strFolder)
                   ' Console output is captured to read the Shell.Application lines. The Finally
                   ' puts the old writer back even when a click throws.
                   Dim objOut As New StringWriter
                   Dim objStdOut As TextWriter = Console.Out
                   Console.SetOut(objOut)
                   Try
                       frm.cmdOpenLogFolder.PerformClick()
                       Dim frmList As New frmFileList
                       frmList.Show()
                       Application.DoEvents()
                       ' Column 3 of row 1, the second row. The expected Properties line names
                       ' b.xlsx, the second file made.
                       frmList.objGrid.CurrentCell = frmList.objGrid.Item(3, 1)
                       frmList.objMenuProperty.PerformClick()
                       frmList.objMenuOpenFolder.PerformClick()
                       frmList.Close()
                   Finally
                       Console.SetOut(objStdOut)
                   End Try
                   Dim strLog As String = Path.Combine(basFile.pGetPath2Exe, "Log")
                   Assert.True(Directory.Exists(strLog))
                   ' Three shell calls in order: Explore on the log folder, Properties on the
                   ' chosen file, Explore on that file's folder.
                   Assert.Equal({"Shell.Application: Explore " & strLog, "Shell.Application: Properties " & strFile, "Shell.Application: Explore " & strFolder},
                                objOut.ToString.Split({Environment.NewLine}, StringSplitOptions.RemoveEmptyEntries))
               End Sub)
    End Sub

    <Fact>
    Public Sub HelpFileStandsBesideProgram()
        ' The help PDF must sit beside the program. Its first four bytes must be "%PDF", the PDF
        ' signature.
        Dim strHelp As String = Path.Combine(basFile.pGetExePath, "VELMELIO.pdf")
        Assert.Equal("%PDF", Text.Encoding.ASCII.GetString(File.ReadAllBytes(strHelp), 0, 4))
        ' The program's assembly must carry this file name, and its folder must be the one basFile
        ' reports.
        Assert.Equal("velmeLio.exe", Path.GetFileName(GetType(frmPropertyChange).Assembly.Location))
        Assert.Equal(Path.GetDirectoryName(GetType(frmPropertyChange).Assembly.Location), basFile.pGetExePath)
    End Sub

    <Fact>
    Public Sub DropAddsEachFolderOnceAndRefusesFilesAlone()
        Ui.Run(Sub()
                   Dim strFolder As String = Ui.NewFolder()
                   Dim strFile As String = Path.Combine(strFolder, "f.txt")
                   File.WriteAllText(strFile, "x")
                   Dim frm = Ui.MainForm()
                   ' Drop calls the private DragDrop handler directly with FileDrop data. It
                   ' answers OK to any message and returns the messages seen.
                   Dim Drop = Function(strPaths As String()) Ui.Answer(DialogResult.OK, Sub() Ui.CallPrivate(frm, "LstFolder_DragDrop", frm.LstFolder,
                                                                       New DragEventArgs(New DataObject(DataFormats.FileDrop, strPaths), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)))
                   ' A folder dropped with a file is added with no message. Dropping it again adds
                   ' no second row.
                   Assert.Empty(Drop({strFolder, strFile}))
                   Assert.Empty(Drop({strFolder}))
                   Assert.Equal({strFolder}, frm.LstFolder.Items.Cast(Of String))
                   ' A file dropped alone is refused with this message, and no row is added.
                   Assert.Equal({"ファイルは追加できません."}, Drop({strFile}))
                   Assert.Equal(1, frm.LstFolder.Items.Count)
               End Sub)
    End Sub
End Class
