''' <summary>
''' TitleCase capitalizes the first character and each letter after a space, lowercasing the rest.
''' SearchReplace builds a new string with each non-overlapping occurrence of a search string
''' replaced. Both walk the input with IndexOf from a moving start, append the piece before each
''' hit, and add the tail once no hit remains. The enums carry match and sort options passed to
''' BinarySearch.
''' </summary>
Module modTextMan
    Public Enum MatchCondition
        Exact = 0
        ''' <summary>
        ''' Values are distinct bits, so options can be combined with Or.
        ''' </summary>
        FirstOfSearch = &H1
        FirstOfMatch = &H2
        ReturnString = &H4
    End Enum
    Public Enum SortOrder
        Ascending
        Descending
    End Enum

    Public Function TitleCase(ByVal varInput As String) As String
        Dim lSearchStart As Long = 0
        Dim lCompareTo As Long = Len(varInput)
        Dim lSpacePosition As Long

        Dim vBefore As String
        Dim vLetter As String

        ' For example, "hELLO wORLD" becomes "Hello world" here. The loop then appends "Hello W",
        ' moves the start to 7 and adds "orld".
        varInput = UCase(varInput.Substring(0, 1)) & LCase(varInput.Substring(1))
        TitleCase = ""

        While lSearchStart <= lCompareTo And lSearchStart >= 0
            lSpacePosition = varInput.IndexOf(" ", CInt(lSearchStart))
            If lSpacePosition <> -1 Then
                If lSpacePosition - lSearchStart >= 0 Then
                    vBefore = varInput.Substring(lSearchStart, lSpacePosition - lSearchStart)
                Else
                    vBefore = ""
                End If
                ' Mid gives "" after a last space; a second space is left for the next pass.
                vLetter = UCase(Mid(varInput, lSpacePosition + 2, 1))
                If vLetter = " " Then vLetter = ""
                TitleCase &= vBefore & " " & vLetter
                ' Skip the space and the letter, if any, already appended.
                lSearchStart = lSpacePosition + 1 + Len(vLetter)

            Else
                ' Appends whatever follows the last space handled.
                If lSearchStart <= lCompareTo Then
                    vBefore = varInput.Substring(lSearchStart, varInput.Length - lSearchStart)
                    TitleCase &= vBefore
                End If

                Exit While
            End If
        End While
    End Function

    Public Function SearchReplace(ByVal InputStr As String, ByVal Search As String, ByVal Replace As String) As String
        Dim SearchStart As Long
        Dim StrLength As Long
        Dim vBefore As String
        Dim lRetPos As Long

        StrLength = Len(InputStr)
        SearchStart = 0
        ' For example, "a-b-c" with "-" and "+" appends "a+", then "b+", then the tail "c".
        Do While SearchStart < StrLength And SearchStart >= 0
            lRetPos = InputStr.IndexOf(Search, CInt(SearchStart))
            ' An empty Search matches nothing, so the input is kept as it is.
            If lRetPos <> -1 And Search <> "" Then
                If lRetPos - SearchStart >= 0 Then
                    vBefore = InputStr.Substring(SearchStart, lRetPos - SearchStart)
                Else
                    vBefore = ""
                End If
                vBefore &= Replace
                SearchReplace &= vBefore
                ' Resuming after the whole match keeps hits from overlapping, so "aaa" with "aa"
                ' is replaced once and keeps the last "a".
                SearchStart = lRetPos + Len(Search)
            Else
                vBefore = InputStr.Substring(SearchStart, Len(InputStr) - SearchStart)
                SearchReplace &= vBefore
                Exit Do
            End If
        Loop
    End Function


End Module
