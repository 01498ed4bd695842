''' <summary>
''' Helpers for subtitle work: conversion between frame counts, seconds and timecode strings,
''' mapping of alignment indices to names and SubRip \an tags, colon handling for eight-digit cue
''' strings, text measurement and combo box filling. LoadSaveSRTFile ties the timing helpers
''' together. Each cue's HH:MM:SS,mmm time goes through SubripMSToFrames and UnformatCues into a
''' colon-free HHMMSSFF string, and on output it goes back through FormatCues and TimeToSubripMS.
''' Both directions take the frame length in milliseconds from the DefaultFrameRate setting, so
''' sub-frame milliseconds are lost on the way through.
''' </summary>
Module Utils
    ''' <summary>
    ''' Opens the file for binary write with the fixed file number 1; any exception counts as not
    ''' writable, and on success the file is closed again before returning True.
    ''' </summary>
    Function FileIsWritable(ByVal fileName As String) As Boolean
        Try
            FileOpen(1, fileName, OpenMode.Binary, OpenAccess.Write, _
           OpenShare.Default, -1)
        Catch ex As Exception
            Return False
        End Try
        FileClose(1) ' don't forget this, else all the file locks remain
        Return True
    End Function

    ''' <summary>
    ''' Math.Floor picks the frame the position falls in: 1.03 with a frame length of 0.04 gives
    ''' 25.75, so 25. Negative positions round down, so -0.01 gives -1.
    ''' </summary>
    Function PositionToFrames(ByVal Position As Double, ByVal FrameLength As Double) As Integer
        PositionToFrames = Math.Floor(Position / FrameLength)
    End Function

    ''' <summary>
    ''' Inverse of PositionToFrames for whole frames: 25 frames of 0.04 give 1.0.
    ''' </summary>
    Function FramesToPosition(ByVal Frames As Integer, ByVal FrameLength As Double) As Double
        FramesToPosition = Frames * FrameLength
    End Function

    ''' <summary>
    ''' The timecode is read as fixed two-digit fields HH, MM, SS and FF, with or without colons, so
    ''' each field must be exactly two digits.
    ''' </summary>
    Function SMPTEtoFrames(ByVal SMPTE As String, ByVal FrameLengthInSeconds As Single, Optional ByVal DropFrame As Boolean = False) As Integer
        Dim Hours, Minutes, Seconds, Frames As Integer
        Dim Time As Integer
        Dim FPS As Integer
        Dim TotalMins As Integer

        ' Assigning to an Integer rounds the rate, so a frame length of 1/29.97 gives 30 and 0.04
        ' gives 25.
        FPS = 1 / (FrameLengthInSeconds)
        SMPTE = Replace(SMPTE, ":", "")
        Hours = CInt(Left(SMPTE, 2))
        Minutes = CInt(Mid(SMPTE, 3, 2))
        Seconds = CInt(Mid(SMPTE, 5, 2))
        Frames = CInt(Right(SMPTE, 2))
        Time = (Hours * 3600) + (Minutes * 60) + Seconds

        If Not DropFrame Then
            ' Non-drop: "00:01:00:10" at 25 fps is 60 × 25 + 10 = 1510.
            SMPTEtoFrames = (Time * FPS) + Frames
        Else
            ' Drop-frame ignores FPS and counts at a nominal 30 frames per second. It then removes
            ' two frame numbers for every minute that is not a multiple of ten. "00:10:00:00"
            ' gives 18000 - 2 × (10 - 1) = 17982, and "00:01:00:02" gives 1802 - 2 = 1800.
            TotalMins = ((60 * Hours) + Minutes)
            SMPTEtoFrames = ((108000 * Hours) + (1800 * Minutes) + (30 * Seconds) + Frames) - ((2 * (TotalMins - (TotalMins \ 10))))
        End If
    End Function

    ''' <summary>
    ''' OneFrame holds frames per second here, not a frame length.
    ''' </summary>
    Function FramesToSMPTE(ByVal TotalFrames As Integer, ByVal FrameLengthInSeconds As Single, Optional ByVal Formatted As Boolean = True, Optional ByVal FourDigitsOnly As Boolean = False) As String
        Dim Time, Minutes, Seconds, Hours, OneFrame As Single
        Dim Mins, Secs, Hrs, Frames As Integer
        Dim FPS, Remainder, frames_min, frames_10min As Integer
        Dim Adjust As Integer
        Dim STime As String
        Dim Joiner As String
        OneFrame = 1 / FrameLengthInSeconds
        STime = ""

        ' Drop-frame applies only when the frame length equals 2/59.94 as a Single, that is 29.97
        ' fps. The count is turned back into a nominal 30 fps count by adding 18 for every whole
        ' block of 17982 frames and 2 for each further 1798-frame minute in the current block.
        ' Example: 1800 gives 0 blocks and (1800 - 2) \ 1798 = 1, so 1802, shown as 00:01:00:02.
        ' Likewise 17982 gives 18000, shown as 00:10:00:00.
        If FrameLengthInSeconds = CSng(2 / 59.94) Then
            frames_min = TotalFrames \ 17982
            frames_10min = TotalFrames Mod 17982
            TotalFrames = TotalFrames + (18 * frames_min) + 2 * ((frames_10min - 2) \ 1798)
            OneFrame = 30
        End If

        ' The \ operator turns OneFrame into a whole number before dividing, while Mod uses it as
        ' it is. At 25 fps, 3761 frames give 11 frames and 150 seconds, so 00:02:30:11; hours wrap
        ' at 24.
        Frames = CInt(TotalFrames Mod OneFrame)
        Secs = (TotalFrames \ OneFrame) Mod 60
        Mins = (TotalFrames \ OneFrame \ 60) Mod 60
        Hrs = (TotalFrames \ OneFrame \ 60 \ 60) Mod 24

        If Formatted Then
            Joiner = ":"
        Else
            Joiner = ""
        End If

        ' FourDigitsOnly keeps only seconds and frames, as "30:11" or "3011".
        If Not FourDigitsOnly Then
            FramesToSMPTE = Format(Hrs, "00") & Joiner & Format(Mins, "00") & Joiner & Format(Secs, "00") & Joiner & Format(Frames, "00")
        Else
            FramesToSMPTE = Format(Secs, "00") & Joiner & Format(Frames, "00")
        End If
    End Function

    ''' <summary>
    ''' 0, 1 and 2 stand for left, right and centre; anything else is "None".
    ''' </summary>
    Function AlignmentToString(ByVal iAlign As Integer) As String
        If iAlign = 0 Then
            Return "Left"
        ElseIf iAlign = 1 Then
            Return "Right"
        ElseIf iAlign = 2 Then
            Return "Centre"
        Else
            Return "None"
        End If
    End Function
    ''' <summary>
    ''' Unknown text, including "None", maps to 0, so AlignmentToString(3) does not round-trip.
    ''' </summary>
    Function StringToAlignment(ByVal szAlign As String) As Integer
        If szAlign = "Left" Then
            Return 0
        ElseIf szAlign = "Right" Then
            Return 1
        ElseIf szAlign = "Centre" Then
            Return 2
        Else
            Return 0
        End If
    End Function
    ''' <summary>
    ''' Vertical counterpart: 0 is top, 1 middle, 2 bottom, anything else "None".
    ''' </summary>
    Function VAlignmentToString(ByVal iAlign As Integer) As String
        If iAlign = 0 Then
            Return "Top"
        ElseIf iAlign = 1 Then
            Return "Middle"
        ElseIf iAlign = 2 Then
            Return "Bottom"
        Else
            Return "None"
        End If
    End Function
    ''' <summary>
    ''' Unknown text, including "None", maps to 0, the top.
    ''' </summary>
    Function StringToVAlignment(ByVal szAlign As String) As Integer
        If szAlign = "Top" Then
            Return 0
        ElseIf szAlign = "Middle" Then
            Return 1
        ElseIf szAlign = "Bottom" Then
            Return 2
        Else
            Return 0
        End If
    End Function
    ''' <summary>
    ''' \an numbers follow a numeric keypad: 7 to 9 top, 4 to 6 middle, 1 to 3 bottom, with columns
    ''' left, centre, right. HAlign uses 0 for left, 1 for right and 2 for centre. Values outside 0
    ''' to 2 on either axis match no branch, and the function returns Nothing.
    ''' </summary>
    Function AlignmentToSubRipMeaning(ByVal HAlign As Integer, ByVal VAlign As Integer) As String

        Select Case HAlign
            Case 0
                If VAlign = 0 Then
                    Return "\an7"
                ElseIf VAlign = 1 Then
                    Return "\an4"
                ElseIf VAlign = 2 Then
                    Return "\an1"
                End If
            Case 1
                If VAlign = 0 Then
                    Return "\an9"
                ElseIf VAlign = 1 Then
                    Return "\an6"
                ElseIf VAlign = 2 Then
                    Return "\an3"
                End If
            Case 2
                If VAlign = 0 Then
                    Return "\an8"
                ElseIf VAlign = 1 Then
                    Return "\an5"
                ElseIf VAlign = 2 Then
                    Return "\an2"
                End If
        End Select
    End Function
    ''' <summary>
    ''' Nothing or strings under 8 characters give ""; otherwise colons are dropped, so
    ''' "00:00:01:13" becomes "00000113".
    ''' </summary>
    Function UnformatCues(ByVal szTime As String) As String
        Dim Fixed As String

        If Not szTime Is Nothing Then
            If szTime.Length < 8 Then
                Return ""
            End If

            Fixed = Replace(szTime, ":", "")
            Return Fixed
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Inverse of UnformatCues. The input must be colon-free, since fields are taken by position:
    ''' the first 2 characters, characters 3 to 4, characters 5 to 6 and the last 2. "00000113"
    ''' becomes "00:00:01:13", and Nothing or fewer than 8 characters give "".
    ''' </summary>
    Function FormatCues(ByVal szTime As String) As String
        Dim Formatted(6) As String

        If Not szTime Is Nothing Then
            If szTime.Length < 8 Then
                Return ""
            End If
            Formatted(0) = Left(szTime, 2)
            Formatted(1) = ":"
            Formatted(2) = Mid(szTime, 3, 2)
            Formatted(3) = ":"
            Formatted(4) = Mid(szTime, 5, 2)
            Formatted(5) = ":"
            Formatted(6) = Right(szTime, 2)
            Return String.Join("", Formatted)
        Else
            Return ""
        End If
    End Function
    ''' <summary>
    ''' Linear scan that returns True at the first item equal to szItem.
    ''' </summary>
    Function ComboItemExists(ByVal szItem As String, ByVal cbo As ComboBox) As Boolean
        Dim i As Integer

        For i = 0 To cbo.Items.Count - 1
            If cbo.Items(i) = szItem Then
                Return True
            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' Puts "|" before every "&lt;" and after every "&gt;" and splits there, so tags become
    ''' elements of their own: "a&lt;i&gt;b&lt;/i&gt;" gives "a", "&lt;i&gt;", "b", "&lt;/i&gt;",
    ''' "". A "|" already in the text also splits it.
    ''' </summary>
    Function SplitStringItalics(ByVal szIn As String) As String()
        Dim szOut As String()
        ' Fixes ItalicKiller
        szIn = Replace(szIn, "<", "|<")
        szIn = Replace(szIn, ">", ">|")
        szOut = Split(szIn, "|")
        Return szOut
    End Function
    Function SubripMSToFrames(ByVal Cue As String, ByVal OneFrame As Single) As String
        ' Cue is HH:MM:SS,mmm. Milliseconds are divided by the frame length in milliseconds, and
        ' only whole frames count. Example at 25 fps: ",520" gives 520/40 = 13, so the result is
        ' 00:00:01:13; ",980" gives 24.
        Return Left(Cue, 8) + ":" + Format(Int(Val(Right(Cue, 3)) / OneFrame), "00")
    End Function

    ''' <summary>
    ''' Reverse of SubripMSToFrames: the last two characters are frames, multiplied by the frame
    ''' length in milliseconds and formatted to three digits with rounding. At 25 fps, 13 frames
    ''' give ",520", so a read value of 530 ms comes back as 520. At 23.976 fps the frame length is
    ''' about 41.708, so 13 frames give 542.
    ''' </summary>
    Function TimeToSubripMS(ByVal Cue As String, ByVal OneFrame As Single) As String
        Return Left(Cue, 8) + "," + Format((Val(Right(Cue, 2)) * (OneFrame)), "000")
    End Function

    ''' <summary>
    ''' Sets a single measurable range over the whole text on sf, replacing any ranges it held. It
    ''' then returns the bounds of that range as laid out in Rect with font f.
    ''' </summary>
    Public Function GetCharacterRange(ByVal szText As String, ByVal Rect As Rectangle, ByVal g As Graphics, ByVal sf As StringFormat, ByVal f As Drawing.Font) As RectangleF
        Dim r(0) As CharacterRange
        r(0) = New CharacterRange(0, Len(szText))
        sf.SetMeasurableCharacterRanges(r)

        Dim zRegions(0) As Region
        zRegions = g.MeasureCharacterRanges(szText, f, Rect, sf)

        Return zRegions(0).GetBounds(g)
    End Function

    ''' <summary>
    ''' CharacterRange takes a start and a length, so LastChar is used as the number of characters
    ''' counted from FirstChar.
    ''' </summary>
    Private Function GetCharacterRange(ByVal szText As String, ByVal Rect As Rectangle, ByVal g As Graphics, ByVal sf As StringFormat, ByVal f As Drawing.Font, ByVal FirstChar As Integer, ByVal LastChar As Integer) As RectangleF
        Dim r(0) As CharacterRange
        r(0) = New CharacterRange(FirstChar, LastChar)
        sf.SetMeasurableCharacterRanges(r)

        Dim zRegions(0) As Region
        zRegions = g.MeasureCharacterRanges(szText, f, Rect, sf)

        Return zRegions(0).GetBounds(g)
    End Function
    ''' <summary>
    ''' Appends 85 entries without clearing, so Index counts from any items already in the combo and
    ''' must lie within the total count.
    ''' </summary>
    Sub FillLanguageList(ByVal Combo As ComboBox, Optional ByVal Index As Integer = 0)
        Combo.Items.Add("Albanian")
        Combo.Items.Add("Arabic (Saudia Arabia)")
        Combo.Items.Add("Arabic (Algeria)")
        Combo.Items.Add("Arabic (Bahrain)")
        Combo.Items.Add("Arabic (Egypt)")
        Combo.Items.Add("Arabic (Iraq)")
        Combo.Items.Add("Arabic (Jordan)")
        Combo.Items.Add("Arabic (Kuwait)")
        Combo.Items.Add("Arabic (Lebanon)")
        Combo.Items.Add("Arabic (Libya)")
        Combo.Items.Add("Arabic (Morocco)")
        Combo.Items.Add("Arabic (Oman)")
        Combo.Items.Add("Arabic (Qatar)")
        Combo.Items.Add("Arabic (Syria)")
        Combo.Items.Add("Arabic (Tunisia)")
        Combo.Items.Add("Arabic (UAE)")
        Combo.Items.Add("Arabic (Yemen)")
        Combo.Items.Add("Basque")
        Combo.Items.Add("Belarusian")
        Combo.Items.Add("Bulgarian")
        Combo.Items.Add("Catalan")
        Combo.Items.Add("Chinese PRC")
        Combo.Items.Add("Chinese Singapore")
        Combo.Items.Add("Chinese Taiwan")
        Combo.Items.Add("Chinese Hong Kong")
        Combo.Items.Add("Chinese Macao")
        Combo.Items.Add("Croatian")
        Combo.Items.Add("Czech")
        Combo.Items.Add("Danish")
        Combo.Items.Add("Dutch (Netherlands)")
        Combo.Items.Add("Dutch (Belgium)")
        Combo.Items.Add("English (UK)")
        Combo.Items.Add("English (US)")
        Combo.Items.Add("Estonian")
        Combo.Items.Add("Faroese")
        Combo.Items.Add("Farsi")
        Combo.Items.Add("Finnish")
        Combo.Items.Add("French")
        Combo.Items.Add("French (Belgium)")
        Combo.Items.Add("French (Canada)")
        Combo.Items.Add("French (Luxembourg")
        Combo.Items.Add("French (Switzerland)")
        Combo.Items.Add("Frisian (Netherlands)")
        Combo.Items.Add("FYRO Macedonian")
        Combo.Items.Add("Galician")
        Combo.Items.Add("German")
        Combo.Items.Add("German (Austria)")
        Combo.Items.Add("German (Luxembourg)")
        Combo.Items.Add("German (Switzerland)")
        Combo.Items.Add("Greek")
        Combo.Items.Add("Hebrew")
        Combo.Items.Add("Hindi")
        Combo.Items.Add("Hungarian")
        Combo.Items.Add("Icelandic")
        Combo.Items.Add("Indonesian")
        Combo.Items.Add("Italian")
        Combo.Items.Add("Italian (Switzerland)")
        Combo.Items.Add("Japanese")
        Combo.Items.Add("Korean")
        Combo.Items.Add("Latvian")
        Combo.Items.Add("Lithuanian")
        Combo.Items.Add("Mongolian")
        Combo.Items.Add("Norwegian (Bokmal)")
        Combo.Items.Add("Norwegian (Nynorsk)")
        Combo.Items.Add("Polish")
        Combo.Items.Add("Portuguese (Portugal)")
        Combo.Items.Add("Portuguese (Brazil)")
        Combo.Items.Add("Romanian")
        Combo.Items.Add("Russian")
        Combo.Items.Add("Serbian")
        Combo.Items.Add("Serbo-Croatian")
        Combo.Items.Add("Slovak")
        Combo.Items.Add("Slovenian")
        Combo.Items.Add("Spanish")
        Combo.Items.Add("Spanish (Latin America)")
        Combo.Items.Add("Swedish")
        Combo.Items.Add("Swedish (Finland)")
        Combo.Items.Add("Thai")
        Combo.Items.Add("Turkish")
        Combo.Items.Add("Ukrainian")
        Combo.Items.Add("Urdu")
        Combo.Items.Add("Uzbec (Cyrillic)")
        Combo.Items.Add("Uzbec (Latin)")
        Combo.Items.Add("Vietnamese")
        Combo.Items.Add("Yiddish")
        Combo.SelectedIndex = Index
    End Sub
    ''' <summary>
    ''' Appends seven frame-rate choices. An entry's position is the index that Index selects, so
    ''' reordering changes what a stored index picks.
    ''' </summary>
    Sub FillVideoStandardList(ByVal Combo As ComboBox, Optional ByVal Index As Integer = 0)

        Combo.Items.Add("23.976 fps")
        Combo.Items.Add("24 fps")
        Combo.Items.Add("PAL")
        Combo.Items.Add("NTSC DF")
        Combo.Items.Add("NTSC NDF")
        Combo.Items.Add("59.94 fps")
        Combo.Items.Add("60 fps")
        Combo.SelectedIndex = Index
    End Sub
    ''' <summary>
    ''' Reads an SRT file, snaps cue times to whole frames at the default frame rate, reads each
    ''' cue's \an alignment and strips brace tags. It then writes the cues to OutFile with a style
    ''' tag built from settings. It returns False if reading or parsing throws or OutFile cannot be
    ''' opened for writing.
    ''' </summary>
    Function LoadSaveSRTFile(ByVal InFile As String, ByVal OutFile As String) As Boolean
        Dim SubList As List(Of clsSubtitleTemplate)
        Dim FrameLength As Single
        Dim iBlock, i, iEnd As Integer
        Dim ReadFile As String
        Dim ReadList() As String
        Dim Tokens() As String
        Dim StreamWriter As System.IO.StreamWriter
        Dim iStart As Integer
        Dim iStop As Integer
        Dim iOut As Integer
        Dim iBrace As Integer
        Dim szText As String
        Dim HAlign, VAlign As Integer
        Dim Border As Single
        Dim Encoder As System.Text.Encoding
        Dim Font_Name As String
        Dim Font_Size As Integer
        Dim Shadow As Single
        Dim Blur_Value As Integer

        ' Frame length in milliseconds: 25 fps gives 40.
        FrameLength = 1000 / My.Settings.DefaultFrameRate
        SubList = New List(Of clsSubtitleTemplate)
        szText = ""

        ' These are set once, not per cue, so a cue without an \an tag keeps the alignment of the
        ' last tagged cue before it.
        HAlign = My.Settings.DefaultSubtitleAlignment
        VAlign = My.Settings.DefaultSubtitleVerticalAlignment


        ' The input encoding comes from the TextEncoding setting; values outside 0 to 4 leave
        ' Encoder unset.
        Select Case My.Settings.TextEncoding
            Case 0
                Encoder = System.Text.Encoding.Default
            Case 1
                Encoder = System.Text.Encoding.Unicode
            Case 2
                Encoder = System.Text.Encoding.BigEndianUnicode
            Case 3
                Encoder = System.Text.Encoding.UTF7
            Case 4
                Encoder = System.Text.Encoding.UTF8
        End Select
        Try

            ReadFile = System.IO.File.ReadAllText(InFile, Encoder)
            ' Cues are separated by a blank CRLF line. A file with LF-only breaks forms one block
            ' without CRLF, which the check below skips, so no cues are read.
            ReadList = Split(ReadFile, vbCrLf & vbCrLf)
            For iBlock = 0 To ReadList.Length - 1
                Tokens = Split(ReadList(iBlock), vbCrLf)
                ' A cue needs at least a number line, a timing line and one text line; shorter
                ' blocks, such as an empty trailing one, are skipped. The number line itself is
                ' not read.
                If Tokens.GetUpperBound(0) > 1 Then
                    Dim Spl() As String
                    ' A timing line without " --> " leaves Spl with one element, so reading Spl(1)
                    ' below throws and the whole call returns False.
                    Spl = Split(Tokens(1), " --> ")
                    iEnd = Tokens.GetUpperBound(0)
                    ' Text lines are joined with CRLF and no trailing break; szText is cleared
                    ' after each cue is stored.
                    For i = 2 To iEnd
                        szText += Tokens(i) & IIf(i < iEnd, vbCrLf, "")
                    Next
                    ' The \an tag is looked up before brace tags are stripped, so a tag inside
                    ' braces still sets the alignment.
                    iStart = InStr(szText, "\an", CompareMethod.Binary)
                    If iStart > 0 Then
                        ' Keypad mapping, the inverse of AlignmentToSubRipMeaning; a digit such as
                        ' 0 matches no case and keeps the previous alignment.
                        Select Case Mid(szText, iStart + 3, 1)
                            Case 1
                                ' Bottom Left
                                HAlign = 0
                                VAlign = 2
                            Case 2
                                ' Bottom Center
                                HAlign = 2
                                VAlign = 2
                            Case 3
                                ' Bottom Right
                                HAlign = 1
                                VAlign = 2
                            Case 4
                                ' Center Left
                                HAlign = 0
                                VAlign = 1
                            Case 5
                                ' Center Center
                                HAlign = 2
                                VAlign = 1
                            Case 6
                                ' Center Right
                                HAlign = 1
                                VAlign = 1
                            Case 7
                                ' Top Left
                                HAlign = 0
                                VAlign = 0
                            Case 8
                                ' Top Center
                                HAlign = 2
                                VAlign = 0
                            Case 9
                                ' Top Right
                                HAlign = 1
                                VAlign = 0
                        End Select
                    End If
                    Do
                        ' Each pass cuts the first brace tag out of the text. An unclosed brace ends
                        ' the loop and leaves the text as it is.
                        iBrace = InStr(szText, "{")
                        If iBrace > 0 Then
                            iStop = InStr(iBrace + 1, szText, "}")
                            If iStop = 0 Then Exit Do
                            ' Keeps the text before the brace and after the closing one: in
                            ' "{\an8}Hi" the brace is at 1 and the closing at 6, leaving "Hi".
                            szText = Left(szText, iBrace - 1) & Right(szText, Len(szText) - iStop)
                        Else
                            Exit Do
                        End If
                    Loop
                    SubList.Add(New clsSubtitleTemplate)
                    ' Number is the block's position in the file, so skipped blocks leave gaps
                    ' here; the output renumbers from 1.
                    SubList(SubList.Count - 1).Number = iBlock + 1
                    ' "00:00:01,520" at 25 fps becomes "00:00:01:13" and is stored as "00000113".
                    SubList(SubList.Count - 1).TimeIn = UnformatCues(SubripMSToFrames(Spl(0), FrameLength))
                    SubList(SubList.Count - 1).TimeOut = UnformatCues(SubripMSToFrames(Spl(1), FrameLength))
                    SubList(SubList.Count - 1).Text = szText
                    SubList(SubList.Count - 1).HAlign = HAlign
                    SubList(SubList.Count - 1).VAlign = VAlign
                    szText = ""
                End If
            Next

        Catch ex As Exception
            ' Any failure while reading or parsing ends the call before anything is written.
            LoadSaveSRTFile = False
            Exit Function
        End Try

        If FileIsWritable(OutFile) = False Then Return False

        ' Style values are read once and applied the same way to every cue; the font size is
        ' rounded to a whole number.
        Blur_Value = My.Settings.Blur
        Border = My.Settings.Border
        Shadow = My.Settings.Shadow
        Font_Name = My.Settings.RenderFont.Name
        Font_Size = My.Settings.RenderFont.Size

        ' Output is always written as UTF-16 and replaces any existing file, whatever encoding the
        ' input used.
        StreamWriter = New System.IO.StreamWriter(OutFile, False, System.Text.Encoding.Unicode)
        ' With no Catch here, a write failure still reaches the caller instead of becoming False;
        ' Finally only disposes the writer.
        Try
            ' Cues are numbered 1, 2, 3 in list order, regardless of the Number stored above.
            For iOut = 0 To SubList.Count - 1
                StreamWriter.WriteLine(iOut + 1)
                ' "00000113" is expanded to "00:00:01:13" and written as "00:00:01,520" at 25 fps.
                StreamWriter.Write(TimeToSubripMS(FormatCues(SubList(iOut).TimeIn), FrameLength) + " --> ")
                StreamWriter.WriteLine(TimeToSubripMS(FormatCues(SubList(iOut).TimeOut), FrameLength))

                ' Writes one tag before the text, such as "{\an2 \fs24 \bord2 \blur0 \shad1}" with
                ' \fn and the font name after the \an part.
                StreamWriter.Write("{" + AlignmentToSubRipMeaning(SubList(iOut).HAlign, SubList(iOut).VAlign) + " ")
                StreamWriter.Write("\fn" & Font_Name & " \fs" & Font_Size & " ")
                StreamWriter.Write("\bord" & Border & " ")
                StreamWriter.Write("\blur" & Blur_Value & " ")
                StreamWriter.Write("\shad" & Shadow & "}")
                StreamWriter.WriteLine(SubList(iOut).Text)
                ' A blank line separates cues, with none after the last.
                If iOut <> SubList.Count - 1 Then
                    StreamWriter.WriteLine()
                End If
            Next
            StreamWriter.Close()
        Finally
            If Not StreamWriter Is Nothing Then
                StreamWriter.Dispose()
            End If
        End Try
        Return True
    End Function
    Private Sub SaveAsSRTStream(ByVal Filename As String)


    End Sub

End Module
