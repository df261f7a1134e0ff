Imports System.Reflection
Imports Microsoft.VisualBasic.ApplicationServices

' Forms share the one display of the test run, so the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class StartTests

    <Fact>
    Public Sub TheApplicationsMainWindowLoadsWithBpmSetDisabledAndProgressHidden()
        Dim application As New Global.iBPMCounter.My.MyApplication()
        GetType(WindowsFormsApplicationBase).GetMethod("OnCreateMainForm", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(application, Nothing)
        Using form As Form1 = GetType(WindowsFormsApplicationBase).GetProperty("MainForm", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(application)
            form.Show()
            Assert.False(form.BtnSetBpm.Enabled)
            Assert.False(form.ProgressBar1.Visible)
        End Using
    End Sub

End Class
