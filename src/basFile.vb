''' <summary>
''' ファイル・フォルダ共通処理: ファイル情報と日付, 読み取り専用属性, ファイル一覧, パス, シェル.
''' </summary>
Module basFile
    ''' <summary>
    ''' ファイル情報
    ''' </summary>
    Public Structure pinfFile
        Dim Name As String
        Dim Extend As String
        Dim IsReadOnly As Boolean
        Dim DateCreate As Date
        Dim DateWrite As Date
        Dim DateAccess As Date
    End Structure

    ''' <summary>
    ''' Windowsのファイル名・フォルダ名に使えない文字
    ''' </summary>
    Private ReadOnly mINVALID_CHARS As Char() = ("\/:*?""<>|" & New String(Enumerable.Range(0, 32).Select(Function(i) ChrW(i)).ToArray)).ToCharArray

    ''' <summary>
    ''' The file's name, extension, read-only flag and dates (local time). Name is the name alone
    ''' ("a.xlsx"), or the full path with bolFullName; Extend is ".xlsx", or "xlsx" with bolExtNoDot.
    ''' </summary>
    Public Function pGetFileInfo(strFile As String, Optional bolFullName As Boolean = False, Optional bolExtNoDot As Boolean = False) As pinfFile
        Dim objInfo As New IO.FileInfo(strFile)
        pGetFileInfo.Name = If(bolFullName, objInfo.FullName, objInfo.Name)
        pGetFileInfo.Extend = If(bolExtNoDot, objInfo.Extension.TrimStart("."c), objInfo.Extension)
        pGetFileInfo.IsReadOnly = objInfo.IsReadOnly
        pGetFileInfo.DateCreate = objInfo.CreationTime
        pGetFileInfo.DateWrite = objInfo.LastWriteTime
        pGetFileInfo.DateAccess = objInfo.LastAccessTime
    End Function

    ''' <summary>
    ''' Sets the file's creation, write and access dates from infFile. A date left at
    ''' Date.MinValue is not written.
    ''' </summary>
    Public Function pSetFile2FileDateTimeInfo(strFile As String, infFile As pinfFile) As eRetCode
        Try
            If infFile.DateCreate <> Date.MinValue Then IO.File.SetCreationTime(strFile, infFile.DateCreate)
            If infFile.DateWrite <> Date.MinValue Then IO.File.SetLastWriteTime(strFile, infFile.DateWrite)
            If infFile.DateAccess <> Date.MinValue Then IO.File.SetLastAccessTime(strFile, infFile.DateAccess)
            Return eRetCode.ok
        Catch ex As Exception
            Return eRetCode.failed
        End Try
    End Function

    ''' <summary>
    ''' Sets the file's creation, write and access dates to dtDate.
    ''' </summary>
    Public Function pSetFileDateTime(strFile As String, dtDate As Date) As eRetCode
        Dim infFile As New pinfFile
        infFile.DateCreate = dtDate
        infFile.DateWrite = dtDate
        infFile.DateAccess = dtDate
        Return pSetFile2FileDateTimeInfo(strFile, infFile)
    End Function

    ''' <summary>
    ''' Takes the read-only attribute off.
    ''' </summary>
    Public Function pFile2SetNotReadOnly(strFile As String) As eRetCode
        Try
            IO.File.SetAttributes(strFile, IO.File.GetAttributes(strFile) And Not IO.FileAttributes.ReadOnly)
            Return eRetCode.ok
        Catch ex As Exception
            Return eRetCode.failed
        End Try
    End Function

    ''' <summary>
    ''' Puts the read-only attribute on, beside the file's other attributes; with bolOnly it
    ''' replaces them.
    ''' </summary>
    Public Function pFile2SetReadOnly(strFile As String, Optional bolOnly As Boolean = False) As eRetCode
        Try
            IO.File.SetAttributes(strFile, If(bolOnly, 0, IO.File.GetAttributes(strFile)) Or IO.FileAttributes.ReadOnly)
            Return eRetCode.ok
        Catch ex As Exception
            Return eRetCode.failed
        End Try
    End Function

    ''' <summary>
    ''' Adds to lstFiles the full names of the files in strFolder (and its subfolders with
    ''' bolSubFolder) whose extension is in the comma list strExtends, and adds their sizes to
    ''' dblBytes. bolHidden takes hidden files too, bolIgnoreCase compares the extensions without
    ''' case, objLabel (when given) shows the folder being searched, and only files written on or
    ''' after dtFrom are taken. failed when the folder cannot be listed.
    ''' </summary>
    Public Function pGetPath2FileFullNameListNetEnumerateFiles(strFolder As String, lstFiles As List(Of String), ByRef dblBytes As Double, bolSubFolder As Boolean, strExtends As String,
                                                               bolHidden As Boolean, bolIgnoreCase As Boolean, objLabel As Label, Optional dtFrom As Date = Nothing) As eRetCode
        Dim lstExts As New List(Of String)
        For Each strExt As String In Split(pIn2String(strExtends), ",")
            strExt = Trim(strExt).TrimStart("."c)
            If strExt.Length > 0 Then lstExts.Add(If(bolIgnoreCase, LCase(strExt), strExt))
        Next
        If objLabel IsNot Nothing Then
            objLabel.Text = strFolder
            objLabel.Refresh()
        End If
        Try
            For Each objInfo As IO.FileInfo In New IO.DirectoryInfo(strFolder).EnumerateFiles("*", If(bolSubFolder, IO.SearchOption.AllDirectories, IO.SearchOption.TopDirectoryOnly))
                Dim strExt As String = objInfo.Extension.TrimStart("."c)
                If lstExts.Contains(If(bolIgnoreCase, LCase(strExt), strExt)) = False Then Continue For
                If bolHidden = False AndAlso (objInfo.Attributes And IO.FileAttributes.Hidden) = IO.FileAttributes.Hidden Then Continue For
                If objInfo.LastWriteTime < dtFrom Then Continue For
                lstFiles.Add(objInfo.FullName)
                dblBytes += objInfo.Length
            Next
            Return eRetCode.ok
        Catch ex As Exception
            Return eRetCode.failed
        End Try
    End Function

    ''' <summary>
    ''' Joins a folder and a name.
    ''' </summary>
    Public Function pAdd_PathFileNet(strPath As String, strFile As String) As String
        Return IO.Path.Combine(pIn2String(strPath), pIn2String(strFile))
    End Function

    Public Function pAdd_PathFile(strPath As String, strFile As String) As String
        Return pAdd_PathFileNet(strPath, strFile)
    End Function

    ''' <summary>
    ''' The folder of a full name.
    ''' </summary>
    Public Function pGetFilePathName2PathName(strFileFull As String) As String
        Return IO.Path.GetDirectoryName(strFileFull)
    End Function

    ''' <summary>
    ''' The settings root: Replace.lst, the window settings and one folder per profile. It is the
    ''' program's folder under the user's application data ("&lt;AppData&gt;\velmeLio").
    ''' </summary>
    Public Function pGetPath2GalratecAppSettingExeRoute() As String
        Return pAdd_PathFileNet(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), IO.Path.GetFileNameWithoutExtension(pGetAppExeName))
    End Function

    ''' <summary>
    ''' Makes the folder, with the folders above it. ok when it stands.
    ''' </summary>
    Public Function pCreatePath(strPath As String) As eRetCode
        Try
            IO.Directory.CreateDirectory(strPath)
            Return eRetCode.ok
        Catch ex As Exception
            Return eRetCode.failed
        End Try
    End Function

    Public Function pCreateFolder(strFolder As String) As eRetCode
        Return pCreatePath(strFolder)
    End Function

    ''' <summary>
    ''' Deletes the folder with all it holds. ok when it is gone.
    ''' </summary>
    Public Function pFolderDelete(strFolder As String) As eRetCode
        Try
            If IO.Directory.Exists(strFolder) Then IO.Directory.Delete(strFolder, True)
            Return eRetCode.ok
        Catch ex As Exception
            Return eRetCode.failed
        End Try
    End Function

    ''' <summary>
    ''' failed when the name holds a character that a Windows file or folder name cannot hold
    ''' (\ / : * ? " &lt; &gt; | or a control character).
    ''' </summary>
    Public Function pChkFileName2InvalidChar(strName As String) As eRetCode
        If pIn2String(strName).IndexOfAny(mINVALID_CHARS) >= 0 Then Return eRetCode.failed
        Return eRetCode.ok
    End Function

    ''' <summary>
    ''' Replaces each character that a Windows file name cannot hold with "_".
    ''' </summary>
    Public Function pReplaceInvalidCharA(strName As String) As String
        Return String.Join("_", pIn2String(strName).Split(mINVALID_CHARS))
    End Function

    ''' <summary>
    ''' The program's folder (where velmeLio.exe stands).
    ''' </summary>
    Public Function pGetPath2Exe() As String
        Return IO.Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly().Location)
    End Function

    Public Function pGetExePath() As String
        Return pGetPath2Exe()
    End Function

    ''' <summary>
    ''' The program's file name, velmeLio.exe.
    ''' </summary>
    Public Function pGetAppExeName() As String
        Return IO.Path.GetFileName(Reflection.Assembly.GetExecutingAssembly().Location)
    End Function

    Public Function pGetPath2DeskTop() As String
        Return Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
    End Function

    ''' <summary>
    ''' Opens the folder in the Windows shell's Explorer.
    ''' </summary>
    Public Sub pOpenExplorer(strFolder As String)
        CreateObject("Shell.Application").Explore(strFolder)
    End Sub

    ''' <summary>
    ''' Shows the Windows shell's property sheet of the file.
    ''' </summary>
    Public Sub pOpenFileProperties(strFile As String)
        CreateObject("Shell.Application").NameSpace(pGetFilePathName2PathName(strFile)).ParseName(IO.Path.GetFileName(strFile)).InvokeVerb("Properties")
    End Sub
End Module
