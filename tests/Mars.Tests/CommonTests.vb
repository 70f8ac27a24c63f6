''' <summary>
''' The string helpers of MarsCommon that every job builds its SQL, tags and paths with.
''' </summary>
Public Class CommonTests
    <Fact>
    Public Sub GetDelimitedWordReadsTheTagParts()
        Assert.Equal("Folder", GetDelimitedWord("Folder:12", 1, ":"))
        Assert.Equal("12", GetDelimitedWord("Folder:12", 2, ":"))
    End Sub

    <Fact>
    Public Sub GetDelimitedWordPastTheEndGivesNothing()
        Assert.True(String.IsNullOrEmpty(GetDelimitedWord("Desktop", 3, ":")))
    End Sub

    <Fact>
    Public Sub GetDirectoryKeepsAFolderNamedLikeTheFile()
        Assert.Equal("/data/sales/", GetDirectory("/data/sales/sales"))
    End Sub

    <Fact>
    Public Sub SQLPrepareDoublesQuotes()
        Assert.Equal("O''Brien''s", SQLPrepare("O'Brien's"))
    End Sub
End Class
