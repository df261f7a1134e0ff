Imports System.Diagnostics
Imports System.Linq
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Text
Imports System.Threading
Imports Mono.Data.Sqlite

' Runs with MONO_IOMAP=all, from a working folder that stands in for drive C.
Public Class PacemakerImportTests

    ' Pacemaker's music.db: a tracks table of 24 columns, artist in 1, title in 3, album in 5 and
    ' BPM in 23.
    Private Shared Sub AddTrack(ByVal conn As SqliteConnection, ByVal artist As String, ByVal title As String, ByVal album As String, ByVal bpm As Integer)
        ' Only four of the 24 columns get values, and the rest stay NULL.
        Using insert As New SqliteCommand("INSERT INTO tracks (c1, c3, c5, c23) VALUES (@artist, @title, @album, @bpm)", conn)
            insert.Parameters.AddWithValue("@artist", artist)
            insert.Parameters.AddWithValue("@title", title)
            insert.Parameters.AddWithValue("@album", album)
            insert.Parameters.AddWithValue("@bpm", bpm)
            insert.ExecuteNonQuery()
        End Using
    End Sub

    ' Runs the import from a new working folder with no C:/temp, over a music.db of the given
    ' tracks (artist, title, album, BPM), with the FTP stand-in running; returns the working folder.
    Private Shared Function Import(ByVal ParamArray tracks()() As Object) As String
        ' The current folder is kept so the Finally block can restore it after the import has run
        ' from the working folder.
        Dim home As String = Directory.GetCurrentDirectory()
        ' A fresh random folder means each run starts with no C:/temp and no files left from an
        ' earlier run.
        Dim work As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        ' On Unix this path is not rooted, so combining it with work makes a folder named C:
        ' inside work, which stands in for the drive.
        Dim musicDb As String = "C:/Users/" & Environment.UserName & "/AppData/Roaming/Tonium/Pacemaker/music.db"
        Directory.CreateDirectory(Path.Combine(work, Path.GetDirectoryName(musicDb)))
        ' File.Exists reads no MONO_IOMAP, so the file is linked under the name that Windows writes too.
        Process.Start(New ProcessStartInfo("ln", "-s '" & musicDb & "' '" & musicDb.Replace("/", "\") & "'") _
            With {.UseShellExecute = False, .WorkingDirectory = work}).WaitForExit()
        Using conn As New SqliteConnection("Data Source=" & Path.Combine(work, musicDb))
            conn.Open()
            ' The columns are named c0 to c23, so AddTrack's c1, c3, c5 and c23 land at the
            ' positions of the real table.
            Using create As New SqliteCommand("CREATE TABLE tracks (" & String.Join(", ", Enumerable.Range(0, 24).Select(Function(n) "c" & n)) & ")", conn)
                create.ExecuteNonQuery()
            End Using
            ' Each track is an array of artist, title, album and BPM, in that order.
            For Each track() As Object In tracks
                AddTrack(conn, track(0), track(1), track(2), track(3))
            Next
        End Using

        ' The server script gets work/ftp as its root, and UploadedCsv later reads the upload from
        ' under that root.
        Dim server As Process = Process.Start(New ProcessStartInfo("sh", _
            """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ftp-server.sh") & """ """ & Path.Combine(work, "ftp") & """") With {.UseShellExecute = False})
        Try
            ' Polls port 21 up to 50 times, 200 ms apart (about ten seconds), until the server
            ' accepts a connection. The test goes on after the last try either way.
            For attempt As Integer = 1 To 50
                Try
                    Using client As New TcpClient("127.0.0.1", 21)
                    End Using
                    Exit For
                Catch ex As SocketException
                    Thread.Sleep(200)
                End Try
            Next
            Directory.SetCurrentDirectory(work)
            Using form As New Form1()
                form.Show()
                ' OnClick is protected and PictureBox has no PerformClick, so reflection raises
                ' the picture's Click as a user's click would.
                GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(form.PictPacemaker, {EventArgs.Empty})
            End Using
        Finally
            ' This runs even if the import throws, so later tests start from the original folder.
            Directory.SetCurrentDirectory(home)
            server.Kill()
        End Try
        Return work
    End Function

    Private Shared Function UploadedCsv(ByVal work As String) As String()
        ' The file name joins the machine name and user name with no separator, and the text is
        ' read as Shift-JIS.
        Return File.ReadAllLines(Path.Combine(work, "ftp", "www", "share", "Upload", _
            Environment.MachineName & Environment.UserName & "Library.csv"), Encoding.GetEncoding("Shift-JIS"))
    End Function

    <Fact>
    Public Sub ImportSetsTheMatchingBpmsAndUploadsTheCsv()
        ' The library holds both tracks of the database plus Day, which has no database row.
        Dim library As String = PlayerLibrary.Create("夏の歌" & vbTab & "浜田" & vbTab & "海" & vbTab & "0" & vbTab & "Pop", _
            "Night" & vbTab & "The Band" & vbTab & "Live" & vbTab & "0" & vbTab & "Rock", _
            "Day" & vbTab & "The Band" & vbTab & "Live" & vbTab & "77" & vbTab & "Rock")
        ' The database row has the artist as "the band" while the library has "The Band", so the
        ' match is expected to ignore case, as Playlist.Search does.
        Dim work As String = Import({"浜田", "夏の歌", "海", 128}, {"the band", "Night", "Live", 96})

        ' Day keeps its 77 because no row names it, while the matched tracks take 128 and 96.
        Assert.Equal({"128", "96", "77"}, File.ReadAllLines(library).Select(Function(line) line.Split(vbTab)(3)))
        Dim csv() As String = UploadedCsv(work)
        Assert.Equal(2, csv.Length)
        Assert.StartsWith("浜田, 夏の歌, 海, 128, Pop, ", csv(0))
        ' The CSV spells the artist as the library does, not as the database row does.
        Assert.StartsWith("The Band, Night, Live, 96, Rock, ", csv(1))
        Directory.Delete(work, True)
    End Sub

    <Fact>
    Public Sub ImportOfAnEmptyTracksTableUploadsAnEmptyCsv()
        ' The library has a track, but the tracks table will be empty.
        PlayerLibrary.Create("Night" & vbTab & "The Band" & vbTab & "Live" & vbTab & "0" & vbTab & "Rock")
        Dim work As String = Import()

        ' ReadAllLines throws if no file was uploaded, so this expects an uploaded file with no
        ' lines.
        Assert.Empty(UploadedCsv(work))
        Directory.Delete(work, True)
    End Sub

End Class
