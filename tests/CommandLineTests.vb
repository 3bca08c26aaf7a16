' Runs the built program under Mono as a user does from a shell. The shell stand-in prints each
' ShellExecute call on the program's standard output.
Public Class CommandLineTests

	Private Function Start(ByVal Arguments As String) As Process
		Dim Info As New ProcessStartInfo("mono", """" & Path.Combine(Folder, "WebPageSearchTool.exe") & """ " & Arguments)
		Info.UseShellExecute = False
		Info.RedirectStandardOutput = True
		Start = Process.Start(Info)
	End Function

	<Theory>
	<InlineData("fox")>
	<InlineData("""big fox""")>
	Public Sub AddressAndTermOpenThePageWhenFound(ByVal Term As String)
		' An address that has a scheme and ends in a digit is taken as it is.
		Dim Address As String = "http://" & Serve("page2", "a big fox")
		Using Run As Process = Start(Address & " " & Term)
			Dim Line As Threading.Tasks.Task(Of String) = Run.StandardOutput.ReadLineAsync()
			Assert.True(Line.Wait(30000))
			Assert.Equal("ShellExecute open " & Address & " ", Line.Result)
			' The message box with the count waits for OK.
			Run.Kill()
		End Using
	End Sub

	<Theory>
	<InlineData("{0} fox -I")>
	<InlineData("-I {0} fox")>
	Public Sub FoundTermWithIEndsSilently(ByVal Arguments As String)
		Using Run As Process = Start(String.Format(Arguments, Serve("quiet.htm", "fox")))
			Assert.True(Run.WaitForExit(30000))
			Assert.Equal("", Run.StandardOutput.ReadToEnd())
			Assert.False(File.Exists(TempPage))
		End Using
	End Sub

	<Fact>
	Public Sub AddressAloneOpensTheWindow()
		Dim Before As Integer = Served
		Using Run As Process = Start(Serve("window.htm", "fox"))
			Assert.True(Threading.SpinWait.SpinUntil(Function() Served > Before, 30000))
			' The page is written to HomePage.htm and removed again before the window shows.
			Threading.Thread.Sleep(2000)
			Assert.False(Run.HasExited)
			Assert.False(File.Exists(TempPage))
			Run.Kill()
		End Using
	End Sub

	<Theory>
	<InlineData("/?")>
	<InlineData("-?")>
	Public Sub HelpOpensTheHelpPageAndEnds(ByVal Flag As String)
		Using Run As Process = Start(Flag)
			Assert.True(Run.WaitForExit(30000))
			Assert.StartsWith("ShellExecute open http://", Run.StandardOutput.ReadToEnd())
		End Using
	End Sub

End Class
