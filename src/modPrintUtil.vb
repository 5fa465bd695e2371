Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Module modPrintUtil

	'**************************************************************************************
	' PrintFile
	'
	' Prints any .dat/.txt file (like a dsk, fix report or user file). All page breaks and
	'   headers and footers are dynamically created based on the user preferences for font,
	'   font size, screen or printer, etc.
	'
	' If strHeader = "" then no header will be printed.
	'**************************************************************************************
	Public Sub PrintFile(ByVal strFileName As String, ByVal strHeader As String)
		Dim strLineArray() As String
		Dim strErrDesc As String
		Dim strDummy As String = ""

		strErrDesc = ""
		ReDim strLineArray(0)

		' A missing or zero-length file is skipped silently, so nothing prints and no message
		' appears.
		If System.IO.File.Exists(strFileName) AndAlso FileLen(strFileName) > 0 Then
			Call FTA(strFileName, strLineArray, strDummy, strErrDesc)
			If strErrDesc = "" Then
				' Printing runs only if the read reported no error. An error from either step is
				' shown in a message box.
				frmMain.PrintDoc(strHeader, "", strLineArray, strErrDesc)
				If strErrDesc <> "" Then
					MsgBox(strErrDesc)
				End If
			Else
				MsgBox(strErrDesc)
			End If
		End If
	End Sub
End Module
