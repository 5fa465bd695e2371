Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Module modStreetAtlas
	
	' /O
	'
	' Strict symbolize where horizontal and vertical order codes are the same
	'  If "A" or "B" or "0" their the same do styling of A or B w/ conditionCodes
	' Other all black square but special cases for map lines and pipes etc
	'
	' This routine also supports spec of icon type, 3-dee style icons, and point line and
	' polygon "Line Points" for digitizing. It takes the nomral strucute of a geocodingn
	' file and uses these values to place offical NGS point on a Street Atlas maps, as well
	' as optional on AutoCAD DWG layer by creating a script file with line, circle, text, etc
	' commands in it. The NGS horizontal and vertical order and conditon are mapped to thier
	' proper layers to conform with existing horizontal, precise, leveling, etc, GDSS plates.
	' One geo-coding file is used once created to create other files. They are disturbed to
	' the different vendors so they can JoinDB with thier databases based on PID
	'
	' Horizontal orders: 0 A B 1 2 3 4 5( 5 = precise level, not needed) 6 7
	' Vertical Order: 0 1 2 3 4 5

Public Sub SAPlacePoint(ByRef FileNum As Short, ByRef strPID As String, ByRef strDesig As String, ByRef strHOrder As String, ByRef strVOrder As String, ByRef strLat As String, ByRef strLon As String, ByRef strHemi1 As String, ByRef strHemi2 As String, ByRef strCond As String, ByRef strMkType As String, ByRef blnIncPid As Boolean)

	Dim Symbol As String
	Dim tmpHorder As String
	
	Symbol = ""
	
	tmpHorder = strHOrder

	Select Case tmpHorder
		' 0 or ( A / B) Horizontal Order
		Case "S"
			Symbol = "Pink Star"
		Case "A", "B", "0"
			' Pink "A" symbol or destroyed or destroyed
			If strCond = "X" Then
				Symbol = "Red Circle"
			Else
				Symbol = "Pink Triangle"
			End If

			' First-Order
		Case "1"
			If strCond = "X" Then
				Symbol = "Red Circle"
			Else
				Symbol = "Blue Triangle"
			End If

			' Second-Order
		Case "2"
			If strCond = "X" Then
				Symbol = "Red Circle"
			Else
				Symbol = "Red Triangle"
			End If
			' 3rd Order
		Case "3"
			If strCond = "X" Then
				Symbol = "Red Circle"
			Else
				Symbol = "Yellow Triangle"
			End If

			' Precise Level Points
		Case "5"
			Select Case strCond
				Case "S", "G", "P", " ", ""
					' This is an exact match on "W " with its trailing space, so a plain "W" falls
					' to Green Circle.
					If strMkType = "W " Then
						Symbol = "Red Circle"
					Else
						Symbol = "Green Circle"
					End If
				Case "N"
					Symbol = "Yellow Circle"
				Case "X", "Z" 'destroyed, see nrh for info`s
					Symbol = "Red Circle"
				Case Else
					Symbol = "Orange Circle"
			End Select

			' Tidal Elevation Observations
		Case 6
			Symbol = "Orange Triangle" 'not precise level elevation
			' Gravity Points
		Case 7
			Symbol = "Brown Octagon"
		Case "4", "", ".", " "
			' If they exist here then just use other to test for what not
				If strCond = "X" Then
					Symbol = "Red Circle"
				Else
					' There is no Case Else, so any other vertical order leaves Symbol empty and
					' writes an empty symbol field.
					Select Case strVOrder
						Case "1"
							Symbol = "Blue Square"
						Case "2"
							Symbol = "Red Square"
						Case "3", "p"
							Symbol = "Yellow Square"
						Case "h"
							Symbol = "Pink Square"
						Case " "
							Symbol = "Black Square"
						Case "."
							Symbol = "Yellow Triangle"
					End Select
				End If
	End Select

	' This overrides the symbol chosen above. Horizontal "1", vertical "2", not destroyed gives
	' Three Dee Red instead of Blue Triangle. Other vertical orders keep the earlier symbol.
	If strHOrder <> "." And strVOrder <> "." Then
		If strCond = "X" Then
			Symbol = "Red Circle"
		Else
			Select Case strVOrder
				Case "1"
					Symbol = "Three Dee Blue"
				Case "2"
					Symbol = "Three Dee Red"
				Case "3"
					Symbol = "Three Dee Yellow"
			End Select
		End If
		' This is set after the condition test, so horizontal order 6 becomes Three Dee Orange
		' even when destroyed.
		If strHOrder = "6" Then
			Symbol = "Three Dee Orange"
		End If
	End If

	' A point with both orders empty writes no line.
	If strHOrder <> "" Or strVOrder <> "" Then
		' Print adds no line end, so these pieces form one comma-separated record that PrintLine
		' ends. Hemisphere "N" with latitude "3812345.1234" gives "N38 12 45.1234".
		Print(FileNum, strHemi1 & Left(strLat, 2) & " " & Mid(strLat, 3, 2))
		Print(FileNum, " " & Mid(strLat, 5, 8) & "," & strHemi2 & Left(strLon, 3))
		Print(FileNum, " " & Mid(strLon, 4, 2) & " " & Mid(strLon, 6, 8) & "," & Trim(strDesig))
		If blnIncPid Then
			' The PID goes in parentheses inside the name field, not as a separate field.
			Print(FileNum, " (" & strPID & ")")
		End If
		PrintLine(FileNum, "," & Symbol)
	End If

End Sub

End Module
