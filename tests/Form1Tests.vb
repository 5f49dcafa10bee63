' Each test lays out the stand-in player in SANSA_DIR (see stubs/sansa-player.sh), clicks the
' form's button as a user would, and empties the player again.
Public Class Form1Tests
    Implements IDisposable

    ''' <summary>
    ''' Every helper and Dispose work relative to the folder named by SANSA_DIR, which the form is
    ''' expected to scan as the player.
    ''' </summary>
    Private ReadOnly Player As String = Environment.GetEnvironmentVariable("SANSA_DIR")

    Private Sub Lay(ParamArray files As String())
        For Each f In files
            ' Parent folders are created first, so a deep path such as music/A/B/C/D/d.mp3 gets
            ' every level; each file is written empty.
            Directory.CreateDirectory(Path.GetDirectoryName(Path.Combine(Player, f)))
            File.WriteAllText(Path.Combine(Player, f), "")
        Next
    End Sub

    Private Function RootFiles() As String()
        ' Only top-level file names are returned, sorted ordinally so they match the expected
        ' arrays; "A-B-C-D.m3u" sorts before "A-B-C.m3u" because '-' is below '.'.
        Return Directory.GetFiles(Player).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f, StringComparer.Ordinal).ToArray()
    End Function

    ' Clicks the button (again after running between, if given) and returns how many message
    ' boxes it showed (each one is closed).
    Private Function Click(Optional deleteAll As Boolean = False, Optional between As Action = Nothing) As Integer
        Dim shown = 0
        ' The timer keeps ticking while PerformClick blocks on a modal message box, so each tick
        ' closes and counts every form other than the main one.
        Using form As New Sansastic_Playlist.Form1(), timer As New Timer With {.Interval = 100}
            form.Show()
            CType(form.Controls("DeleteAll"), CheckBox).Checked = deleteAll
            AddHandler timer.Tick, Sub()
                                       For Each f In Application.OpenForms.Cast(Of Form)().ToList()
                                           If f IsNot form Then f.Close() : shown += 1
                                       Next
                                   End Sub
            timer.Start()
            CType(form.Controls("Button1"), Button).PerformClick()
            ' The second click happens only after the first returns and the action has changed the
            ' folder.
            If between IsNot Nothing Then between() : CType(form.Controls("Button1"), Button).PerformClick()
        End Using
        Return shown
    End Function

    <Fact>
    Public Sub NoPlayerShowsMessageAndTouchesNothing()
        Lay("old.m3u", "music/a.mp3")
        Assert.Equal(1, Click())
        Assert.Equal({"old.m3u"}, RootFiles())
    End Sub

    <Fact>
    Public Sub PlayerGoneSinceLastClickShowsMessageAndTouchesNothing()
        Lay("version.sdk", "music/a.mp3")
        ' The first click writes All.m3u and shows one message; the second finds no player and
        ' shows another, leaving All.m3u in place.
        Assert.Equal(2, Click(between:=Sub()
                                           File.Delete(Path.Combine(Player, "version.sdk"))
                                           Directory.Delete(Path.Combine(Player, "music"), True)
                                       End Sub))
        Assert.Equal({"All.m3u"}, RootFiles())
    End Sub

    <Fact>
    Public Sub WritesPlaylistForMusicAndFourLevelsBelow()
        Lay("version.sdk", "music/a.mp3", "music/notes.txt", "music/Pop - Hits/p.wma",
            "music/A/B/C/D/d.mp3", "music/A/B/C/D/d.wav", "music/A/B/C/D/E/e.ogg")
        Assert.Equal(1, Click())
        ' The expected names join folder names with '-', so "Pop - Hits" becomes Pop-Hits; the
        ' deepest folder E gets no list, but e.ogg appears in A-B-C-D, while notes.txt and d.wav
        ' are excluded.
        Assert.Equal({"A-B-C-D.m3u", "A-B-C.m3u", "A-B.m3u", "A.m3u", "All.m3u", "Pop-Hits.m3u", "version.sdk"}, RootFiles())
        Assert.Equal({"#EXTM3U", "music/A/B/C/D/d.mp3", "music/A/B/C/D/E/e.ogg"},
                     File.ReadAllLines(Path.Combine(Player, "A-B-C-D.m3u")).Where(Function(l) l <> "").ToArray())
    End Sub

    <Theory>
    <InlineData(False)>
    <InlineData(True)>
    Public Sub RemovesOldPlaylistsBeforeWriting(deleteAll As Boolean)
        Lay("version.sdk", "old.m3u", "music/a.mp3", "music/old.m3u", "music/old.pla")
        Click(deleteAll)
        Assert.Equal({"All.m3u", "version.sdk"}, RootFiles())
        ' The root old.m3u goes either way, but playlists below music are removed only when
        ' DeleteAll is checked.
        Assert.Equal(Not deleteAll, File.Exists(Path.Combine(Player, "music/old.m3u")))
        Assert.Equal(Not deleteAll, File.Exists(Path.Combine(Player, "music/old.pla")))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Dispose runs after each test and empties the root folder without deleting it.
        For Each d In Directory.GetDirectories(Player) : Directory.Delete(d, True) : Next
        For Each f In Directory.GetFiles(Player) : File.Delete(f) : Next
    End Sub
End Class
