' Sorts string arrays, either with a copying bubble sort or a recursive merge sort, and binary
' searches a sorted array. MergeSortString splits its input with SplitArray, sorts each half by
' calling itself, and joins the halves with MergeArray; two-element pieces go to BubbleSort. Every
' comparison uses StrComp with a caller-chosen CompareMethod, text compare by default, so a search
' should use the same method as the sort. Several routines preset a size to -1 and run under On
' Error Resume Next, so UBound failing on an unset array leaves -1 to mean empty.
Option Strict Off
Option Explicit On
Module modSort

    ''' <summary>
    ''' Sorts a copy, so the caller's array is only read. It repeats full passes over adjacent pairs
    ''' until a pass makes no swap. Example: {"b","a"}: pass one swaps to {"a","b"}, and pass two
    ''' swaps nothing and ends the loop.
    ''' </summary>
    Function BubbleSort(ByRef Strings() As String, Optional ByVal CompareMethod As Microsoft.VisualBasic.CompareMethod = vbTextCompare) As String()
        Dim vIndex As System.Int64, vCount As System.Int64
        Dim SWAP As Integer
        Dim CompResult As Integer, Swapped As Integer
        Dim Half1 As String, Half2 As String
        Dim OutStr() As String

        SWAP = 1
        ' The copy loop reads Strings by the bounds of OutStr, so the input is taken as
        ' zero-based.
        ReDim OutStr(UBound(Strings))
        For vCount = LBound(OutStr) To UBound(OutStr)
            OutStr(vCount) = Strings(vCount)
        Next

        Do While SWAP <> -1
            For vIndex = 0 To UBound(Strings) - 1
                Half1 = OutStr(vIndex)
                Half2 = OutStr(vIndex + 1)
                CompResult = StrComp(Half1, Half2, CompareMethod)

                ' Equal neighbours are not swapped, so equal strings keep their input order.
                If CompResult <= 0 Then
                    OutStr(vIndex) = Half1
                    OutStr(vIndex + 1) = Half2
                Else
                    OutStr(vIndex) = Half2
                    OutStr(vIndex + 1) = Half1
                    Swapped = 1
                End If
            Next vIndex

            If Swapped = 1 Then
                SWAP = 1
            Else
                SWAP = -1
            End If

            ' Cleared after each pass, so the next pass decides alone whether another is needed.
            Swapped = 0
        Loop
        BubbleSort = OutStr
    End Function

    Private Function SplitArray(ByRef Strings() As String, ByRef StringOut1() As String, ByRef StringOut2() As String) As System.Int64
        On Error Resume Next
        Dim SArraySize As System.Int64, SCount As System.Int64
        Dim SOutSize1 As System.Int64, vCount As System.Int64
        Dim FirstSHalf() As String, SecondSHalf() As String

        SArraySize = -1
        ' If UBound fails on an unset array, the error is skipped and SArraySize stays -1.
        SArraySize = UBound(Strings)
        If SArraySize = -1 Then
            Exit Function
        End If
        If SArraySize = 0 Then
            ReDim FirstSHalf(0)
            FirstSHalf(0) = Strings(0)
            StringOut1 = FirstSHalf
            Exit Function
        End If
        ' The "/" result is a Double rounded to even when stored. With 5 strings, 2.5 becomes 2,
        ' so the halves hold 2 and 3; with 7 strings, 3.5 becomes 4, so they hold 4 and 3.
        SOutSize1 = (SArraySize + 1) / 2
        SCount = 0
        ReDim FirstSHalf(SOutSize1 - 1)
        For vCount = 0 To SOutSize1 - 1
            FirstSHalf(vCount) = Strings(SCount)
            SCount = SCount + 1
        Next

        ' SOutSize1 is reused from here on as the second half's length.
        SOutSize1 = SArraySize + 1 - SOutSize1
        ReDim SecondSHalf(SOutSize1 - 1)

        For vCount = 0 To SOutSize1 - 1
            SecondSHalf(vCount) = Strings(SCount)
            SCount = SCount + 1
        Next

        StringOut1 = FirstSHalf
        StringOut2 = SecondSHalf

        ' Returns the length of the larger half; for 5 strings that is 3.
        If SArraySize + 1 - SOutSize1 > SOutSize1 Then
            SplitArray = SArraySize + 1 - SOutSize1
        Else
            SplitArray = SOutSize1
        End If
    End Function

    Private Function MergeArray(ByRef String1() As String, ByRef String2() As String, ByVal CompareMethod As Microsoft.VisualBasic.CompareMethod) As String()
        On Error Resume Next
        Dim CompResult As Integer
        Dim Array1Size As System.Int64, Array2Size As System.Int64
        Dim Array1Pos As System.Int64, Array2Pos As System.Int64
        Dim Array3Pos As System.Int64
        Dim OutputStr() As String

        Array1Size = -1
        Array2Size = -1
        Array1Size = UBound(String1)
        Array2Size = UBound(String2)
        If Array1Size < 0 And Array2Size < 0 Then
            Exit Function
        End If

        ' From here on Array1Size holds the combined count of both arrays, which sizes OutputStr.
        If Array1Size > -1 Then
            Array1Size = Array1Size + 1
        ElseIf Array1Size = -1 Or (Array1Size = 0 And String1(0) = "") Then
            MergeArray = String2
            Exit Function
        End If

        If Array2Size > -1 Then
            Array1Size = Array1Size + (UBound(String2) - LBound(String2) + 1)
        ElseIf Array2Size = -1 Or (Array2Size = 0 And String2(0) = "") Then
            MergeArray = String1
            Exit Function
        End If

        Array1Pos = LBound(String1)
        Array2Pos = LBound(String2)

        ReDim OutputStr(Array1Size - 1)

        ' Step 0 stops For from moving Array3Pos; each branch below advances it, and the check on
        ' 125 ends the loop.
        For Array3Pos = 0 To Array1Size - 1 Step 0
            If Array1Pos > UBound(String1) And Array2Pos > UBound(String2) Then
                MergeArray = OutputStr
                Exit Function
            End If

            ' Once one array is used up, the conditions on 137 and 141 choose the other array
            ' whatever CompResult holds.
            CompResult = StrComp(String1(Array1Pos), String2(Array2Pos), CompareMethod)
            ' Equal strings are both copied, String1's first, which keeps the merge stable.
            ' Example: {"a","c"} with {"b"} gives {"a","b","c"}.
            If CompResult = 0 And (Array1Pos <= UBound(String1) And Array2Pos <= UBound(String2)) Then
                OutputStr(Array3Pos) = String1(Array1Pos)
                OutputStr(Array3Pos + 1) = String2(Array2Pos)
                Array3Pos = Array3Pos + 2
                Array2Pos = Array2Pos + 1
                Array1Pos = Array1Pos + 1
            ElseIf (CompResult < 0 Or Array2Pos > UBound(String2)) And Array1Pos <= UBound(String1) Then
                OutputStr(Array3Pos) = String1(Array1Pos)
                Array1Pos = Array1Pos + 1
                Array3Pos = Array3Pos + 1
            ElseIf (CompResult > 0 Or Array1Pos > UBound(String1)) And Array2Pos <= UBound(String2) Then
                OutputStr(Array3Pos) = String2(Array2Pos)
                Array2Pos = Array2Pos + 1
                Array3Pos = Array3Pos + 1
            End If
        Next
        MergeArray = OutputStr
    End Function

    Function MergeSortString(ByRef Strings() As String, Optional ByVal CompareMethod As Microsoft.VisualBasic.CompareMethod = vbTextCompare) As String()
        On Error Resume Next
        Dim SArraySize As System.Int64
        Dim SOutputSize As System.Int64
        Dim FirstSHalf() As String, SecondSHalf() As String

        SArraySize = -1
        SArraySize = UBound(Strings)

        ' An empty or unset input returns Nothing.
        If SArraySize = -1 Then
            Exit Function
        ElseIf SArraySize = 0 Then
            ReDim FirstSHalf(0)
            FirstSHalf(0) = Strings(0)
            MergeSortString = FirstSHalf
            Exit Function
        ElseIf SArraySize = 1 Then
            MergeSortString = BubbleSort(Strings, CompareMethod)
            Exit Function
        End If

        SOutputSize = SplitArray(Strings, FirstSHalf, SecondSHalf)
        FirstSHalf = MergeSortString(FirstSHalf, CompareMethod)
        SecondSHalf = MergeSortString(SecondSHalf, CompareMethod)

        MergeSortString = MergeArray(FirstSHalf, SecondSHalf, CompareMethod)
    End Function

    ''' <summary>
    ''' Merge sort that always uses text compare.
    ''' </summary>
    Function MergeSort(ByRef Strings() As String) As String()
        MergeSort = MergeSortString(Strings, vbTextCompare)
    End Function

    ''' <summary>
    ''' Expects Strings sorted in SortOrder. The result is an index or, when the ReturnString bit is
    ''' set, a string; a miss gives -1 or "".
    ''' </summary>
    Function BinarySearch(ByVal Strings() As String, ByVal Expression As String, _
                            Optional ByVal MatchCondition As modTextMan.MatchCondition = modTextMan.MatchCondition.Exact, _
                                Optional ByVal CompareMethod As Microsoft.VisualBasic.CompareMethod = vbTextCompare, _
                            Optional ByVal SortOrder As modTextMan.SortOrder = modTextMan.SortOrder.Ascending)
        On Error Resume Next
        Dim cArrayPos, ArraySize As System.Int64 '0 based notation counts from 0, + = 1
        Dim MatchResult As Integer
        Dim ArrayCompVal, ExpressComVal As String

        ArraySize = -1
        ArraySize = UBound(Strings)

