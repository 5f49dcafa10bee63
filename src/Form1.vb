' When the button is clicked, this locates a Sansa player drive, optionally deletes old playlists,
' then writes an M3U playlist at the drive root for the music folder and for each subfolder down
' to four levels. Root and Path are set by the click handler and read by PlayList, so PlayList
' only works after that search has succeeded.
Imports System.IO
Public Class Form1
    Dim Root = ""
    Dim Path = ""
    Sub PlayList(ByVal Dir As String)
        Dim NomFic As String
        Dim Extensions(), Extension, Fichier As String
        Dim Data As String = "#EXTM3U" & vbNewLine & vbNewLine
        Extensions = TextBox1.Text.Split(";")
        NomFic = Dir
        ' Builds the playlist name from the folder path relative to Root, e.g. Root "E:\" and Dir
        ' "E:\music\Rock\AC DC" give "Rock-AC DC.m3u".
        NomFic = Strings.Right(NomFic, Len(NomFic) - Len(Root))
        NomFic = Replace(NomFic, IO.Path.DirectorySeparatorChar, "-")
        ' Removes every "music-", in any letter case, not just the leading one.
        NomFic = Replace(NomFic, "music-", "", 1, -1, CompareMethod.Text)
        NomFic = Replace(NomFic, ":", "")
        NomFic = Replace(NomFic, " -", "-")
        NomFic = Replace(NomFic, "- ", "-")
        NomFic = NomFic & ".m3u"
        If LCase(NomFic) = "music.m3u" Then NomFic = "All.m3u"
        ' The music folder itself reduces to ".m3u" here, so it is named All.m3u.
        If LCase(NomFic) = ".m3u" Then NomFic = "All.m3u"
        For Each Extension In Extensions
            ' AllDirectories makes each folder's playlist include its subfolders' files, and
            ' entries are grouped by extension in TextBox1 order.
            For Each Fichier In IO.Directory.GetFiles(Dir, "*." & Extension, System.IO.SearchOption.AllDirectories)
                Data = Data & Strings.Right(Fichier, Len(Fichier) - Len(Root)) & vbNewLine & vbNewLine
            Next
        Next
        ' Overwrites any playlist with the same name.
        File.WriteAllText(Root & NomFic, Data, System.Text.Encoding.Default)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim drive As DriveInfo
        Root = ""
        Path = ""
        For Each drive In System.IO.DriveInfo.GetDrives()
            If drive.IsReady Then
                If IO.File.Exists(IO.Path.Combine(drive.RootDirectory.FullName, "version.sdk")) Then
                    If LCase(drive.VolumeLabel) Like ("*sansa*") Then
                        ' Ensures exactly one trailing separator; if several drives match, the
                        ' last one found is used.
                        Root = drive.RootDirectory.FullName.TrimEnd(IO.Path.DirectorySeparatorChar) & IO.Path.DirectorySeparatorChar
                        Path = Root & "music" & IO.Path.DirectorySeparatorChar
                    End If
                End If
            End If
        Next

        If Root = "" Or Path = "" Then
            MsgBox("Sansa player not found. There must be version.sdk file in the root directory of the player and the disk should contain ""Sansa"" in it's name (in the volume label).", MsgBoxStyle.Exclamation)
            Exit Sub
        End If


        If (DeleteRoot.Checked) Then
            For Each Fichier In IO.Directory.GetFiles(Root, "*.m3u")
                File.Delete(Fichier)
            Next
        End If

        If (DeleteAll.Checked) Then
            ' Unlike the root-only delete above, this searches the whole drive.
            For Each Fichier In IO.Directory.GetFiles(Root, "*.m3u", System.IO.SearchOption.AllDirectories)
                File.Delete(Fichier)
            Next
            For Each Fichier In IO.Directory.GetFiles(Root, "*.pla", System.IO.SearchOption.AllDirectories)
                File.Delete(Fichier)
            Next

        End If

        PlayList(Path)


        ' Folders deeper than four levels get no playlist of their own, but their files still
        ' appear in their ancestors' playlists.
        For Each Dir1 In System.IO.Directory.GetDirectories(Path)
            PlayList(Dir1)
            For Each Dir2 In System.IO.Directory.GetDirectories(Dir1)
                PlayList(Dir2)
                For Each Dir3 In System.IO.Directory.GetDirectories(Dir2)
                    PlayList(Dir3)
                    For Each Dir4 In System.IO.Directory.GetDirectories(Dir3)
                        PlayList(Dir4)
                    Next
                Next
            Next
        Next
        MsgBox("Ta-da!", MsgBoxStyle.Information)
    End Sub
End Class
