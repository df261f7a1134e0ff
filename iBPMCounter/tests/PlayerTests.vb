Public Class PlayerTests

    ''' <summary>
    ''' PerformClick raises no click on a disabled button, so the button is enabled first.
    ''' </summary>
    Private Shared Sub SetBpm(ByVal form As Form1, ByVal bpm As String)
        form.TxtNowBPM.Text = bpm
        form.BtnSetBpm.Enabled = True
        form.BtnSetBpm.PerformClick()
    End Sub

    <Fact>
    Public Sub BpmSetWritesTheShownTempoIntoTheCurrentTrack()
        Dim library As String = PlayerLibrary.Create("Song A" & vbTab & "Artist A" & vbTab & "Album A" & vbTab & "0" & vbTab & "Pop", _
            "Song B" & vbTab & "Artist B" & vbTab & "Album B" & vbTab & "0" & vbTab & "Rock")
        Using form As New Form1()
            form.Show()
            SetBpm(form, "128")
            Assert.Equal("Song A" & vbTab & "Artist A" & vbTab & "Album A" & vbTab & "128" & vbTab & "Pop", File.ReadAllLines(library)(0))
            ' Button2 is expected to step to the next track and Button1 back to the first. Each
            ' BPM lands only on the line of the track current at that moment.
            form.Button2.PerformClick()
            SetBpm(form, "90")
            Assert.Equal("90", File.ReadAllLines(library)(1).Split(vbTab)(3))
            form.Button1.PerformClick()
            SetBpm(form, "100")
            Assert.Equal("100", File.ReadAllLines(library)(0).Split(vbTab)(3))
            Assert.Equal("90", File.ReadAllLines(library)(1).Split(vbTab)(3))
        End Using
    End Sub

    <Fact>
    Public Sub PlayStopTogglesThePlayer()
        PlayerLibrary.Create("Song A" & vbTab & "Artist A" & vbTab & "Album A" & vbTab & "0" & vbTab & "Pop")
        Dim printed As New StringWriter()
        Dim before As TextWriter = Console.Out
        Console.SetOut(printed)
        Using form As New Form1()
            form.Show()
            form.BtnPlay.PerformClick()
            form.BtnPlay.PerformClick()
        End Using
        Console.SetOut(before)
        ' The trailing empty string comes from the newline after the last line.
        Assert.Equal({"Play: Artist A - Song A", "Stop: Artist A - Song A", ""}, printed.ToString().Split(Environment.NewLine))
    End Sub

    <Fact>
    Public Sub BpmSetWithNoCurrentTrackChangesNothing()
        Dim library As String = PlayerLibrary.Create()
        Using form As New Form1()
            form.Show()
            SetBpm(form, "128")
            Assert.Equal("", File.ReadAllText(library))
            ' With no current track, the click is expected to leave the button disabled.
            Assert.False(form.BtnSetBpm.Enabled)
        End Using
    End Sub

End Class
