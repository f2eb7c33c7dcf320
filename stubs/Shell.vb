' Stand-in for the Windows shell's Shell.Application, which the program reaches by
' CreateObject("Shell.Application") to open Explorer and a file's property sheet. No shell window
' can be shown here, so it prints the verb and the path that it was asked for and does nothing else.
Imports System.Runtime.InteropServices

<ProgId("Shell.Application")>
Public Class ShellApplication
    ''' <summary>
    ''' Explorer on the folder.
    ''' </summary>
    Public Sub Explore(objFolder As Object)
        Console.WriteLine("Shell.Application: Explore " & objFolder)
    End Sub

    Public Function [NameSpace](objFolder As Object) As ShellFolder
        Return New ShellFolder(CStr(objFolder))
    End Function
End Class

Public Class ShellFolder
    Private ReadOnly mstrFolder As String

    Public Sub New(strFolder As String)
        mstrFolder = strFolder
    End Sub

    Public Function ParseName(strName As String) As ShellFolderItem
        Return New ShellFolderItem(Path.Combine(mstrFolder, strName))
    End Function
End Class

Public Class ShellFolderItem
    Private ReadOnly mstrPath As String

    Public Sub New(strPath As String)
        mstrPath = strPath
    End Sub

    Public Sub InvokeVerb(objVerb As Object)
        Console.WriteLine("Shell.Application: " & CStr(objVerb) & " " & mstrPath)
    End Sub
End Class
