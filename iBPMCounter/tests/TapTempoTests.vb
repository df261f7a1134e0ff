Imports System.Threading

Public Class TapTempoTests

    <Fact>
    Public Sub TapsHalfASecondApartShowAboutOneHundredTwentyAndEnableBpmSet()
        Using form As New Form1()
            form.Show()
            ' Eleven taps 500 ms apart give ten half-second intervals, which is 120 BPM; the range
            ' leaves room for timer and sleep lag.
            For tap As Integer = 1 To 11
                form.ClickChk.PerformClick()
                Thread.Sleep(500)
            Next
            Assert.InRange(CInt(form.TxtNowBPM.Text), 100, 125)
            Assert.True(form.BtnSetBpm.Enabled)
        End Using
    End Sub

End Class
