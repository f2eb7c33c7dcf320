Imports NPOI.HSSF.UserModel
Imports NPOI.XSSF.UserModel
Imports NPOI.XWPF.UserModel

''' <summary>
''' Office documents for the tests, made and read back with NPOI: .xls (OLE2), .xlsx and .docx
''' (OOXML) by the name's extension.
''' </summary>
Friend Module Docs
    ''' <summary>
    ''' Writes a new document at strFolder joined with strName, with the given title and subject,
    ''' and returns its full path so a test can change it or read it back. A folder part in strName,
    ''' such as "sub/c.docx", is created first.
    ''' </summary>
    Public Function Make(strFolder As String, strName As String, Optional strTitle As String = "", Optional strSubject As String = "") As String
        Dim strFile As String = Path.Combine(strFolder, strName)
        Directory.CreateDirectory(Path.GetDirectoryName(strFile))
        ' FileMode.Create replaces a file of the same name, so a test can make a document again
        ' under a name it already used.
        Using objOut As New FileStream(strFile, FileMode.Create)
            Select Case Path.GetExtension(strName)
                Case ".xls"
                    Dim objBook As New HSSFWorkbook
                    objBook.CreateSheet("s")
                    ' CreateInformationProperties makes the summary streams that the title and
                    ' subject are then set on. No company is written in any branch, so Read gives
                    ' "" for it.
                    objBook.CreateInformationProperties()
                    objBook.SummaryInformation.Title = strTitle
                    objBook.SummaryInformation.Subject = strSubject
                    objBook.Write(objOut)
                Case ".docx"
                    Dim objDoc As New XWPFDocument
                    objDoc.CreateParagraph()
                    objDoc.GetProperties().CoreProperties.Title = strTitle
                    objDoc.GetProperties().CoreProperties.Subject = strSubject
                    objDoc.Write(objOut)
                ' Any extension other than .xls or .docx, .xlsx included, becomes a workbook
                ' package.
                Case Else
                    Dim objBook As New XSSFWorkbook
                    objBook.CreateSheet("s")
                    objBook.GetProperties().CoreProperties.Title = strTitle
                    objBook.GetProperties().CoreProperties.Subject = strSubject
                    objBook.Write(objOut)
            End Select
        End Using
        Return strFile
    End Function

    ''' <summary>
    ''' Title, subject and company of the document ("" where one is not set).
    ''' </summary>
    Public Function Read(strFile As String) As String()
        ' The file is opened for reading only, so files the tests mark read-only can still be read
        ' back.
        Using objIn As New FileStream(strFile, FileMode.Open, FileAccess.Read)
            Select Case Path.GetExtension(strFile)
                Case ".xls"
                    Dim objBook As New HSSFWorkbook(objIn)
                    ' DocumentSummaryInformation may be absent, hence the ?. operator. Each
                    ' Nothing becomes "", so tests can compare whole arrays such as {"題A", "",
                    ' ""}.
                    Return {If(objBook.SummaryInformation.Title, ""), If(objBook.SummaryInformation.Subject, ""), If(objBook.DocumentSummaryInformation?.Company, "")}
                Case ".docx"
                    Return Props(New XWPFDocument(objIn).GetProperties())
                Case Else
                    Return Props(New XSSFWorkbook(objIn).GetProperties())
            End Select
        End Using
    End Function

    ''' <summary>
    ''' Shared by .docx and .xlsx, in the same order as the .xls branch: title, subject, company.
    ''' </summary>
    Private Function Props(objProps As NPOI.POIXMLProperties) As String()
        Return {If(objProps.CoreProperties.Title, ""), If(objProps.CoreProperties.Subject, ""), If(objProps.ExtendedProperties.GetUnderlyingProperties().Company, "")}
    End Function
End Module
