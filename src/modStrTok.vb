Option Strict Off
Option Explicit On
''' <summary>
''' Module state: Remainder holds the text StrTok has not yet consumed, so every StrTok caller in
''' the program shares one scan position.
''' </summary>
Module modStrTok

    Private Remainder As String

    ''' <summary>
    ''' Collapses each run of spaces into a single space; other whitespace such as tabs is copied as
    ''' is. For example "a   b" gives "a b", and a leading run becomes one space. An empty input
    ''' returns Nothing rather than "".
    ''' </summary>
    Function TrimWSpace(ByVal varData As String) As String
        Dim vloop As System.Int64
        Dim strResults As String
        Dim lastSpace As Boolean

        For vloop = 0 To varData.Length - 1
            If varData.Substring(vloop, 1) = " " Then
                If Not lastSpace Then
                    strResults = strResults & " "
                    lastSpace = True
                End If
            Else
                strResults = strResults & varData.Substring(vloop, 1)
                lastSpace = False
            End If
        Next
        TrimWSpace = strResults
    End Function

    ''' <summary>
    ''' Works like C strtok: pass a new ScanString to start a scan, then pass "" to get the next
    ''' token from the saved remainder. With SyncTok set it only reads the saved remainder
    ''' (ScanString empty) or replaces it (ScanString given), which lets callers save and restore
    ''' the scan.
    ''' </summary>
    Function StrTok(Optional ByVal ScanString As String = "", Optional ByVal Token As String = "", Optional ByVal SyncTok As Boolean = False, Optional ByVal SkipQuotes As Boolean = False, Optional ByVal QuoteChar As String = """", Optional ByVal EscapeChar As String = "\") As String
        On Error Resume Next
        Dim vLoop As System.Int64
        Dim vTok As String
        Dim InsideQuotes As Boolean
        Dim strResults As String
        Dim vQuote As String
        Dim StringAvail As Boolean

        ' An empty QuoteChar falls back to a double quote.
        If QuoteChar = "" Then
            vQuote = """"
        Else
            vQuote = QuoteChar
        End If

        If SyncTok = True Then
            If ScanString = "" Then
                StrTok = Remainder
                Exit Function
            End If
            Remainder = ScanString
            Exit Function
        End If

        ' An empty Token returns Nothing and leaves the saved remainder untouched.
        If Token = "" Then Exit Function

        If ScanString <> vbNullString Then
            Remainder = ScanString
        End If

        If Remainder = vbNullString Then Exit Function

        If Remainder.Length >= Token.Length Then
            If Remainder.Substring(0, Token.Length - 1) = Token Then
                Remainder = Remainder.Substring(Token.Length - 1)
                StrTok = ""
                Exit Function
            End If
        End If

        StringAvail = SkipQuotes
        For vLoop = 0 To Remainder.Length - 1
            vTok = Remainder.Substring(vLoop, Len(Token))
            ' A separator inside quotes ends the token only when SkipQuotes is off.
            If vTok = Token And (InsideQuotes = False Or StringAvail = False) Then
                ' A separator at the very end of the text does not split. The loop stops and the
                ' text before it is returned as the last token, so "a,b," yields "a" then "b".
                If vLoop + Len(Token) <= Remainder.Length - 1 Then
                    StrTok = strResults
                    ' Keep only the text after the separator for the next call.
                    Remainder = Remainder.Substring(vLoop + Len(Token))
                    Exit Function
                Else
                    Exit For
                End If
            End If

            vTok = Remainder.Substring(vLoop, 1)
            strResults = strResults & vTok

            ' Quote characters stay in the token; they only switch whether separators are
            ' honoured.
            If vTok = vQuote And StringAvail = True Then
                InsideQuotes = Not InsideQuotes
                If vLoop > 0 Then
                    vTok = Remainder.Substring(vLoop - 1, 1)
                    If vTok = EscapeChar Then
                        InsideQuotes = Not InsideQuotes
                    End If
                End If
            End If
        Next

        ' No separator was left, so the whole remainder is the last token and the state is
        ' cleared. The next continuing call returns Nothing.
        StrTok = strResults
        Remainder = vbNullString
    End Function

    Function QuoteFromHere(ByVal StrData As String, ByVal Pos As System.Int64, Optional ByVal QuoteChar As String = """", Optional ByVal EscapeChar As String = "\", Optional ByVal WithQuotes As Boolean = False) As String
        Dim vloop As System.Int64
        Dim vQuote As String
        Dim InsideQuotes As Boolean
        Dim ECHAR As String
        Dim vPos As System.Int64
        Dim strResults As String
        Dim SubExp As String

        If QuoteChar = "" Then
            vQuote = """"
        Else
            vQuote = QuoteChar
        End If

        ECHAR = EscapeChar
        If ECHAR = "" Then
            ECHAR = "\"
        End If

        If Pos > 0 Then
            vPos = Pos - 1
        Else
            vPos = Pos
        End If

        ' The opening quote and the closing quote are not copied.
        vPos = StrData.IndexOf(vQuote, CInt(vPos))
        If vPos <> -1 Then
            For vloop = vPos To Len(StrData) - 1 Step 1
                SubExp = StrData.Substring(vloop, 1)
                If SubExp = vQuote Then
                    InsideQuotes = Not InsideQuotes 'Toggle Quote

                    'This section should determine if the quote character has been escaped...
                    'Or at least thats the intent of this block.
                    If vloop > 0 Then
                        If vloop > 1 Then
                            SubExp = StrData.Substring(vloop - 2, 2)
                        Else
                            SubExp = StrData.Substring(vloop - 1, 1)
                        End If

                        'Check if the quote is the first character or if its been escaped
                        'by its predecesor.  IE this would be trickier using single quotes as the
                        'delimiter.  I think thats what this further check [instr(subExp,ecHar & ecHar) = 0]
                        'ensures that the quote IS escaped and not an intentional character
                        '(escape characters are usually an escape passed the escape character lbyte(ecHar) + ecHar
                        'stand alone to represent a single multibyte character)... This is some code for multi-multibyte characters...  I don't go there. but have
                        'Doubt minor characters won't work decently (if at all) in this...
                        'At least with single and double quotes.  Can you imagine their Peking operatic equivalents? ;-P
                        If SubExp.Substring(1) = ECHAR And SubExp.IndexOf(ECHAR & ECHAR) = -1 Then
                            strResults = strResults & vQuote
                            InsideQuotes = Not InsideQuotes
                        End If
                    End If

                    If InsideQuotes = True Then
                    Else
                        ' The first quote that is not escaped ends the extraction; any text after
                        ' it is ignored.
                        Exit For
                    End If
                ElseIf SubExp = ECHAR Then
                    'This check allows escape characters not in a quoted area to be displayed when counter incremented in for loop
                    'Though it does not allow the escape to be last character
                    If vloop > 0 Then
                        ' An escape character is dropped unless the character before it is also an
                        ' escape, so "\\" yields one "\".
                        SubExp = StrData.Substring(vloop - 1, 1)
                        If SubExp = ECHAR Then
                            strResults = strResults & ECHAR
                        End If
                    End If

                ElseIf SubExp <> ECHAR Then
                    strResults = strResults & SubExp
                End If
            Next vloop

            If WithQuotes = True Then
                strResults = vQuote & strResults & vQuote
            End If
            ' If StrData has no quote character the function returns Nothing.
            QuoteFromHere = strResults
        End If
    End Function

    'Batch Scan Function
    Function BatchParse(ByVal Scan As String, ByVal Separator As String, Optional ByVal SkipQuote As Boolean = False) As String()
        Dim vLoop As System.Int64
        Dim strResults() As String
        Dim vTok As String
        ' Save StrTok's shared remainder and restore it afterwards, so a scan the caller has in
        ' progress survives this call.
        Dim SavedStr As String = StrTok("", "", True)

        vTok = StrTok(Scan, Separator, False, SkipQuote)
        ' An empty token ends the loop, so "a,,b" yields only "a". Empty input returns an
        ' unallocated array.
        Do While vTok <> ""
            ReDim Preserve strResults(vLoop)

            strResults(vLoop) = vTok
            vLoop += 1
            vTok = StrTok("", Separator, False, SkipQuote)
        Loop
        ' Assigned directly, since SyncTok cannot set an empty remainder.
        Remainder = SavedStr

        BatchParse = strResults
    End Function

    Function URLDecode(ByVal InputStr As String) As String
        Dim vloop As System.Int64, vXCount As System.Int64, vSPOS As System.Int64
        Dim vStr As String, vCHAR As String
        Dim strResults As String
        Dim x As String

        x = SearchReplace(InputStr, "+", " ")
        vXCount = Len(x)

        vloop = 0
        Do While vloop < vXCount
            vSPOS = x.IndexOf("%", CInt(vloop))
            ' A % without two characters after it is kept as text.
            If vSPOS <> -1 And vSPOS + 2 < vXCount Then
                If vSPOS - vloop >= 0 Then
                    vStr = x.Substring(vloop, vSPOS - vloop)
                Else
                    vStr = ""
                End If
                ' The two characters after % are read as hex, so "%41" gives "A" and "%20" a
                ' space.
                vCHAR = Chr(CInt(Val("&H" & x.Substring(vSPOS + 1, 2))))
                strResults = strResults & vStr & vCHAR

                ' Skip the % and its two hex digits.
                vloop = vSPOS + 3
            ElseIf vloop <= vXCount Then
                vStr = x.Substring(vloop, Len(x) - vloop)
                strResults = strResults & vStr
                Exit Do
            End If
        Loop

        URLDecode = strResults
    End Function

    ''' <summary>
    ''' Returns only the decoded names of "name=value&amp;..." pairs, so "a=1&amp;b=2" gives
    ''' {"a","b"}. Separators inside quotes do not split.
    ''' </summary>
    Function URLHeaders(ByVal InputStr As String) As String()
        On Error Resume Next
        Dim vloop As System.Int64, vXCount As System.Int64
        Dim strResults() As String
        Dim SplitRes() As String
        Dim SplitRes4Eq() As String

        SplitRes = BatchParse(InputStr, "&", True)
        vXCount = -1
        ' UBound throws on an unallocated array. On Error Resume Next then keeps -1, so input with
        ' no pairs returns Nothing.
        vXCount = UBound(SplitRes)
        If vXCount = -1 Then
            Exit Function
        Else
            ReDim strResults(vXCount)
        End If

        For vloop = 0 To vXCount
            SplitRes4Eq = BatchParse(SplitRes(vloop), "=", True)
            strResults(vloop) = URLDecode(SplitRes4Eq(0))
            Erase SplitRes4Eq
        Next
        Erase SplitRes

        URLHeaders = strResults
    End Function

    ''' <summary>
    ''' Row i holds the decoded name in column 0 and the decoded value in column 1.
    ''' </summary>
    Function URLHash(ByVal InputStr As String) As String(,)
        On Error Resume Next
        Dim vloop As System.Int64, vXCount As System.Int64, vvCount As System.Int64
        Dim strResults(,) As String
        Dim SplitRes() As String
        Dim SplitRes4Eq() As String

        SplitRes = BatchParse(InputStr, "&", True)
        vXCount = -1
        vXCount = UBound(SplitRes)
        If vXCount = -1 Then
            Exit Function
        Else
            ReDim strResults(vXCount, 1)
        End If

        For vloop = 0 To vXCount
            SplitRes4Eq = BatchParse(SplitRes(vloop), "=", True)
            strResults(vloop, 0) = URLDecode(SplitRes4Eq(0))
            vvCount = UBound(SplitRes4Eq)
            ' The value is set only for exactly one "=", so "a" and "a=1=2" leave column 1 as
            ' Nothing.
            If vvCount = 1 Then
                strResults(vloop, 1) = URLDecode(SplitRes4Eq(1))
            End If
            Erase SplitRes4Eq
        Next
        Erase SplitRes

        URLHash = strResults
    End Function
End Module
