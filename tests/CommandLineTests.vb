' Runs the built program under Mono as a user does from a shell. The shell stand-in prints each
' ShellExecute call on the program's standard output.
Public Class CommandLineTests

	Private Function Start(ByVal Arguments As String) As Process
		Dim Info As New ProcessStartInfo("mono", """" & Path.Combine(Folder, "WebPageSearchTool.exe") & """ " & Arguments)
		Info.UseShellExecute = False
		Info.RedirectStandardOutput = True
		Start = Process.Start(Info)
	End Function

	<Fact>
	Public Sub AddressAndTermOpenThePageWhenFound()
		' An address that has a scheme and ends in a digit is taken as it is.
		Dim Address As String = "http://" & Serve("page2", "fox")
		Using Run As Process = Start(Address & " fox")
			Dim Line As Threading.Tasks.Task(Of String) = Run.StandardOutput.ReadLineAsync()
			Assert.True(Line.Wait(30000))
			Assert.Equal("ShellExecute open " & Address & " ", Line.Result)
			' The message box with the count waits for OK.
			Run.Kill()
		End Using
	End Sub

	<Fact>
	Public Sub FoundTermWithIEndsSilently()
		Using Run As Process = Start(Serve("quiet.htm", "fox") & " fox -I")
			Assert.True(Run.WaitForExit(30000))
			Assert.Equal("", Run.StandardOutput.ReadToEnd())
			Assert.False(File.Exists(TempPage))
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
