' Stand-in for iTunesLib, the COM library of the media player, a host program that is not here.
' Every iTunesApp talks to the one player of the process. Its library is a tab-separated text file,
' one track a line (Name, Artist, Album, BPM, Genre), named by the environment variable
' ITUNES_LIBRARY, else itunes-library.tsv in the working folder.
Namespace iTunesLib

    Public Enum ITPlaylistSearchField
        ITPlaylistSearchFieldArtists
    End Enum

    Public Class iTunesApp
        Private Shared libraryFile As String
        Private Shared current As Integer
        Private Shared playing As Boolean

        ' The tracks as the library file holds them now; a library in another file starts at its
        ' first track.
        Friend Shared Function Tracks() As List(Of IITTrack)
            Dim path As String = If(Environment.GetEnvironmentVariable("ITUNES_LIBRARY"), "itunes-library.tsv")
            If path <> libraryFile Then
                libraryFile = path
                current = 0
            End If
            Dim list As New List(Of IITTrack)
            If File.Exists(path) Then
                Dim lines() As String = File.ReadAllLines(path)
                For line As Integer = 0 To lines.Length - 1
                    If lines(line) <> "" Then list.Add(New IITTrack(path, line, lines(line).Split(ControlChars.Tab)))
                Next
            End If
            Return list
        End Function

        ' Nothing when the library is missing or empty.
        Public ReadOnly Property CurrentTrack() As IITTrack
            Get
                Dim list As List(Of IITTrack) = Tracks()
                If list.Count = 0 Then Return Nothing
                Return list(Math.Min(current, list.Count - 1))
            End Get
        End Property

        Public ReadOnly Property LibraryPlaylist() As Playlist
            Get
                Return New Playlist()
            End Get
        End Property

        Public Sub NextTrack()
            Move(1, "NextTrack")
        End Sub

        Public Sub BackTrack()
            Move(-1, "BackTrack")
        End Sub

        Public Sub PlayPause()
            playing = Not playing
            Report(If(playing, "Play", "Stop"))
        End Sub

        ' The current track moves within the library and stays at its first or last track.
        Private Sub Move(ByVal steps As Integer, ByVal what As String)
            Dim count As Integer = Tracks().Count
            current = Math.Max(0, Math.Min(current + steps, count - 1))
            Report(what)
        End Sub

        Private Sub Report(ByVal what As String)
            Dim track As IITTrack = CurrentTrack
            Console.WriteLine(what & ": " & If(track Is Nothing, "no track", track.Artist & " - " & track.Name))
        End Sub
    End Class

    Public Class Playlist
        Public ReadOnly Property Name() As String
            Get
                Return "Library"
            End Get
        End Property

        ' The tracks whose artist holds the text, ignoring case; Nothing when none does.
        Public Function Search(ByVal text As String, ByVal field As ITPlaylistSearchField) As IITTrack()
            Dim found As New List(Of IITTrack)
            For Each track As IITTrack In iTunesApp.Tracks()
                If InStr(track.Artist, text, CompareMethod.Text) > 0 Then found.Add(track)
            Next
            If found.Count = 0 Then Return Nothing
            Return found.ToArray()
        End Function
    End Class

    ' A track of the library file; the properties that the file does not hold take plain values.
    Public Class IITTrack
        Private ReadOnly file As String
        Private ReadOnly fields() As String
        Public ReadOnly Name, Artist, Album, Genre As String
        Public ReadOnly trackID, TrackDatabaseID As Integer
        Public ReadOnly PlayedCount, BitRate, Rating, SampleRate, sourceID As Integer
        Public ReadOnly DateAdded As Date
        Public ReadOnly KindAsString As String = ""

        Friend Sub New(ByVal file As String, ByVal line As Integer, ByVal fields() As String)
            ReDim Preserve fields(4)
            Me.file = file
            Me.fields = fields
            Name = fields(0)
            Artist = fields(1)
            Album = fields(2)
            Genre = fields(4)
            trackID = line + 1
            TrackDatabaseID = line + 1
        End Sub

        ' Setting it writes the library file back, so the change outlives the program.
        Public Property BPM() As Integer
            Get
                Return Val(fields(3))
            End Get
            Set(ByVal value As Integer)
                fields(3) = CStr(value)
                Dim lines() As String = IO.File.ReadAllLines(file)
                lines(trackID - 1) = String.Join(ControlChars.Tab, fields)
                IO.File.WriteAllLines(file, lines)
            End Set
        End Property
    End Class

End Namespace
