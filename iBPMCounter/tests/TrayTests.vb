''' <summary>
''' Checks that closing Form1 only hides it and leaves it undisposed, so the restore item can show
''' it again, while the exit item leaves the form disposed.
''' </summary>
Public Class TrayTests

    <Fact>
    Public Sub ClosingHidesTheWindowAndTheRestoreItemShowsIt()
        Using form As New Form1()
            form.Show()
            form.Close()
            Assert.False(form.Visible)
            Assert.False(form.IsDisposed)
            form.元のサイズに戻すToolStripMenuItem.PerformClick()
            Assert.True(form.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub TheExitItemClosesTheWindow()
        Using form As New Form1()
            form.Show()
            form.終了ToolStripMenuItem.PerformClick()
            Assert.True(form.IsDisposed)
        End Using
    End Sub

End Class
