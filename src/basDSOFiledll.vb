' Reads and writes the summary properties of an OLE document file through the DSOFile component,
' with pinfDSOFile carrying values in both directions. The reader opens the file read-only, resets
' seven text fields and copies back title, subject, category, comments, author, company and
' application name. Two writers open the file for editing, assign up to six of those fields, then
' Save and Close; application name is read but never written. Each method returns eRetCode.ok only
' on its success path and puts failure text in strErrMsg of the ByRef structure.
Option Strict Off
Option Explicit On

Imports DSOFile

Module basDSOFiledll
    ''' <summary>
    ''' bolSetSpace is read only by pDSOSetFileProperty; strErrMsg receives either a stage label or
    ''' a stage label plus tab plus exception text.
    ''' </summary>
    Public Structure pinfDSOFile
        Dim bolSetSpace As Boolean
        Dim strTitle As String
        Dim strSubject As String
        Dim strCategory As String
        Dim strComments As String
        Dim strAuthor As String
        ''' <summary>
        ''' strAuthorLast and strKeyWord are neither read nor written by any method in this module.
        ''' </summary>
        Dim strAuthorLast As String
        Dim strCompany As String
        Dim strApplicationName As String
        Dim strKeyWord As String

        Dim strErrMsg As String
    End Structure

    ''' <summary>
    ''' Reads the summary properties of strfile into rinfPro. The result is ok even when all seven
    ''' are blank. In that case strErrMsg reads "DSOFile.Open.All Space" and the fields stay empty.
    ''' </summary>
    Public Function pDSOGetFileProperty(strfile As String, ByRef rinfPro As pinfDSOFile) As eRetCode
        ' Stays failed unless the Try block reaches its end; the missing-file exit and the Catch
        ' both leave it as failed.
        pDSOGetFileProperty = eRetCode.failed

        Dim objDSOFile As DSOFile.OleDocumentPropertiesClass = Nothing
        '「性質」の「詳細設定」部分の変更には、ダイヤログでのキーワード入力が必要なため
        'キーワード部分は対象外とする。

        Dim strCheckCode As String = ""
        ' Cleared before the existence check so that a missing or unreadable file does not hand
        ' back values left from an earlier call; strAuthorLast and strKeyWord are not reset.
        rinfPro.strTitle = ""
        rinfPro.strSubject = ""
        rinfPro.strCategory = ""
        rinfPro.strComments = ""
        rinfPro.strAuthor = ""
        rinfPro.strCompany = ""
        rinfPro.strApplicationName = ""

        ' pRetVal is shared state declared outside this function; only an eRetCode.failed result
        ' stops the read here.
        pRetVal = pChk_File(strfile)
        If pRetVal = eRetCode.failed Then
            rinfPro.strErrMsg = "ファイルが存在しない."
            Exit Function
        End If

        Try
            strCheckCode = "New DSOFile.OleDocumentPropertiesClass.."
            ' The stage name is written before each step so that the Catch can prefix it; when
            ' properties are found, strErrMsg is left holding "DSOFile.Open." on success.
            rinfPro.strErrMsg = strCheckCode
            objDSOFile = New DSOFile.OleDocumentPropertiesClass()

            strCheckCode = "DSOFile.Open."
            rinfPro.strErrMsg = strCheckCode
            ' True opens the file read-only, so this method cannot change it.
            objDSOFile.Open(strfile, True, DSOFile.dsoFileOpenOptions.dsoOptionDefault)

            ' And does not short-circuit, so all seven properties are fetched even when the first
            ' one is non-blank.
            If pIn2String(objDSOFile.SummaryProperties.Title, False, "", False).Length = 0 And
                pIn2String(objDSOFile.SummaryProperties.Subject, False, "", False).Length = 0 And
                pIn2String(objDSOFile.SummaryProperties.Category, False, "", False).Length = 0 And
                pIn2String(objDSOFile.SummaryProperties.Comments, False, "", False).Length = 0 And
                pIn2String(objDSOFile.SummaryProperties.Author, False, "", False).Length = 0 And
                pIn2String(objDSOFile.SummaryProperties.Company, False, "", False).Length = 0 And
                pIn2String(objDSOFile.SummaryProperties.ApplicationName, False, "", False).Length = 0 Then
                strCheckCode = "DSOFile.Open.All Space"
                rinfPro.strErrMsg = strCheckCode
            Else
                ' This label goes only to strCheckCode, so it appears in strErrMsg only if a later
                ' step throws.
                strCheckCode = "DSOFile.Open.Get Properties"
                rinfPro.strTitle = pIn2String(objDSOFile.SummaryProperties.Title, False, "", False)
                rinfPro.strSubject = pIn2String(objDSOFile.SummaryProperties.Subject, False, "", False)
                rinfPro.strCategory = pIn2String(objDSOFile.SummaryProperties.Category, False, "", False)
                rinfPro.strComments = pIn2String(objDSOFile.SummaryProperties.Comments, False, "", False)
                rinfPro.strAuthor = pIn2String(objDSOFile.SummaryProperties.Author, False, "", False)
                rinfPro.strCompany = pIn2String(objDSOFile.SummaryProperties.Company, False, "", False)
                rinfPro.strApplicationName = pIn2String(objDSOFile.SummaryProperties.ApplicationName, False, "", False)
                ' Example: "Microsoft Word" becomes " Word", keeping the leading space.
                If InStr(rinfPro.strApplicationName, "Microsoft") > 0 Then
                    'Wordではアプリケーション名が別になっている。
                    rinfPro.strApplicationName = Replace(rinfPro.strApplicationName, "Microsoft", "")
                End If
            End If
            pDSOGetFileProperty = eRetCode.ok

            ' Close(False) closes without saving; nothing was changed here since the file was
            ' opened read-only.
            objDSOFile.Close(False)
        Catch ex As Exception
            rinfPro.strErrMsg = strCheckCode & vbTab & ex.Message
            ' Guarded because the constructor itself may have thrown, leaving objDSOFile as
            ' Nothing.
            If objDSOFile IsNot Nothing Then objDSOFile.Close(False)
            Exit Function
        End Try
    End Function

    Public Function pDSOSetFileProperty(strFile As String, ByRef infPro As pinfDSOFile) As eRetCode
        ' Remains failed on every exception path; only the line after Save and Close sets ok.
        pDSOSetFileProperty = eRetCode.failed

        Dim objDSOFile As DSOFile.OleDocumentPropertiesClass = Nothing
        '「性質」の「詳細設定」部分の変更には、ダイヤログでのキーワード入力が必要なため
        'キーワード部分は対象外とする。

        Dim strCheckCode As String = ""
        Try
            ' Unlike the reader, stage labels reach strErrMsg only through the Catch, so a
            ' successful call leaves strErrMsg as the caller passed it.
            strCheckCode = "New DSOFile.OleDocumentPropertiesClass."
            objDSOFile = New DSOFile.OleDocumentPropertiesClass()

            strCheckCode = "DSOFile.Open."
            ' False opens the file for writing, which the later Save requires.
            objDSOFile.Open(strFile, False, DSOFile.dsoFileOpenOptions.dsoOptionDefault)

            '1.値消し
            If infPro.bolSetSpace Then
                '項目を消去する場合
                If pIn2String(infPro.strTitle, False, "", False).Length = 0 Then
                    ' With bolSetSpace True, both branches end up writing the pIn2String result,
                    ' so a blank input clears the property; with it False, a blank input keeps
                    ' what the file holds, e.g. Title "" leaves the existing title in place.
                    objDSOFile.SummaryProperties.Title = ""
                Else
                    objDSOFile.SummaryProperties.Title = pIn2String(infPro.strTitle, False, "", False)
                End If
            Else
                If pIn2String(infPro.strTitle, False, "", False) <> "" Then
                    '変更がある場合
                    objDSOFile.SummaryProperties.Title = pIn2String(infPro.strTitle, False, "", False)
                End If
            End If

            '2.
            If infPro.bolSetSpace Then
                ' Subject, category, comments, author and company below follow the same two rules
                ' as title.
                If pIn2String(infPro.strSubject, False, "", False).Length = 0 Then
                    objDSOFile.SummaryProperties.Subject = ""
                Else
                    objDSOFile.SummaryProperties.Subject = pIn2String(infPro.strSubject, False, "", False)
                End If
            Else
                If pIn2String(infPro.strSubject, False, "", False) <> "" Then
                    objDSOFile.SummaryProperties.Subject = pIn2String(infPro.strSubject, False, "", False)
                End If
            End If

            '3.
            If infPro.bolSetSpace Then
                If pIn2String(infPro.strCategory, False, "", False).Length = 0 Then
                    objDSOFile.SummaryProperties.Category = ""
                Else
                    objDSOFile.SummaryProperties.Category = pIn2String(infPro.strCategory, False, "", False)
                End If
            Else
                If pIn2String(infPro.strCategory, False, "", False) <> "" Then
                    objDSOFile.SummaryProperties.Category = pIn2String(infPro.strCategory, False, "", False)
                End If
            End If

            '4.
            If infPro.bolSetSpace Then
                If pIn2String(infPro.strComments, False, "", False).Length = 0 Then
                    objDSOFile.SummaryProperties.Comments = ""
                Else
                    objDSOFile.SummaryProperties.Comments = pIn2String(infPro.strComments, False, "", False)
                End If
            Else
                If pIn2String(infPro.strComments, False, "", False) <> "" Then
                    objDSOFile.SummaryProperties.Comments = pIn2String(infPro.strComments, False, "", False)
                End If
            End If

            '5.
            If infPro.bolSetSpace Then
                If pIn2String(infPro.strAuthor, False, "", False).Length = 0 Then
                    objDSOFile.SummaryProperties.Author = ""
                Else
                    objDSOFile.SummaryProperties.Author = pIn2String(infPro.strAuthor, False, "", False)
                End If
            Else
                If pIn2String(infPro.strAuthor, False, "", False) <> "" Then
                    objDSOFile.SummaryProperties.Author = pIn2String(infPro.strAuthor, False, "", False)
                End If
            End If

            '6.
            If infPro.bolSetSpace Then
                If pIn2String(infPro.strCompany, False, "", False).Length = 0 Then
                    objDSOFile.SummaryProperties.Company = ""
                Else
                    objDSOFile.SummaryProperties.Company = pIn2String(infPro.strCompany, False, "", False)
                End If
            Else
                If pIn2String(infPro.strCompany, False, "", False) <> "" Then
                    objDSOFile.SummaryProperties.Company = pIn2String(infPro.strCompany, False, "", False)
                End If
            End If

            ' Save has to come before Close(False), which closes without saving and would drop the
            ' assignments above.
            objDSOFile.Save()
            objDSOFile.Close(False)
            pDSOSetFileProperty = eRetCode.ok
        Catch ex As Exception
            ' The label is not updated after Open, so a failure in any assignment or in Save
            ' yields "DSOFile.Open." followed by a tab and the exception text.
            infPro.strErrMsg = strCheckCode & vbTab & ex.Message
            If objDSOFile IsNot Nothing Then objDSOFile.Close(False)
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Writes all six fields unconditionally and ignores bolSetSpace, giving the same result as
    ''' pDSOSetFileProperty with bolSetSpace True.
    ''' </summary>
    Public Function pDSOSetFilePropertySpace(strFile As String, ByRef infPro As pinfDSOFile) As eRetCode
        'pinfDSOFile.Stringに入っている文字列をチェックせずにすべてセットする。
        pDSOSetFilePropertySpace = eRetCode.failed
        Dim objDSOFile As DSOFile.OleDocumentPropertiesClass = Nothing

        Try
            objDSOFile = New DSOFile.OleDocumentPropertiesClass()
            ' Opened for writing, since Save follows the assignments.
            objDSOFile.Open(strFile, False, DSOFile.dsoFileOpenOptions.dsoOptionDefault)
            objDSOFile.SummaryProperties.Title = pIn2String(infPro.strTitle, False, "", False)
            objDSOFile.SummaryProperties.Subject = pIn2String(infPro.strSubject, False, "", False)
            objDSOFile.SummaryProperties.Category = pIn2String(infPro.strCategory, False, "", False)
            objDSOFile.SummaryProperties.Comments = pIn2String(infPro.strComments, False, "", False)
            objDSOFile.SummaryProperties.Author = pIn2String(infPro.strAuthor, False, "", False)
            objDSOFile.SummaryProperties.Company = pIn2String(infPro.strCompany, False, "", False)
            objDSOFile.Save()
            objDSOFile.Close(False)
            pDSOSetFilePropertySpace = eRetCode.ok
        Catch ex As Exception
            ' Only the exception text is stored, with no stage label, so the message does not show
            ' which step failed.
            infPro.strErrMsg = ex.Message
            ' Guarded because the constructor may have thrown before objDSOFile was assigned.
            If objDSOFile IsNot Nothing Then objDSOFile.Close(False)
            Exit Function
        End Try

    End Function
End Module
