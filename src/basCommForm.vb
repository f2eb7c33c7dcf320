''' <summary>
''' フォーム共通処理: 位置・サイズの保存, ボタンの有効/無効, メッセージ表示, 再描画, カーソル.
''' </summary>
Module basCommForm
    ''' <summary>
    ''' 幅(w)と高さ(h)
    ''' </summary>
    Public Structure pinfWH
        Dim w As Integer
        Dim h As Integer
    End Structure

    ''' <summary>
    ''' The form's client area, status strip included.
    ''' </summary>
    Public Function pGetFormClientSize(objForm As Form) As pinfWH
        pGetFormClientSize.w = objForm.ClientSize.Width
        pGetFormClientSize.h = objForm.ClientSize.Height
    End Function

    ''' <summary>
    ''' Reads (eGet) or writes (eSave) the form's place and size in "&lt;form name&gt;_FormSetting.ini"
    ''' in the settings root. bolCreate makes the settings root first when it is missing. A get
    ''' with no file leaves the form where the designer puts it.
    ''' </summary>
    Public Function pGetSaveFormSetting(bolGet As eGetSave, objForm As Form, Optional bolCreate As Boolean = False) As eRetCode
        pGetSaveFormSetting = eRetCode.failed
        Dim strPath As String = basFile.pGetPath2GalratecAppSettingExeRoute
        Dim strFileName As String = basFile.pAdd_PathFile(strPath, objForm.Name & "_FormSetting.ini")
        Dim rctForm As Rectangle
        Try
            If bolCreate Then basFile.pCreatePath(strPath)
            If bolGet = eGetSave.eGet Then
                If IO.File.Exists(strFileName) = False Then Exit Function
                rctForm = objForm.Bounds
                For Each strLine As String In IO.File.ReadAllLines(strFileName)
                    Dim intKugi As Integer = InStr(strLine, ":")
                    If intKugi = 0 Then Continue For
                    Dim intData As Integer = CInt(pIn2Number(Mid(strLine, intKugi + 1)))
                    Select Case Mid(strLine, 1, intKugi)
                        Case "Left:" : rctForm.X = intData
                        Case "Top:" : rctForm.Y = intData
                        Case "Width:" : rctForm.Width = intData
                        Case "Height:" : rctForm.Height = intData
                    End Select
                Next
                objForm.StartPosition = FormStartPosition.Manual
                objForm.Bounds = rctForm
            Else
                '--最小化・最大化中は元のサイズを保存する
                rctForm = If(objForm.WindowState = FormWindowState.Normal, objForm.Bounds, objForm.RestoreBounds)
                IO.File.WriteAllLines(strFileName, {"Left:" & rctForm.X, "Top:" & rctForm.Y, "Width:" & rctForm.Width, "Height:" & rctForm.Height})
            End If
            pGetSaveFormSetting = eRetCode.ok
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Enables or disables the form's buttons. bolWaitCursor shows the wait cursor while they are
    ''' off; bolInContainers takes the buttons inside panels and group boxes too.
    ''' </summary>
    Public Sub pEnabledCommandButton(objForm As Control, bolEnabled As Boolean, Optional bolWaitCursor As Boolean = False, Optional bolInContainers As Boolean = False)
        For Each objControl As Control In objForm.Controls
            If TypeOf objControl Is Button Then
                objControl.Enabled = bolEnabled
            ElseIf bolInContainers AndAlso objControl.HasChildren Then
                pEnabledCommandButton(objControl, bolEnabled, False, True)
            End If
        Next
        If bolWaitCursor Then pMouseCursorWait(Not bolEnabled)
    End Sub

    ''' <summary>
    ''' Shows (bolShow True) the message label in front with strMsg, or hides it, then waits
    ''' intWait milliseconds handling window messages so the label is painted before the work goes on.
    ''' </summary>
    Public Sub pShowMessageLabel(objForm As Form, objLabel As Label, bolShow As Boolean, strMsg As String, intWait As Integer)
        objLabel.Text = strMsg
        objLabel.Visible = bolShow
        If bolShow Then objLabel.BringToFront()
        objForm.Update()
        pSleepDoEvents(intWait)
    End Sub

    ''' <summary>
    ''' Stops laying out the control until pControlRedrawOn.
    ''' </summary>
    Public Sub pControlRedrawOff(objControl As Control)
        objControl.SuspendLayout()
    End Sub

    Public Sub pControlRedrawOn(objControl As Control)
        objControl.ResumeLayout(True)
        objControl.Invalidate(True)
    End Sub

    ''' <summary>
    ''' The wait cursor (True) or the default one (False).
    ''' </summary>
    Public Sub pMouseCursorWait(bolWait As Boolean)
        Cursor.Current = If(bolWait, Cursors.WaitCursor, Cursors.Default)
    End Sub
End Module
