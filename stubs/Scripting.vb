' Stand-in for the Scripting runtime (the Windows COM library scrrun.dll): only the members that
' FormWPST calls, doing the real file work through System.IO.
Namespace Scripting

	Public Enum IOMode
		ForReading = 1
	End Enum

	Public Enum Tristate
		TristateFalse = 0
	End Enum

	Public Class FileSystemObject

		Public Function FileExists(ByVal FileSpec As String) As Boolean
			FileExists = System.IO.File.Exists(FileSpec)
		End Function

		Public Sub DeleteFile(ByVal FileSpec As String, ByVal Force As Boolean)
			System.IO.File.Delete(FileSpec)
		End Sub

		''' <summary>
		''' Opens a file for reading. TristateFalse reads it as plain (ANSI) text, the encoding
		''' that FilePut writes.
		''' </summary>
		Public Function OpenTextFile(ByVal FileName As String, ByVal IOMode As IOMode, ByVal Create As Boolean, ByVal Format As Tristate) As TextStream
			OpenTextFile = New TextStream(New System.IO.StreamReader(FileName, System.Text.Encoding.Default, False))
		End Function

	End Class

	Public Class TextStream
		Private Reader As System.IO.StreamReader

		Friend Sub New(ByVal Reader As System.IO.StreamReader)
			Me.Reader = Reader
		End Sub

		Public ReadOnly Property AtEndOfStream() As Boolean
			Get
				AtEndOfStream = Reader.EndOfStream
			End Get
		End Property

		Public Function ReadLine() As String
			ReadLine = Reader.ReadLine
		End Function

		Public Sub Close()
			Reader.Close()
		End Sub

	End Class

End Namespace
