''' <summary>
''' Tests that HyperLinkWebPart's link shows its default text and URL, then the DisplayName and URL
''' it is given. Values can be assigned after the link was first built, or in an initializer before
''' it.
''' </summary>
Public Class HyperLinkWebPartTests
    ' FindControl creates the part's child controls, as the page does before it renders them.
    Private Shared Sub AssertLink(ByVal part As HyperLinkWebPart, ByVal text As String, ByVal url As String)
        part.FindControl("")
        ' The test expects the link to be the part's first child control.
        Dim link As HyperLink = part.Controls(0)
        Assert.Equal(text, link.Text)
        Assert.Equal(url, link.NavigateUrl)
    End Sub

    <Fact>
    Public Sub LinkShowsDefaultsUntilValuesAreAssigned()
        Dim part As New HyperLinkWebPart()
        AssertLink(part, "This is a link", "http://www.microsoft.com")
        part.DisplayName = "Mono project"
        part.URL = "http://www.mono-project.com/"
        AssertLink(part, "Mono project", "http://www.mono-project.com/")
        ' Here the values are set before FindControl first builds the children, unlike the part
        ' above.
        AssertLink(New HyperLinkWebPart() With {.DisplayName = "Mono", .URL = "http://mono/"}, "Mono", "http://mono/")
    End Sub
End Class
