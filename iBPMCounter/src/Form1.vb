Imports System.ComponentModel
Imports System.Text
Imports SHDocVw
Imports iTunesLib
Imports System.Runtime.InteropServices
Imports System.IO
Imports System.Net
Imports IWshRuntimeLibrary
Imports Finisar.SQLite

''' <summary>
''' A tray-resident window form that measures tempo from the user's tap clicks, writes it into the
''' BPM of the track playing in iTunes, and offers play/pause, previous and next through the iTunes
''' COM object. A second path copies another application's SQLite music database to C:\temp and
''' reads artist, title, album and BPM from its tracks table. Each row is matched against the iTunes
''' library by artist search plus exact album and title, the BPM is written to each match, and match
''' details are saved as a Shift-JIS CSV and uploaded over FTP. Closing only hides the window; the
''' tray menu's exit item removes that handler and ends the application. Tap state is shared between
''' ClickChk_Click and fTimeCount through CheckId, BpmId, Bpm, AvBpm and TxtTimeCount.
''' </summary>
<ComClass()> _
Public Class Form1

    Private Structure sTime
        Dim intCount As Integer
        Dim intTime() As Integer
        Dim intBackSec As Integer
        Dim intSec As Integer
        Dim timeStart As Date
    End Structure
    ''' <summary>
    ''' Returns milliseconds since system start; the tap timer subtracts two of these readings to
    ''' get the interval between clicks.
    ''' </summary>
    Declare Function timeGetTime Lib "winmm.dll" () As UInteger
    Declare Function GetTickCount Lib "kernel32" Alias "GetTickCount" () As UInteger
    ''' <summary>
    ''' The button handlers below each create a local iTunesApp of the same name, so they do not go
    ''' through this field.
    ''' </summary>
    Public WithEvents app As New iTunesLib.iTunesApp
    ''' <summary>
    ''' Starts at 0 and becomes 1 after the first tap click; from then on each click first copies
    ''' the last computed tempo into TxtNowBPM.
    ''' </summary>
    Private CheckId As Integer
    ''' <summary>
    ''' Slot in Bpm for the next measured interval: 0 to 3 store clamped values, and 4 completes a
    ''' round that averages slots 1 to 4.
    ''' </summary>
    Private BpmId As Integer
    Private Bpm(5) As Double
    Private AvBpm As Double
    Private lngStartTime As Long
    Private StartTime As Long
    Private st As Single
    Private TxtTimeCount As String
    Private WaitFlag As Integer
    Private StriTunesArtistName As String
    Private StriTunesTrName As String
    Private StriTunesAlbumName As String
    Private StriTunesBpm As Integer
    Private StriTunesGenre As String
    Private StriTunesPlayedCount As Integer
    Private StriTunesDateAdded As Date
    Private StriTunesBitRate As Integer
    Private StriTunesKindAsString As String
    Private StriTunesRating As Integer
    Private StriTunesSampleRate As Integer
    Private StriTunesSourceID As Integer
    Private StriTunesTrackDatabaseID As Integer
    Private StriTunesTrackID As Integer
    Private StriTuneslyrics As String
    Private StriTunesComposer As String
    Private StrMyName As String
    Private StrPostMain As String
    Private StrPostSub As String
    Private StrYear As String
    Private StrMonth As String
    Private StrDay As String
    Private StrMaleFemale As String
    Private StrCurFolder As String
    Private strVar As String
    Private LocalBpmArray(32000, 30) As String
    Private KK As Integer
    Private KKend As Integer
    Private KKend2 As Integer
    Private MM As Integer
    Private WebBpmArray(32000, 30) As String
    Private K As Integer
    Private KEnd As Integer
    Private KMax As Integer
    Private M As Integer
    Private cnum As Integer
    Private CloseId As Integer
    Private URL As String
    Private rc As String
    Private SaveArtsitPic(1000) As String
    ''' <summary>
    ''' Captured once when the form is constructed, so it holds the folder of the running
    ''' executable.
    ''' </summary>
    Private MyPath As String = System.Windows.Forms.Application.StartupPath
    Private WebArtWorkFlag As Integer = 0
    Private MaxItem As Integer = 0
    Private StrArtistAlbumTitle(1000) As String
    Private StrArtistAlbumLink(1000) As String
    Private StrArtistAlbumPic(1000) As String
    Private StrArtistAlbumReleaseDate(1000) As String
    Private WebFirstArtistStr As String
    Private AscCode As String
    Public WithEvents ie As SHDocVw.InternetExplorer
    Private StrNoimageJpg As String
    Private StrNodataGif As String
    Private i As Integer
    Private myLeft As Integer
    Private myTop As Integer
    Private myWidth As Integer
    Private myHeight As Integer
    Private myTxt As String
    Private iniFileName As String

    Public Sub New()
        MyBase.New()
        'この呼び出しは Windows フォーム デザイナで必要です。

        InitializeComponent()


        'InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

    ''' <summary>
    ''' Puts the tap state back to its starting values; the set button stays disabled until a usable
    ''' tempo is shown, and the progress bar stays hidden until an import runs.
    ''' </summary>
    Public Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        AvBpm = 0
        CheckId = 0
        BpmId = 0
        BtnSetBpm.Enabled = False
        WaitFlag = 1
        rc = ""
        KMax = 10000

        ProgressBar1.Visible = False


    End Sub
    ''' <summary>
    ''' Writes MyTargetPath\ShortcutName.lnk pointing at MotoFile, using the target's first icon and
    ''' the shortcut folder as working directory; Save writes the file, replacing one of the same
    ''' name.
    ''' </summary>
    Private Sub CreateMyShortCutFreeName(ByVal MyTargetPath As String, ByVal MotoFile As String, ByVal ShortcutName As String)
        Dim created As IWshRuntimeLibrary.WshShortcut
        Dim LinkPath As String = MyTargetPath & "\" & ShortcutName & ".lnk"
        Dim wsh As New IWshRuntimeLibrary.WshShell
        created = wsh.CreateShortcut(LinkPath)
        created.TargetPath = MotoFile
        created.IconLocation = MotoFile & ", 0"
        created.Description = ShortcutName
        created.WorkingDirectory = MyTargetPath

        created.Save()

    End Sub
    ''' <summary>
    ''' Creates a fresh iTunes COM object per click and skips to the previous track; Button2 and
    ''' BtnPlay use the same pattern for next track and play/pause.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim app As New iTunesLib.iTunesApp
        app.BackTrack()

    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim app As New iTunesLib.iTunesApp
        app.NextTrack()

    End Sub
    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Dim MIVAVELTargetURL As String
        MIVAVELTargetURL = "http://www.bpm-share.example/"
        ' Process.Start with a URL opens it in the system's default handler.
        System.Diagnostics.Process.Start(MIVAVELTargetURL)
    End Sub

    Private Sub ClickChk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClickChk.Click


        ' The display is refreshed before fTimeCount runs, so the box shows the result of earlier
        ' clicks, not the one being made now.
        If CheckId = 1 Then
            TxtNowBPM.Text = TxtTimeCount
            'タイマーの宣言
            lngStartTime = timeGetTime()
            '計測開始
            fTimeCount()

            CheckId = 1
        Else

            'タイマーの宣言
            lngStartTime = timeGetTime()

            '計測開始
            fTimeCount()
            CheckId = 1

        End If
        ' The button is enabled only when the box holds something other than "0", empty or the
        ' "BPM" placeholder, so BtnSetBpm never receives those values from a fresh click.
        If TxtNowBPM.Text = "0" Then
            BtnSetBpm.Enabled = False

        ElseIf TxtNowBPM.Text = "" Then
            BtnSetBpm.Enabled = False

        ElseIf TxtNowBPM.Text = "BPM" Then
            BtnSetBpm.Enabled = False

        Else
            BtnSetBpm.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Each call flips between starting and stopping an interval, so two clicks measure one beat.
    ''' Example: 500 ms between them gives 60/(500/1000) = 120 BPM.
    ''' </summary>
    Private Sub fTimeCount()
        '動作環境により変動するデータ型に注意
        Static lngTapStart As Long
        '変数の静的宣言
        If lngTapStart = 0 Then
            '計測開始まだならlngTapStartに開始時刻を代入
            lngTapStart = timeGetTime()
        Else
            ' In the fifth slot the raw value is stored unclamped and averaged with slots 1 to 4;
            ' slot 0 is never averaged. BpmId then goes to 0 and is incremented to 1, so later
            ' rounds use slots 1 to 4.
            If BpmId = 4 Then
                Bpm(4) = 60 / ((timeGetTime() - lngTapStart) / 1000)
                AvBpm = (Bpm(1) + Bpm(2) + Bpm(3) + Bpm(4)) / 4
                BpmId = 0
            Else
                '計測中なら現在のタイマー値からlngTapStartを減じて
                '1分あたりの拍数を計算
                Bpm(BpmId) = 60 / ((timeGetTime() - lngTapStart) / 1000)

                ' Clamps slots 0 to 3: 1200 ms gives 50, raised to 60; 300 ms gives 200, replaced
                ' by 120.
                If Bpm(BpmId) < 60 Then
                    Bpm(BpmId) = 60
                ElseIf Bpm(BpmId) > 150 Then
                    Bpm(BpmId) = 120
                End If

            End If

            If AvBpm = 0 Then
                AvBpm = 0
            ElseIf AvBpm > 0 Then
                ' Rounds half away from zero, e.g. 119.6 becomes Int(120.1) = 120.
                AvBpm = Int(AvBpm + 0.5)
            Else
                AvBpm = -Int(-AvBpm + 0.5)
            End If

            ' Stored as text such as "120"; until the first average it is "0", which keeps the set
            ' button disabled.
            TxtTimeCount = AvBpm
            BpmId = BpmId + 1
            '変数の開始時刻を終了し初期値に戻す
            lngTapStart = 0
        End If

    End Sub
    Public Sub BtnSetBpm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSetBpm.Click

        Dim Track As Object
        ' Disabled while writing; the early exits below leave it disabled until a later tap click
        ' enables it again.
        BtnSetBpm.Enabled = False
        Dim app As New iTunesLib.iTunesApp

        Track = app.CurrentTrack
        ' No track is current when iTunes is stopped, so there is nothing to write.
        If Track Is Nothing Then
            app = Nothing
            Exit Sub
        End If

        If (TxtNowBPM.Text = "BPM") Then
            Track = Nothing
            app = Nothing
            Exit Sub
        End If
        If (TxtNowBPM.Text = "0") Then
            Track = Nothing
            app = Nothing
            Exit Sub
        End If
        ' CurrentTrack is used late-bound, so the box text is converted to the BPM integer at run
        ' time; non-numeric text raises an error here.
        app.CurrentTrack.BPM = TxtNowBPM.Text


        ' Reads the track's details back after the write, so StriTunesBpm holds the value iTunes
        ' actually stored.
        StriTunesArtistName = Track.Artist
        StriTunesTrName = Track.Name
        StriTunesAlbumName = Track.Album
        StriTunesBpm = Track.BPM
        StriTunesGenre = Track.Genre
        StriTunesPlayedCount = Track.PlayedCount
        StriTunesDateAdded = Track.DateAdded
        StriTunesBitRate = Track.BitRate
        StriTunesKindAsString = Track.KindAsString
        StriTunesRating = Track.Rating
        StriTunesSampleRate = Track.SampleRate
        StriTunesSourceID = Track.sourceID
        StriTunesTrackDatabaseID = Track.TrackDatabaseID
        StriTunesTrackID = Track.trackID


        Track = Nothing
        app = Nothing
        BtnSetBpm.Enabled = True
    End Sub

    Private Sub BtnPlay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPlay.Click
        Dim app As New iTunesLib.iTunesApp
        app.PlayPause()

    End Sub
    ''' <summary>
    ''' The tray icon is hidden so it does not remain after exit, and the Closing handler is
    ''' detached because its cancel would otherwise stop Application.Exit.
    ''' </summary>
    Private Sub 終了ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 終了ToolStripMenuItem.Click
        SystemTrayIcon.Visible = False
        RemoveHandler MyBase.Closing, AddressOf Form1_Closing
        Application.Exit()
    End Sub

    ''' <summary>
    ''' Brings the hidden form back from the tray and restores it if minimized; the tray menu item
    ''' below does the same.
    ''' </summary>
    Private Sub SystemTrayIcon_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles SystemTrayIcon.DoubleClick
        Me.Visible = True
        '最小化している場合は通常状態に戻す
        If Me.WindowState = FormWindowState.Minimized Then
            Me.WindowState = FormWindowState.Normal
        End If
        '最前面表示
        Me.Activate()
    End Sub

    Private Sub 元のサイズに戻すToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 元のサイズに戻すToolStripMenuItem.Click
        Me.Visible = True
        '最小化している場合は通常状態に戻す
        If Me.WindowState = FormWindowState.Minimized Then
            Me.WindowState = FormWindowState.Normal
        End If
        '最前面表示
        Me.Activate()
    End Sub

    ''' <summary>
    ''' Cancelling the close keeps the application running in the tray; only the exit menu item ends
    ''' it.
    ''' </summary>
    Private Sub Form1_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        e.Cancel = True
        Me.Visible = False
    End Sub
    Private Sub PictPacemaker_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictPacemaker.Click
        Dim iTrackCount As Integer
        Dim cmd As SQLiteCommand
        Dim conn As SQLiteConnection
        Dim iTunesApp As iTunesLib.iTunesApp
        Dim Track As iTunesLib.IITTrack
        Dim StriTunesArtistName2 As String
        Dim playlist As Object
        Dim plName As String
        Dim plArtistTracks As Object
        Dim StrComputerName As String
        Dim MyCsvString As String
        Dim reader As SQLiteDataReader
        Dim StrFTPFile As String
        Dim CsvFile As String
        Dim WC As System.Net.WebClient
        Dim PacemakerDbFile1 As String
        Dim PacemakerDbFile2 As String
        Dim RecStriTunesArtistName2() As String
        Dim RecStriTunesCol2() As String
        Dim RecStriTunesTrName2() As String
        Dim RecStriTunesAlbumName2() As String
        Dim RecStriTunesBpm2() As String
        Dim destBackup As String
        ' Disabled to prevent a second import starting; every exit path re-enables it and hides
        ' the progress bar.
        PictPacemaker.Enabled = False
        ProgressBar1.Visible = True
        Dim UserName As String = System.Environment.UserName

        'PacemakerのDBファイルのパス
        PacemakerDbFile1 = "C:\Documents and Settings\" & UserName & "\Application Data\Tonium\Pacemaker\music.db"
        ' Two candidate locations cover the older Documents and Settings profile layout and the
        ' newer Users layout.
        PacemakerDbFile2 = "C:\Users\" & UserName & "\AppData\Roaming\Tonium\Pacemaker\music.db"
        ' Reading from a copy leaves the other application's own database file untouched; each run
        ' overwrites the copy.
        destBackup = "C:\temp\music_pacemaker.db"

        MyCsvString = "" 'CSVファイル格納用変数


        StrComputerName = System.Environment.MachineName


        If System.IO.File.Exists(PacemakerDbFile1) <> True AndAlso System.IO.File.Exists(PacemakerDbFile2) <> True Then
            'PacemakerのDBがなかった場合の処理
            MsgBox("error1 Pacemaker Editorが確認できません。")
            ProgressBar1.Visible = False
            PictPacemaker.Enabled = True
            Exit Sub

        End If

        'tempフォルダがなければ作成する（'/' はWindowsでもMonoのIOMAPでも同じフォルダを指す）
        System.IO.Directory.CreateDirectory("C:/temp")
        ' When both paths exist, the older-layout file is the one copied.
        If System.IO.File.Exists(PacemakerDbFile1) Then
            System.IO.File.Copy(PacemakerDbFile1, destBackup, True)
        Else
            System.IO.File.Copy(PacemakerDbFile2, destBackup, True)
        End If

        'データベース接続の実行
        conn = New SQLiteConnection("Version=3;Data Source=" & destBackup & ";New=false;Compress=false;")
        conn.Open()
        cmd = conn.CreateCommand()

        cmd.CommandText = "SELECT * FROM tracks"

        reader = cmd.ExecuteReader()

        ' Room for 50001 rows, though the loop below stops accepting rows at 25000.
        ReDim RecStriTunesArtistName2(50000)
        ReDim RecStriTunesCol2(50000)
        ReDim RecStriTunesTrName2(50000)
        ReDim RecStriTunesAlbumName2(50000)
        ReDim RecStriTunesBpm2(50000)
        i = 0

        While (reader.Read())
            'SQLiteから各データ抽出
            RecStriTunesArtistName2(i) = reader.GetString(1) 'Pacemaker.Artist
            RecStriTunesCol2(i) = reader.GetString(2)
            RecStriTunesTrName2(i) = reader.GetString(3)  'Pacemaker.Title
            RecStriTunesAlbumName2(i) = reader.GetString(5)  'Pacemaker.Album
            ' Columns 1, 3, 5 and 23 are artist, title, album and BPM per the inline notes; the
            ' BPM text must parse as an integer or CInt throws.
            RecStriTunesBpm2(i) = CInt(reader.GetString(23))  'Pacemaker.Bpm

            i = i + 1
            ' The check follows the increment, so reading a 25001st row aborts the whole import
            ' before anything is written to iTunes.
            If i > 25000 Then
                MsgBox("この機能は25,000曲までの対応となっています。" & vbLf & "大変申し訳ありませんがプレイリストで25,000曲以内にソートしてご利用ください。")
                ProgressBar1.Visible = False
                PictPacemaker.Enabled = True
                conn.Close()
                Exit Sub
            End If

        End While

        iTrackCount = i


        ' More than 10 rows asks for confirmation; choosing No closes the connection and restores
        ' the controls.
        If iTrackCount > 10 Then
            Dim result As DialogResult = MessageBox.Show("Pacemakerにたくさんの曲が登録されています。" & vbLf & "処理に時間がかかりますがよろしいですか？" & vbLf & "（処理中は他の操作をしないようにしてください。）", _
                "曲数", _
                MessageBoxButtons.YesNo, _
                MessageBoxIcon.Question)
            Select Case result
                Case DialogResult.Yes
                    ' 「はい」が選択された時の処理 
                Case DialogResult.No

                    ProgressBar1.Visible = False
                    PictPacemaker.Enabled = True
                    conn.Close()

                    Exit Sub
            End Select

        End If

        ' All needed data is now in the arrays, so the database is closed before the slow iTunes
        ' matching starts.
        conn.Close()

        iTunesApp = New iTunesLib.iTunesApp


        ' The bound is inclusive; slot iTrackCount was never filled, and its Nothing compares
        ' equal to "" in VB, so the empty-artist check skips it.
        For i = 0 To iTrackCount
            StriTunesArtistName2 = RecStriTunesArtistName2(i)

            If StriTunesArtistName2 = "" Then
            Else

                playlist = iTunesApp.LibraryPlaylist
                If playlist Is Nothing Then
                    plArtistTracks = Nothing
                Else
                    ' The artist search narrows the candidates; album and title must then match
                    ' exactly, so differences in spelling or spacing mean no update.
                    plArtistTracks = playlist.Search(StriTunesArtistName2, ITPlaylistSearchField.ITPlaylistSearchFieldArtists)
                End If

                If Not plArtistTracks Is Nothing Then
                    For Each Track In plArtistTracks

                        '同じアルバム名かつタイトルなら
                        If Track.Album = RecStriTunesAlbumName2(i) Then
                            If Track.Name = RecStriTunesTrName2(i) Then

                                ' Every matching track receives the BPM, so duplicate copies in
                                ' the library are all updated and each adds its own CSV line.
                                Track.BPM = RecStriTunesBpm2(i)

                                StriTunesArtistName = Track.Artist
                                StriTunesTrName = Track.Name
                                StriTunesAlbumName = Track.Album
                                StriTunesBpm = Track.BPM
                                StriTunesGenre = Track.Genre
                                StriTunesPlayedCount = Track.PlayedCount
                                StriTunesDateAdded = Track.DateAdded
                                StriTunesBitRate = Track.BitRate
                                StriTunesKindAsString = Track.KindAsString
                                StriTunesRating = Track.Rating
                                StriTunesSampleRate = Track.SampleRate
                                StriTunesSourceID = Track.sourceID
                                StriTunesTrackDatabaseID = Track.TrackDatabaseID
                                StriTunesTrackID = Track.trackID

                                ' Appends 16 comma-and-space separated fields ending with machine
                                ' and user name, one line per updated track, terminated by CRLF.
                                MyCsvString = MyCsvString & StriTunesArtistName & ", " & StriTunesTrName & ", " & StriTunesAlbumName & ", " & StriTunesBpm _
                                     & ", " & StriTunesGenre & ", " & StriTunesPlayedCount & ", " & StriTunesDateAdded _
                                     & ", " & StriTunesBitRate & ", " & StriTunesKindAsString & ", " & StriTunesRating _
                                     & ", " & StriTunesSampleRate & ", " & StriTunesSourceID & ", " & StriTunesTrackDatabaseID _
                                     & ", " & StriTunesTrackID & ", " & StrComputerName & ", " & UserName & vbCrLf

                            Else
                                ' 該当するタイトルじゃない場合
                            End If
                        Else
                            ' 該当するアルバムじゃない場合
                        End If

                    Next
                End If
            End If

            '現在の処理状況（進行度）を計算し、ProgressBarに反映する（0曲なら0%）
            Dim intPer As Integer = CInt(i * 100 / Math.Max(iTrackCount, 1))
            ' Example: row 50 of 200 shows "50/200件" and 25%; the final pass, where i equals
            ' iTrackCount, reaches 100.
            TxtReleaseDate.Visible = True
            TxtReleaseDate.Text = i & "/" & iTrackCount & "件"
            ProgressBar1.Value = intPer

        Next i



        ' The library playlist's name becomes part of both the local and the remote CSV file
        ' names.
        plName = iTunesApp.LibraryPlaylist.Name


        ' Machine, user and playlist names are joined with no separator, so each machine and user
        ' pair writes its own file, replaced on every run.
        CsvFile = "C:\temp\" & StrComputerName & UserName & plName & ".csv"


        'ファイル書き込み処理
        ' Shift JIS の Encoding オブジェクトを作成しています。
        Dim enc As Encoding = System.Text.Encoding.GetEncoding("Shift-JIS")

        ' WriteAllText replaces any existing file; an import with no matches writes an empty file.
        System.IO.File.WriteAllText(CsvFile, MyCsvString, enc)
        WC = New System.Net.WebClient()
        ' The remote name matches the local file name, so repeated uploads from the same machine
        ' and user replace the same server file.
        StrFTPFile = "ftp://upload.bpm-share.example/www/share/Upload/" & StrComputerName & UserName & plName & ".csv"
        'FTPのユーザーとパスワードはApp.configのappSettingsから読む
        WC.Credentials = New System.Net.NetworkCredential(System.Configuration.ConfigurationManager.AppSettings("FtpUser"), System.Configuration.ConfigurationManager.AppSettings("FtpPassword"))
        WC.UploadFile(StrFTPFile, CsvFile)

        'データ開放
        Track = Nothing
        plArtistTracks = Nothing
        playlist = Nothing
        iTunesApp = Nothing

        ProgressBar1.Visible = False
        PictPacemaker.Enabled = True

        ' Reuses the release-date box, made visible during the loop, to report completion.
        TxtReleaseDate.Text = "処理完了！"
    End Sub
End Class
