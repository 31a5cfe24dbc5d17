Imports System.IO

''' <summary>
''' Tags parsed from file names, and tags written to and read from files.
''' </summary>
Public Class ID3Tests

    <Fact>
    Public Sub TagsAreParsedFromFileNamesWithTheDefaultFormats()
        Dim objApplication As New Application
        ShowMainForm(objApplication).Dispose()
        Dim objDetection As New ID3Detection(objApplication)

        Dim tagFlat As ID3v2.ID3v2Tag = objDetection.GenerateID3TagFromFileName("C:\My Music\Roxette - Look Sharp - 13 - The Look.mp3")
        Assert.Equal({"Roxette", "Look Sharp", "13", "The Look"}, {tagFlat.ID3v2Artist, tagFlat.ID3v2Album, tagFlat.ID3v2Track, tagFlat.ID3v2Title})

        Dim tagPath As ID3v2.ID3v2Tag = objDetection.GenerateID3TagFromFileName("C:\My Music\Roxette\Look Sharp\13. The Look.mp3")
        Assert.Equal({"Roxette", "Look Sharp", "13", "The Look"}, {tagPath.ID3v2Artist, tagPath.ID3v2Album, tagPath.ID3v2Track, tagPath.ID3v2Title})

        Dim tagNone As ID3v2.ID3v2Tag = objDetection.GenerateID3TagFromFileName("C:\My Music\TheLook.mp3")
        Assert.Null(tagNone.ID3v2Artist)
        Assert.Null(tagNone.ID3v2Title)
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
        Assert.Equal({"<Artist> - <Title>", "<Track>. <Title>"}, objApplication.ID3DetectionFormats)
    End Sub

    <Fact>
    Public Sub RenamingFromTheTagUsesTheFormat()
        Dim strFolder As String = NewTempFolder()
        MakeFile(strFolder & "\track.mp3", {1})
        Call New ID3v2().WriteID3V2TagToFile(strFolder & "\track.mp3", New ID3v2.ID3v2Tag With {.ID3v2Artist = "AC/DC", .ID3v2Title = "Thunderstruck", .ID3v2Track = "7"})
        Assert.Equal(strFolder & "\07 ACDC - Thunderstruck.mp3", New Renaming(New Application).NewFileFromFile(strFolder & "\track.mp3", _
            False, False, Renaming.CapitalizeNameMode.NoChange, False, False, Renaming.CaseMode.NoChange, Renaming.RenameRemixMode.NoChange, True, "<Track> <Artist> - <Title>.mp3"))
    End Sub

    <Fact>
    Public Sub WrittenTagsAreReadBackAndTheAudioIsKept()
        Dim strFile As String = NewTempFolder() & "\song.mp3"
        Dim arrAudio As Byte() = {&HFF, &HFB, &H90, 0, 1, 2, &H80, 255, 254, 0, 73, 68, 51}
        MakeFile(strFile, arrAudio)
        Dim objID3 As New ID3v2
        Dim tagNew As New ID3v2.ID3v2Tag With {.ID3v2Artist = "Roxette", .ID3v2Title = "The Look", .ID3v2Album = "Look Sharp", _
            .ID3v2Track = "13", .ID3v2Year = "1988", .ID3v2Comment = "Hit", .ID3v2Url = "http://localhost/", .ID3v2EncodedBy = "Me"}

        For Each strTitle As String In {"The Look", "Dressed for Success"}
            tagNew.ID3v2Title = strTitle
            Assert.True(objID3.WriteID3V2TagToFile(strFile, tagNew))

            Dim tagRead As ID3v2.ID3v2Tag = objID3.GetID3v2TagFromFile(strFile)
            Assert.Equal({"Roxette", strTitle, "Look Sharp", "13", "1988", "Hit", "http://localhost/", "Me"}, _
                {tagRead.ID3v2Artist, tagRead.ID3v2Title, tagRead.ID3v2Album, tagRead.ID3v2Track, tagRead.ID3v2Year, tagRead.ID3v2Comment, tagRead.ID3v2Url, tagRead.ID3v2EncodedBy})
            ' One tag only, whose size in its header covers all but the header and the audio.
            Dim arrAll As Byte() = File.ReadAllBytes(strFile)
            Assert.Equal(arrAudio, arrAll.Skip(arrAll.Length - arrAudio.Length))
            Assert.Equal(arrAll.Length - 10 - arrAudio.Length, (arrAll(6) << 21) Or (arrAll(7) << 14) Or (arrAll(8) << 7) Or arrAll(9))
        Next
    End Sub

End Class
