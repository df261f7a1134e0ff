' Forms share the one display of the test run, so the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class StartTests

    <Fact>
    Public Sub MainWindowLoadsWithBpmSetDisabledAndProgressHidden()
        Using form As New Form1()
            form.Show()
            Assert.False(form.BtnSetBpm.Enabled)
            Assert.False(form.ProgressBar1.Visible)
        End Using
    End Sub

End Class
