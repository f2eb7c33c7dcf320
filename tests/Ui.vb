Imports System.Collections.Concurrent
Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs each test body on one STA thread, where the program's forms and their default instances
''' live, with the settings root (the user's application data) in a new temporary folder.
''' </summary>
Friend Module Ui
    Private ReadOnly mQueue As New BlockingCollection(Of Action)
    Private mThread As Thread

    Public Sub Run(objAction As Action)
        If mThread Is Nothing Then
            mThread = New Thread(Sub()
                                     For Each objNext As Action In mQueue.GetConsumingEnumerable()
                                         objNext()
                                     Next
                                 End Sub)
            mThread.SetApartmentState(ApartmentState.STA)
            mThread.IsBackground = True
            mThread.Start()
        End If
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", NewFolder())
        Dim exError As Exception = Nothing
        Using objDone As New ManualResetEventSlim
            mQueue.Add(Sub()
                           Try
                               objAction()
                           Catch ex As Exception
                               exError = ex
                           Finally
                               velmeLio.My.MyProject.Forms.frmPropertyChange = Nothing
                           End Try
                           objDone.Set()
                       End Sub)
            objDone.Wait()
        End Using
        If exError IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(exError).Throw()
    End Sub

    ''' <summary>
    ''' The main window as the program holds it (its default instance), shown.
    ''' </summary>
    Public Function MainForm() As frmPropertyChange
        MainForm = velmeLio.My.MyProject.Forms.frmPropertyChange
        MainForm.Show()
        Application.DoEvents()
    End Function

    ''' <summary>
    ''' Answers each modal window (message box or dialog) that objAction shows with objAnswer, and
    ''' returns their texts: a message box's message, or another window's title.
    ''' </summary>
    Public Function Answer(objAnswer As DialogResult, objAction As Action) As List(Of String)
        Dim lstTexts As New List(Of String)
        Using tmrAnswer As New Windows.Forms.Timer With {.Interval = 50}
            AddHandler tmrAnswer.Tick, Sub()
                                           For Each frm As Form In Application.OpenForms.Cast(Of Form).ToList()
                                               If frm.Modal = False OrElse frm.DialogResult <> DialogResult.None Then Continue For
                                               Dim fldText As FieldInfo = frm.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                               lstTexts.Add(If(fldText Is Nothing, frm.Text, CStr(fldText.GetValue(frm))))
                                               frm.DialogResult = objAnswer
                                           Next
                                       End Sub
            tmrAnswer.Start()
            objAction()
        End Using
        Return lstTexts
    End Function

    Public Function NewFolder() As String
        NewFolder = Path.Combine(Path.GetTempPath(), "velmeLioTest", Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(NewFolder)
    End Function

    ''' <summary>
    ''' Calls a private method of the form, for handlers that would stop at a modal question.
    ''' </summary>
    Public Function CallPrivate(objForm As Object, strName As String, ParamArray objArgs As Object()) As Object
        Try
            Return objForm.GetType().GetMethod(strName, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(objForm, objArgs)
        Catch ex As TargetInvocationException
            Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
            Return Nothing
        End Try
    End Function
End Module
