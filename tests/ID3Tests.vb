Imports System.IO

''' <summary>
''' Tags parsed from file names, and tags written to and read from files.
''' </summary>
Public Class ID3Tests

    <Fact>
    Public Sub TagsAreParsedFromFileNamesWithTheDefaultFormats()
        Dim objApplication As New Application
        ' The main window is shown and disposed first; the detection below is then built on this
        ' same Application, which is never given formats of its own, so the expected splits come
        ' from whatever formats it holds by default.
        ShowMainForm(objApplication).Dispose()
        Dim objDetection As New ID3Detection(objApplication)

        ' The flat name is split on " - " into artist, album, track and title, in that order.
        Dim tagFlat As ID3v2.ID3v2Tag = objDetection.GenerateID3TagFromFileName("C:\My Music\Roxette - Look Sharp - 13 - The Look.mp3")
        Assert.Equal({"Roxette", "Look Sharp", "13", "The Look"}, {tagFlat.ID3v2Artist, tagFlat.ID3v2Album, tagFlat.ID3v2Track, tagFlat.ID3v2Title})

        ' Here the artist and album come from the two folders above the file, and "13. The Look"
        ' gives the track and title.
        Dim tagPath As ID3v2.ID3v2Tag = objDetection.GenerateID3TagFromFileName("C:\My Music\Roxette\Look Sharp\13. The Look.mp3")
        Assert.Equal({"Roxette", "Look Sharp", "13", "The Look"}, {tagPath.ID3v2Artist, tagPath.ID3v2Album, tagPath.ID3v2Track, tagPath.ID3v2Title})

        ' "TheLook" has no separator, so no format matches, yet a tag object still comes back with
        ' its fields left Nothing.
        Dim tagNone As ID3v2.ID3v2Tag = objDetection.GenerateID3TagFromFileName("C:\My Music\TheLook.mp3")
        Assert.Null(tagNone.ID3v2Artist)
        Assert.Null(tagNone.ID3v2Title)
    End Sub

    <Fact>
    Public Sub FormatsWithTheTrackAtAnEndOrTagsSideBySideAreHandled()
        ' The track is the first tag in one format and the last in the other, so neither has
        ' literal text on both sides of it.
        Dim objDetection As New ID3Detection(New Application With {.ID3DetectionFormats = {"<Track> - <Title>", "<Artist> - <Track>"}})
        Dim tagFirst As ID3v2.ID3v2Tag = objDetection.GenerateID3TagFromFileName("C:\My Music\07 - Thunderstruck.mp3")
        Assert.Equal({"07", "Thunderstruck"}, {tagFirst.ID3v2Track, tagFirst.ID3v2Title})
        ' "AC-DC" holds a hyphen but not " - ", so the split still falls between "AC-DC" and "07".
        Dim tagLast As ID3v2.ID3v2Tag = objDetection.GenerateID3TagFromFileName("C:\My Music\AC-DC - 07.mp3")
        Assert.Equal({"AC-DC", "07"}, {tagLast.ID3v2Artist, tagLast.ID3v2Track})

        ' A name that starts with the separator, and two tags with nothing between them, match
        ' no format.
        objDetection = New ID3Detection(New Application With {.ID3DetectionFormats = {"<Artist> - <Track> - <Title>", "<Artist><Title>"}})
        ' Only the artist is checked; Nothing means the whole name was rejected, not matched with
        ' an empty artist.
        Assert.Null(objDetection.GenerateID3TagFromFileName("C:\My Music\ - AC-DC - Thunderstruck.mp3").ID3v2Artist)
    End Sub

    <Fact>
    Public Sub TheDetectionFormatDialogStoresTheListedFormats()
        Dim objApplication As New Application With {.ID3DetectionFormats = {"<Artist> - <Title>"}}
        Using frm As New frmFilenameToID3(objApplication)
            frm.Show()
            frm.txtID3Format.Text = "<Track>. <Title>"
            frm.cmdAdd.PerformClick()
            frm.cmdOK.PerformClick()
        End Using
        ' The added format comes after the one already there, so Add appends to the end of the
        ' list.
        Assert.Equal({"<Artist> - <Title>", "<Track>. <Title>"}, objApplication.ID3DetectionFormats)
    End Sub

    <Fact>
    Public Sub RenamingFromTheTagUsesTheFormat()
        Dim strFolder As String = NewTempFolder()
        MakeFile(strFolder & "\track.mp3", {1})
        ' The file holds a single byte and no tag before this write.
        Call New ID3v2().WriteID3V2TagToFile(strFolder & "\track.mp3", New ID3v2.ID3v2Tag With {.ID3v2Artist = "AC/DC", .ID3v2Title = "Thunderstruck", .ID3v2Track = "7"})
        ' The result shows the tag values being cleaned for a file name: track "7" becomes "07"
        ' and the slash in "AC/DC" is dropped.
        Assert.Equal(strFolder & "\07 ACDC - Thunderstruck.mp3", New Renaming(New Application).NewFileFromFile(strFolder & "\track.mp3", _
            False, False, Renaming.CapitalizeNameMode.NoChange, False, False, Renaming.CaseMode.NoChange, Renaming.RenameRemixMode.NoChange, True, "<Track> <Artist> - <Title>.mp3"))
    End Sub

    <Fact>
    Public Sub WrittenTagsAreReadBackAndTheAudioIsKept()
        Dim strFile As String = NewTempFolder() & "\song.mp3"
        ' Audio that must come back byte for byte at the end of the file after each write.
        Dim arrAudio As Byte() = {&HFF, &HFB, &H90, 0, 1, 2, &H80, 255, 254, 0, 73, 68, 51}
        ' The file starts with a tag that holds only a frame outside the twelve fields (TBPM).
        Dim arrOldTag As Byte() = {73, 68, 51, 3, 0, 0, 0, 0, 0, 14, 84, 66, 80, 77, 0, 0, 0, 4, 0, 0, 0, 49, 50, 48}
        MakeFile(strFile, arrOldTag.Concat(arrAudio).ToArray())
        Dim objID3 As New ID3v2
        Dim tagNew As New ID3v2.ID3v2Tag With {.ID3v2Artist = "Roxette", .ID3v2Title = "The Look", .ID3v2Album = "Look Sharp", _
            .ID3v2Track = "13", .ID3v2Year = "1988", .ID3v2Comment = "Hit", .ID3v2Url = "http://localhost/", .ID3v2EncodedBy = "Me"}

        ' The second pass writes over a file that already carries the tag from the first pass, so
        ' a rewrite must replace that tag rather than add a second one.
        For Each strTitle As String In {"The Look", "Dressed for Success"}
            tagNew.ID3v2Title = strTitle
            Assert.True(objID3.WriteID3V2TagToFile(strFile, tagNew))

            Dim tagRead As ID3v2.ID3v2Tag = objID3.GetID3v2TagFromFile(strFile)
            Assert.Equal({"Roxette", strTitle, "Look Sharp", "13", "1988", "Hit", "http://localhost/", "Me"}, _
                {tagRead.ID3v2Artist, tagRead.ID3v2Title, tagRead.ID3v2Album, tagRead.ID3v2Track, tagRead.ID3v2Year, tagRead.ID3v2Comment, tagRead.ID3v2Url, tagRead.ID3v2EncodedBy})
            ' One tag only, whose size in its header covers all but the header and the audio.
            Dim arrAll As Byte() = File.ReadAllBytes(strFile)
            Assert.Equal(arrAudio, arrAll.Skip(arrAll.Length - arrAudio.Length))
            ' Header bytes 6 to 9 are read seven bits a byte, shifted by 21, 14, 7 and 0; bytes 0,
            ' 0, 1, 101 would give 128 + 101 = 229.
            Assert.Equal(arrAll.Length - 10 - arrAudio.Length, (arrAll(6) << 21) Or (arrAll(7) << 14) Or (arrAll(8) << 7) Or arrAll(9))
        Next
    End Sub

    <Fact>
    Public Sub Version24FrameSizesAreReadSevenBitsAByte()
        Dim strFile As String = NewTempFolder() & "\song.mp3"
        ' 200 characters push the frame size past 127, so the seven-bit reading differs from a
        ' plain big-endian one: bytes 1, 73 read as 201 instead of 256 + 73 = 329.
        Dim strTitle As New String("x"c, 200)
        ' Header and frame sizes 7 bits a byte: the tag 229 = 1*128+101, TIT2 201 = 1*128+73.
        Dim strTag As String = "ID3" & ChrW(4) & ChrW(0) & ChrW(0) & ChrW(0) & ChrW(0) & ChrW(1) & ChrW(101) & _
            "TIT2" & ChrW(0) & ChrW(0) & ChrW(1) & ChrW(73) & ChrW(0) & ChrW(0) & ChrW(0) & strTitle & _
            "TPE1" & ChrW(0) & ChrW(0) & ChrW(0) & ChrW(8) & ChrW(0) & ChrW(0) & ChrW(0) & "Roxette"
        ' Code page 28591 (ISO-8859-1) turns each character below 256 into exactly one byte of the
        ' same value, so the size and flag characters land in the file as those bytes.
        MakeFile(strFile, Text.Encoding.GetEncoding(28591).GetBytes(strTag & ChrW(&HFF) & ChrW(&HFB)))

        ' The tag size 229 is the two frames with their 10-byte headers, 10 + 201 plus 10 + 8,
        ' where each frame size counts one encoding byte before its text.
        Dim tagRead As ID3v2.ID3v2Tag = New ID3v2().GetID3v2TagFromFile(strFile)
        Assert.Equal({strTitle, "Roxette"}, {tagRead.ID3v2Title, tagRead.ID3v2Artist})
    End Sub

End Class
