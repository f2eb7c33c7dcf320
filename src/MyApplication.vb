Namespace My
    ''' <summary>
    ''' 起動: アプリケーションフレームワークがメインフォーム(既定のインスタンス)を作成して表示する.
    ''' </summary>
    Partial Friend Class MyApplication
        ''' <summary>
        ''' The framework shows the default instance of frmPropertyChange as the window the program
        ''' starts with.
        ''' </summary>
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.velmeLio.frmPropertyChange
        End Sub
    End Class
End Namespace
