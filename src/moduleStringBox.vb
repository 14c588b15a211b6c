''' <summary>
''' Text helpers for wrapping, padding, clipping, splitting, checksumming, parsing and formatting
''' strings, all as independent functions with no shared state. StringBoxValidateLine checks a
''' line's trailing hex checksum against StringBoxCRC16String of its payload, which folds each
''' character through MathBoxCRC16Char. StringBoxFontDescription builds on StringBoxFontStyle. The
''' Try-parse helpers never throw: each reports failure through its Boolean result and writes a
''' fallback into the ByRef value.
''' </summary>
Module moduleStringBox
    '-------------------------------------------------
#Region "String Box"

    ''' <summary>
    ''' Chooses the output of StringBoxBinaryByte: bits only, or bits followed by the decimal value
    ''' in parentheses.
    ''' </summary>
    Enum enumStringBoxBinaryFormat
        Simple
        WithDecimal
    End Enum
    ''' <summary>
    ''' Chooses the unit tiers in StringBoxDuration: FriendlyDays adds a day tier above hours, and
    ''' FriendlyAged also appends " ago".
    ''' </summary>
    Enum enumDurationStringFormat
        FriendlyHours
        FriendlyDays
        FriendlyAged
    End Enum

    '-------------------------------------------------
    Public Function StringBoxWordWrap(ByVal prefix As String, ByVal prefixline As String, ByVal inputtext As String, ByVal postfix As String, ByVal minlinelen As Integer) As String
        Dim s As String
        Dim count As Integer = 0
        Dim search As Integer
        Dim retval As String
        Dim working As String

        retval = ""
        ' Null or empty input returns an empty string, without prefix or postfix.
        If Not inputtext Is Nothing Then
            If inputtext <> "" Then
                working = inputtext
                ' The capacity is only a starting size; the builder grows as prefixes and line
                ' breaks are added.
                Dim sb As New System.Text.StringBuilder("", inputtext.Length + 30)
                ' The first line gets prefix, and every later line gets prefixline instead.
                sb.Append(prefix)

                While working <> ""
                    ' Each line takes at least minlinelen characters, then runs to the end of the
                    ' current word, then takes the spaces after it. This keeps trailing spaces on
                    ' the line, so the next line starts on a word. E.g. "hello world foo" with
                    ' minlinelen 3 gives "hello ", "world ", "foo".
                    search = minlinelen
                    ' Remaining text no longer than minlinelen becomes the last line whole.
                    If search < working.Length Then
                        While search < (working.Length - 1)
                            If working.Chars(search) <> " " Then
                                search = search + 1
                            Else
                                Exit While
                            End If
                        End While

                        While search < (working.Length - 1)
                            If working.Chars(search) = " " Then
                                search = search + 1
                            Else
                                Exit While
                            End If
                        End While

                        s = working.Substring(0, search)
                        working = working.Substring(search, working.Length - search)
                    Else
                        s = working
                        working = ""
                    End If

                    If count > 0 Then
                        sb.Append(prefixline)
                    End If

                    sb.Append(s)
                    ' Line breaks go only between lines, so postfix directly follows the last
                    ' line's text.
                    If working <> "" Then
                        sb.Append(vbCrLf)
                    End If
                    count = count + 1
                End While  ' while word still exists

                sb.Append(postfix)
                retval = sb.ToString
            End If
        End If

        Return retval
    End Function

    '-----
    ' Replace all instances of a string within a string
    Public Function StringBoxReplace(ByVal source As String, ByVal substring As String, ByVal newthing As String) As String
        Dim sb As New System.Text.StringBuilder(source)
        ' StringBuilder.Replace matches ordinally and replaces every occurrence; an empty
        ' substring makes it throw ArgumentException.
        sb.Replace(substring, newthing)
        Return sb.ToString
    End Function

    '-----
    Public Function StringBoxFontStyle(ByVal stylebits As UInt16) As String
        Dim retval As String

        retval = ""

        ' Style words appear in a fixed order, with Strikeout (&H8) before Underline (&H4). E.g. 5
        ' gives "Bold Underline", and 0 gives "".
        If (stylebits And &H1) = &H1 Then retval = retval & "Bold "
        If (stylebits And &H2) = &H2 Then retval = retval & "Italic "
        If (stylebits And &H8) = &H8 Then retval = retval & "Strikeout "
        If (stylebits And &H4) = &H4 Then retval = retval & "Underline "
        Return retval.TrimEnd
    End Function
    Public Function StringBoxFontDescription(ByVal point As Integer, ByVal name As String, ByVal style As UInt16) As String
        ' With style 0 the result ends in a space after the name, because StringBoxFontStyle
        ' returns an empty string.
        Return point & "pt " & name & " " & StringBoxFontStyle(style)
    End Function

    '-----
    Public Function StringBoxStringClipPad(ByVal s As String, ByVal n As Integer) As String
        ' For n of 0 or more the result is always exactly n characters. E.g. "abcdefgh" at n 6
        ' gives "abc...", and at n 3 gives "abc" because there is no room for the ellipsis.
        If s.Length > n Then
            If n > 3 Then
                Return s.Substring(0, n - 3) & "..."
            Else
                Return s.Substring(0, n)
            End If
        Else
            Return s.PadRight(n)
        End If
    End Function

    ''' <summary>
    ''' Pads to the larger of min and n. Longer strings are returned whole, not clipped.
    ''' </summary>
    Public Function StringBoxStringPad(ByVal s As String, ByVal min As Integer, ByVal n As Integer) As String
        Dim newlen As Integer
        newlen = n
        If newlen < min Then newlen = min
        ' E.g. "ab" with min 5 and n 3 pads to 5 characters, "ab   ".
        If s.Length > newlen Then Return s Else Return s.PadRight(newlen)
    End Function

    '-----
    Public Function StringBoxCRC16String(ByVal s As String) As UInt16
        Dim c As Char
        Dim crc16 As UInt16

        ' Seeded with 0, so an empty string returns 0.
        crc16 = 0
        For Each c In s
            crc16 = MathBoxCRC16Char(crc16, c)
        Next
        Return crc16
    End Function

    ''' <summary>
    ''' Line layout is payload, two characters, four hex CRC digits, one final character. E.g. at
    ''' length 20 the CRC covers characters 0..12 and is read from 15..18.
    ''' </summary>
    Public Function StringBoxValidateLine(ByVal s As String) As Boolean

        ' Any exception, such as non-hex digits in the checksum field, is swallowed and the line
        ' fails validation.
        Try

            Dim payload, crc16string As String
            Dim tcrc16, vcrc16 As UInt16

            tcrc16 = 0
            vcrc16 = 0

            If Not s Is Nothing Then
                ' Fewer than 8 characters cannot hold the trailer, so such lines fail.
                If s.Length > 7 Then
                    ' The two characters between payload and checksum, and the final character,
                    ' are not checked.
                    payload = s.Substring(0, s.Length - 7)
                    crc16string = s.Substring(s.Length - 5, 4)
                    ' AllowHexSpecifier takes bare hex digits with no "0x" prefix. The check
                    ' compares parsed numbers, so "ab12" and "AB12" both match the same checksum.
                    tcrc16 = UInt16.Parse(crc16string, System.Globalization.NumberStyles.AllowHexSpecifier, System.Globalization.CultureInfo.CurrentCulture)
                    vcrc16 = StringBoxCRC16String(payload)
                    If tcrc16 = vcrc16 Then Return True
                End If
            End If

        Catch ex As Exception
        End Try

        Return False

    End Function

#End Region
    ''' <summary>
    ''' An empty expression returns a zero-length array. stripemptylines drops only empty pieces
    ''' found before a delimiter.
    ''' </summary>
    Public Function StringBoxSplit(ByVal expression As String, ByVal delimiter As String, ByVal ignoreCase As Boolean, ByVal stripemptylines As Boolean) As String()
        Dim index, baseindex As Integer
        Dim tempstring, ss As String
        Dim arraylist As New ArrayList
        index = 0
        baseindex = 0

        ' After a match the scan jumps past the whole delimiter, so matches never overlap.
        While (index + delimiter.Length) <= expression.Length
            ' With ignoreCase the comparison is culture-sensitive.
            If String.Compare(expression.Substring(index, delimiter.Length), delimiter, ignoreCase) = 0 Then
                tempstring = expression.Substring(baseindex, (index - baseindex))
                If tempstring = "" And stripemptylines = True Then
                Else
                    arraylist.Add(tempstring)
                End If
                baseindex = index + delimiter.Length
                index = baseindex
            Else
                index = index + 1
            End If
        End While
        ' Text after the last delimiter is always kept. A delimiter at the very end adds no
        ' trailing empty piece, e.g. "a,,b," gives "a", "", "b", or "a", "b" with stripemptylines.
        If Not baseindex >= expression.Length Then
            ss = expression.Substring(baseindex, expression.Length - baseindex)
            arraylist.Add(ss)
        End If

        ' An upper bound of Count - 1 sizes the array to exactly the collected pieces; a Count of
        ' 0 gives an empty array.
        Dim sourcearray(arraylist.Count - 1) As String
        arraylist.CopyTo(sourcearray)
        Return sourcearray

    End Function
    '-----
    Public Function StringBoxOptionalString(ByVal test As Boolean, ByVal stryes As String, ByVal strno As String)
        If test Then
            Return stryes
        Else
            Return strno
        End If
    End Function

    '-----
    Public Function StringBoxTryParseInteger(ByRef value As Integer, ByVal source As String, ByVal startindex As Integer, ByVal length As Integer, ByVal min As Integer, ByVal max As Integer, ByVal defaultvalue As Integer) As Boolean
        Dim retval As Boolean = True

        Try
            ' Int32.Parse allows surrounding whitespace and a sign. A bad range, a null source,
            ' bad digits and overflow all throw and reach the Catch.
            value = Int32.Parse(source.Substring(startindex, length))
            ' min and max are inclusive. E.g. "x0042y" from index 1, length 4, range 0..100 yields
            ' 42 and True.
            If value < min Or value > max Then
                value = defaultvalue
                retval = False
            End If
        Catch ex As Exception
            value = defaultvalue
            retval = False
        End Try

        Return retval
    End Function
    '-----
    Public Function StringBoxTryParseHexByte(ByRef value As Byte, ByVal source As String, ByVal startindex As Integer) As Boolean
        Dim retval As Boolean = True

        Try
            ' Exactly two hex digits are read, e.g. "1F" gives 31. On failure value is set to 0,
            ' since this helper takes no default.
            value = Byte.Parse(source.Substring(startindex, 2), System.Globalization.NumberStyles.AllowHexSpecifier)
        Catch ex As Exception
            value = 0
            retval = False
        End Try

        Return retval
    End Function
    ''' <summary>
    ''' Picks the largest unit with at least one whole count. E.g. 90 minutes gives "1.5 hrs", and
    ''' 59.5 minutes gives "60 mins" because the "0" format rounds.
    ''' </summary>
    Public Function StringBoxDuration(ByVal ts As TimeSpan, ByVal format As enumDurationStringFormat) As String
        Select Case format
            Case enumDurationStringFormat.FriendlyHours
                ' Floor demands a whole unit before a tier applies. Negative spans fall through to
                ' seconds, e.g. minus 90 seconds gives "-90 secs".
                If CInt(Math.Floor(ts.TotalHours)) > 0 Then
                    ' One decimal place, e.g. 2 hours 30 minutes gives "2.5 hrs".
                    Return ts.TotalHours.ToString("0.0") & " hrs"
                End If
                If CInt(Math.Floor(ts.TotalMinutes)) > 0 Then
                    Return ts.TotalMinutes.ToString("0") & " mins"
                End If
                ' Seconds are truncated, not rounded: 45.9 seconds gives "45 secs".
                Return CInt(Math.Floor(ts.TotalSeconds)).ToString & " secs"
            Case enumDurationStringFormat.FriendlyDays
                ' E.g. 36 hours gives "1.5 dys", while 23 hours drops to the hours tier.
                If CInt(Math.Floor(ts.TotalDays)) > 0 Then
                    Return ts.TotalDays.ToString("0.0") & " dys"
                End If
                If CInt(Math.Floor(ts.TotalHours)) > 0 Then
                    Return ts.TotalHours.ToString("0.0") & " hrs"
                End If
                If CInt(Math.Floor(ts.TotalMinutes)) > 0 Then
                    Return ts.TotalMinutes.ToString("0") & " mins"
                End If
                Return CInt(Math.Floor(ts.TotalSeconds)).ToString & " secs"
            Case enumDurationStringFormat.FriendlyAged
                ' Same tiers and rounding as FriendlyDays, with " ago" appended.
                If CInt(Math.Floor(ts.TotalDays)) > 0 Then
                    Return ts.TotalDays.ToString("0.0") & " dys ago"
                End If
                If CInt(Math.Floor(ts.TotalHours)) > 0 Then
                    Return ts.TotalHours.ToString("0.0") & " hrs ago"
                End If
                If CInt(Math.Floor(ts.TotalMinutes)) > 0 Then
                    Return ts.TotalMinutes.ToString("0") & " mins ago"
                End If
                Return CInt(Math.Floor(ts.TotalSeconds)).ToString & " secs ago"
            ' Values outside the enum fall back to TimeSpan's own format.
            Case Else
                Return ts.ToString
        End Select
    End Function

    ''' <summary>
    ''' Most significant bit first, e.g. 5 gives "00000101", or "00000101 (5)" with WithDecimal.
    ''' </summary>
    Public Function StringBoxBinaryByte(ByVal b As Byte, ByVal format As enumStringBoxBinaryFormat) As String
        Dim s As String
        s = ""
        ' Masks run from &H80 down to &H1, so the string always has eight characters.
        If (b And &H80) <> 0 Then s += "1" Else s += "0"
        If (b And &H40) <> 0 Then s += "1" Else s += "0"
        If (b And &H20) <> 0 Then s += "1" Else s += "0"
        If (b And &H10) <> 0 Then s += "1" Else s += "0"
        If (b And &H8) <> 0 Then s += "1" Else s += "0"
        If (b And &H4) <> 0 Then s += "1" Else s += "0"
        If (b And &H2) <> 0 Then s += "1" Else s += "0"
        If (b And &H1) <> 0 Then s += "1" Else s += "0"

        ' A format value outside the enum falls through and returns the bare bits, as Simple does.
        Select Case format
            Case enumStringBoxBinaryFormat.Simple
                Return s
            Case enumStringBoxBinaryFormat.WithDecimal
                s += " (" & b.ToString & ")"
        End Select

        Return s
    End Function

End Module
