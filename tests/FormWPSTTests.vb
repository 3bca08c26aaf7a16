''' <summary>
''' Tests FormWPST through the Drive helpers, with no window shown. Each test gets a page from the
''' local HTTP server or a temporary file, fills the form's boxes and raises its control events. It
''' then checks the result text in WebPageLink, the text of any message box caught by Message, and
''' the back colours of the boxes. Tests that expect a message box build the form inside the Message
''' action, so the form is declared first and disposed by hand.
''' </summary>
Public Class FormWPSTTests

	<Fact>
	Public Sub SearchFromTheWindowReportsTheCount()
		' The page holds "fox" three times over two CRLF-separated lines, so the expected count is
		' 3.
		Dim Address As String = Serve("page.htm", "<p>A fox, a fox" & vbCrLf & "and one more fox.</p>")
		Using Form As FormWPST = Search(Address, "fox")
			Assert.Equal("The search term ""fox"" was found 3 time(s) at http://" & Address, Form.WebPageLink.Text)
			' The downloaded copy in TempPage must be gone once the search ends.
			Assert.False(File.Exists(TempPage))
		End Using
	End Sub

	<Fact>
	Public Sub LongPagesAreCounted()
		' A line of 33000 characters, then 33000 more lines: more than a Short can count.
		Dim Address As String = FilePage(Replace(Space(8250), " ", "fox ") & vbLf & Replace(Space(33000), " ", "fox" & vbLf))
		Dim Form As FormWPST = Nothing
		' An empty result means no message box was shown, so the large count raised no error.
		Assert.Equal("", Message(Sub() Form = Search(Address, "fox")))
		Assert.Equal("The search term ""fox"" was found 41250 time(s) at " & Address, Form.WebPageLink.Text)
		Form.Dispose()
	End Sub

	<Fact>
	Public Sub EnterInATextBoxSearches()
		Using Form As New FormWPST
			Form.TxtBoxWebPage.Text = FilePage("fox")
			Form.TxtBoxSearchText.Text = "fox"
			' Chr(13) is the Enter key, which should run the search like the Search button.
			Raise(Form.TxtBoxSearchText, "OnKeyPress", New KeyPressEventArgs(Chr(13)))
			Assert.StartsWith("The search term ""fox"" was found 1 time(s)", Form.WebPageLink.Text)
		End Using
	End Sub

	<Fact>
	Public Sub EmptyBoxesTurnYellowUntilEdited()
		Using Form As New FormWPST
			Form.TxtBoxSearchText.Text = "fox"
			Assert.Equal("Please enter a Web Page Address", Message(Sub() Raise(Form.BtnSearch, "OnClick", EventArgs.Empty)))
			' ToOle gives colours in BGR order, so 65535 is red and green at full with no blue,
			' which is yellow.
			Assert.Equal(65535, ColorTranslator.ToOle(Form.TxtBoxWebPage.BackColor))
			' Editing the box alone turns it back to the window colour, so this address never has
			' to be reachable.
			Form.TxtBoxWebPage.Text = "127.0.0.1:1/page.htm"
			Assert.Equal(SystemColors.Window, Form.TxtBoxWebPage.BackColor)

			Form.TxtBoxSearchText.Text = ""
			Assert.Equal("Please enter a Search Term", Message(Sub() Raise(Form.BtnSearch, "OnClick", EventArgs.Empty)))
			Assert.Equal(65535, ColorTranslator.ToOle(Form.TxtBoxSearchText.BackColor))
			Form.TxtBoxSearchText.Text = "fox"
			Assert.Equal(SystemColors.Window, Form.TxtBoxSearchText.BackColor)
		End Using
	End Sub

	<Theory>
	<InlineData(Nothing, "No web page downloaded.  Please check the URL and try again.")>
	<InlineData("", "No text was found to search through.  Please try a different URL for the Web Page Address")>
	Public Sub PagesWithNothingToSearchAreReported(ByVal Page As String, ByVal Expected As String)
		' A missing file gives no download at all, while an empty file downloads but leaves
		' nothing to search, and each gets its own message.
		Dim Address As String = If(Page Is Nothing, "file:///nonexistent/page.htm", FilePage(Page))
		Dim Form As FormWPST = Nothing
		Assert.Equal(Expected, Message(Sub() Form = Search(Address, "fox")))
		' In both cases the address box is left yellow.
		Assert.Equal(65535, ColorTranslator.ToOle(Form.TxtBoxWebPage.BackColor))
		Form.Dispose()
	End Sub

	<Fact>
	Public Sub ResultLinkLightsUpAndOpensTheAddress()
		Using Form As FormWPST = Search(FilePage("fox"), "fox")
			' The arguments are no button, 0 clicks, a position of 5,5 and a wheel delta of 0.
			Raise(Form.WebPageLink, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 5, 5, 0))
			Assert.True(Form.WebPageLink.Font.Underline)
			Assert.Equal(Color.Blue, Form.WebPageLink.ForeColor)
			Assert.Equal("Click me to open the website", Form.ToolTip1.GetToolTip(Form.WebPageLink))

			' Moving over the form itself, off the link, should turn it back to plain black.
			Raise(Form, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 5, 5, 0))
			Assert.False(Form.WebPageLink.Font.Underline)
			Assert.Equal(Color.Black, Form.WebPageLink.ForeColor)

			Raise(Form.WebPageLink, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 5, 5, 0))
			' Clicking after a hover should also reset the link's look.
			Raise(Form.WebPageLink, "OnClick", EventArgs.Empty)
			Assert.False(Form.WebPageLink.Font.Underline)
			Assert.Equal(Color.Black, Form.WebPageLink.ForeColor)
		End Using
	End Sub

	''' <summary>
	''' The rules the count rests on: Match Case, Ignore HTML tags and special characters, terms
	''' split across lines, and overlapping occurrences. 0 expects the no-match text.
	''' </summary>
	<Theory>
	<InlineData("Fox fox FOX", "fox", True, False, 1)>
	<InlineData("Fox fox FOX", "fox", False, False, 3)>
	<InlineData("a fo<b>x</b>", "fox", False, False, 0)>
	<InlineData("a fo<b>x</b>", "fox", False, True, 1)>
	<InlineData("salt&amp;pepper", "saltpepper", False, True, 1)>
	<InlineData("salt&#169;pepper", "saltpepper", False, True, 1)>
	<InlineData("the sea" & vbLf & "rch", "search", False, False, 1)>
	<InlineData("the sea" & vbLf & "rch", "search", True, True, 1)>
	<InlineData("a fo" & vbLf & "x", "fox", False, False, 0)>
	<InlineData("aaaa", "aa", False, False, 2)>
	<InlineData("aaa", "aa", False, False, 1)>
	Public Sub CountFollowsTheSearchRules(ByVal Page As String, ByVal Term As String, ByVal MatchCase As Boolean, ByVal Ignore As Boolean, ByVal Count As Integer)
		Dim Address As String = FilePage(Page)
		Using Form As FormWPST = Search(Address, Term, MatchCase, Ignore)
			If Count = 0 Then
				Assert.Equal("Could not match search term.  Try breaking down search tearm for better results.", Form.WebPageLink.Text)
			Else
				' The cases show the rules: "aaaa" with "aa" expects 2 and "aaa" expects 1, so a
				' match is not counted again through overlap. "sea" and "rch" split by a line
				' break still match "search", but "fo" and "x" split the same way do not match
				' "fox".
				Assert.Equal("The search term """ & Term & """ was found " & Count & " time(s) at " & Address, Form.WebPageLink.Text)
			End If
		End Using
	End Sub

End Class
