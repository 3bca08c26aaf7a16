' Drives FormWPST as a user does, without showing it: its controls' protected On... methods raise
' the events that its Handles clauses take.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Friend Module Drive
	Friend ReadOnly Folder As String = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c)
	' Where the program writes the downloaded page.
	Friend ReadOnly TempPage As String = Folder & "\HomePage.htm"
	Private Server As System.Net.HttpListener
	Private ReadOnly Pages As New Collections.Concurrent.ConcurrentDictionary(Of String, String)
	' How many pages have been served.
	Friend Served As Integer

	''' <summary>
	''' Serves Text at /Name on 127.0.0.1 and returns its address without a scheme.
	''' </summary>
	Friend Function Serve(ByVal Name As String, ByVal Text As String) As String
		If Server Is Nothing Then
			Dim Probe As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
			Probe.Start()
			Dim Port As Integer = CType(Probe.LocalEndpoint, Net.IPEndPoint).Port
			Probe.Stop()
			Server = New System.Net.HttpListener
			Server.Prefixes.Add("http://127.0.0.1:" & Port & "/")
			Server.Start()
			Call New Threading.Thread(AddressOf Answer) With {.IsBackground = True}.Start()
		End If
		Pages(Name) = Text
		Return Server.Prefixes(0).Substring(7) & Name
	End Function

	Private Sub Answer()
		Do
			Dim Context As System.Net.HttpListenerContext = Server.GetContext()
			Dim Body As Byte() = Text.Encoding.UTF8.GetBytes(Pages(Context.Request.Url.AbsolutePath.Substring(1)))
			Context.Response.OutputStream.Write(Body, 0, Body.Length)
			Context.Response.Close()
			Threading.Interlocked.Increment(Served)
		Loop
	End Sub

	''' <summary>
	''' Writes Text to a file and returns its file:// address.
	''' </summary>
	Friend Function FilePage(ByVal Text As String) As String
		Dim PagePath As String = Path.GetTempFileName()
		File.WriteAllText(PagePath, Text)
		Return "file://" & PagePath
	End Function

	Friend Sub Raise(ByVal Target As Control, ByVal Name As String, ByVal Args As EventArgs)
		GetType(Control).GetMethod(Name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Target, New Object() {Args})
	End Sub

	''' <summary>
	''' Fills in a new form, sets its check boxes and presses Search.
	''' </summary>
	Friend Function Search(ByVal Address As String, ByVal Term As String, Optional ByVal MatchCase As Boolean = False, Optional ByVal Ignore As Boolean = False) As FormWPST
		Search = New FormWPST
		Search.TxtBoxWebPage.Text = Address
		Search.TxtBoxSearchText.Text = Term
		Search.ChkMatchCase.Checked = MatchCase
		Search.ChkIgnore.Checked = Ignore
		Raise(Search.BtnSearch, "OnClick", EventArgs.Empty)
	End Function

	''' <summary>
	''' Runs Action and answers the message box that it shows. Returns the message, or "" if none was shown.
	''' </summary>
	Friend Function Message(ByVal Action As Action) As String
		Dim Text As String = ""
		Dim Answer As New Timer With {.Interval = 100}
		AddHandler Answer.Tick, Sub()
			For Each Open As Form In Application.OpenForms
				Dim Field As Reflection.FieldInfo = Open.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
				If Field IsNot Nothing Then
					Text = Field.GetValue(Open)
					Answer.Stop()
					Open.Close()
					Exit For
				End If
			Next
		End Sub
		Answer.Start()
		Action()
		Answer.Dispose()
		Return Text
	End Function
End Module
