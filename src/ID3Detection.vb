''' <summary>
''' Identificazione automatica delle informazioni ID3
'''Via = la prima possibile che contiene tutte le informazioni
'''     l'ultima solo se non tutte contengono le informazioni
'''</summary>
Friend Class ID3Detection

    ''' <summary>
    ''' Supplies ID3DetectionFormats.
    ''' </summary>
    Private MyAppl As Application

#Region "Costructor"
    Sub New(ByVal obj As Application)
        MyAppl = obj
    End Sub
#End Region


    ''' <summary>
    ''' Returns Nothing only when there are no detection formats. When no format validates it
    ''' returns an empty tag, otherwise the tag from the first format that validates.
    ''' </summary>
    Public Function GenerateID3TagFromFileName(ByVal strFileName As String) As ID3v2.ID3v2Tag
        ' Return empty tag by default
        '////////////////////////////////
        GenerateID3TagFromFileName = Nothing

        ' Trim file extension
        '////////////////////////////////
        strFileName = Common.StringUtilities.RTrimText(strFileName, "." & Common.StringUtilities.ExtractExtension(strFileName))

        ' Loop throuh detection formats
        '///////////////////////////////
        Dim colFoundTags As Collection

        ' Loops from 1 but indexes the zero-based array with -1. Formats are tried in their
        ' stored order.
        For CurrentDetectionFormat As Integer = 1 To MyAppl.ID3DetectionFormats.Length
            ' Create working collection
            '///////////////////////////////
            colFoundTags = CreateMatrixFromFilenameAndID3Detection(strFileName, MyAppl.ID3DetectionFormats(CurrentDetectionFormat - 1))

            ' Check if founded tags are complete and correct
            '/////////////////////////////////////////////////////////////
            If AllTagsAreValid(colFoundTags) Then
                ' Create new TAG object from collection of values
                '///////////////////////////////////////////////////////
                GenerateID3TagFromFileName = CreateNewID3TagFromMatrix(colFoundTags)
                ' The first valid format wins, so earlier entries take priority over later
                ' ones.
                Exit For

            Else
                ' Empty tag object
                '//////////////////////////
                GenerateID3TagFromFileName = New ID3v2.ID3v2Tag

            End If

        Next
    End Function

    ''' <summary>
    ''' Auto-detect ID3 tags
    '''  Algorithm:
    '''     - if <TAG> is contained then extract value between current and next tag (in detection string) and use it to check also filename
    '''     - if detected value is numeric, return collection
    '''     - else exit, no tags were found
    ''' </summary>
    Private Function CreateMatrixFromFilenameAndID3Detection(ByVal strFileName As String, ByVal strID3DetectionFormat As String) As Collection
        ' Ci sono 2 tipi di id3detection
        ' 1° con slash. quindi tipo AC/DC/<Album>/<Track>
        ' 2° senza slash

        ' Se il formato id3detection ha gli slash - 
        ' Si devono eliminare le cartelle in piu accorciando l'id3detection
        ' Per identificare eventuali tag posti in una cartella.

        Dim lngStartPos As Integer
        Dim lngEndPos As Integer
        Dim lngPos2 As Integer
        Dim TagFound As String
        Dim NextTagFound As String
        Dim strTagContent As String
        Dim arrStringsID3Info As String()
        Dim arrStringsFilename As String()
        Dim curNewManualRow As TwoCloumnsRow

        'if il nome del file ha piu cartelle del id3detection significa che stiamo elaborando i maggiori o un file della cartella dei maggiori
        Dim intPosIDSlash As Integer = Common.StringUtilities.GetPosNum(strID3DetectionFormat, "\")

        ' Applies only when the file name has more "\" than the format. The front of the path
        ' is cut at the position GetSepPos returns for the surplus count, so both sides are
        ' compared from the same folder depth.
        If (Common.StringUtilities.GetPosNum(strFileName, "\") > intPosIDSlash) Then
            strFileName = Right(strFileName, Len(strFileName) - Common.StringUtilities.GetSepPos(strFileName, "\", Common.StringUtilities.GetPosNum(strFileName, "\") - intPosIDSlash))

        End If


        ' Add detection format to collection
        '////////////////////////////////////////////////////////////////////////////////////////
        CreateMatrixFromFilenameAndID3Detection = New Collection()

        ' The first row holds the whole name and the whole format. Every later row comes from
        ' splitting a row in place.
        Dim curCurrentRow As New TwoCloumnsRow
        curCurrentRow.Column1 = strFileName
        curCurrentRow.Column2 = strID3DetectionFormat
        CreateMatrixFromFilenameAndID3Detection.Add(curCurrentRow)

        '/// check if is contained <Track> in the detectionstring
        If InStr(curCurrentRow.Column2, ID3Detection.ID3TagConst.Track) > 0 Then
            ' Track is handled before the generic split below. The number is located by
            ' testing candidates with IsNumeric, so the text on either side may contain the
            ' same separator. If no numeric candidate is found, the collection keeps its
            ' single row and the generic loop handles "<Track>" like any other tag.
            Dim lngPos As Integer
            Dim strStringToRemove As String = String.Empty
            Dim strEndBefore As String = String.Empty

            Dim strBeforeTrack As String = String.Empty
            Dim strAfterTrack As String = String.Empty

            ' File name without the deleted portion of string 
            Dim strWorkingFileName As String = String.Empty

            strBeforeTrack = Left(curCurrentRow.Column2, InStr(curCurrentRow.Column2, ID3Detection.ID3TagConst.Track) - 1)
            ' Text after the tag. For example, "A<Track>B" gives 9 - 2 - 7 + 1 = 1 character,
            ' "B".
            strAfterTrack = Right(curCurrentRow.Column2, Len(curCurrentRow.Column2) - InStr(curCurrentRow.Column2, ID3Detection.ID3TagConst.Track) - Len(ID3Detection.ID3TagConst.Track) + 1)

            ' There are three layouts: Track first in the format, Track last, or Track between
            ' other text. In the first layout strStringToRemove stays empty, and in the second
            ' strEndBefore stays empty. The concatenations further down depend on this.
            If strBeforeTrack = "" Then
                ' Extract string before first other ID tag
                '/////////////////////////////////////////////
                strEndBefore = Left(strAfterTrack, InStr(strAfterTrack, FindFirstTag(strAfterTrack)) - 1)

                ' Extract string portion before the string that follows the track
                '////////////////////////////////////////////////////////////////
                strWorkingFileName = Left(curCurrentRow.Column1, InStr(curCurrentRow.Column1, strEndBefore) - 1)

            ElseIf strAfterTrack = "" Then
                '' Extract string approaching track tag
                ''///////////////////////////////////////////////////////////////////////////////////////////////////////////////
                strStringToRemove = Right(strBeforeTrack, Len(strBeforeTrack) - (InStr(strBeforeTrack, FindLastTag(strBeforeTrack)) + Len(FindLastTag(strBeforeTrack))) + 1)
                ' Extract string portion eliminating the string to remove
                '////////////////////////////////////////////////////////////////
                strWorkingFileName = Right(curCurrentRow.Column1, Len(curCurrentRow.Column1) - InStr(curCurrentRow.Column1, strStringToRemove) - Len(strStringToRemove) + 1)

            Else
                Dim strFirstTag As String
                Dim strLastTag As String

                lngStartPos = 0
                strLastTag = FindLastTag(strBeforeTrack)
                ' When no tag precedes Track, the whole text before it is treated as the
                ' separator.
                If strLastTag <> "" Then
                    strStringToRemove = Right(strBeforeTrack, Len(strBeforeTrack) - InStr(strBeforeTrack, strLastTag) - Len(strLastTag) + 1)
                Else
                    strStringToRemove = strBeforeTrack
                End If

                lngEndPos = 0
                strFirstTag = FindFirstTag(strAfterTrack)
                ' When no tag follows Track, the whole text after it is treated as the literal
                ' that ends the number.
                If strFirstTag <> "" Then
                    strEndBefore = Left(strAfterTrack, InStr(strAfterTrack, strFirstTag) - 1)
                Else
                    strEndBefore = strAfterTrack
                End If

                ' Extract string before first other ID tag
                '/////////////////////////////////////////////
                lngPos = InStrRev(curCurrentRow.Column1, strEndBefore, -1)

                ' The following literal must not start at position 1, so that a candidate
                ' value can fit before it. An InStrRev start of -1 searches from the end of
                ' the string.
                If lngPos > 1 Then
                    ' lngPos2 ends up on the first character after the preceding literal,
                    ' which is where the candidate track begins.
                    lngPos2 = InStrRev(curCurrentRow.Column1, strStringToRemove, lngPos - 1)
                    If lngPos2 > 0 Then lngPos2 = lngPos2 + Len(strStringToRemove)
                End If

                ' Walks right to left, one separator pair at a time, until the text between
                ' them is numeric. For example, with " - " on both sides and "Foo - 03 - Song
                ' - Live", the first candidate is "Song", which is not numeric. The next pass
                ' gives "03" and the loop stops.
                While lngPos > 0 And lngPos2 > 0
                    ' Extract string portion eliminating the string to remove
                    ''////////////////////////////////////////////////////////////////
                    strWorkingFileName = Mid(curCurrentRow.Column1, lngPos2, lngPos - lngPos2)

                    If IsNumeric(strWorkingFileName) Then
                        Exit While
                    End If

                    lngPos = InStrRev(curCurrentRow.Column1, strEndBefore, lngPos2 - 1)
                    ' A literal at position 1 leaves no room for a candidate, which ends the loop.
                    lngPos2 = 0
                    If lngPos > 1 Then
                        lngPos2 = InStrRev(curCurrentRow.Column1, strStringToRemove, lngPos - 1)
                        If lngPos2 > 0 Then lngPos2 = lngPos2 + Len(strStringToRemove)
                    End If
                End While

            End If

            ' Check track number
            '//////////////////////////////////////////
            If IsNumeric(strWorkingFileName) Then
                ' Splits the row into three rows. For example, "<Artist> - <Track> - <Title>"
                ' against "Foo - Bar - 03 - Song" gives ("Foo - Bar","<Artist>"),
                ' ("03","<Track>") and ("Song","<Title>"). The " - " inside the artist stays
                ' because the track was located first.
                strFileName = curCurrentRow.Column1
                curCurrentRow.Column2 = Left(strBeforeTrack, Len(strBeforeTrack) - Len(strStringToRemove))
                curCurrentRow.Column1 = Left(strFileName, InStr(strFileName, strStringToRemove & strWorkingFileName & strEndBefore) - 1)

                curNewManualRow = New TwoCloumnsRow()
                curNewManualRow.Column1 = strWorkingFileName
                curNewManualRow.Column2 = ID3Detection.ID3TagConst.Track
                ' The After argument of Collection.Add puts the Track row at index 2, and the
                ' remainder row below goes to index 3.
                CreateMatrixFromFilenameAndID3Detection.Add(curNewManualRow, , , 1)

                curNewManualRow = New TwoCloumnsRow()
                curNewManualRow.Column1 = Right(strFileName, Len(strFileName) - Len(curCurrentRow.Column1 & strStringToRemove & strWorkingFileName & strEndBefore))
                curNewManualRow.Column2 = Right(strAfterTrack, Len(strAfterTrack) - Len(strEndBefore))
                ' With Track first or last in the format, the row before or after it is empty and
                ' is left out.
                If curNewManualRow.Column1 & curNewManualRow.Column2 <> "" Then CreateMatrixFromFilenameAndID3Detection.Add(curNewManualRow, , , 2)
                If curCurrentRow.Column1 & curCurrentRow.Column2 = "" Then CreateMatrixFromFilenameAndID3Detection.Remove(1)

            End If
        End If

        '////////////////////////////////////////////////////
        Dim M As Integer = 1
        ' Count is read again on every pass, so rows inserted after M are processed in later
        ' passes. The format is peeled off tag by tag from left to right. The collection
        ' always holds at least one row, so Do...Loop While is safe to run once.
        Do
            curCurrentRow = CreateMatrixFromFilenameAndID3Detection.Item(M)

            ' Extract tag
            '///////////////////////////////////////////////////////////////////////////////////////
            ' search the first tag
            TagFound = FindFirstTag(curCurrentRow.Column2)
            ' search the next tag
            NextTagFound = FindFirstTag(curCurrentRow.Column2, InStr(curCurrentRow.Column2, TagFound))

            If NextTagFound <> "" Then
                ' Extract content between the current and the next tag
                lngStartPos = InStr(curCurrentRow.Column2, TagFound) + Len(TagFound)
                lngEndPos = InStr(curCurrentRow.Column2, NextTagFound)
                ' For example, "<Artist> - <Title>" gives a start of 9 and a next-tag position
                ' of 12, so the separator is " - " (Mid from 9, length 3).
                strTagContent = Mid(curCurrentRow.Column2, lngStartPos, lngEndPos - lngStartPos)

                ' Split filename and ID3 string detection
                arrStringsID3Info = Split(curCurrentRow.Column2, strTagContent, 2)

                ' If the separator is empty (two tags side by side) or missing from the file name,
                ' the row keeps two tags in Column2. AllTagsAreValid then rejects it, so the whole
                ' format fails.
                If strTagContent <> "" AndAlso InStr(curCurrentRow.Column1, strTagContent) > 0 Then
                    ' Split file name to detect ID3 tags
                    arrStringsFilename = Split(curCurrentRow.Column1, strTagContent, 2)

                    ' Modify old row
                    curCurrentRow.Column1 = arrStringsFilename(0)
                    curCurrentRow.Column2 = arrStringsID3Info(0)

                    ' Create new row
                    curNewManualRow = New TwoCloumnsRow()
                    curNewManualRow.Column1 = arrStringsFilename(1)
                    curNewManualRow.Column2 = arrStringsID3Info(1)
                    ' The After argument of Collection.Add is 1-based. The new row lands
                    ' directly after the current one, so it is the next row processed.
                    CreateMatrixFromFilenameAndID3Detection.Add(curNewManualRow, , , M)

                End If

            Else
                ' Last tag, trim the background string from both filename and string detection
                Dim strTrimString As String

                ' Takes everything after the first Len(TagFound) characters. This equals the
                ' trailing literal only when the row starts with its tag, for example
                ' "<Title>]" gives "]". A row with no tag uses its whole format text.
                strTrimString = Mid(curCurrentRow.Column2, Len(TagFound) + 1, Len(curCurrentRow.Column2) - Len(TagFound))

                ' Trim filename and detection
                curCurrentRow.Column1 = Common.StringUtilities.RTrimText(curCurrentRow.Column1, strTrimString)
                curCurrentRow.Column2 = Common.StringUtilities.RTrimText(curCurrentRow.Column2, strTrimString)

            End If

            M += 1
        Loop While M <= CreateMatrixFromFilenameAndID3Detection.Count

    End Function

    ''' <summary>Creates a new ID3 tag from the collection of detected rows</summary>
    Private Function CreateNewID3TagFromMatrix(ByVal colRows As Collection) As ID3v2.ID3v2Tag

        CreateNewID3TagFromMatrix = New ID3v2.ID3v2Tag

        ' Call this only after AllTagsAreValid has passed. If a tag appears in more than one
        ' row, the later row overwrites the earlier one. Values are copied as found, without
        ' trimming.
        For Each curColumnPair As TwoCloumnsRow In colRows
            Select Case curColumnPair.Column2
                Case ID3Detection.ID3TagConst.Album
                    CreateNewID3TagFromMatrix.ID3v2Album = curColumnPair.Column1

                Case ID3Detection.ID3TagConst.Artist
                    CreateNewID3TagFromMatrix.ID3v2Artist = curColumnPair.Column1

                Case ID3Detection.ID3TagConst.Comment
                    CreateNewID3TagFromMatrix.ID3v2Comment = curColumnPair.Column1

                Case ID3Detection.ID3TagConst.Composer
                    CreateNewID3TagFromMatrix.ID3v2Composer = curColumnPair.Column1

                Case ID3Detection.ID3TagConst.Copyright
                    CreateNewID3TagFromMatrix.ID3v2Copyright = curColumnPair.Column1

                Case ID3Detection.ID3TagConst.EncodedBy
                    CreateNewID3TagFromMatrix.ID3v2EncodedBy = curColumnPair.Column1

                Case ID3Detection.ID3TagConst.OriginalArtist
                    CreateNewID3TagFromMatrix.ID3v2OriginalArtist = curColumnPair.Column1

                Case ID3Detection.ID3TagConst.Title
                    CreateNewID3TagFromMatrix.ID3v2Title = curColumnPair.Column1

                Case ID3Detection.ID3TagConst.Track
                    CreateNewID3TagFromMatrix.ID3v2Track = curColumnPair.Column1

                Case ID3Detection.ID3TagConst.URL
                    CreateNewID3TagFromMatrix.ID3v2Url = curColumnPair.Column1

                Case ID3Detection.ID3TagConst.Year
                    CreateNewID3TagFromMatrix.ID3v2Year = curColumnPair.Column1
            End Select
        Next

    End Function

    ''' <summary>
    ''' A format is valid only when every row has been reduced to one tag and any Track value is
    ''' numeric.
    ''' </summary>
    Private Function AllTagsAreValid(ByVal colRows As Collection) As Boolean
        Dim blnAllTagsAreOk As Boolean = True

        For Each curColumnPair As TwoCloumnsRow In colRows
            Select Case curColumnPair.Column2
                Case ID3Detection.ID3TagConst.Album
                Case ID3Detection.ID3TagConst.Artist
                Case ID3Detection.ID3TagConst.Comment
                Case ID3Detection.ID3TagConst.Composer
                Case ID3Detection.ID3TagConst.Copyright
                Case ID3Detection.ID3TagConst.EncodedBy
                Case ID3Detection.ID3TagConst.OriginalArtist
                Case ID3Detection.ID3TagConst.Title
                Case ID3Detection.ID3TagConst.URL
                Case ID3Detection.ID3TagConst.Year
                Case ID3Detection.ID3TagConst.Track
                    ' Only Track is checked for content. IsNumeric also accepts signs,
                    ' decimals and surrounding blanks. Every other tag accepts any value,
                    ' including an empty one.
                    If Not (IsNumeric(curColumnPair.Column1)) Then
                        blnAllTagsAreOk = False
                    End If

                ' Rejects any row whose format piece is not exactly one tag constant. This
                ' covers leftover literal text, two tags left unsplit, and an empty piece.
                Case Else
                    blnAllTagsAreOk = False
            End Select
        Next

        Return blnAllTagsAreOk
    End Function

    ''' <summary>Find first existing tag</summary>
    ''' <param name="strCompleteString">Complete string </param>
    ''' <param name="intStartPos">Start position (optional)</param>
    ''' <returns>Next tag found or empty string if no tag exists</returns>
    Private Function FindFirstTag(ByVal strCompleteString As String, Optional ByVal intStartPos As Integer = 0) As String
        Dim intCurPos As Integer
        Dim intMinPos As Integer
        Dim strNextTag As String

        strNextTag = String.Empty

        ' Starting at the string length means only a real match can win. A match at or before
        ' intStartPos is ignored. Each tag type is found only by its first occurrence, so a
        ' repeated tag is never returned as the next one. Matching ignores case
        ' (CompareMethod.Text).
        intMinPos = Len(strCompleteString)

        intCurPos = InStr(strCompleteString, ID3TagConst.Album, CompareMethod.Text)
        If intCurPos < intMinPos And intCurPos > intStartPos Then
            intMinPos = intCurPos
            strNextTag = ID3TagConst.Album
        End If
        intCurPos = InStr(strCompleteString, ID3TagConst.Artist, CompareMethod.Text)
        If intCurPos < intMinPos And intCurPos > intStartPos Then
            intMinPos = intCurPos
            strNextTag = ID3TagConst.Artist
        End If
        intCurPos = InStr(strCompleteString, ID3TagConst.Comment, CompareMethod.Text)
        If intCurPos < intMinPos And intCurPos > intStartPos Then
            intMinPos = intCurPos
            strNextTag = ID3TagConst.Comment
        End If
        intCurPos = InStr(strCompleteString, ID3TagConst.Composer, CompareMethod.Text)
        If intCurPos < intMinPos And intCurPos > intStartPos Then
            intMinPos = intCurPos
            strNextTag = ID3TagConst.Composer
        End If
        intCurPos = InStr(strCompleteString, ID3TagConst.Copyright, CompareMethod.Text)
        If intCurPos < intMinPos And intCurPos > intStartPos Then
            intMinPos = intCurPos
            strNextTag = ID3TagConst.Copyright
        End If
        intCurPos = InStr(strCompleteString, ID3TagConst.EncodedBy, CompareMethod.Text)
        If intCurPos < intMinPos And intCurPos > intStartPos Then
            intMinPos = intCurPos
            strNextTag = ID3TagConst.EncodedBy
        End If
        intCurPos = InStr(strCompleteString, ID3TagConst.OriginalArtist, CompareMethod.Text)
        If intCurPos < intMinPos And intCurPos > intStartPos Then
            intMinPos = intCurPos
            strNextTag = ID3TagConst.OriginalArtist
        End If
        intCurPos = InStr(strCompleteString, ID3TagConst.Title, CompareMethod.Text)
        If intCurPos < intMinPos And intCurPos > intStartPos Then
            intMinPos = intCurPos
            strNextTag = ID3TagConst.Title
        End If
        intCurPos = InStr(strCompleteString, ID3TagConst.Track, CompareMethod.Text)
        If intCurPos < intMinPos And intCurPos > intStartPos Then
            intMinPos = intCurPos
            strNextTag = ID3TagConst.Track
        End If
        intCurPos = InStr(strCompleteString, ID3TagConst.URL, CompareMethod.Text)
        If intCurPos < intMinPos And intCurPos > intStartPos Then
            intMinPos = intCurPos
            strNextTag = ID3TagConst.URL
        End If
        intCurPos = InStr(strCompleteString, ID3TagConst.Year, CompareMethod.Text)
        If intCurPos < intMinPos And intCurPos > intStartPos Then
            intMinPos = intCurPos
            strNextTag = ID3TagConst.Year
        End If

        FindFirstTag = strNextTag
    End Function

    ''' <summary>Find below position first existing tag that precedes the "below position" or, if not found, string end position</summary>
    ''' <param name="strCompleteString">Complete string </param>
    ''' <param name="intEndPos">End Position (optional)</param>
    ''' <returns>Next tag found or empty string if no tag exists</returns>
    Private Function FindLastTag(ByVal strCompleteString As String, Optional ByVal intEndPos As Integer = 65535) As String
        ' 65535 acts as no upper limit for shorter strings. The tag with the greatest
        ' first-occurrence position below intEndPos wins, and an empty string means no tag was
        ' found.
        Dim intCurPos As Integer
        Dim intMaxPos As Integer
        Dim strNextTag As String

        strNextTag = String.Empty

        intMaxPos = 0

        intCurPos = InStr(strCompleteString, ID3TagConst.Album, CompareMethod.Text)
        If intCurPos > intMaxPos And intCurPos < intEndPos Then
            intMaxPos = intCurPos
            strNextTag = ID3TagConst.Album
        End If
        intCurPos = InStr(strCompleteString, ID3TagConst.Artist, CompareMethod.Text)
        If intCurPos > intMaxPos And intCurPos < intEndPos Then
            intMaxPos = intCurPos
            strNextTag = ID3TagConst.Artist
        End If
        intCurPos = InStr(strCompleteString, ID3TagConst.Comment, CompareMethod.Text)
        If intCurPos > intMaxPos And intCurPos < intEndPos Then
            intMaxPos = intCurPos
            strNextTag = ID3TagConst.Comment
        End If
        intCurPos = InStr(strCompleteString, ID3TagConst.Composer, CompareMethod.Text)
        If intCurPos > intMaxPos And intCurPos < intEndPos Then
            intMaxPos = intCurPos
            strNextTag = ID3TagConst.Composer
        End If
        intCurPos = InStr(strCompleteString, ID3TagConst.Copyright, CompareMethod.Text)
        If intCurPos > intMaxPos And intCurPos < intEndPos Then
            intMaxPos = intCurPos
            strNextTag = ID3TagConst.Copyright
        End If
        intCurPos = InStr(strCompleteString, ID3TagConst.EncodedBy, CompareMethod.Text)
        If intCurPos > intMaxPos And intCurPos < intEndPos Then
            intMaxPos = intCurPos
            strNextTag = ID3TagConst.EncodedBy
        End If
        intCurPos = InStr(strCompleteString, ID3TagConst.OriginalArtist, CompareMethod.Text)
        If intCurPos > intMaxPos And intCurPos < intEndPos Then
            intMaxPos = intCurPos
            strNextTag = ID3TagConst.OriginalArtist
        End If
        intCurPos = InStr(strCompleteString, ID3TagConst.Title, CompareMethod.Text)
        If intCurPos > intMaxPos And intCurPos < intEndPos Then
            intMaxPos = intCurPos
            strNextTag = ID3TagConst.Title
        End If
        intCurPos = InStr(strCompleteString, ID3TagConst.Track, CompareMethod.Text)
        If intCurPos > intMaxPos And intCurPos < intEndPos Then
            intMaxPos = intCurPos
            strNextTag = ID3TagConst.Track
        End If
        intCurPos = InStr(strCompleteString, ID3TagConst.URL, CompareMethod.Text)
        If intCurPos > intMaxPos And intCurPos < intEndPos Then
            intMaxPos = intCurPos
            strNextTag = ID3TagConst.URL
        End If
        intCurPos = InStr(strCompleteString, ID3TagConst.Year, CompareMethod.Text)
        If intCurPos > intMaxPos And intCurPos < intEndPos Then
            intMaxPos = intCurPos
            strNextTag = ID3TagConst.Year
        End If

        FindLastTag = strNextTag
    End Function

    ''' <summary>
    ''' Column1 holds a slice of the file name, and Column2 holds the matching slice of the
    ''' detection format.
    ''' </summary>
    Private Class TwoCloumnsRow
        Public Column1 As String
        Public Column2 As String

    End Class


    Public Structure ID3TagConst
        Public Const Artist As String = "<Artist>"
        Public Const Album As String = "<Album>"
        Public Const Track As String = "<Track>"
        Public Const Title As String = "<Title>"
        Public Const Year As String = "<Year>"
        Public Const Comment As String = "<Comment>"
        Public Const Composer As String = "<Composer>"
        Public Const OriginalArtist As String = "<OriginalArtist>"
        Public Const Copyright As String = "<Copyright>"
        Public Const URL As String = "<URL>"
        Public Const EncodedBy As String = "<EncodedBy>"

        ''' <summary>
        ''' A VB Structure must declare at least one instance member, and the constants do not
        ''' count.
        ''' </summary>
        Private dummy As Integer
    End Structure


End Class
