''' <summary>
''' Waits while pumping UI messages, and URL-decodes text, returning the input unchanged if decoding
''' throws.
''' </summary>
Module basCommNet4
    Public Sub pSleepDoEvents(mSec As Long)
        Dim lngi As Long
        ' Waiting goes in 10 ms steps: 25 ms runs three steps, and zero or a negative value skips
        ' waiting.
        For lngi = 0 To mSec - 1 Step 10
            Threading.Thread.Sleep(10)
            Windows.Forms.Application.DoEvents()
        Next
    End Sub
    Public Function pURLDecode(strIn As String) As String
        pURLDecode = strIn
        Try
            pURLDecode = System.Net.WebUtility.UrlDecode(strIn)
        Catch ex As Exception

        End Try
    End Function
End Module
