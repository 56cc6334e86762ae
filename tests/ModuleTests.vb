''' <summary>
''' Checks the string, URL, text and sort helpers with small worked inputs, each assertion doubling
''' as an example of a rule. StrTok starts a scan when given text and continues it when given "".
''' Its tests therefore chain calls and depend on the shared scan position, and BatchParse is shown
''' to leave an active scan alone. The sort tests also assert that input arrays come back unchanged,
''' and the search tests cover several MatchCondition modes and what a miss returns.
''' </summary>
Public Class StrTokTests

    <Fact>
    Public Sub BatchParseSplitsOnTheSeparator()
        Assert.Equal({"a", "b", "c"}, BatchParse("a,b,c", ","))
    End Sub

    <Fact>
    Public Sub BatchParseRules()
        ' A separator at the very end does not split, and an empty piece ends the list.
        Assert.Equal({"a", "b"}, BatchParse("a,b,", ","))
        Assert.Equal({"a"}, BatchParse("a,,b", ","))
        ' Quotes keep a separator only when SkipQuote is set.
        Assert.Equal({"""a,b""", "c"}, BatchParse("""a,b"",c", ",", True))
        ' Without SkipQuote a quote is an ordinary character, so "a,b" in quotes is split.
        Assert.Equal({"""a", "b""", "c"}, BatchParse("""a,b"",c", ","))
    End Sub

    <Fact>
    Public Sub BatchParseKeepsAScanInProgress()
        Assert.Equal("x", StrTok("x;y;z", ";"))
        BatchParse("a,b", ",")
        ' The scan "x;y;z" left "y;z", untouched by BatchParse, so "" continues with "y".
        Assert.Equal("y", StrTok("", ";"))
        ' With no scan in progress, an empty piece's leftover is not kept either.
        Assert.Equal("z", StrTok("", ";"))
        BatchParse("a,,b", ",")
        Assert.Null(StrTok("", ","))
    End Sub

    <Fact>
    Public Sub StrTokSyncTokReadsAndReplacesTheRemainder()
        StrTok("p;q", ";")
        ' SyncTok with "" returns the remainder "q"; with text, that text becomes the remainder
        ' for later calls.
        Assert.Equal("q", StrTok("", "", True))
        StrTok("r;s", "", True)
        Assert.Equal("r", StrTok("", ";"))
        Assert.Equal("s", StrTok("", ";"))
        Assert.Null(StrTok("", ";"))
    End Sub

    <Fact>
    Public Sub URLDecodeTurnsPlusAndHexIntoCharacters()
        Assert.Equal("a bA c", URLDecode("a+b%41%20c"))
    End Sub

    <Fact>
    Public Sub URLHeadersListsTheDecodedNames()
        Assert.Equal({"a", "b c"}, URLHeaders("a=1&b%20c=2"))
    End Sub

    <Fact>
    Public Sub URLHashPairsNamesWithValues()
        Dim h = URLHash("a=1&b=x%20y&c&d=1=2")
        ' A name without "=" or with two of them gets Nothing as its value.
        Assert.Equal(New String(,) {{"a", "1"}, {"b", "x y"}, {"c", Nothing}, {"d", Nothing}}, h)
    End Sub

    <Fact>
    Public Sub QuoteFromHereStartsAtPos()
        ' Pos is 1-based: 9 is the quote before y, and 1 scans ahead to the first quote.
        Assert.Equal("y", QuoteFromHere("a ""x"" b ""y""", 9))
        Assert.Equal("hi there", QuoteFromHere("say ""hi there"" now", 1))
    End Sub

    <Fact>
    Public Sub QuoteFromHereRules()
        Assert.Equal("a""b\c", QuoteFromHere("""a\""b\\c"" d", 1))
        Assert.Equal("""x""", QuoteFromHere("""x""", 1, WithQuotes:=True))
        Assert.Null(QuoteFromHere("no quotes", 1))
    End Sub

    <Fact>
    Public Sub TrimWSpaceCollapsesRunsOfSpaces()
        Assert.Equal(" a b" & vbTab & vbTab & "c", TrimWSpace("  a   b" & vbTab & vbTab & "c"))
    End Sub

End Class

Public Class TextManTests

    <Fact>
    Public Sub TitleCaseCapitalisesEachWord()
        Assert.Equal("Hello World Again", TitleCase("hello WORLD aGAIN"))
        Assert.Equal(" Hello  World ", TitleCase(" hello  world "))
    End Sub

    <Fact>
    Public Sub SearchReplaceReplacesEveryMatch()
        Assert.Equal("a+b+c", SearchReplace("a-b-c", "-", "+"))
        ' Matches are replaced left to right without overlap, so "aaa" gives "b" plus the leftover
        ' "a".
        Assert.Equal("ba", SearchReplace("aaa", "aa", "b"))
        Assert.Null(SearchReplace("", "-", "+"))
        Assert.Equal("abc", SearchReplace("abc", "", "+"))
    End Sub

End Class

Public Class SortTests

    Private ReadOnly Mixed As String() = {"b", "A", "a", "B", "c"}

    <Fact>
    Public Sub BubbleSortSortsACopy()
        Dim s = {"b", "A", "a", "B"}
        ' Text compare keeps items that are equal ignoring case in input order, A before a and b
        ' before B; Binary puts uppercase first.
        Assert.Equal({"A", "a", "b", "B"}, BubbleSort(s))
        Assert.Equal({"A", "B", "a", "b"}, BubbleSort(s, CompareMethod.Binary))
        Assert.Equal({"b", "A", "a", "B"}, s)
    End Sub

    <Fact>
    Public Sub MergeSortSortsByTextOrBinaryCompare()
        Assert.Equal({"A", "a", "b", "B", "c"}, MergeSort(Mixed))
        Assert.Equal({"A", "B", "a", "b", "c"}, MergeSortString(Mixed, CompareMethod.Binary))
        Assert.Equal({"b", "A", "a", "B", "c"}, Mixed)
    End Sub

    <Fact>
    Public Sub MergeSortSizes()
        Assert.Null(MergeSort(New String() {}))
        Assert.Equal({"x"}, MergeSort({"x"}))
        Assert.Equal({"1", "2", "3", "4", "5", "6", "7"}, MergeSort({"7", "3", "5", "1", "6", "2", "4"}))
    End Sub

    Private ReadOnly Fruit As String() = {"Apple", "banana", "cherry", "pear"}

    <Fact>
    Public Sub BinarySearchModes()
        Assert.Equal(2L, BinarySearch(Fruit, "CHERRY"))
        Assert.Equal(-1L, BinarySearch(Fruit, "CHERRY", CompareMethod:=CompareMethod.Binary))
        ' FirstOfSearch matches "pear", a prefix of "pears", where the default exact mode returns
        ' -1.
        Assert.Equal(3L, BinarySearch(Fruit, "pears", MatchCondition.FirstOfSearch))
        Assert.Equal(-1L, BinarySearch(Fruit, "pears"))
        Assert.Equal(1L, BinarySearch(Fruit, "ban", MatchCondition.FirstOfMatch))
        ' FirstOfMatch matches "banana", which starts with "ban"; ReturnString returns "ban"
        ' itself instead of the index.
        Assert.Equal("ban", BinarySearch(Fruit, "ban", MatchCondition.FirstOfMatch Or MatchCondition.ReturnString))
    End Sub

    <Fact>
    Public Sub BinarySearchDescendingAndMisses()
        Dim down = {"pear", "cherry", "banana", "Apple"}
        Assert.Equal(3L, BinarySearch(down, "apple", SortOrder:=SortOrder.Descending))
        Assert.Equal(-1L, BinarySearch({"a"}, "b"))
        Assert.Equal("", BinarySearch(Fruit, "zzz", MatchCondition.ReturnString))
        Assert.Equal(-1L, BinarySearch(Nothing, "a"))
    End Sub

End Class
