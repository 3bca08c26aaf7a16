' Implements a Windows Forms tool that downloads a web page and counts how often a search term
' occurs in it, either from the form's controls or from the command line at startup.
' BtnSearch_Click and FormWPST_Load both write the page to HomePage.htm in the application
' directory, read it back line by line, and run the same character-by-character counter. The
' counter can ignore case and can skip tags and character entities, and a term split by a line
' break is caught by matching a prefix at the end of one line with a suffix at the start of the
' next. HomePage.htm is shared by both paths: a leftover copy is deleted before downloading and
' the file is removed again on the usual exit paths. After a command-line search, Load sets
' ExitForm so that Activated closes the form; otherwise the form stays open, its result label
' works as a link opened through ShellExecute, and Enter in either text box or check box starts a
' search.
Option Strict Off
Option Explicit On
Imports System.Math
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports System.IO
Imports System
Imports Microsoft
Imports System.Timers
Friend Class FormWPST
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' LoadCursor and SetCursor are used only in WebPageLink_MouseMove, to show the system hand
	''' cursor over the result link.
	''' </summary>
	Private Declare Function LoadCursor Lib "user32" Alias "LoadCursorA" (ByVal hInstance As Integer, ByVal lpCursorName As Integer) As Integer
	Private Declare Function SetCursor Lib "user32" Alias "SetCursor" (ByVal hCursor As Integer) As Integer
	' The strings go as plain ANSI pointers, which Nothing may be. Without MarshalAs, Mono copies a
	' Declare's String back after the call and fails on Nothing.
	Private Declare Function ShellExecute Lib "shell32.dll" Alias "ShellExecuteA" (ByVal hwnd As Integer, <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPStr)> ByVal lpszOp As String, <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPStr)> ByVal lpszFile As String, <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPStr)> ByVal lpszParams As String, <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPStr)> ByVal lpszDir As String, ByVal FsShowCmd As Integer) As Integer
	''' <summary>
	''' GetDesktopWindow gives StartDoc an owner window for ShellExecute.
	''' </summary>
	Private Declare Function GetDesktopWindow Lib "user32" () As Integer

	''' <summary>
	''' IDC_HAND is the Win32 ID of the hand cursor, which LoadCursor loads from the system when the
	''' instance handle is 0.
	''' </summary>
	Const IDC_HAND As Short = 32649
	Const IDC_ARROW As Short = 32512
	''' <summary>
	''' StartDoc uses SW_SHOWNORMAL; every other ShellExecute call in the form uses
	''' SW_SHOWMAXIMIZED.
	''' </summary>
	Const SW_SHOWNORMAL As Short = 1
	Const SW_SHOWMAXIMIZED As Short = 3
	''' <summary>
	''' The SE_ERR values are ShellExecute's small error results. WebPageLink_Click compares its
	''' result with SE_ERR_NOASSOC to decide whether to fall back to Notepad.
	''' </summary>
	Const SE_ERR_FNF As Short = 2
	Const SE_ERR_PNF As Short = 3
	Const SE_ERR_ACCESSDENIED As Short = 5
	Const SE_ERR_OOM As Short = 8
	Const SE_ERR_DLLNOTFOUND As Short = 32
	Const SE_ERR_SHARE As Short = 26
	Const SE_ERR_ASSOCINCOMPLETE As Short = 27
	Const SE_ERR_DDETIMEOUT As Short = 28
	Const SE_ERR_DDEFAIL As Short = 29
	Const SE_ERR_DDEBUSY As Short = 30
	Const SE_ERR_NOASSOC As Short = 31
	Const ERROR_BAD_FORMAT As Short = 11
	''' <summary>
	''' BtnSearchData is 1 while a search runs. The search loop calls DoEvents, so a second click or
	''' an Enter key press could re-enter BtnSearch_Click; the check at its top makes such a call
	''' return at once. Exits reset it to 0 so that a later search can run.
	''' </summary>
	Dim BtnSearchData As Object
	''' <summary>
	''' LastPlaceOfFocus holds, as a string, the name of the control that the key and check-state
	''' handlers marked last. BtnSearch_Click gives focus back to that control when it ends.
	''' </summary>
	Dim LastPlaceOfFocus As Object
	''' <summary>
	''' PreviousData is a snapshot taken at KeyDown, either a text box's text or a check box's
	''' state, which the matching KeyUp handler compares to see whether the key changed anything.
	''' </summary>
	Dim PreviousData As String
	''' <summary>
	''' WebPageLinkClicked is set once the link has opened the page. The next mouse move over the
	''' link then waits 0.7 seconds and clears it instead of restyling the link.
	''' </summary>
	Dim WebPageLinkClicked As Boolean
	''' <summary>
	''' ExitForm is set at FinishingTouch in FormWPST_Load, and FormWPST_Activated closes the form
	''' when it sees it.
	''' </summary>
	Dim ExitForm As Boolean
	Public WebPageAddress As String

	''' <summary>
	''' Opens DocName with its associated program through ShellExecute, using the desktop as owner
	''' and C:\ as the working directory. It returns ShellExecute's result, which is above 32 on
	''' success under the Win32 API.
	''' </summary>
	Public Function StartDoc(ByRef DocName As String) As Integer
		StartDoc = ShellExecute(GetDesktopWindow(), "Open", DocName, "", "C:\", SW_SHOWNORMAL)
	End Function

	Private Sub BtnSearch_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BtnSearch.Click

		' LastFormatOriginalLine is True while characters are being hidden inside a tag or an
		' entity, when tags are ignored.
		Dim LastFormatOriginalLine As Boolean
		Dim csAllHTML As String
		Dim Checker As Integer
		Dim i As Object
		Dim LenOfSearch As Integer
		Dim IgnoreFormat As Object
		Dim MatchCase As Object
		Dim fs As New Scripting.FileSystemObject
		Dim KounterChar As Integer
		Dim tmp As Object
		Dim Equals2 As Object
		Dim CurrentSearchedLine As Object
		' LineHasBeenFound and Start carry a partial match from one line to the next: the flag
		' says the previous line ended with a prefix of the term, and Start is that prefix's
		' length minus 1.
		Dim LineHasBeenFound As Object
		Dim Start As Object
		Dim TempString1 As Object
		' Equals is the entity countdown: the number of characters still to hide, or a negative
		' value inside a tag.
		Dim Equals As Object
		Dim CurrentSearchedFor As String
		Dim FilePath As Object
		Dim tx As Scripting.TextStream
		Dim Number As Object
		Dim webel As System.Net.WebClient
		Dim MissingLessOne As Integer

		If BtnSearchData = 1 Then Exit Sub
		LineHasBeenFound = False
		Start = 0
		BtnSearchData = 1
		Me.HourGlass(True)
		' The check states are compared with numbers below, with 1 for checked and 0 for
		' unchecked.
		MatchCase = ChkMatchCase.CheckState
		IgnoreFormat = ChkIgnore.CheckState
		' A HomePage.htm left behind by an earlier failed run is removed so that the new page goes
		' into a fresh file.
		If fs.FileExists(My.Application.Info.DirectoryPath & "\HomePage.htm") Then fs.DeleteFile(My.Application.Info.DirectoryPath & "\HomePage.htm", False)
		WebPageLink.Visible = False
		WebPageAddress = TxtBoxWebPage.Text
		TempString1 = TxtBoxSearchText.Text
		If WebPageAddress = "" Then
			' The OLE color 65535 marks the empty field, and the field's TextChanged handler sets
			' it back to the window color once the user types.
			TxtBoxWebPage.BackColor = System.Drawing.ColorTranslator.FromOle(65535)
			MsgBox("Please enter a Web Page Address", MsgBoxStyle.Exclamation, "Web Page Search Tool")
			TxtBoxWebPage.Focus()
			BtnSearchData = 0
			Me.HourGlass(False)
			Exit Sub
		End If
		If TempString1 <> "" Then 'If a search term was entered then
			If Not Len(WebPageAddress) = 0 Then
				' The prefix is added when the first 5 characters (4 for a 4-character address)
				' hold no ':', or when the address starts with a digit. For an address shorter
				' than 4 characters, LenOfSearch stays 0, Left returns "", and the prefix is
				' always added.
				If Len(WebPageAddress) >= 5 Then
					LenOfSearch = 5
				ElseIf Len(WebPageAddress) >= 4 Then
					LenOfSearch = 4
				End If
				If InStr(Strings.Left(WebPageAddress, LenOfSearch), ":") = 0 Or IsNumeric(Strings.Left(WebPageAddress, 1)) Then WebPageAddress = "http://" & WebPageAddress
			End If
			' With Resume Next, a failed download does not jump; it is detected afterwards through
			' Err.Number. The download runs only when a search term was given, and a missing term
			' is reported by the check below.
			On Error Resume Next
			webel = New System.Net.WebClient
			csAllHTML = webel.DownloadString(WebPageAddress)
			webel.Dispose()
			' This branch clears the error and resets the guard and the cursor before leaving, as
			' the other early exits do.
			If Err.Number = 5 Then
				TxtBoxWebPage.BackColor = System.Drawing.ColorTranslator.FromOle(65535)
				MsgBox("No web page downloaded.  Please check the URL and try again.", MsgBoxStyle.Exclamation, "Web Page Search Tool - Download error")
				TxtBoxWebPage.Focus()
				BtnSearchData = 0
				Me.HourGlass(False)
				Err.Clear()
				Exit Sub
			End If
		End If
		If TempString1 = "" Then
			TxtBoxSearchText.BackColor = System.Drawing.ColorTranslator.FromOle(65535)
			MsgBox("Please enter a Search Term", MsgBoxStyle.Exclamation, "Web Page Search Tool")
			TxtBoxSearchText.Focus()
			BtnSearchData = 0
			Me.HourGlass(False)
			Exit Sub
		End If

		CurrentSearchedFor = TempString1
		' An empty download, or none at all when errors were skipped, ends the search here before
		' any file is written.
		If csAllHTML = vbNullString Then
			TxtBoxWebPage.BackColor = System.Drawing.ColorTranslator.FromOle(65535)
			MsgBox("No text was found to search through.  Please try a different URL for the Web Page Address", MsgBoxStyle.Exclamation, "Web Page Search Tool")
			TxtBoxWebPage.Focus()
			BtnSearchData = 0
			Me.HourGlass(False)
			Exit Sub
		End If
		' From here on, any runtime error jumps to LaunchErrorHandler.
		On Error GoTo LaunchErrorHandler
		FilePath = My.Application.Info.DirectoryPath & "\HomePage.htm"
		' The page is written to disk so that FileSystemObject can read it back line by line. File
		' number 1 is closed again before the read and in the error handler.
		FileOpen(1, FilePath, OpenMode.Binary, OpenAccess.Write)
		FilePut(1, csAllHTML)
		FileClose(1)
		If Not fs.FileExists(FilePath) Then Exit Sub
		' The file is opened for reading in ASCII mode (TristateFalse) and is not created if it is
		' missing.
		tx = fs.OpenTextFile(FilePath, Scripting.IOMode.ForReading, False, Scripting.Tristate.TristateFalse)
		Number = 0
		If Not CurrentSearchedFor = "" Then
			While Not tx.AtEndOfStream
				tmp = ""
				CurrentSearchedLine = tx.ReadLine
				Equals = 0
				' When the previous line ended with a prefix and tags are not ignored, suffixes of
				' the term from length Len-2 down to 2 are compared with the same number of
				' leading characters of this line, and the first that matches counts once. For
				' "search", the line must start with "arch", "rch" or "ch". The flag is cleared
				' either way. When tags are ignored, the flag is left for the check inside the
				' character loop.
				If LineHasBeenFound = True Then
					Equals2 = Len(CurrentSearchedFor) - 2
					If MatchCase = 1 And Len(CurrentSearchedFor) > 3 And IgnoreFormat = 0 Then 'Match Case; end of the search term may start this line
						Do While Equals2 <> 1 And LineHasBeenFound <> False
							Checker = InStr(Strings.Left(CurrentSearchedLine, Equals2), Strings.Right(CurrentSearchedFor, Equals2))
							Equals2 = Equals2 - 1
							If Checker > 0 Then 'Match was found
								Number = Number + 1
								LineHasBeenFound = False
							End If
						Loop
						LineHasBeenFound = False
					ElseIf Len(CurrentSearchedFor) > 3 And IgnoreFormat = 0 Then 'Don't Match Case
						Do While Equals2 <> 1 And LineHasBeenFound <> False
							Checker = InStr(UCase(Strings.Left(CurrentSearchedLine, Equals2)), UCase(Strings.Right(CurrentSearchedFor, Equals2)))
							Equals2 = Equals2 - 1
							If Checker > 0 Then 'If match was found
								Number = Number + 1
								LineHasBeenFound = False
							End If
						Loop
						LineHasBeenFound = False
					End If
				End If
				' tmp is rebuilt for each line, so, apart from the carry-over checks, a match must
				' lie within one line.
				KounterChar = 0
				tmp = ""
				' KounterChar starts at 0 and is moved to 1, so an empty line runs the body
				' once with Mid returning "" and then exits.
				Do While KounterChar <> Len(CurrentSearchedLine) + 1 'For each letter in the current line of html text
					If KounterChar > Len(CurrentSearchedLine) Then Exit Do
					If KounterChar = 0 Then KounterChar = 1
					' With tags ignored, '<' starts hiding and sets Equals to -1. Because Equals
					' only counts down from there, it never reaches 0 inside a tag, and only '>'
					' ends the hiding.
					If IgnoreFormat = 1 Then
						If Mid(CurrentSearchedLine, KounterChar, 1) = "<" Then
							LastFormatOriginalLine = True
							Equals = -1
						End If
						If Mid(CurrentSearchedLine, KounterChar, 1) = ">" Then
							LastFormatOriginalLine = False
						End If
						If Mid(CurrentSearchedLine, KounterChar, 1) = "&" Then 'Special character
							' Only numeric entities with two or three digits are recognised: a ';'
							' at i = 2 or i = 3 sets Equals to 5 or 6, which is the entity's
							' length. For "&#65;" the ';' is found at i = 2, so all five
							' characters are hidden while Equals counts down to 0.
							If Mid(CurrentSearchedLine, KounterChar + 1, 1) = "#" Then
								If IsNumeric(Mid(CurrentSearchedLine, KounterChar + 2, 1)) Then
									For i = 1 To 3
										If Not IsNumeric(Mid(CurrentSearchedLine, KounterChar + 2 + i, 1)) _
											And Not Mid(CurrentSearchedLine, KounterChar + 2 + i, 1) = ";" Then
											Exit For
										ElseIf i <> 1 And Mid(CurrentSearchedLine, KounterChar + 2 + i, 1) = ";" Then
											Equals = 3 + i
											LastFormatOriginalLine = True
										End If
									Next
								End If
							Else
								' A named entity of 2 to 6 letters ending in ';' sets Equals to
								' its full length, for example 5 for "&amp;" or 4 for "&lt;".
								' LastFormatOriginalLine hides those characters while Equals
								' counts down.
								If IsAlphabetic(Mid(CurrentSearchedLine, KounterChar + 1, 1)) Then
									For i = 1 To 6
										If Not IsAlphabetic(Mid(CurrentSearchedLine, KounterChar + 1 + i, 1)) _
											And Not Mid(CurrentSearchedLine, KounterChar + 1 + i, 1) = ";" Then
											Exit For
										ElseIf i <> 1 And Mid(CurrentSearchedLine, KounterChar + 1 + i, 1) = ";" Then
											Equals = 2 + i
											LastFormatOriginalLine = True
										End If
									Next
								End If
							End If
						End If
						' Equals is 0 on the character after an entity's countdown has run out,
						' and that ends the hiding. It is also 0 at the first character of each
						' line, because Equals is reset for every line.
						If Equals = 0 Then
							LastFormatOriginalLine = False
						End If
						If Not LastFormatOriginalLine And Not Mid(CurrentSearchedLine, KounterChar, 1) = "<" _
							And Not Mid(CurrentSearchedLine, KounterChar, 1) = ">" Then
							tmp = tmp & Mid(CurrentSearchedLine, KounterChar, 1)
							MissingLessOne = Len(CurrentSearchedFor) - (Start + 2)
							' With tags ignored, a carried-over match is checked against the start
							' of this line's visible text. Len(CurrentSearchedFor) - (Start + 1)
							' is the rest of the term: for "search" with Start 2, the first 3
							' visible characters must be "rch". The flag is cleared after the check.
							If Len(CurrentSearchedFor) > 3 And IgnoreFormat = 1 And LineHasBeenFound = True And Len(tmp) > MissingLessOne Then 'Ignore Format/Check Line for Search Term
								Equals2 = Len(CurrentSearchedFor) - (Start + 1)
								If MatchCase = 0 Then
									Checker = InStr(UCase(Strings.Left(tmp, Equals2)), UCase(Strings.Right(CurrentSearchedFor, Equals2)))
								Else
									Checker = InStr(Strings.Left(tmp, Equals2), Strings.Right(CurrentSearchedFor, Equals2))
								End If
								If Checker > 0 Then
									Number = Number + 1
								End If
								LineHasBeenFound = False
							End If
						End If
						' The countdown runs on every character while tags are ignored, whether
						' the character is hidden or shown.
						Equals = Equals - 1
					Else
						' Without tag skipping, every character, markup included, goes into tmp.
						tmp = tmp & Mid(CurrentSearchedLine, KounterChar, 1)
					End If
					' The term is tested after each character is added, so a hit is counted on its
					' last character. When MatchCase is 0, both sides are compared upper-cased.
					If MatchCase = 0 Then 'see if the search term was found
						Checker = InStr(UCase(tmp), UCase(CurrentSearchedFor))
					Else
						Checker = InStr(tmp, CurrentSearchedFor)
					End If
					If Checker > 0 Then
						Number = Number + 1
						tmp = ""
					End If
					KounterChar = KounterChar + 1
				Loop
				KounterChar = 0
				' DoEvents keeps the window responsive between lines, while BtnSearchData blocks
				' re-entry.
				System.Windows.Forms.Application.DoEvents()
				' Checker still holds the test made on the line's last character. If that test did
				' not complete a match, the end of tmp is tested for a prefix of the term, from
				' length Len-2 down to 2. For "search" with a line ending in "sear", the
				' 4-character test hits after Equals2 has already dropped to 3, so Start becomes
				' 3. Terms of 3 or fewer characters are never matched across lines.
				If Not Checker > 0 Then
					Equals2 = Len(CurrentSearchedFor) - 2 'Set Equals2 to the length of the string the user entered minus two
					If MatchCase = 1 And Len(CurrentSearchedFor) > 3 Then
						Do While Equals2 <> 1 And LineHasBeenFound <> True
							Checker = InStr(Strings.Right(tmp, Equals2), Strings.Left(CurrentSearchedFor, Equals2))
							Equals2 = Equals2 - 1
							If Checker > 0 Then
								Start = Equals2
								LineHasBeenFound = True
							End If
						Loop
					ElseIf Len(CurrentSearchedFor) > 3 Then
						Do While Equals2 > 1 And LineHasBeenFound <> True
							Checker = InStr(UCase(Strings.Right(tmp, Equals2)), UCase(Strings.Left(CurrentSearchedFor, Equals2)))
							Equals2 = Equals2 - 1
							If Checker > 0 Then 'If the search term starts at the end of this line
								Start = Equals2
								LineHasBeenFound = True
							End If
						Loop
					End If
				End If

				System.Windows.Forms.Application.DoEvents()

			End While
		Else
			MsgBox("No search term entered", MsgBoxStyle.Information, "Web Page Search Tool")
			Me.HourGlass(False)
		End If
		' Any link text other than the two fixed failure messages below is treated as a clickable
		' result by WebPageLink_Click and WebPageLink_MouseMove.
		If Number <> 0 And Not WebPageAddress = "" Then
			WebPageLink.Text = "The search term """ & CurrentSearchedFor & """" & " was found " & Number & " time(s) at " & WebPageAddress
			WebPageLink.Visible = True
		ElseIf FileLen(My.Application.Info.DirectoryPath & "\HomePage.htm") = 0 Or csAllHTML Is Nothing Then
			WebPageLink.Text = "No website downloaded.  Please check the web page address and try again."
			WebPageLink.Visible = True
			WebPageLink.Font = Support.FontChangeBold(WebPageLink.Font, False)
			WebPageLink.Font = Support.FontChangeUnderline(WebPageLink.Font, False)
			WebPageLink.ForeColor = System.Drawing.Color.Black
			Me.Cursor = System.Windows.Forms.Cursors.Default
		Else
			WebPageLink.Text = "Could not match search term.  Try breaking down search tearm for better results."
			WebPageLink.Visible = True
			WebPageLink.Font = Support.FontChangeBold(WebPageLink.Font, False)
			WebPageLink.Font = Support.FontChangeUnderline(WebPageLink.Font, False)
			WebPageLink.ForeColor = System.Drawing.Color.Black
			Me.Cursor = System.Windows.Forms.Cursors.Default
		End If

		' The normal path closes the reader and jumps past the error handler to the shared
		' cleanup.
		tx.Close()
		GoTo ExitSection

' Any error after the download lands here, for example while writing or reading HomePage.htm. The
' file is closed here, and the next search deletes it before it starts.
LaunchErrorHandler:
		FileClose(1)
		If Not tx Is Nothing Then tx.Close()
		BtnSearchData = 0
		MsgBox("The web site """ & WebPageAddress & """ is not accessable", MsgBoxStyle.Exclamation, "Web Page Search Tool")
		Me.HourGlass(False)
		Exit Sub
' Shared cleanup: releases the guard, deletes HomePage.htm, and returns focus to the control named
' by LastPlaceOfFocus.
ExitSection:
		BtnSearchData = 0
		If fs.FileExists(My.Application.Info.DirectoryPath & "\HomePage.htm") Then fs.DeleteFile(My.Application.Info.DirectoryPath & "\HomePage.htm", False)
		Me.HourGlass(False)
		If LastPlaceOfFocus = "ChkIgnore" Then
			ChkIgnore.Focus()
		ElseIf LastPlaceOfFocus = "ChkMatchCase" Then
			ChkMatchCase.Focus()
		ElseIf LastPlaceOfFocus = "TxtBoxWebPage" Then
			TxtBoxWebPage.Focus()
		ElseIf LastPlaceOfFocus = "TxtBoxSearchText" Then
			TxtBoxSearchText.Focus()
		End If
	End Sub

	''' <summary>
	''' Any change of the check box, by mouse or by key, marks it as the control to refocus after a
	''' search.
	''' </summary>
	Private Sub ChkIgnore_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ChkIgnore.CheckStateChanged
		LastPlaceOfFocus = "ChkIgnore"
	End Sub

	Private Sub ChkIgnore_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles ChkIgnore.KeyDown
		PreviousData = ChkIgnore.CheckState
	End Sub

	''' <summary>
	''' Enter starts a search, and the key is swallowed by setting KeyChar to Chr(0) and Handled to
	''' True. The other three KeyPress handlers follow the same pattern.
	''' </summary>
	Private Sub ChkIgnore_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles ChkIgnore.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		If KeyAscii = 13 Then
			KeyAscii = 0
			BtnSearch_Click(BtnSearch, New System.EventArgs())
		End If
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub

	Private Sub ChkIgnore_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles ChkIgnore.KeyUp
		Dim CheckBoxData As String
		CheckBoxData = ChkIgnore.CheckState
		' LastPlaceOfFocus is set only when the KeyDown snapshot differs from both text boxes'
		' text and from the box's current state, that is, when the key toggled the box.
		If Not PreviousData = TxtBoxWebPage.Text And Not PreviousData = TxtBoxSearchText.Text And Not CheckBoxData = PreviousData Then
			LastPlaceOfFocus = "ChkIgnore"
		End If
	End Sub

	Private Sub ChkMatchCase_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ChkMatchCase.CheckStateChanged
		LastPlaceOfFocus = "ChkMatchCase"
	End Sub

	Private Sub ChkMatchCase_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles ChkMatchCase.KeyDown
		PreviousData = ChkMatchCase.CheckState
	End Sub

	Private Sub ChkMatchCase_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles ChkMatchCase.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		If KeyAscii = 13 Then
			KeyAscii = 0
			BtnSearch_Click(BtnSearch, New System.EventArgs())
		End If
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub

	Private Sub ChkMatchCase_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles ChkMatchCase.KeyUp
		Dim CheckBoxData As String
		CheckBoxData = ChkMatchCase.CheckState
		If Not PreviousData = TxtBoxWebPage.Text And Not PreviousData = TxtBoxSearchText.Text And Not CheckBoxData = PreviousData Then
			LastPlaceOfFocus = "ChkMatchCase"
		End If
	End Sub

	''' <summary>
	''' After a command-line run (ExitForm set by Load), the form closes as soon as it is activated;
	''' otherwise it is put in the taskbar and its opacity is raised.
	''' </summary>
	Private Sub FormWPST_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
		If ExitForm = True Then
			Me.Close()
		Else
			ShowInTaskbar = True
			Opacity = 100
		End If
	End Sub

	''' <summary>
	''' Runs a search given on the command line at startup, with no user input. "/?" or -? opens the
	''' help page; otherwise the arguments set the options, the address and the term, and the page
	''' is downloaded and counted with the same algorithm as BtnSearch_Click. The result is reported
	''' by opening the page and showing a message box. Paths that reach FinishingTouch set ExitForm
	''' so that Activated closes the form; paths that leave earlier, such as a run with no address
	''' or no term, keep the form open for interactive use.
	''' </summary>
	Private Sub FormWPST_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim LastFormatOriginalLine As Boolean
		Dim csAllHTML As String
		Dim IgnoreFormat As Object
		Dim MatchCase As Object
		Dim FileLength As Integer
		Dim fs As New Scripting.FileSystemObject 'the connection with the file class is made
		Dim i2 As Object
		Dim FoundAFormattedWebsite As Boolean
		Dim CurrentCheckingVar As Integer
		Dim MissingLessOne As Integer
		Dim JustLeftOfSpaceEntered As Boolean
		Dim KounterChar As Integer
		Dim Tempo As Object 'to hold letters of the current line to be searched for
		Dim HowManyLetters As Object
		Dim Equals2 As Object
		Dim CurrentSearchedLine As Object 'the line that is currently being searched
		Dim LenOfSearch As Integer
		Dim LineHasBeenFound As Object
		Dim AtSecondQuoteMark As Object
		Dim Start As Object
		Dim CommandLine As String
		Dim CurrentSearchedFor As String
		Dim Equals As Object
		Dim SearchTerm As String
		Dim LookAtPart As String
		Dim FilePath As Object 'the path of the downloaded file
		Dim tx As Scripting.TextStream
		Dim webel As System.Net.WebClient
		Dim CommandWebPageAddress As Object = ""
		FilePath = ""
		SearchTerm = ""
		LineHasBeenFound = False
		Start = 0
		Dim Number As Object 'Number of times found
		Dim Parts() As String
		' When the whole command line is "/?", the help page opens maximised, Delay waits 10
		' seconds, and control falls through to FinishingTouch, so the form then closes.
		If Command() = "/?" Then
			ShellExecute(Me.Handle.ToInt32, "open", "http://www.freewebs.com/lanvevel/webpagesearchtool.htm", Nothing, Nothing, SW_SHOWMAXIMIZED)
			Me.Delay(10) 'Delay
		Else

			CommandLine = Command()
			Parts = Split(CommandLine, " ")
			CurrentSearchedFor = ""
			AtSecondQuoteMark = False
			' Tokens are split on spaces, and Chr(145) and Chr(146) are removed. Double quotes are
			' removed until the address is known; after it, a term in double quotes may hold spaces.
			' The first token is a flag (-I, -M, -E, -?) or the address. Each later token is a
			' flag or the search term, which is the first plain token after an address. If no
			' address is known yet, a token longer than 2 characters that contains a '.' becomes
			' the address.
			For i2 = 0 To UBound(Parts)
				LookAtPart = Replace(Parts(i2), Chr(145), "")
				LookAtPart = Replace(LookAtPart, Chr(146), "")
				If CommandWebPageAddress = "" Then LookAtPart = Replace(LookAtPart, Chr(34), "")
				If i2 = 0 Then
					' -I, -M and -E may come before the address. -M and -E tick the check boxes,
					' whose states are read after the loop, and -I sets FoundAFormattedWebsite,
					' which changes how results are reported.
					If Strings.Left(LookAtPart, 1) = "-" Then
						If UCase(LookAtPart) = "-I" Then
							FoundAFormattedWebsite = True
						ElseIf UCase(LookAtPart) = "-M" Then
							ChkMatchCase.CheckState = System.Windows.Forms.CheckState.Checked
						ElseIf UCase(LookAtPart) = "-E" Then
							ChkIgnore.CheckState = System.Windows.Forms.CheckState.Checked
						ElseIf UCase(LookAtPart) = "-?" Then
							ShellExecute(Me.Handle.ToInt32, "open", "http://www.freewebs.com/lanvevel/webpagesearchtool.htm", Nothing, Nothing, SW_SHOWMAXIMIZED)
							Me.Delay(10) 'Delay
							GoTo FinishingTouch
						End If
					Else
						CommandWebPageAddress = LookAtPart
						If Not Len(CommandWebPageAddress) = 0 Then
							If Len(CommandWebPageAddress) >= 5 Then
								LenOfSearch = 5
							ElseIf Len(CommandWebPageAddress) >= 4 Then
								LenOfSearch = 4
							End If
							FoundAFormattedWebsite = False
							If InStr(Strings.Left(CommandWebPageAddress, LenOfSearch), ":") = 0 Or IsNumeric(Strings.Left(CommandWebPageAddress, 1)) Then CommandWebPageAddress = "http://" & CommandWebPageAddress
						End If
					End If
				End If
				' JustLeftOfSpaceEntered marks a term that opened with a quote and has not yet
				' closed: later tokens are appended with a space until one ends in a quote. For
				' the arguments ADDRESS "two words", the tokens "two and words" give the term two
				' words.
				If JustLeftOfSpaceEntered And Not Strings.Right(LookAtPart, 1) = Chr(34) Then
					LookAtPart = Replace(LookAtPart, Chr(34), "")
					CurrentSearchedFor = CurrentSearchedFor & " " & LookAtPart
				ElseIf JustLeftOfSpaceEntered And Strings.Right(LookAtPart, 1) = Chr(34) Then
					LookAtPart = Replace(LookAtPart, Chr(34), "")
					CurrentSearchedFor = CurrentSearchedFor & " " & LookAtPart
					JustLeftOfSpaceEntered = False
				End If
				If Strings.Left(LookAtPart, 1) = Chr(34) And Strings.Right(LookAtPart, 1) = Chr(34) Then
					JustLeftOfSpaceEntered = False
					LookAtPart = Replace(LookAtPart, Chr(34), "")
					CurrentSearchedFor = LookAtPart
				ElseIf Strings.Left(LookAtPart, 1) = Chr(34) And Not Strings.Right(LookAtPart, 1) = Chr(34) Then
					JustLeftOfSpaceEntered = True
					LookAtPart = Replace(LookAtPart, Chr(34), "")
					CurrentSearchedFor = LookAtPart
				End If
				If Strings.Right(LookAtPart, 1) = Chr(34) Then
					AtSecondQuoteMark = False
					LookAtPart = Replace(LookAtPart, Chr(34), "")
					CurrentSearchedFor = CurrentSearchedFor & " " & LookAtPart
				End If
				If AtSecondQuoteMark = True Then
					CurrentSearchedFor = CurrentSearchedFor & " " & LookAtPart
				End If
				If Strings.Left(LookAtPart, 1) = Chr(34) Then
					LookAtPart = Replace(LookAtPart, Chr(34), "")
					CurrentSearchedFor = LookAtPart
					AtSecondQuoteMark = True
				End If
				If i2 <> 0 And Not JustLeftOfSpaceEntered Then
					If Not UCase(LookAtPart) = "-I" And Not UCase(LookAtPart) = "-M" And Not UCase(LookAtPart) = "-?" And Not UCase(LookAtPart) = "-E" Then
						If CommandWebPageAddress <> "" Then
							' Parts(i2) equals LookAtPart only when nothing was stripped from the
							' token. A plain token therefore becomes the term only if no term is
							' set yet, and later plain tokens are ignored.
							If Parts(i2) = LookAtPart And CurrentSearchedFor = "" Then
								CurrentSearchedFor = LookAtPart
							End If
						ElseIf Not LookAtPart = "-" And Len(LookAtPart) > 2 And Not InStr(LookAtPart, ".") = 0 Then
							CommandWebPageAddress = LookAtPart
							If InStr(Strings.Left(CommandWebPageAddress, 5), ":") = 0 Or IsNumeric(Strings.Left(CommandWebPageAddress, 1)) Then CommandWebPageAddress = "http://" & CommandWebPageAddress
						End If
					ElseIf Strings.Left(LookAtPart, 1) = "-" Then
						If UCase(LookAtPart) = "-I" Then
							FoundAFormattedWebsite = True
						ElseIf UCase(LookAtPart) = "-M" Then
							ChkMatchCase.CheckState = System.Windows.Forms.CheckState.Checked
						ElseIf UCase(LookAtPart) = "-E" Then
							ChkIgnore.CheckState = System.Windows.Forms.CheckState.Checked
						ElseIf UCase(LookAtPart) = "-?" Then
							ShellExecute(Me.Handle.ToInt32, "open", "http://www.freewebs.com/lanvevel/webpagesearchtool.htm", Nothing, Nothing, SW_SHOWMAXIMIZED)
							Me.Delay(10) 'Delay
							GoTo FinishingTouch
						End If
					End If
				End If
			Next i2
			' The check states are read after parsing so that -M and -E take effect.
			MatchCase = ChkMatchCase.CheckState
			IgnoreFormat = ChkIgnore.CheckState
			If fs.FileExists(My.Application.Info.DirectoryPath & "\HomePage.htm") Then fs.DeleteFile(My.Application.Info.DirectoryPath & "\HomePage.htm", False)
			' Unlike in BtnSearch_Click, a download failure here jumps straight to LaunchError.
			On Error GoTo LaunchError
			webel = New System.Net.WebClient
			csAllHTML = webel.DownloadString(CommandWebPageAddress)
			webel.Dispose()
			' An empty address ends Load without setting ExitForm, either here or through
			' LaunchError, so the form stays open.
			If CommandWebPageAddress = "" Then Exit Sub
			If CommandWebPageAddress <> "" Then
				On Error GoTo LaunchError
				FilePath = My.Application.Info.DirectoryPath & "\HomePage.htm" 'Put the directory and file name in a variable
				FileOpen(1, FilePath, OpenMode.Binary, OpenAccess.Write) 'Open the file as a binary file for writing only
				FilePut(1, csAllHTML) 'Put the downloaded page in file 1
				FileClose(1)
			End If
			If Not fs.FileExists(FilePath) Then GoTo FinishingTouch
			tx = fs.OpenTextFile(FilePath, Scripting.IOMode.ForReading, False, Scripting.Tristate.TristateFalse)
			' With an address but no term, the page is only downloaded and then deleted, and the
			' form stays open.
			If CurrentSearchedFor = "" Then
				tx.Close()
				GoTo DeleteTempFile
			End If
			SearchTerm = CurrentSearchedFor
			Number = 0
			If Not SearchTerm = "" Then
				' This is the same counting loop as in BtnSearch_Click, with Tempo in place of
				' tmp, CurrentCheckingVar for Checker and HowManyLetters for i. A change to one
				' copy needs the same change in the other.
				While Not tx.AtEndOfStream 'While not at the end of the stream do the following
					Tempo = ""
					CurrentSearchedLine = tx.ReadLine
					Equals = 0
					If LineHasBeenFound = True Then
						Equals2 = Len(SearchTerm) - 2
						If MatchCase = 1 And Len(SearchTerm) > 3 And IgnoreFormat = 0 Then
							Do While Equals2 <> 1 And LineHasBeenFound <> False
								CurrentCheckingVar = InStr(Strings.Left(CurrentSearchedLine, Equals2), Strings.Right(SearchTerm, Equals2))
								Equals2 = Equals2 - 1
								If CurrentCheckingVar > 0 Then
									Number = Number + 1
									LineHasBeenFound = False
								End If
							Loop
							LineHasBeenFound = False
						ElseIf Len(SearchTerm) > 3 And IgnoreFormat = 0 Then
							Do While Equals2 <> 1 And LineHasBeenFound <> False
								CurrentCheckingVar = InStr(UCase(Strings.Left(CurrentSearchedLine, Equals2)), UCase(Strings.Right(SearchTerm, Equals2)))
								Equals2 = Equals2 - 1
								If CurrentCheckingVar > 0 Then
									Number = Number + 1
									LineHasBeenFound = False
								End If
							Loop
							LineHasBeenFound = False
						End If
					End If
					KounterChar = 0
					Tempo = ""
					Do While KounterChar <> Len(CurrentSearchedLine) + 1
						If KounterChar > Len(CurrentSearchedLine) Then Exit Do
						If KounterChar = 0 Then KounterChar = 1
						If IgnoreFormat = 1 Then
							If Mid(CurrentSearchedLine, KounterChar, 1) = "<" Then
								LastFormatOriginalLine = True
								Equals = -1
							End If
							If Mid(CurrentSearchedLine, KounterChar, 1) = ">" Then
								LastFormatOriginalLine = False
							End If
							If Mid(CurrentSearchedLine, KounterChar, 1) = "&" Then 'Special character
								If Mid(CurrentSearchedLine, KounterChar + 1, 1) = "#" Then
									If IsNumeric(Mid(CurrentSearchedLine, KounterChar + 2, 1)) Then
										For HowManyLetters = 1 To 3
											If Not IsNumeric(Mid(CurrentSearchedLine, KounterChar + 2 + HowManyLetters, 1)) And Not Mid(CurrentSearchedLine, KounterChar + 2 + HowManyLetters, 1) = ";" Then
												Exit For
											ElseIf HowManyLetters <> 1 And Mid(CurrentSearchedLine, KounterChar + 2 + HowManyLetters, 1) = ";" Then
												Equals = 3 + HowManyLetters
												LastFormatOriginalLine = True
											End If
										Next
									End If
								Else
									If IsAlphabetic(Mid(CurrentSearchedLine, KounterChar + 1, 1)) Then
										For HowManyLetters = 1 To 6
											If Not IsAlphabetic(Mid(CurrentSearchedLine, KounterChar + 1 + HowManyLetters, 1)) And Not Mid(CurrentSearchedLine, KounterChar + 1 + HowManyLetters, 1) = ";" Then
												Exit For
											ElseIf HowManyLetters <> 1 And Mid(CurrentSearchedLine, KounterChar + 1 + HowManyLetters, 1) = ";" Then
												Equals = 2 + HowManyLetters
												LastFormatOriginalLine = True
											End If
										Next
									End If
								End If
							End If
							If Equals = 0 Then
								LastFormatOriginalLine = False
							End If
							If Not LastFormatOriginalLine And Not Mid(CurrentSearchedLine, KounterChar, 1) = "<" And Not Mid(CurrentSearchedLine, KounterChar, 1) = ">" Then
								Tempo = Tempo & Mid(CurrentSearchedLine, KounterChar, 1)
								MissingLessOne = Len(SearchTerm) - (Start + 2)
								If Len(SearchTerm) > 3 And IgnoreFormat = 1 And LineHasBeenFound = True And Len(Tempo) > MissingLessOne Then 'Check to see if the term continues from the last line
									Equals2 = Len(SearchTerm) - (Start + 1)
									If MatchCase = 0 Then
										CurrentCheckingVar = InStr(UCase(Strings.Left(Tempo, Equals2)), UCase(Strings.Right(SearchTerm, Equals2)))
									Else
										CurrentCheckingVar = InStr(Strings.Left(Tempo, Equals2), Strings.Right(SearchTerm, Equals2))
									End If
									If CurrentCheckingVar > 0 Then
										Number = Number + 1
									End If
									LineHasBeenFound = False
								End If
							End If
							Equals = Equals - 1
						Else
							Tempo = Tempo & Mid(CurrentSearchedLine, KounterChar, 1)
						End If
						If MatchCase = 0 Then
							CurrentCheckingVar = InStr(UCase(Tempo), UCase(SearchTerm))
						Else
							CurrentCheckingVar = InStr(Tempo, SearchTerm)
						End If
						If CurrentCheckingVar > 0 Then
							Number = Number + 1 'Add one to the number of times found
							Tempo = ""
						End If
						KounterChar = KounterChar + 1 'Makes sure the loop wont be infinate
					Loop
					KounterChar = 0
					System.Windows.Forms.Application.DoEvents() 'helps loop process events (other than this event)
					If Not CurrentCheckingVar > 0 Then
						Equals2 = Len(SearchTerm) - 2 'set Equals2 to the lenght of the word minus two
						If MatchCase = 1 And Len(SearchTerm) > 3 Then
							Do While Equals2 <> 1 And LineHasBeenFound <> True
								CurrentCheckingVar = InStr(Strings.Right(Tempo, Equals2), Strings.Left(SearchTerm, Equals2))
								Equals2 = Equals2 - 1 'Take one from Equals2
								If CurrentCheckingVar > 0 Then
									Start = Equals2
									LineHasBeenFound = True
								End If
							Loop
						ElseIf Len(SearchTerm) > 3 Then
							Do While Equals2 > 1 And LineHasBeenFound <> True
								CurrentCheckingVar = InStr(UCase(Strings.Right(Tempo, Equals2)), UCase(Strings.Left(SearchTerm, Equals2)))
								Equals2 = Equals2 - 1 'Take one from Equals2
								If CurrentCheckingVar > 0 Then
									Start = Equals2
									LineHasBeenFound = True
								End If
							Loop
						End If
					End If
					System.Windows.Forms.Application.DoEvents() 'helps loop process events (other than this event)
				End While
			End If
			tx.Close()
			' Reporting depends on -I. Without it, a found term opens the page maximised and,
			' after a 4-second Delay, shows the count. With it, only a term that was not found
			' opens the page and shows a message. All three cases remove HomePage.htm and go to
			' FinishingTouch.
			If Number <> 0 And CommandWebPageAddress <> "" And Not CurrentSearchedFor = "" And CommandWebPageAddress <> "" And Not FoundAFormattedWebsite Then
				ShellExecute(Me.Handle.ToInt32, "open", CStr(CommandWebPageAddress), Nothing, Nothing, SW_SHOWMAXIMIZED)
				Me.Delay(4)
				MsgBox("The search term """ & SearchTerm & """" & " was found " & Number & " time(s) at " & CommandWebPageAddress, MsgBoxStyle.MsgBoxSetForeground, "Web Page Search Tool")
				RemoveTempWebPage()
				GoTo FinishingTouch
			End If
			If Number = 0 And CommandWebPageAddress <> "" And Not CurrentSearchedFor = "" And CommandWebPageAddress <> "" Then
				If FoundAFormattedWebsite Then
					ShellExecute(Me.Handle.ToInt32, "open", CStr(CommandWebPageAddress), Nothing, Nothing, SW_SHOWMAXIMIZED)
					Me.Delay(4)
					MsgBox("The search term """ & SearchTerm & """" & " was not found at " & CommandWebPageAddress, MsgBoxStyle.MsgBoxSetForeground, "Web Page Search Tool")
				End If
				RemoveTempWebPage()
				GoTo FinishingTouch
			End If
			If Number <> 0 And CommandWebPageAddress <> "" And Not CurrentSearchedFor = "" And CommandWebPageAddress <> "" And FoundAFormattedWebsite Then
				RemoveTempWebPage()
				GoTo FinishingTouch
			End If
			FileLength = FileLen(My.Application.Info.DirectoryPath & "\homepage.htm")
			If FileLength <> 0 Then GoTo DeleteTempFile
' LaunchError is entered on any error after the download starts. With an empty address nothing is
' reported and control falls through to DeleteTempFile.
LaunchError:
			If CommandWebPageAddress = "" Then
			Else
				MsgBox("The web site " & Chr(34) + CommandWebPageAddress + Chr(34) + " is not accessable", MsgBoxStyle.Exclamation, "Web Page Search Tool")
				FileClose(1)
				If Not tx Is Nothing Then tx.Close()
				RemoveTempWebPage()
				GoTo FinishingTouch
			End If
' DeleteTempFile leaves Load without setting ExitForm, so the form stays open.
DeleteTempFile:
			If fs.FileExists(My.Application.Info.DirectoryPath & "\HomePage.htm") Then fs.DeleteFile(My.Application.Info.DirectoryPath & "\HomePage.htm", False)
			Exit Sub
		End If
' Setting ExitForm makes FormWPST_Activated close the form.
FinishingTouch:
		ExitForm = True
	End Sub

	Public Sub Delay(ByRef pdblSeconds As Double)
		Dim dtEndTime As Date

		' An OA date counts in days of 86400 seconds, so
		' Delay(4) waits about 4 seconds. The wait spins on DoEvents, so clicks and key presses
		' are handled during it.
		dtEndTime = DateTime.FromOADate(Now.ToOADate + pdblSeconds / 86400)
		Do While Now <= dtEndTime
			System.Windows.Forms.Application.DoEvents()
		Loop
	End Sub

	Private Sub Label1_Click()
	End Sub

	''' <summary>
	''' Moving the mouse over the form, off the link, removes the hover look that
	''' WebPageLink_MouseMove gave the link.
	''' </summary>
	Private Sub FormWPST_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
		If Not WebPageLink.Text = "" Then
			WebPageLink.Font = Support.FontChangeBold(WebPageLink.Font, False)
			WebPageLink.Font = Support.FontChangeUnderline(WebPageLink.Font, False)
			WebPageLink.ForeColor = System.Drawing.Color.Black
			Me.Cursor = System.Windows.Forms.Cursors.Default
		End If
	End Sub

	''' <summary>
	''' Only the OLE color 65535 set by a failed check is reset; any other back color is left as it
	''' is.
	''' </summary>
	Private Sub TxtBoxSearchText_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TxtBoxSearchText.TextChanged
		If Not System.Drawing.ColorTranslator.ToOle(TxtBoxSearchText.BackColor) = 65535 Then
		Else
			TxtBoxSearchText.BackColor = System.Drawing.SystemColors.Window
		End If
	End Sub

	Private Sub TxtBoxSearchText_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles TxtBoxSearchText.KeyDown
		PreviousData = TxtBoxSearchText.Text
	End Sub

	Private Sub TxtBoxSearchText_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TxtBoxSearchText.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		If KeyAscii = 13 Then
			KeyAscii = 0
			BtnSearch_Click(BtnSearch, New System.EventArgs())
		End If
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub

	''' <summary>
	''' Follows the same rule as ChkIgnore_KeyUp, but CheckBoxData here reads ChkMatchCase's state.
	''' </summary>
	Private Sub TxtBoxSearchText_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles TxtBoxSearchText.KeyUp
		Dim CheckBoxData As String
		CheckBoxData = ChkMatchCase.CheckState
		If Not PreviousData = TxtBoxWebPage.Text And Not PreviousData = TxtBoxSearchText.Text And Not CheckBoxData = PreviousData Then
			LastPlaceOfFocus = "TxtBoxSearchText"
		End If
	End Sub

	Private Sub TxtBoxWebPage_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TxtBoxWebPage.TextChanged
		If Not System.Drawing.ColorTranslator.ToOle(TxtBoxWebPage.BackColor) = 65535 Then
		Else
			TxtBoxWebPage.BackColor = System.Drawing.SystemColors.Window
		End If
	End Sub

	Private Sub TxtBoxWebPage_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles TxtBoxWebPage.KeyDown
		PreviousData = TxtBoxWebPage.Text
	End Sub

	Private Sub TxtBoxWebPage_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TxtBoxWebPage.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		If KeyAscii = 13 Then
			KeyAscii = 0
			BtnSearch_Click(BtnSearch, New System.EventArgs())
		End If
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub

	Private Sub TxtBoxWebPage_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles TxtBoxWebPage.KeyUp
		Dim CheckBoxData As String
		CheckBoxData = ChkMatchCase.CheckState
		If Not PreviousData = TxtBoxWebPage.Text And Not PreviousData = TxtBoxSearchText.Text And Not CheckBoxData = PreviousData Then
			LastPlaceOfFocus = "TxtBoxWebPage"
		End If
	End Sub

	''' <summary>
	''' The link opens only when it holds a result rather than one of the two failure texts. If no
	''' program is associated with the address, ShellExecute returns SE_ERR_NOASSOC and the address
	''' is passed to Notepad instead. The link then gets its plain look, and WebPageLinkClicked
	''' holds off the hover styling.
	''' </summary>
	Private Sub WebPageLink_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles WebPageLink.Click
		If Not WebPageLink.Text = "" And Not WebPageLink.Text = "Could not match search term.  Try breaking down search tearm for better results." And Not _
		WebPageLink.Text = "No website downloaded.  Please check the web page address and try again." Then
			Dim RetVal As Integer
			RetVal = ShellExecute(Me.Handle.ToInt32, "open", WebPageAddress, Nothing, Nothing, SW_SHOWMAXIMIZED)
			If RetVal = SE_ERR_NOASSOC Then
				RetVal = ShellExecute(Me.Handle.ToInt32, "open", "notepad.exe", WebPageAddress, Nothing, SW_SHOWMAXIMIZED)
			End If
			WebPageLink.Font = Support.FontChangeBold(WebPageLink.Font, False)
			WebPageLink.Font = Support.FontChangeUnderline(WebPageLink.Font, False)
			WebPageLink.ForeColor = System.Drawing.Color.Black
			Me.Cursor = System.Windows.Forms.Cursors.Default
			WebPageLinkClicked = True
		End If
	End Sub

	''' <summary>
	''' While WebPageLinkClicked is False, a result text gets an underline, blue color, a tooltip
	''' and the hand cursor, and the no-match text gets its plain look back. After a click, the
	''' first move waits 0.7 seconds and re-arms the hover instead.
	''' </summary>
	Private Sub WebPageLink_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles WebPageLink.MouseMove
		If WebPageLinkClicked = False Then
			If Not WebPageLink.Text = "" And Not WebPageLink.Text = "Could not match search term.  Try breaking down search tearm for better results." And Not _
			WebPageLink.Text = "No website downloaded.  Please check the web page address and try again." Then
				If WebPageLink.Font.Underline = False Then
					WebPageLink.Font = Support.FontChangeUnderline(WebPageLink.Font, True)
				End If
				If Not System.Drawing.ColorTranslator.ToOle(WebPageLink.ForeColor) = System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Blue) Then
					WebPageLink.ForeColor = System.Drawing.Color.Blue
				End If
				If Not ToolTip1.GetToolTip(WebPageLink) = "Click me to open the website" Then
					ToolTip1.SetToolTip(WebPageLink, "Click me to open the website")
				End If
				' The hand is set through the Win32 API on each move, while the control's own
				' Cursor property stays as HourGlass left it.
				SetCursor(LoadCursor(0, IDC_HAND))
			ElseIf WebPageLink.Text = "Could not match search term.  Try breaking down search tearm for better results." Then
				If WebPageLink.Font.Bold Then
					WebPageLink.Font = Support.FontChangeBold(WebPageLink.Font, False)
				End If
				If WebPageLink.Font.Underline Then
					WebPageLink.Font = Support.FontChangeUnderline(WebPageLink.Font, False)
				End If
				If System.Drawing.ColorTranslator.ToOle(WebPageLink.ForeColor) = System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Blue) Then
					WebPageLink.ForeColor = System.Drawing.Color.Black
				End If
				If ToolTip1.GetToolTip(WebPageLink) = "Click me to open the website" Then
					ToolTip1.SetToolTip(WebPageLink, "")
				End If
			End If
		Else
			Me.Delay(0.7) 'Delay
			WebPageLinkClicked = False
		End If
	End Sub

	''' <summary>
	''' HourGlass(True) gives the main controls the AppStarting cursor during a search;
	''' HourGlass(False) restores the default cursor, with the I-beam for the two text boxes.
	''' </summary>
	Public Sub HourGlass(ByRef HGon As Boolean)
		If HGon Then
			Me.Cursor = System.Windows.Forms.Cursors.AppStarting
			LblWebPageAddress.Cursor = System.Windows.Forms.Cursors.AppStarting
			BtnSearch.Cursor = System.Windows.Forms.Cursors.AppStarting
			ChkMatchCase.Cursor = System.Windows.Forms.Cursors.AppStarting
			LblSearchText.Cursor = System.Windows.Forms.Cursors.AppStarting
			TxtBoxSearchText.Cursor = System.Windows.Forms.Cursors.AppStarting
			TxtBoxWebPage.Cursor = System.Windows.Forms.Cursors.AppStarting
			WebPageLink.Cursor = System.Windows.Forms.Cursors.AppStarting
		Else
			Me.Cursor = System.Windows.Forms.Cursors.Default
			LblWebPageAddress.Cursor = System.Windows.Forms.Cursors.Default
			BtnSearch.Cursor = System.Windows.Forms.Cursors.Default
			ChkMatchCase.Cursor = System.Windows.Forms.Cursors.Default
			LblSearchText.Cursor = System.Windows.Forms.Cursors.Default
			TxtBoxSearchText.Cursor = System.Windows.Forms.Cursors.IBeam
			TxtBoxWebPage.Cursor = System.Windows.Forms.Cursors.IBeam
			WebPageLink.Cursor = System.Windows.Forms.Cursors.Default
		End If
	End Sub

	''' <summary>
	''' Returns True when every character is a letter from A to Z after upper-casing, so digits and
	''' other letters fail. An empty string returns True because the loop never runs. Since Mid past
	''' a line's end gives "", the entity scan in the search loops treats the end of a line as
	''' letters.
	''' </summary>
	Public Function IsAlphabetic(ByRef strToCheck As String) As Boolean
		Dim intChar As Short, blnIsString As Boolean
		blnIsString = True
		For intChar = 1 To Len(strToCheck)
			If Not Mid(UCase(strToCheck), intChar, 1) Like "[ABCDEFGHIJKLMNOPQRSTUVWXYZ]" Then
				blnIsString = False
			End If
		Next
		IsAlphabetic = blnIsString
	End Function

	''' <summary>
	''' Deletes HomePage.htm if it exists; Load's result and error paths call it before going to
	''' FinishingTouch.
	''' </summary>
	Public Sub RemoveTempWebPage()
		Dim fs As New Scripting.FileSystemObject
		If fs.FileExists(My.Application.Info.DirectoryPath & "\HomePage.htm") Then fs.DeleteFile(My.Application.Info.DirectoryPath & "\HomePage.htm", False)
	End Sub

	Private Sub LblWebPageAddress_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LblWebPageAddress.Click

	End Sub

	Private Sub BtnSearch_ContextMenuChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnSearch.ContextMenuChanged

	End Sub

End Class
