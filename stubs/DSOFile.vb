' Stand-in for the DSOFile COM component (the OLE document properties reader that the program uses
' on Windows). It does the real reading and writing of Office documents' summary properties, handed
' to the NuGet package NPOI: OLE2 files (.xls/.doc/.ppt) through their SummaryInformation and
' DocumentSummaryInformation streams, OOXML packages (.xlsx/.docx/.pptx) through docProps/core.xml
' and docProps/app.xml. Only the members that the program calls are here.
Imports NPOI.HPSF
Imports NPOI.OpenXml4Net.OPC
Imports NPOI.POIFS.FileSystem

Namespace DSOFile
    Public Enum dsoFileOpenOptions
        dsoOptionDefault = 0
    End Enum

    ''' <summary>
    ''' The summary properties of the open document. Values are read at Open and written by Save.
    ''' </summary>
    Public Class SummaryProperties
        Public Property Title As String
        Public Property Subject As String
        Public Property Category As String
        Public Property Comments As String
        Public Property Author As String
        Public Property Company As String
        Public Property ApplicationName As String
    End Class

    Public Class OleDocumentPropertiesClass
        Private mstrFile As String
        Private mbolReadOnly As Boolean
        Private mobjProps As SummaryProperties

        ''' <summary>
        ''' Properties of the document opened last; Nothing while none is open.
        ''' </summary>
        Public ReadOnly Property SummaryProperties As SummaryProperties
            Get
                Return mobjProps
            End Get
        End Property

        ''' <summary>
        ''' Reads the document's properties. A file that is neither an OLE2 file nor an OOXML
        ''' package throws, and so does a read-only file opened without [ReadOnly] (for writing).
        ''' </summary>
        Public Sub Open(strFile As String, Optional [ReadOnly] As Boolean = False, Optional Options As dsoFileOpenOptions = dsoFileOpenOptions.dsoOptionDefault)
            If Not [ReadOnly] AndAlso New FileInfo(strFile).IsReadOnly Then Throw New UnauthorizedAccessException("Access to the path """ & strFile & """ is denied.")
            Dim objProps As New SummaryProperties
            Dim bytIn As Byte() = File.ReadAllBytes(strFile)
            Using objIn As New MemoryStream(bytIn)
                If POIFSFileSystem.HasPOIFSHeader(bytIn) Then
                    Dim objDoc As New HPSFPropertiesOnlyDocument(New POIFSFileSystem(objIn))
                    If objDoc.SummaryInformation IsNot Nothing Then
                        objProps.Title = objDoc.SummaryInformation.Title
                        objProps.Subject = objDoc.SummaryInformation.Subject
                        objProps.Comments = objDoc.SummaryInformation.Comments
                        objProps.Author = objDoc.SummaryInformation.Author
                        objProps.ApplicationName = objDoc.SummaryInformation.ApplicationName
                    End If
                    If objDoc.DocumentSummaryInformation IsNot Nothing Then
                        objProps.Category = objDoc.DocumentSummaryInformation.Category
                        objProps.Company = objDoc.DocumentSummaryInformation.Company
                    End If
                Else
                    Dim objPkg As OPCPackage = OPCPackage.Open(objIn)
                    Try
                        Dim objXml As New NPOI.POIXMLProperties(objPkg)
                        objProps.Title = objXml.CoreProperties.Title
                        objProps.Subject = objXml.CoreProperties.Subject
                        objProps.Category = objXml.CoreProperties.Category
                        objProps.Comments = objXml.CoreProperties.Description
                        objProps.Author = objXml.CoreProperties.Creator
                        objProps.Company = objXml.ExtendedProperties.GetUnderlyingProperties().Company
                        objProps.ApplicationName = objXml.ExtendedProperties.GetUnderlyingProperties().Application
                    Finally
                        objPkg.Revert()
                    End Try
                End If
            End Using
            mstrFile = strFile
            mbolReadOnly = [ReadOnly]
            mobjProps = objProps
        End Sub

        ''' <summary>
        ''' Writes Title, Subject, Category, Comments, Author and Company into the document, whose
        ''' other contents stay as they were.
        ''' </summary>
        Public Sub Save()
            If mobjProps Is Nothing Then Throw New InvalidOperationException("No document is open.")
            If mbolReadOnly Then Throw New IOException("The document was opened read-only.")
            ' Windows refuses to write a file with the read-only attribute; Mono run as root would not.
            If New FileInfo(mstrFile).IsReadOnly Then Throw New UnauthorizedAccessException("Access to the path """ & mstrFile & """ is denied.")
            Dim bytOut As Byte()
            Dim bytIn As Byte() = File.ReadAllBytes(mstrFile)
            Using objIn As New MemoryStream(bytIn), objOut As New MemoryStream
                If POIFSFileSystem.HasPOIFSHeader(bytIn) Then
                    Dim objDoc As New HPSFPropertiesOnlyDocument(New POIFSFileSystem(objIn))
                    If objDoc.SummaryInformation Is Nothing OrElse objDoc.DocumentSummaryInformation Is Nothing Then objDoc.CreateInformationProperties()
                    objDoc.SummaryInformation.Title = mobjProps.Title
                    objDoc.SummaryInformation.Subject = mobjProps.Subject
                    objDoc.SummaryInformation.Comments = mobjProps.Comments
                    objDoc.SummaryInformation.Author = mobjProps.Author
                    objDoc.DocumentSummaryInformation.Category = mobjProps.Category
                    objDoc.DocumentSummaryInformation.Company = mobjProps.Company
                    objDoc.Write(objOut)
                Else
                    Dim objPkg As OPCPackage = OPCPackage.Open(objIn)
                    Dim objXml As New NPOI.POIXMLProperties(objPkg)
                    objXml.CoreProperties.Title = mobjProps.Title
                    objXml.CoreProperties.Subject = mobjProps.Subject
                    objXml.CoreProperties.Category = mobjProps.Category
                    objXml.CoreProperties.Description = mobjProps.Comments
                    objXml.CoreProperties.Creator = mobjProps.Author
                    objXml.ExtendedProperties.GetUnderlyingProperties().Company = mobjProps.Company
                    objXml.Commit()
                    objPkg.Save(objOut)
                    objPkg.Revert()
                End If
                bytOut = objOut.ToArray
            End Using
            File.WriteAllBytes(mstrFile, bytOut)
        End Sub

        ''' <summary>
        ''' Saves first when SaveBeforeClose, then forgets the document.
        ''' </summary>
        Public Sub Close(Optional SaveBeforeClose As Boolean = False)
            If SaveBeforeClose Then Save()
            mobjProps = Nothing
            mstrFile = Nothing
        End Sub
    End Class
End Namespace
