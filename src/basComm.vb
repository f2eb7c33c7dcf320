''' <summary>
''' 共通処理: 戻り値, 型変換, リスト・コンボへの追加, フォルダ選択.
''' </summary>
Module basComm
    ''' <summary>
    ''' 処理結果: 正常(0) 失敗(1)
    ''' </summary>
    Public Enum eRetCode
        ok = 0
        failed = 1
    End Enum

    ''' <summary>
    ''' 設定の取得(eGet)又は保存(eSave)
    ''' </summary>
    Public Enum eGetSave
        eGet = 0
        eSave = 1
    End Enum

    ''' <summary>
    ''' 呼び出し側が結果を一時的に受ける共通の戻り値.
    ''' </summary>
    Public pRetVal As eRetCode = eRetCode.ok

    ''' <summary>
    ''' Turns any value (Nothing, DBNull, a cell value, a list item) into a String. bolTrim removes
    ''' the spaces at both ends. Nothing and DBNull give strNull, and with bolBlankAsNull a blank
    ''' result gives strNull too.
    ''' </summary>
    Public Function pIn2String(objIn As Object, Optional bolTrim As Boolean = False, Optional strNull As String = "", Optional bolBlankAsNull As Boolean = False) As String
        If objIn Is Nothing OrElse IsDBNull(objIn) Then Return strNull
        pIn2String = objIn.ToString
        If bolTrim Then pIn2String = Trim(pIn2String)
        If bolBlankAsNull AndAlso pIn2String.Length = 0 Then pIn2String = strNull
    End Function

    ''' <summary>
    ''' Reads a number written in the current culture, thousands separators allowed ("1,234" gives
    ''' 1234). A blank or non-numeric text gives 0.
    ''' </summary>
    Public Function pIn2Number(strIn As String) As Double
        pIn2Number = 0
        Double.TryParse(pIn2String(strIn, True), Globalization.NumberStyles.Any, Globalization.CultureInfo.CurrentCulture, pIn2Number)
    End Function

    ''' <summary>
    ''' True when the text is a date. With bolYMD the text must be year/month/day as a
    ''' MaskedTextBox "0000/00/00" gives it, so a blank mask ("    /  /") or a part-filled one is
    ''' not a date.
    ''' </summary>
    Public Function pIsDate(strDate As String, Optional bolYMD As Boolean = False) As Boolean
        Dim dtDate As Date
        Dim strChk As String = pIn2String(strDate, True)
        If bolYMD = False Then Return IsDate(strChk)
        Return Date.TryParseExact(strChk, "yyyy/MM/dd", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, dtDate)
    End Function

    ''' <summary>
    ''' The program's own version, for example 1.0.0.0.
    ''' </summary>
    Public Function pGetAppVersion() As String
        Return Reflection.Assembly.GetExecutingAssembly().GetName().Version.ToString
    End Function

    ''' <summary>
    ''' ok when the file exists.
    ''' </summary>
    Public Function pChk_File(strFile As String) As eRetCode
        If IO.File.Exists(pIn2String(strFile)) Then Return eRetCode.ok
        Return eRetCode.failed
    End Function

    ''' <summary>
    ''' Adds objItem to the list box. bolNoDup: an item already in the list is not added again
    ''' (bolIgnoreCase compares without case). bolSelect selects the added item, bolShowLast scrolls
    ''' so that it shows, bolTrim trims the text first, bolSkipBlank adds no blank item, and
    ''' bolDoEvents lets the window repaint after the add. Returns failed when nothing was added.
    ''' </summary>
    Public Function pAddListBoxItem(objItem As Object, objList As ListBox, Optional bolNoDup As Boolean = False, Optional bolSelect As Boolean = False, Optional bolShowLast As Boolean = False,
                                    Optional bolIgnoreCase As Boolean = False, Optional bolTrim As Boolean = False, Optional bolSkipBlank As Boolean = False, Optional bolDoEvents As Boolean = False) As eRetCode
        pAddListBoxItem = eRetCode.failed
        Dim strItem As String = pIn2String(objItem, bolTrim)
        If bolSkipBlank AndAlso strItem.Length = 0 Then Exit Function
        If bolNoDup Then
            For Each objChk As Object In objList.Items
                If String.Compare(pIn2String(objChk), strItem, bolIgnoreCase) = 0 Then Exit Function
            Next
        End If
        Dim intIdx As Integer = objList.Items.Add(strItem)
        If bolSelect Then objList.SelectedIndex = intIdx
        If bolShowLast Then objList.TopIndex = intIdx
        If bolDoEvents Then Application.DoEvents()
        pAddListBoxItem = eRetCode.ok
    End Function

    ''' <summary>
    ''' Adds strItem to the combo's list; with bolNoDup a text already in the list is not added
    ''' again. Returns failed when nothing was added.
    ''' </summary>
    Public Function pAddComboBoxItem(strItem As String, objCombo As ComboBox, Optional bolNoDup As Boolean = False) As eRetCode
        pAddComboBoxItem = eRetCode.failed
        If bolNoDup AndAlso objCombo.Items.Contains(strItem) Then Exit Function
        objCombo.Items.Add(strItem)
        pAddComboBoxItem = eRetCode.ok
    End Function

    ''' <summary>
    ''' Shows the folder dialog with strTitle. Returns the chosen folder, or "" on cancel.
    ''' </summary>
    Public Function pOpenFolderDialog(strTitle As String) As String
        Using objDlg As New FolderBrowserDialog
            objDlg.Description = strTitle
            If objDlg.ShowDialog() <> DialogResult.OK Then Return ""
            Return pIn2String(objDlg.SelectedPath)
        End Using
    End Function
End Module
