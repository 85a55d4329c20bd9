' Guesses the text encoding of a byte buffer by scoring it as JIS, UTF-16 little-endian, UTF-8,
' UTF-7, Shift_JIS, EUC and, optionally, binary. Each private Judge function scans at most the
' first 100000 bytes. It adds points for byte patterns valid in its encoding, and some functions
' subtract points for broken multibyte sequences. The total becomes a score on which two points
' per byte gives 100. JudgeCode runs the functions in a fixed order and stops at the first score
' reaching JUDGEFIX; otherwise it picks the highest score.
Option Explicit On

Module modJUDG

    ''' <summary>
    ''' Score at or above which JudgeCode accepts an encoding at once; the fixFlag byte-order-mark
    ''' checks return exactly this value.
    ''' </summary>
    Const JUDGEFIX As Integer = 9999
    Const JUDGESIZEMAX As Integer = 100000
    Const BinaryByteWeight As Double = 0.5
    ''' <summary>
    ''' Multiplied together in JudgeBIN, so stray control bytes weigh 2 against 1 for other bytes.
    ''' </summary>
    Const SingleByteWeight As Integer = 1
    Const Multi_ByteWeight As Integer = 2

    ''' <summary>
    ''' Returns "JIS", "UNICODE", "UTF8", "UTF7", "SJIS", "EUC" or "BIN". For an empty array every
    ''' score is 0/0, which is NaN, so every comparison fails and the default "SJIS" comes back.
    ''' </summary>
    Public Function JudgeCode(ByRef bytCode() As Byte, Optional ByVal blnBin As Boolean = False) As String

        Dim strCode As String = "SJIS"   '判定コード
        Dim l_jc As Double               'JIS
        Dim l_uc As Double               'UNICODE
        Dim l_ec As Double               'EUC
        Dim l_u7 As Double               'UTF7
        Dim l_u8 As Double               'UTF8
        Dim l_sc As Double               'SJIS
        Dim l_bc As Double               'BIN

        l_jc = JudgeJIS(bytCode)
        ' Each detector runs only when every earlier one fell short of JUDGEFIX, so this order
        ' decides the winner when several could reach it.
        If l_jc >= JUDGEFIX Then
            strCode = "JIS"
        Else
            l_uc = JudgeUNI(bytCode)
            If l_uc >= JUDGEFIX Then
                strCode = "UNICODE"
            Else
                l_u8 = JudgeUTF8(bytCode)
                If l_u8 >= JUDGEFIX Then
                    strCode = "UTF8"
                Else
                    l_u7 = JudgeUTF7(bytCode)
                    If l_u7 >= JUDGEFIX Then
                        strCode = "UTF7"
                    Else
                        l_sc = JudgeSJIS(bytCode)
                        If l_sc >= JUDGEFIX Then
                            strCode = "SJIS"
                        Else
                            l_ec = JudgeEUC(bytCode)
                            If l_ec >= JUDGEFIX Then
                                strCode = "EUC"
                            Else
                                If blnBin = True Then
                                    l_bc = JudgeBIN(bytCode)
                                    If l_bc >= JUDGEFIX Then
                                        strCode = "BIN"
                                        Return strCode
                                    End If
                                Else
                                    ' Without blnBin the binary score is 0 and cannot outrank any
                                    ' positive score below.
                                    l_bc = 0
                                End If

                                ' Candidates are tested in the order SJIS, UNICODE, JIS, UTF7,
                                ' UTF8, EUC, BIN, so a tie goes to the earlier one. Example: the
                                ' bytes 41 00 42 00 score 100 in JudgeUNI but 37.5 in JudgeSJIS
                                ' and the others, so the result is UNICODE.
                                If l_sc >= l_sc And _
                                   l_sc >= l_uc And _
                                   l_sc >= l_jc And _
                                   l_sc >= l_u7 And _
                                   l_sc >= l_u8 And _
                                   l_sc >= l_ec And _
                                   l_sc >= l_bc Then

                                    strCode = "SJIS"

                                ElseIf l_uc >= l_sc And _
                                       l_uc >= l_uc And _
                                       l_uc >= l_jc And _
                                       l_uc >= l_u7 And _
                                       l_uc >= l_u8 And _
                                       l_uc >= l_ec And _
                                       l_uc >= l_bc Then

                                    strCode = "UNICODE"

                                ElseIf l_jc >= l_sc And _
                                       l_jc >= l_uc And _
                                       l_jc >= l_jc And _
                                       l_jc >= l_u7 And _
                                       l_jc >= l_u8 And _
                                       l_jc >= l_ec And _
                                       l_jc >= l_bc Then

                                    strCode = "JIS"

                                ElseIf l_u7 >= l_sc And _
                                       l_u7 >= l_uc And _
                                       l_u7 >= l_jc And _
                                       l_u7 >= l_u7 And _
                                       l_u7 >= l_u8 And _
                                       l_u7 >= l_ec And _
                                       l_u7 >= l_bc Then

                                    strCode = "UTF7"

                                ElseIf l_u8 >= l_sc And _
                                       l_u8 >= l_uc And _
                                       l_u8 >= l_jc And _
                                       l_u8 >= l_u7 And _
                                       l_u8 >= l_u8 And _
                                       l_u8 >= l_ec And _
                                       l_u8 >= l_bc Then

                                    strCode = "UTF8"

                                ElseIf l_ec >= l_sc And _
                                       l_ec >= l_uc And _
                                       l_ec >= l_jc And _
                                       l_ec >= l_u7 And _
                                       l_ec >= l_u8 And _
                                       l_ec >= l_ec And _
                                       l_ec >= l_bc Then

                                    strCode = "EUC"

                                ElseIf l_bc >= l_sc And _
                                       l_bc >= l_uc And _
                                       l_bc >= l_jc And _
                                       l_bc >= l_u7 And _
                                       l_bc >= l_u8 And _
                                       l_bc >= l_ec And _
                                       l_bc >= l_bc Then
                                    strCode = "BIN"
                                Else
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If

        Return strCode

    End Function

    ''' <summary>
    ''' Scores Shift_JIS. A lead byte 81-9F or E0-EF followed by 40-7E or 80-FC earns 4 for the
    ''' pair, and a bad follower costs 4. Half-width katakana A1-DF, printable ASCII, tab, CR and LF
    ''' earn 1 each, and other control bytes earn 0.5. Bytes 80, A0 and F0-FF earn nothing.
    ''' </summary>
    Private Function JudgeSJIS(ByRef bytCode() As Byte, Optional ByVal fixFlag As Boolean = False) As Double

        Dim st As Double = 0
        Dim ct As Double = 99999
        Dim i As Long

        ' Caps the scan at indexes 0 to 99999; an empty array gives -1, so the loop does not run.
        If ct > UBound(bytCode) Then ct = UBound(bytCode)

        For i = 0 To ct

            If (bytCode(i) >= &H81 And bytCode(i) <= &H9F) Or (bytCode(i) >= &HE0 And bytCode(i) <= &HEF) Then

                If i <= UBound(bytCode) - &H1 Then

                    If (bytCode(i + 1) >= &H40 And bytCode(i + 1) <= &H7E) Or (bytCode(i + 1) >= &H80 And bytCode(i + 1) <= &HFC) Then

                        st = st + 4

                    Else

                        st = st - 4

                    End If

                    ' Consumes the follower even when the pair failed, so a stray lead byte also
                    ' hides the next byte from scoring.
                    i = i + &H1

                End If

            ElseIf bytCode(i) >= &HA1 And bytCode(i) <= &HDF Then

                st = st + &H1

            ElseIf bytCode(i) >= &H20 And bytCode(i) <= &H7E Then

                st = st + &H1

            ElseIf (bytCode(i) >= &H0 And bytCode(i) <= &H1F) Or bytCode(i) = &H7F Then

                If bytCode(i) = 9 Or bytCode(i) = 13 Or bytCode(i) = 10 Then
                    st = st + &H1
                Else
                    st = st + 0.5
                End If

            End If

        Next i

        ' Example: bytes 41 82 A0 give 1 + 4 = 5 points over 3 bytes, so 5*100/(3*2) = 83.3.
        JudgeSJIS = (st * 100) / ((ct + 1) * 2)

    End Function

    ''' <summary>
    ''' Scores 7-bit JIS. Each recognised ESC sequence earns 6 and sets the mode in cm, which starts
    ''' at ctrl. Following bytes are scored by that mode's rules. An unrecognised ESC, or one in the
    ''' last two bytes, scores nothing, and the next byte is scored normally.
    ''' </summary>
    Private Function JudgeJIS(ByRef bytCode() As Byte, Optional ByVal fixFlag As Boolean = False) As Double

        Dim st As Double = 0
        Dim ct As Double = 99999
        Dim i As Long
        Dim cm As JISMODE '=ctrl

        If ct > UBound(bytCode) Then ct = UBound(bytCode)

        For i = 0 To ct

            If bytCode(i) = &H1B Then

                If i <= UBound(bytCode) - &H2 Then

                    If bytCode(i + 1) = &H28 And bytCode(i + 2) = &H42 Then

                        cm = JISMODE.asci
                        st = st + 6
                        i = i + &H2

                    ElseIf bytCode(i + 1) = &H28 And bytCode(i + 2) = &H4A Then

                        cm = JISMODE.roma
                        st = st + 6
                        i = i + &H2

                    ElseIf bytCode(i + 1) = &H28 And bytCode(i + 2) = &H49 Then

                        cm = JISMODE.kana
                        st = st + 6
                        i = i + &H2

                    ElseIf bytCode(i + 1) = &H24 And bytCode(i + 2) = &H40 Then

                        cm = JISMODE.kanO
                        st = st + 6
                        i = i + &H2

                    ElseIf bytCode(i + 1) = &H24 And bytCode(i + 2) = &H42 Then

                        cm = JISMODE.kanN
                        st = st + 6
                        i = i + &H2

                    ElseIf bytCode(i + 1) = &H24 And bytCode(i + 2) = &H44 Then

                        cm = JISMODE.kanH
                        st = st + 6
                        i = i + &H2

                    End If

                End If

            Else

                ' ASCII-like modes score printable bytes 1, controls 1 or 0.5, and bytes 80-FF
                ' nothing.
                Select Case cm
                Case JISMODE.ctrl, JISMODE.asci, JISMODE.roma

                    If (bytCode(i) >= &H0 And bytCode(i) <= &H1F) Or bytCode(i) = &H7F Then

                        If bytCode(i) = 9 Or bytCode(i) = 13 Or bytCode(i) = 10 Then

                            st = st + &H1

                        Else

                            st = st + 0.5

                        End If

                    ElseIf bytCode(i) >= &H20 And bytCode(i) <= &H7E Then

                        st = st + &H1

                    Else
                    End If

                Case JISMODE.kana

                    If bytCode(i) >= &H21 And bytCode(i) <= &H5F Then

                        st = st + &H1

                    End If

                ' Kanji modes earn 4 for a pair of bytes in 21-7E and consume both; otherwise only
                ' the current byte is consumed, unscored.
                Case JISMODE.kanO, JISMODE.kanN, JISMODE.kanH

                    If i <= UBound(bytCode) - &H1 Then

                        If (bytCode(i) >= &H21 And bytCode(i) <= &H7E) And (bytCode(i + 1) >= &H21 And bytCode(i + 1) <= &H7E) Then

                            st = st + 4
                            i = i + 1

                        End If

                    End If

                End Select

            End If

        Next i

        ' Example: ESC $ B, 30 21, ESC ( B is 8 bytes worth 6 + 4 + 6 = 16 points, giving 1600/16
        ' = 100.
        JudgeJIS = (st * 100) / ((ct + 1) * 2)

    End Function

    ''' <summary>
    ''' Scores EUC. An 8E followed by A1-DF earns 4, as does any A1-FE pair. An 8F followed by two
    ''' A1-FE bytes earns 6. A lead byte with bad followers loses as much as it would have earned. A
    ''' lead byte too near the end is neither scored nor skipped past.
    ''' </summary>
    Private Function JudgeEUC(ByRef bytCode() As Byte, Optional ByVal fixFlag As Boolean = False) As Double

        Dim st As Double = 0
        Dim ct As Double = 99999
        Dim i As Long

        If ct > UBound(bytCode) Then ct = UBound(bytCode)

        For i = 0 To ct


            If bytCode(i) = &H8E Then

                If i <= UBound(bytCode) - &H1 Then

                    If bytCode(i + 1) >= &HA1 And bytCode(i + 1) <= &HDF Then

                        st = st + 4

                    Else

                        ' The follower is consumed even on failure, as in JudgeSJIS.
                        st = st - 4

                    End If

                    i = i + &H1

                End If

            ElseIf bytCode(i) = &H8F Then

                If i <= UBound(bytCode) - &H2 Then

                    If bytCode(i + 1) >= &HA1 And bytCode(i + 1) <= &HFE And _
                        (bytCode(i + 2) >= &HA1 And bytCode(i + 2) <= &HFE) Then

                        st = st + 6

                    Else

                        st = st - 6

                    End If

                    i = i + &H2

                End If

            ElseIf bytCode(i) >= &HA1 And bytCode(i) <= &HFE Then


                If i <= UBound(bytCode) - &H1 Then

                    If bytCode(i + 1) >= &HA1 And bytCode(i + 1) <= &HFE Then

                        st = st + 4

                    Else

                        st = st - 4

                    End If

                    i = i + &H1

                End If

            ElseIf bytCode(i) >= &H20 And bytCode(i) <= &H7E Then

                st = st + &H1

            ElseIf (bytCode(i) >= &H0 And bytCode(i) <= &H1F) Or bytCode(i) = &H7F Then

                If bytCode(i) = 9 Or bytCode(i) = 13 Or bytCode(i) = 10 Then
                    st = st + &H1
                Else
                    st = st + 0.5
                End If

            End If

        Next i

        JudgeEUC = (st * 100) / ((ct + 1) * 2)

    End Function

    ''' <summary>
    ''' Reads bytes in pairs with the second byte as the high byte of a UTF-16 code unit. Pairs
    ''' whose high byte is 00-33, 4E-9F, D8-DF or F8-FF go to UniPoint; all others score 0. An odd
    ''' trailing byte is unscored but still counts in the denominator.
    ''' </summary>
    Private Function JudgeUNI(ByRef bytCode() As Byte, Optional ByVal fixFlag As Boolean = False) As Double

        Dim st As Double = 0
        Dim ct As Double = 99999
        Dim i As Long

        If ct > UBound(bytCode) Then ct = UBound(bytCode)

        For i = 0 To ct

            ' With fixFlag set, an FF FE byte-order mark at the start returns JUDGEFIX
            ' immediately.
            If i = 0 And fixFlag = True Then
                If bytCode(i) = &HFF Then
                    If i <= UBound(bytCode) - &H1 Then
                        If bytCode(i + 1) = &HFE Then
                            JudgeUNI = JUDGEFIX
                            Exit Function
                        End If
                    End If
                End If
            End If

            If i <= UBound(bytCode) - &H1 Then

                If bytCode(i + 1) = &H0 Then

                    st = st + UniPoint(bytCode, i)

                ElseIf bytCode(i + 1) >= &H1 And bytCode(i + 1) <= &H33 Then

                    st = st + UniPoint(bytCode, i)

                ElseIf bytCode(i + 1) >= &H34 And bytCode(i + 1) <= &H4D Then

                    'U+34xx - U+4Dxx: not counted

                    st = st + 0

                ElseIf bytCode(i + 1) >= &H4E And bytCode(i + 1) <= &H9F Then

                    st = st + UniPoint(bytCode, i)

                ElseIf bytCode(i + 1) >= &HA0 And bytCode(i + 1) <= &HAB Then

                    'U+A0xx - U+ABxx: not counted

                    st = st + 0

                ElseIf bytCode(i + 1) >= &HAC And bytCode(i + 1) <= &HD7 Then

                    'U+ACxx - U+D7xx: not counted

                    st = st + 0

                ElseIf bytCode(i + 1) >= &HD8 And bytCode(i + 1) <= &HDF Then

                    st = st + UniPoint(bytCode, i)

                ElseIf bytCode(i + 1) >= &HE0 And bytCode(i + 1) <= &HF7 Then

                    'U+E0xx - U+F7xx: not counted

                    st = st + 0

                ElseIf bytCode(i + 1) >= &HF8 And bytCode(i + 1) <= &HFF Then

                    st = st + UniPoint(bytCode, i)

                Else

                End If

                ' Every pair is consumed, so the scan stays on even offsets.
                i = i + &H1

            Else

            End If

        Next i

        JudgeUNI = (st * 100) / ((ct + 1) * 2)

    End Function

    ''' <summary>
    ''' Scores the pair at idx and idx+1. If the pair decodes to a character whose Asc code is 3F,
    ''' as a question mark does, the pair earns 0. A pair that also reads as two ASCII bytes (low
    ''' 00-7E, high 01-7E) earns 0.5 or 1 per byte, so single-byte text does not pass for UTF-16. A
    ''' zero high byte earns 4 for printable, tab, CR or LF and 1 for other controls. Any other pair
    ''' earns 4.
    ''' </summary>
    Private Function UniPoint(ByRef dat() As Byte, _
                              ByVal idx As Long) As Double

        Dim st As Double = 0
        Dim x(1) As Byte
        Dim y As String

        If UBound(dat) <= idx - 1 Then Return st

        x(0) = dat(idx)
        x(1) = dat(idx + 1)
        y = System.Text.Encoding.GetEncoding("UNICODE").GetString(x)

        If Hex(Asc(y)) <> "3F" Then

            If x(0) >= &H0 And x(0) <= &H7E _
                And x(1) >= &H1 And x(1) <= &H7E Then

                If x(0) <= &H1F Then
                    st = st + 0.5
                Else
                    st = st + &H1
                End If

                If x(1) <= &H1F Then
                    st = st + 0.5
                Else
                    st = st + &H1
                End If

            ElseIf x(1) = &H0 Then

                If x(0) <= &H1F Then
                    If x(0) = 9 Or x(0) = 13 Or x(0) = 10 Then
                        st = st + &H4
                    Else
                        st = st + &H1
                    End If
                Else
                    st = st + &H4
                End If

            Else
                st = st + &H4
            End If

        Else

        End If

        Return st

    End Function

    ''' <summary>
    ''' Scores UTF-7. Outside a shifted run, bytes score like ASCII. A run starts at '+', and its
    ''' Base64 characters earn nothing until a closing '-' proves the run well formed. The whole
    ''' run, '+' and '-' included, then earns 2 points per byte. A run broken by a non-Base64 byte
    ''' earns nothing.
    ''' </summary>
    Private Function JudgeUTF7(ByRef bytCode() As Byte, Optional ByVal fixFlag As Boolean = False) As Double

        Const codeseq As String = _
            "ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz0123456789+/"

        Dim blnStart As Boolean
        Dim st As Double
        Dim cc As Double = 99999
        Dim cb As Long
        ' For the last Base64 character, at holds the whole decoded bytes, ai the leftover bits
        ' and ct a mask of those bits; cb is 1 after '+', grows by one per character and is 0
        ' outside a run.
        Dim at As Long
        Dim ai As Long
        Dim i As Long
        Dim ct As Long

        If cc > UBound(bytCode) Then cc = UBound(bytCode)

        cb = 0
        ct = 0

        For i = 0 To cc

            If bytCode(i) = &H2B And blnStart = False Then

                cb = 1
                blnStart = True

            ElseIf bytCode(i) = &H2D Then

                If cb <= 0 Then

                    cb = cb + 1
                    st += cb * 1

                ElseIf cb = 1 Then

                    ' "+-" is the escaped plus sign: 2 bytes, 4 points.
                    cb = cb + 1
                    st += cb * 2

                ElseIf cb >= 4 And ai < 6 _
                       And ((InStr(codeseq, Chr(bytCode(i - 1))) - 1) And ct) = 0 Then

                    ' Needs at least three Base64 characters, fewer than 6 leftover bits, and the
                    ' last character's leftover bits all zero. This test runs only when cb is 2 or
                    ' more, so bytCode(i - 1) exists even though And does not short-circuit.
                    ' Example: +AGE- ends with 'E' (value 4), ai = 2, ct = 3 and 4 And 3 = 0, so
                    ' st gains 10 for 5 bytes.
                    cb += 1
                    st += cb * 2

                End If

                cb = 0
                blnStart = False

            ElseIf blnStart = True Then

                If InStr(codeseq, Chr(bytCode(i))) > 0 Then

                    ' Example: at the second character (cb = 2), at = 1, ai = 4 and ct = 15; these
                    ' Double results narrow to Long implicitly.
                    at = Int((cb * 6) / 8)              'bytes
                    ai = cb * 6 - at * 8                'bit
                    ct = (2 ^ ai) - 1
                    cb += 1

                Else

                    ' The breaking byte itself is not scored.
                    cb = 0
                    blnStart = False

                End If

            Else

                If bytCode(i) >= &H20 And bytCode(i) <= &H7E Then

                    st += &H1

                ElseIf bytCode(i) >= &H0 And bytCode(i) <= &H1F Or bytCode(i) = &H7F Then

                    If bytCode(i) = 9 Or bytCode(i) = 13 Or bytCode(i) = 10 Then
                        st += &H1
                    Else
                        st += 0.5
                    End If

                End If

            End If

        Next i

        JudgeUTF7 = (st * 100) / ((cc + 1) * 2)

    End Function

    ''' <summary>
    ''' Scores UTF-8. A lead byte followed by the right number of 80-BF bytes earns 2 points per
    ''' byte of the sequence, and the whole sequence is skipped. An invalid lead, or one too near
    ''' the end, earns nothing and only that byte is consumed. Lone continuation bytes earn nothing.
    ''' </summary>
    Private Function JudgeUTF8(ByRef bytCode() As Byte, Optional ByVal fixFlag As Boolean = False) As Double

        Dim st As Double = 0
        Dim ct As Double = 99999
        Dim i As Long

        If ct > UBound(bytCode) Then ct = UBound(bytCode)

        For i = 0 To ct

            ' With fixFlag set, an EF BB BF mark at the start returns JUDGEFIX.
            If i = 0 And fixFlag = True Then
                If bytCode(i) = &HEF Then
                    If i <= UBound(bytCode) - &H2 Then
                        If bytCode(i + 1) = &HBB And bytCode(i + 2) = &HBF Then
                            JudgeUTF8 = JUDGEFIX
                            Exit Function
                        End If
                    End If
                End If
            End If

            ' Masks go from widest to narrowest, because a byte matching FC also matches F8, F0,
            ' E0 and C0. Example: C3 A9 matches only C0 and earns 4.
            If (bytCode(i) And &HFC) = &HFC Then

                If i <= UBound(bytCode) - &H5 Then

                    If (bytCode(i + 1) >= 128 And bytCode(i + 1) <= 191) And _
                       (bytCode(i + 2) >= 128 And bytCode(i + 2) <= 191) And _
                       (bytCode(i + 3) >= 128 And bytCode(i + 3) <= 191) And _
                       (bytCode(i + 4) >= 128 And bytCode(i + 4) <= 191) And _
                       (bytCode(i + 5) >= 128 And bytCode(i + 5) <= 191) Then
                        st = st + 12
                        i = i + 5
                    End If

                End If

            ElseIf (bytCode(i) And &HF8) = &HF8 Then

                If i <= UBound(bytCode) - 4 Then

                    If (bytCode(i + 1) >= 128 And bytCode(i + 1) <= 191) And _
                       (bytCode(i + 2) >= 128 And bytCode(i + 2) <= 191) And _
                       (bytCode(i + 3) >= 128 And bytCode(i + 3) <= 191) And _
                       (bytCode(i + 4) >= 128 And bytCode(i + 4) <= 191) Then
                        st = st + 10
                        i = i + 4
                    End If

                End If

            ElseIf (bytCode(i) And &HF0) = &HF0 Then

                If i <= UBound(bytCode) - &H3 Then

                    If (bytCode(i + 1) >= 128 And bytCode(i + 1) <= 191) And _
                       (bytCode(i + 2) >= 128 And bytCode(i + 2) <= 191) And _
                       (bytCode(i + 3) >= 128 And bytCode(i + 3) <= 191) Then
                        st = st + 8
                        i = i + 3
                    End If

                End If

            ElseIf (bytCode(i) And &HE0) = &HE0 Then

                If i <= UBound(bytCode) - &H2 Then

                    If (bytCode(i + 1) >= 128 And bytCode(i + 1) <= 191) And _
                       (bytCode(i + 2) >= 128 And bytCode(i + 2) <= 191) Then
                        st = st + 6
                        i = i + 2
                    End If

                End If

            ElseIf (bytCode(i) And &HC0) = &HC0 Then

                If i <= UBound(bytCode) - &H1 Then

                    If bytCode(i + 1) >= 128 And bytCode(i + 1) <= 191 Then
                        st = st + 4
                        i = i + 1
                    End If
                End If

            ElseIf bytCode(i) >= &H20 And bytCode(i) <= &H7E Then

                st = st + &H1

            ElseIf (bytCode(i) >= &H0 And bytCode(i) <= &H1F) Or bytCode(i) = &H7F Then

                If bytCode(i) = 9 Or bytCode(i) = 13 Or bytCode(i) = 10 Then
                    st = st + &H1
                Else
                    st = st + 0.5
                End If

            Else

                'skip

            End If

        Next i

        JudgeUTF8 = (st * 100) / ((ct + 1) * 2)

    End Function

    ''' <summary>
    ''' Control bytes other than tab, CR and LF earn 2 and every other byte earns 1. Text without
    ''' such controls scores 50, and a buffer of NUL bytes scores 100.
    ''' </summary>
    Private Function JudgeBIN(ByRef bytCode() As Byte, Optional ByVal fixFlag As Boolean = False) As Double

        Dim st As Double = 0
        Dim ct As Double = 99999
        Dim cn As Long
        Dim i As Long

        If ct > UBound(bytCode) Then ct = UBound(bytCode)

        For i = 0 To ct

            If (bytCode(i) >= &H0 And bytCode(i) <= &H1F) Or bytCode(i) = &H7F Then

                If bytCode(i) = 9 Or bytCode(i) = 13 Or bytCode(i) = 10 Then
                    st += &H1
                    cn = 0
                Else
                    cn += 1
                    If cn >= 2 Then
                        st += SingleByteWeight * Multi_ByteWeight
                    Else
                        st += SingleByteWeight * Multi_ByteWeight
                    End If
                End If

            ElseIf bytCode(i) >= &H20 And bytCode(i) <= &H7E Then

                st += &H1

            Else

                st += &H1
                cn = 0

            End If

        Next i

        JudgeBIN = (st * 100) / ((ct + 1) * 2)

    End Function

    ''' <summary>
    ''' Shift states for JudgeJIS, set by escape sequences; ctrl is the state before any escape.
    ''' </summary>
    Private Enum JISMODE As Integer
        ctrl = 0
        asci = 1
        roma = 2
        kana = 3
        kanO = 4
        kanN = 5
        kanH = 6
    End Enum

End Module
