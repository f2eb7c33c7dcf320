''' <summary>
''' Starts the program through its assembly entry point on the UI thread, and checks that its first
''' window appears visible with the title "velmeLio ver:" plus the assembly version. An
''' Application.Idle handler, added before the call and removed in Finally, reads the first open
''' form's title and visibility and then closes it, which lets the entry point return.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub ProgramStartShowsMainWindowWithVersion()
        Ui.Run(Sub()
                   Dim strTitle As String = Nothing
                   Dim bolVisible As Boolean = False
                   Dim objIdle As EventHandler = Sub()
                                                     If Application.OpenForms.Count = 0 Then Exit Sub
                                                     Dim frm As Form = Application.OpenForms(0)
                                                     strTitle = frm.Text
                                                     bolVisible = frm.Visible
                                                     frm.Close()
                                                 End Sub
                   AddHandler Application.Idle, objIdle
                   Try
                       GetType(frmPropertyChange).Assembly.EntryPoint.Invoke(Nothing, {New String() {}})
                   Finally
                       RemoveHandler Application.Idle, objIdle
                   End Try
                   Assert.True(bolVisible)
                   Assert.Equal("velmeLio ver:" & GetType(frmPropertyChange).Assembly.GetName().Version.ToString, strTitle)
               End Sub)
    End Sub
End Class