' Reached both at the start and after a failed search, because 262 sets ArraySize to -1 to report
' "not found".
Top:
        If ArraySize = -1 Then
            If MatchCondition And modTextMan.MatchCondition.ReturnString Then
                BinarySearch = ""
            Else
                BinarySearch = -1L
            End If
            Exit Function
        End If

        Dim lowerBoundary, upperBoundary As System.Int64
        lowerBoundary = 0
        upperBoundary = ArraySize
        cArrayPos = (lowerBoundary + upperBoundary) / 2

        ' With one element the search falls through and compares it once; otherwise Bottom checks
        ' the bounds before the first comparison.
        If ArraySize = 0 Then
            lowerBoundary = upperBoundary + 1
        Else
            GoTo Bottom
        End If

ResumeSearch:
        ArrayCompVal = Strings(cArrayPos)
        ExpressComVal = Expression

        ' Only the low two bits choose the match mode; higher bits such as ReturnString are tested
        ' apart.
        Select Case MatchCondition And 3 'Bitwise comparison
            Case modTextMan.MatchCondition.Exact
                MatchResult = StrComp(ArrayCompVal, ExpressComVal, CompareMethod)
            Case modTextMan.MatchCondition.FirstOfSearch
                ' Matches when the element is a prefix of the expression: element "ab" with
                ' expression "abc" compares "ab" to "ab".
                If ArrayCompVal.Length < ExpressComVal.Length Then
                    ExpressComVal = ExpressComVal.Substring(0, ArrayCompVal.Length)
                End If

                MatchResult = StrComp(ArrayCompVal, ExpressComVal, CompareMethod)
            Case modTextMan.MatchCondition.FirstOfMatch
                ' Matches when the expression is a prefix of the element: element "abc" with
                ' expression "ab" compares "ab" to "ab".
                If ExpressComVal.Length < ArrayCompVal.Length Then
                    ArrayCompVal = ArrayCompVal.Substring(0, ExpressComVal.Length)
                End If

                MatchResult = StrComp(ArrayCompVal, ExpressComVal, CompareMethod)
        End Select

        ' A nonzero SortOrder flips the sign, so the halving on 250 and 254 also works on arrays
        ' in descending order.
        If SortOrder Then
            MatchResult = MatchResult * -1
        End If

        Select Case MatchResult
            Case 0
                If MatchCondition And modTextMan.MatchCondition.ReturnString Then
                    ' Returns the compared value, which under FirstOfMatch is the element cut to
                    ' the expression's length.
                    BinarySearch = ArrayCompVal
                    Exit Function
                Else
                    BinarySearch = cArrayPos
                    Exit Function
                End If

            ' The element sorts after the expression, so the search keeps only the lower part.
            Case Is > 0
                upperBoundary = cArrayPos - 1
                cArrayPos = (lowerBoundary + upperBoundary) / 2

            Case Is < 0
                lowerBoundary = cArrayPos + 1
                cArrayPos = (lowerBoundary + upperBoundary) / 2

        End Select

Bottom:
        If lowerBoundary <= upperBoundary Then GoTo ResumeSearch
        ArraySize = -1
        GoTo Top
    End Function
End Module
