' Reads and writes ID3v2 metadata at the start of MP3 files, handling file bytes as characters of
' a string. Reading checks the 10-byte header, sets m_ID3TagNames to the frame IDs of the header's
' version, cuts out the tag body and then searches it once for each of twelve frames. Writing
' always builds a fresh version 2.3 tag with four-character IDs, whatever version the tag came
' from. That tag is then either put in front of the whole file or put in place of the old tag,
' which is cut off using the size in its header. GetID3Tag relies on InitID3TagNames having run
' for the tag being parsed, so reads must go through GetID3v2Info.
Option Strict On
Option Explicit On
Imports ElraVan.Common
Imports System.Text
Public Class ID3v2
    ''' <summary>
    ''' Does all file I/O for this class: header bytes, whole-file reads and rewrites.
    ''' </summary>
    Private FU As New FileUtilities
    ''' <summary>
    ''' Holds the frame IDs for the version last read. InitID3TagNames fills it, and GetID3Tag uses
    ''' it both to search and to pick special handling.
    ''' </summary>
    Private m_ID3TagNames As ID3TagNames
    ''' <summary>
    ''' The first value is the default, so a tag whose header version byte is not 2, 3 or 4 is
    ''' parsed as Version220.
    ''' </summary>
    Enum ID3Version
        Version220
        Version230
        Version240
    End Enum


    'ID3 Tag properties structure
    Private Structure ID3TagNames
        ''' <summary>
        ''' Each field is the frame ID searched for in the tag body, not a value.
        ''' </summary>
        Dim Title As String
        Dim Artist As String
        Dim Album As String
        Dim Year As String
        Dim Gengre As String
        Dim Comment As String
        Dim Track As String
        Dim EncodedBy As String
        Dim Url As String
        Dim Copyright As String
        Dim OriginalArtist As String
        Dim Composer As String
    End Structure
    ''' <summary>
    ''' Field values as read, or as given for writing. A String field left as Nothing counts as
    ''' empty, because VB compares Nothing equal to "".
    ''' </summary>
    Public Structure ID3v2Tag
        Dim ID3v2Title As String
        Dim ID3v2Artist As String
        Dim ID3v2Album As String
        Dim ID3v2Year As String
        Dim ID3v2Gengre As String
        Dim ID3v2Comment As String
        Dim ID3v2Track As String
        Dim ID3v2EncodedBy As String
        Dim ID3v2Url As String
        Dim ID3v2Copyright As String
        Dim ID3v2OriginalArtist As String
        Dim ID3v2Composer As String
        ''' <summary>
        ''' Set only when reading. CreateNewID3String ignores it and always writes version 2.3.
        ''' </summary>
        Dim version As ID3Version
    End Structure

    ''' <summary>
    ''' Version 2.2 uses three-character IDs and 2.3/2.4 four-character ones; the 2.3 and 2.4 sets
    ''' are identical here.
    ''' </summary>
    Private Sub InitID3TagNames(ByVal p_Version As ID3Version)
        Select Case p_Version
            Case ID3Version.Version220
                m_ID3TagNames.Track = "TRK"
                m_ID3TagNames.EncodedBy = "TEN"
                m_ID3TagNames.Url = "WXX"
                m_ID3TagNames.Copyright = "TCR"
                m_ID3TagNames.OriginalArtist = "TOA"
                m_ID3TagNames.Composer = "TCM"
                m_ID3TagNames.Comment = "COM"
                m_ID3TagNames.Gengre = "TCO"
                m_ID3TagNames.Year = "TYE"
                m_ID3TagNames.Album = "TAL"
                m_ID3TagNames.Artist = "TP1"
                m_ID3TagNames.Title = "TT2"
            Case ID3Version.Version230
                m_ID3TagNames.Track = "TRCK"
                m_ID3TagNames.EncodedBy = "TENC"
                m_ID3TagNames.Url = "WXXX"
                m_ID3TagNames.Copyright = "TCOP"
                m_ID3TagNames.OriginalArtist = "TOPE"
                m_ID3TagNames.Composer = "TCOM"
                m_ID3TagNames.Comment = "COMM"
                m_ID3TagNames.Gengre = "TCON"
                m_ID3TagNames.Year = "TYER"
                m_ID3TagNames.Album = "TALB"
                m_ID3TagNames.Artist = "TPE1"
                m_ID3TagNames.Title = "TIT2"
            Case ID3Version.Version240
                m_ID3TagNames.Track = "TRCK"
                m_ID3TagNames.EncodedBy = "TENC"
                m_ID3TagNames.Url = "WXXX"
                m_ID3TagNames.Copyright = "TCOP"
                m_ID3TagNames.OriginalArtist = "TOPE"
                m_ID3TagNames.Composer = "TCOM"
                m_ID3TagNames.Comment = "COMM"
                m_ID3TagNames.Gengre = "TCON"
                m_ID3TagNames.Year = "TYER"
                m_ID3TagNames.Album = "TALB"
                m_ID3TagNames.Artist = "TPE1"
                m_ID3TagNames.Title = "TIT2"
        End Select
    End Sub

    ''' <summary>
    ''' Any exception gives the default structure, whose fields IsTagEmpty counts as empty, so
    ''' callers cannot tell a read failure from a tag with no frames.
    ''' </summary>
    Public Function GetID3v2TagFromFile(ByVal strFileName As String) As ID3v2Tag
        Try
            Return GetID3v2Info(strFileName)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Rewrites the whole file. Fields left empty in id3NewTag produce no frame, so they are
    ''' dropped from the file instead of being kept from the old tag.
    ''' </summary>
    Public Function WriteID3V2TagToFile(ByVal strFile As String, ByVal id3NewTag As ID3v2Tag, _
                                               Optional ByRef blnReplaceEntireID3 As Boolean = False) As Boolean
        Dim fiFileInfo As System.IO.FileInfo
        Dim id3OldTag As ID3v2Tag
        Try
            'Get ID3v2 Tag from file
            id3OldTag = GetID3v2TagFromFile(strFile)
            ' Empty means none of the twelve fields could be read. Without an ID3 header the whole
            ' file is then kept behind the new tag.
            If IsTagEmpty(id3OldTag) AndAlso FU.GetFirstBytesFromFile(strFile, 3) <> "ID3" Then
                'No Tags in file, prepend the new tag
                'Get the file size in bytes
                Dim strNewID3 = CreateNewID3String(id3NewTag)
                ' The file length is passed as a count, so the whole file is read; CInt overflows
                ' beyond Integer.MaxValue bytes and the Catch then returns False.
                fiFileInfo = New System.IO.FileInfo(strFile)
                Dim strLast As String = FU.GetLastBytesFromFile(strFile, CInt(fiFileInfo.Length))
                FU.WriteBytesToFile(strFile, strNewID3 + strLast)
                Return True
            End If
            'Tag exists in file
            Dim strNewTag = CreateNewID3String(id3NewTag)
            'Get the file size in bytes
            fiFileInfo = New System.IO.FileInfo(strFile)
            ' Reached when the file starts with "ID3", even if none of the twelve frames could be
            ' read, so the old header is still stripped.
            Dim strMP3Data As String = FU.GetLastBytesFromFile(strFile, CInt(fiFileInfo.Length))
            strMP3Data = RemoveID3TagFromMP3String(strMP3Data)
            FU.WriteBytesToFile(strFile, strNewTag + strMP3Data)
            Return True
        Catch
            Return False
        End Try
    End Function

    Public Function ID3TagExists(ByVal strFileName As String) As Boolean
        Return Not IsTagEmpty(GetID3v2TagFromFile(strFileName))
    End Function

    Public Function GetUpdatedID3(ByVal strFileName As String, ByVal p_id3Tag As ID3v2Tag) As ID3v2Tag
        Dim id3Tag = GetID3v2TagFromFile(strFileName)
        Return UpdateOldTagInfoWithNew(id3Tag, p_id3Tag)
    End Function

    ''' <summary>
    ''' Strips the header and body by the size in header bytes 7-10, read as 7-bit groups. Example:
    ''' size bytes 0,0,2,1 give 2*128+1 = 257, so 267 characters are dropped from the front.
    ''' </summary>
    Private Function RemoveID3TagFromMP3String(ByVal strMP3Data As String) As String
        Dim intOldID3Length = NumberUtilities.NBitByteStringToLong(Mid(strMP3Data, 7, 4), 7)
        RemoveID3TagFromMP3String = Right(strMP3Data, Len(strMP3Data) - (intOldID3Length + 10))
    End Function

    Private Function GetID3v2Info(ByVal p_strFileName As String) As ID3v2Tag
        ' An empty name or a missing file returns the default structure (all fields Nothing).
        If String.IsNullOrEmpty(p_strFileName) Then Return Nothing
        Dim fiCurrentFile = New IO.FileInfo(p_strFileName)
        If Not fiCurrentFile.Exists Then Return Nothing
        Dim id3V2 As New ID3v2Tag
        Dim intMP3ID3Size As Integer
        Dim strID3V2String As String

        ' The fourth character is the major version, and characters 7-10 hold the body size.
        Dim strFirstBytes As String = FU.GetFirstBytesFromFile(p_strFileName, 10)
        If Left(strFirstBytes, 3) = "ID3" Then
            Select Case Asc(Mid(strFirstBytes, 4, 1))
                Case 2
                    id3V2.version = ID3Version.Version220
                Case 3
                    id3V2.version = ID3Version.Version230
                Case 4
                    id3V2.version = ID3Version.Version240
            End Select
            InitID3TagNames(id3V2.version)
            ' The size excludes the 10-byte header, so 10+size characters are read and only the
            ' last size are kept.
            intMP3ID3Size = NumberUtilities.NBitByteStringToLong(Mid(strFirstBytes, 7, 4), 7)
            strID3V2String = FU.GetFirstBytesFromFile(p_strFileName, 10 + intMP3ID3Size)
            strID3V2String = Right(strID3V2String, intMP3ID3Size)
        Else
            ' Every search then misses, so all fields come back empty and version stays
            ' Version220.
            strID3V2String = ""
        End If
        'Read ID3 Tags from Structure
        id3V2.ID3v2Track = GetID3Tag(strID3V2String, m_ID3TagNames.Track, id3V2.version)
        ' The body is searched anew for each frame, and a frame ID found anywhere in it counts as
        ' a hit.
        id3V2.ID3v2EncodedBy = GetID3Tag(strID3V2String, m_ID3TagNames.EncodedBy, id3V2.version)
        id3V2.ID3v2Url = GetID3Tag(strID3V2String, m_ID3TagNames.Url, id3V2.version)
        id3V2.ID3v2Copyright = GetID3Tag(strID3V2String, m_ID3TagNames.Copyright, id3V2.version)
        id3V2.ID3v2OriginalArtist = GetID3Tag(strID3V2String, m_ID3TagNames.OriginalArtist, id3V2.version)
        id3V2.ID3v2Composer = GetID3Tag(strID3V2String, m_ID3TagNames.Composer, id3V2.version)
        id3V2.ID3v2Comment = GetID3Tag(strID3V2String, m_ID3TagNames.Comment, id3V2.version)
        id3V2.ID3v2Gengre = GetID3Tag(strID3V2String, m_ID3TagNames.Gengre, id3V2.version)
        id3V2.ID3v2Year = GetID3Tag(strID3V2String, m_ID3TagNames.Year, id3V2.version)
        id3V2.ID3v2Album = GetID3Tag(strID3V2String, m_ID3TagNames.Album, id3V2.version)
        id3V2.ID3v2Artist = GetID3Tag(strID3V2String, m_ID3TagNames.Artist, id3V2.version)
        id3V2.ID3v2Title = GetID3Tag(strID3V2String, m_ID3TagNames.Title, id3V2.version)
        Return id3V2
    End Function

    ''' <summary>
    ''' Positions are 1-based InStr/Mid positions from the first match. Any exception, including Mid
    ''' getting a negative length when the stored size is 0, yields an empty string.
    ''' </summary>
    Private Function GetID3Tag(ByRef strID3V2String As String, _
                              ByRef strID3Name As String, _
                              ByVal p_Version As ID3Version) As String
        Dim strValue As String = String.Empty
        Dim intTagLen As Integer
        Dim intTagStart As Integer
        Try
            If InStr(strID3V2String, strID3Name) > 0 Then
                'Get begin location of tag
                intTagStart = InStr(strID3V2String, strID3Name)
                'Get length of tag
                Select Case p_Version
                    Case ID3Version.Version220
                        ' Version 2.2 frames have a 3-byte ID and a 3-byte size, so the encoding
                        ' byte is at start+6 and the text at start+7. The size includes that byte,
                        ' hence the length of intTagLen-1.
                        intTagLen = NumberUtilities.ByteStringToLong(Mid(strID3V2String, intTagStart + 3, 3))
                        'Get value from tag
                        strValue = Mid(strID3V2String, intTagStart + 7, intTagLen - 1)
                    Case ID3Version.Version230, ID3Version.Version240
                        ' A v2.3/v2.4 frame header is 4 ID bytes, 4 size bytes (7 bits a byte in
                        ' v2.4) and 2 flag bytes; +11 and -1 again skip the encoding byte.
                        intTagLen = NumberUtilities.NBitByteStringToLong(Mid(strID3V2String, intTagStart + 4, 4), If(p_Version = ID3Version.Version240, 7, 8))
                        'Get value from tag
                        strValue = Mid(strID3V2String, intTagStart + 11, intTagLen - 1)
                End Select
                ' These cases compare against m_ID3TagNames, so they only match the IDs of the
                ' version set by InitID3TagNames.
                Select Case strID3Name
                    Case m_ID3TagNames.Url
                        ' Drops the leading character, which is the null description that
                        ' CreateNewTagString writes before the URL.
                        If strValue.Length >= 1 Then strValue = Mid(strValue, 2)
                    Case m_ID3TagNames.Comment
                        Select Case p_Version
                            Case ID3Version.Version220
                                ' Skips the three-character language code.
                                strValue = Mid(strValue, 4)
                            Case ID3Version.Version230, ID3Version.Version240
                                ' When the fourth character is Chr(255) it is kept; otherwise four
                                ' characters go. Example: "eng"+null+"Nice" gives "Nice". A
                                ' comment written by this class reads back as
                                ' null,ÿ,ÿ,null,"Hi",null; ÿ is at index 1, so this also gives
                                ' "Hi" plus a null.
                                If strValue.IndexOf(Chr(255)) = 3 Then
                                    strValue = Mid(strValue, 4)
                                Else
                                    strValue = Mid(strValue, 5)
                                End If
                        End Select
                End Select
                ' The conversion runs before the null handling below.
                Try
                    'Fix to remove unicode characters being added to the ID3 by other programs
                    strValue = StringUtilities.ConvertNonAsciiTextCorrectly(strValue)
                Catch ex As Exception
                    'On a character set problem, odds are that skipping this correction isn't critical
                End Try
                ' Nulls inside a comment become ":" so a description and its text survive the cut
                ' at the first null below; the closing null is dropped first.
                If strID3Name = m_ID3TagNames.Comment AndAlso strValue.IndexOf(ControlChars.NullChar) >= 0 Then
                    ' Example: "desc"+null+"text"+null becomes "desc:text"; "Hi"+null becomes
                    ' "Hi".
                    strValue = strValue.TrimEnd(ControlChars.NullChar).Replace(ControlChars.NullChar, ":"c)
                End If
                ' Other frames keep only the text before the first null, which drops the
                ' terminator that CreateNewTagString appends.
                If strValue <> String.Empty AndAlso strValue.IndexOf(ControlChars.NullChar) >= 0 Then
                    strValue = strValue.Substring(0, strValue.IndexOf(ControlChars.NullChar))
                End If
                ' Example: "3/12" becomes "3".
                If strID3Name = m_ID3TagNames.Track AndAlso InStr(strValue, "/") > 0 Then
                    strValue = Left(strValue, InStr(strValue, "/") - 1)
                End If
                Return Trim(strValue)
            Else
                Return String.Empty
            End If
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' True only when all twelve string fields are empty or Nothing; version is not checked.
    ''' </summary>
    Private Function IsTagEmpty(ByVal p_id3Tag As ID3v2Tag) As Boolean
        Dim blnEmpty As Boolean = True
        If p_id3Tag.ID3v2Album <> "" Then blnEmpty = False
        If p_id3Tag.ID3v2Artist <> "" Then blnEmpty = False
        If p_id3Tag.ID3v2Comment <> "" Then blnEmpty = False
        If p_id3Tag.ID3v2Composer <> "" Then blnEmpty = False
        If p_id3Tag.ID3v2Copyright <> "" Then blnEmpty = False
        If p_id3Tag.ID3v2EncodedBy <> "" Then blnEmpty = False
        If p_id3Tag.ID3v2Gengre <> "" Then blnEmpty = False
        If p_id3Tag.ID3v2OriginalArtist <> "" Then blnEmpty = False
        If p_id3Tag.ID3v2Title <> "" Then blnEmpty = False
        If p_id3Tag.ID3v2Track <> "" Then blnEmpty = False
        If p_id3Tag.ID3v2Url <> "" Then blnEmpty = False
        If p_id3Tag.ID3v2Year <> "" Then blnEmpty = False
        Return blnEmpty
    End Function

    ''' <summary>
    ''' Old values win. A new value is used only where the old field is empty, and nothing is
    ''' written to the file.
    ''' </summary>
    Private Function UpdateOldTagInfoWithNew(ByVal p_id3OldTag As ID3v2Tag, _
                                             ByVal p_id3NewTag As ID3v2Tag) As ID3v2Tag
        'ugly brute force logic, but starting out maybe oversimple
        If p_id3OldTag.ID3v2Album = "" Then p_id3OldTag.ID3v2Album = p_id3NewTag.ID3v2Album
        If p_id3OldTag.ID3v2Artist = "" Then p_id3OldTag.ID3v2Artist = p_id3NewTag.ID3v2Artist
        If p_id3OldTag.ID3v2Comment = "" Then p_id3OldTag.ID3v2Comment = p_id3NewTag.ID3v2Comment
        If p_id3OldTag.ID3v2Composer = "" Then p_id3OldTag.ID3v2Composer = p_id3NewTag.ID3v2Composer
        If p_id3OldTag.ID3v2Copyright = "" Then p_id3OldTag.ID3v2Copyright = p_id3NewTag.ID3v2Copyright
        If p_id3OldTag.ID3v2EncodedBy = "" Then p_id3OldTag.ID3v2EncodedBy = p_id3NewTag.ID3v2EncodedBy
        If p_id3OldTag.ID3v2Gengre = "" Then p_id3OldTag.ID3v2Gengre = p_id3NewTag.ID3v2Gengre
        If p_id3OldTag.ID3v2OriginalArtist = "" Then p_id3OldTag.ID3v2OriginalArtist = p_id3NewTag.ID3v2OriginalArtist
        If p_id3OldTag.ID3v2Title = "" Then p_id3OldTag.ID3v2Title = p_id3NewTag.ID3v2Title
        If p_id3OldTag.ID3v2Track = "" Then p_id3OldTag.ID3v2Track = p_id3NewTag.ID3v2Track
        If p_id3OldTag.ID3v2Url = "" Then p_id3OldTag.ID3v2Url = p_id3NewTag.ID3v2Url
        If p_id3OldTag.ID3v2Year = "" Then p_id3OldTag.ID3v2Year = p_id3NewTag.ID3v2Year
        Return p_id3OldTag
    End Function

    ''' <summary>
    ''' Frames follow a fixed order and always use version 2.3 IDs. If every field is empty, the
    ''' result is just the 10-character header with size 0.
    ''' </summary>
    Private Function CreateNewID3String(ByVal p_id3Tag As ID3v2Tag) As String
        Dim strNewID3 As String
        Dim sbTags As New StringBuilder()
        If p_id3Tag.ID3v2Album <> "" Then
            sbTags.Append(CreateNewTagString("TALB", p_id3Tag.ID3v2Album))
        End If
        If p_id3Tag.ID3v2Artist <> "" Then
            sbTags.Append(CreateNewTagString("TPE1", p_id3Tag.ID3v2Artist))
        End If
        If p_id3Tag.ID3v2Comment <> "" Then
            ' Encoding and terminator come from CreateNewTagString, so this supplies language and
            ' description bytes; GetID3Tag's comment handling strips them again on read.
            sbTags.Append(CreateNewTagString("COMM", vbNullChar & Chr(255) & Chr(255) & vbNullChar & p_id3Tag.ID3v2Comment))
        End If
        If p_id3Tag.ID3v2Composer <> "" Then
            sbTags.Append(CreateNewTagString("TCOM", p_id3Tag.ID3v2Composer))
        End If
        If p_id3Tag.ID3v2Copyright <> "" Then
            sbTags.Append(CreateNewTagString("TCOP", p_id3Tag.ID3v2Copyright))
        End If
        If p_id3Tag.ID3v2EncodedBy <> "" Then
            sbTags.Append(CreateNewTagString("TENC", p_id3Tag.ID3v2EncodedBy))
        End If
        If p_id3Tag.ID3v2Gengre <> "" Then
            sbTags.Append(CreateNewTagString("TCON", p_id3Tag.ID3v2Gengre))
        End If
        If p_id3Tag.ID3v2OriginalArtist <> "" Then
            sbTags.Append(CreateNewTagString("TOPE", p_id3Tag.ID3v2OriginalArtist))
        End If
        If p_id3Tag.ID3v2Title <> "" Then
            sbTags.Append(CreateNewTagString("TIT2", p_id3Tag.ID3v2Title))
        End If
        If p_id3Tag.ID3v2Track <> "" Then
            sbTags.Append(CreateNewTagString("TRCK", p_id3Tag.ID3v2Track))
        End If
        If p_id3Tag.ID3v2Url <> "" Then
            ' Null gives an empty description before the URL, which GetID3Tag's Url case removes.
            sbTags.Append(CreateNewTagString("WXXX", vbNullChar & p_id3Tag.ID3v2Url))
        End If
        If p_id3Tag.ID3v2Year <> "" Then
            sbTags.Append(CreateNewTagString("TYER", p_id3Tag.ID3v2Year))
        End If
        'WARNING! Uninitialized tags;
        'so far not needed
        Dim sbResult As New StringBuilder
        ' Major version 3, revision 0 and no flags.
        sbResult.Append("ID3" & Chr(3) & Chr(0) & Chr(0))
        ' The header size is written in 7-bit groups over four bytes and counts only the frames,
        ' not the header.
        strNewID3 = NumberUtilities.LongToBytestring(sbTags.Length, 4, 7)
        sbResult.Append(strNewID3)
        sbResult.Append(sbTags.ToString)
        Return sbResult.ToString
    End Function

    ''' <summary>
    ''' Builds one frame: 4-character ID, 4 size bytes, two flag bytes, an encoding byte, then the
    ''' value and a null terminator.
    ''' </summary>
    Private Function CreateNewTagString(ByRef strTAGName As String, _
                                       ByRef strID3TagValue As String) As String
        Dim strFrameSize As String
        Dim strFlagByte As String
        Dim strTemp As String
        ' The frame size uses all 8 bits per byte, unlike the header size. It counts the encoding
        ' byte, the value and the terminator. Example: "Song" gives 6, so the frame is 4+4+3+5 =
        ' 16 characters.
        strFrameSize = NumberUtilities.LongToBytestring(Len(strID3TagValue & vbNullChar) + 1, 4, 8)
        'Convert the ID3 tags to there byte string values
        'Fix,  some MP3 players expect
        'File Encoders should be set to an unusual character like the @ symbol (Chr(64)))
        If Not strTAGName = "TENC" Then
            ' Becomes the first flag byte; only TENC frames get "@" there.
            strFlagByte = vbNullChar
        Else
            strFlagByte = "@"
        End If
        strTemp = strTAGName
        strTemp = strTemp & strFrameSize
        ' The two flag bytes and then the encoding byte, which is null.
        strTemp = strTemp & strFlagByte + vbNullChar + vbNullChar
        ' Counted in the size above as the +1 of the null in Len(strID3TagValue & vbNullChar).
        strTemp = strTemp & strID3TagValue & vbNullChar
        Return strTemp
    End Function
End Class
