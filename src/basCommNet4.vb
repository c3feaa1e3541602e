''' <summary>
''' Waits while pumping Windows Forms messages, and URL-decodes text, keeping the input on failure.
''' </summary>
Module basCommNet4

    Public Sub pSleepDoEvents(ByVal mSec As Long)
        Dim i As Long

        ' Ticks every 10 ms: 25 gives three ticks, about 30 ms.
        For i = 0 To mSec - 1 Step 10
            System.Threading.Thread.Sleep(10)
            System.Windows.Forms.Application.DoEvents()
        Next i
    End Sub

    Public Function pURLDecode(ByVal strIn As String) As String
        pURLDecode = strIn
        Try
            pURLDecode = System.Net.WebUtility.UrlDecode(strIn)
        Catch ex As Exception
        End Try
    End Function

End Module
