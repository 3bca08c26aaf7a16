' Stand-in for the Support module of Visual Basic 6's compatibility library
' (Microsoft.VisualBasic.Compatibility): only the members that FormWPST calls.
Namespace Microsoft.VisualBasic.Compatibility.VB6

	Public Module Support

		Public Function FontChangeBold(ByVal CurrentFont As System.Drawing.Font, ByVal Bold As Boolean) As System.Drawing.Font
			FontChangeBold = ChangeStyle(CurrentFont, System.Drawing.FontStyle.Bold, Bold)
		End Function

		Public Function FontChangeUnderline(ByVal CurrentFont As System.Drawing.Font, ByVal Underline As Boolean) As System.Drawing.Font
			FontChangeUnderline = ChangeStyle(CurrentFont, System.Drawing.FontStyle.Underline, Underline)
		End Function

		Private Function ChangeStyle(ByVal CurrentFont As System.Drawing.Font, ByVal Style As System.Drawing.FontStyle, ByVal SetIt As Boolean) As System.Drawing.Font
			If SetIt Then
				ChangeStyle = New System.Drawing.Font(CurrentFont, CurrentFont.Style Or Style)
			Else
				ChangeStyle = New System.Drawing.Font(CurrentFont, CurrentFont.Style And Not Style)
			End If
		End Function

	End Module

End Namespace
