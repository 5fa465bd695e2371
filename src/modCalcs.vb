Imports Microsoft.VisualBasic
Imports System.Math
Imports System.IO

Module modCalcs

    ''' <summary>
    ''' Feet per metre for the US survey foot (3937 / 1200); dividing feet by MF gives metres.
    ''' ConvToMt uses 0.3048 separately for the international foot.
    ''' </summary>
    Public Const MF As Double = 3.28083333333333

#Region "Angular Calcs"

    ' The following function converts a dms angle to radians.  If the input
    ' value is not properly formatted, 0 is returned.

    Function DMSToRad(ByRef DegMinSec As String) As Double

        ' Angles come in as packed digits, packed digits with a decimal point, or fields split by
        ' one separator. Every failed check returns 0, which a caller cannot tell apart from a
        ' real 0° angle.
        Dim strWork As String = ""
        Dim strDeg As String = ""
        Dim strMin As String = ""
        Dim strSec As String = ""
        Dim strHold As String = ""
        Dim dblAng As Double
        Dim intPoint As Int16
        Dim bytPlaces As Int16
        Dim dash As Boolean
        Dim aryAng() As String

        ' copy dms string into local variable

        strWork = Trim(DegMinSec)

        ' test format.  if format is not a valid dms string, exit function

        If InStr(1, strWork, "+") > 1 Or _
            InStr(1, strWork, "*") > 0 Or _
            InStr(1, strWork, "#") > 0 Or _
            InStr(1, strWork, "(") > 0 Or _
            InStr(1, strWork, ")") > 0 Then

            ' A plus sign is allowed only as the first character; a later +, or any *, #, ( or ),
            ' rejects the string.
            DMSToRad = 0

            Exit Function
        Else
            ' test for negative value.  move st of dms string to strWork excluding -.

            If Left$(strWork, 1) = "-" Then
                ' The minus is taken off here and applied to the whole angle at the end, so "-10
                ' 30" gives -10.5°, not -10 + 0.5.
                dash = True
                strWork = Mid$(strWork, 2)
            Else
                dash = False
            End If

            ' test for possible separator formats

            If InStr(strWork, "-") > 1 Then
                ' Only one separator is used, chosen in this order, and it must appear after the
                ' first character. With "12 30 15.5" the space wins over the point, so the point
                ' stays inside the seconds.
                strHold = "-"
            ElseIf InStr(strWork, " ") > 1 Then
                strHold = " "
            ElseIf InStr(strWork, ",") > 1 Then
                strHold = ","
            ElseIf InStr(strWork, ":") > 1 Then
                strHold = ":"
            ElseIf InStr(strWork, ".") > 1 Then
                strHold = "."
            Else
                strHold = ""
            End If

            ' packed format with a decimal point (e.g. 1234.56)

            If strHold = "." Then
                bytPlaces = InStr(strWork, strHold)
                If bytPlaces <> 0 Then
                    ' With five or more characters before the point, the four digits just before
                    ' it are MMSS and the point belongs to the seconds: 1203015.5 is 120° 30'
                    ' 15.5". Otherwise the point follows the degrees and the digits after it are
                    ' MMSS.ss: 45.301525 is 45° 30' 15.25".
                    If bytPlaces > 5 Then
                        strDeg = Left$(strWork, bytPlaces - 5)
                        strMin = Mid$(strWork, bytPlaces - 4, 2)
                        strSec = Mid$(strWork, bytPlaces - 2)
                    Else
                        strDeg = Left$(strWork, bytPlaces - 1)
                        strMin = Mid$(strWork, bytPlaces + 1, 2)
                        strSec = Mid$(strWork, bytPlaces + 3, 2) & "." & Mid$(strWork, bytPlaces + 5)
                    End If
                Else
                    strDeg = Trim(strWork)
                End If
            ElseIf strHold = "" Then

                ' no separators are used (e.g. 123456).
                ' the digits are split into degrees, minutes and seconds.

                If Len(strWork) > 4 Then
                    ' The last four digits are MMSS and the rest are degrees: 1203015 is 120° 30'
                    ' 15". Fewer than four digits are whole degrees, and exactly four return 0.
                    strDeg = Left$(strWork, Len(strWork) - 4)
                    strMin = Mid$(strWork, Len(strWork) - 3, 2)
                    strSec = Right$(strWork, 2)
                    GoTo DMSConversion
                ElseIf Len(strWork) < 4 Then
                    strDeg = strWork
                    strMin = "00"
                    strSec = "00"
                    GoTo DMSConversion
                Else
                    DMSToRad = 0
                    Exit Function
                End If
            Else
                ' Double spaces are collapsed once, so two spaces between fields still split into
                ' three parts. Missing minutes or seconds stay empty and count as 0; parts after
                ' the third are ignored.
                strWork = Replace(strWork, "  ", " ")
                aryAng = Split(strWork, strHold)
                strDeg = aryAng(0)
                If UBound(aryAng) > 0 Then strMin = aryAng(1)
                If UBound(aryAng) > 1 Then strSec = aryAng(2)
            End If
        End If

DMSConversion:

        ' check values for validity

        If Val(strMin) >= 60 Or Val(strSec) >= 60 Then
            ' Minutes or seconds of 60 or more return 0; degrees are not range checked.
            DMSToRad = 0
            Exit Function
        Else
            ' For example 12, 30 and 15 give 12 + 0.5 + 0.0041667 = 12.5041667°.
            dblAng = Val(strDeg) + Val(strMin) / 60 + Val(strSec) / 3600
            If dash = True Then dblAng = -dblAng
            DMSToRad = DegToRad(dblAng)
        End If

    End Function

    Public Function CircleRad(ByRef Rad As Double) As Double

        ' reduce the angle to no more than one full rotation

        Dim Rot As Double

        ' Only values above 2π are reduced; negative angles pass through unchanged, and exactly 2π
        ' stays 2π. 7π becomes π.
        Rot = Rad

        While Rot > 2 * PI
            Rot = Rot - 2 * PI
        End While

        CircleRad = Rot

    End Function

    ' The following function converts a value in degrees to radians.

    ' ========================================== DegToRad ===========
    ' = Inputs:  Degrees  (degrees, double, by reference)
    ' = Returns: radians  (radians, double)
    ' ===============================================================
    Public Function DegToRad(ByRef Degrees As Double) As Double
        DegToRad = Degrees * PI / 180
    End Function

    Public Function RadToDeg(ByRef radians As Double) As Double
        RadToDeg = radians / PI * 180
    End Function

    Public Function RadToSec(ByRef radians As Double) As Double
        ' 648000 is the number of arcseconds in π radians (180 × 3600).
        RadToSec = radians * 648000 / PI
    End Function

    ' The following sub converts a value in degrees to a degrees, minutes
    ' and seconds string.  The separators depend on AngType.

    ' ===================================================== DegToDMS ======
    ' = Inputs:  AngDeg  (degrees, double, by value)
    ' =          Ang     (string, by reference)
    ' =          AngType (integer, by value)
    ' =          NumDec  (number of decimals of the seconds)
    ' = Returns: Ang     (Printable string (by reference),
    ' =             formatted DDD°MM'SS.ssss" with angular symbols
    ' ==========================================================================
    Sub DegToDMS(ByVal AngDeg As Double, _
           ByRef Ang As String, _
           Optional ByVal AngType As Int16 = 6, _
           Optional ByVal NumDec As Int16 = 0, _
           Optional ByVal booLeadSpc As Boolean = False, _
           Optional ByVal blnLeadZero As Boolean = False)
        ' NumDec must be 0 to 5; any other value leaves the minutes and seconds empty. AngType 1
        ' to 6 picks the layout, and any other value leaves Ang unchanged. blnLeadZero is ignored
        ' when NumDec is 0.
        Dim Deg As Short
        Dim Dec As String
        Dim Min As Short
        Dim Sec As Single
        Dim sign As String
        Dim strMin As String
        Dim strSec As String
        Dim sngTMlnth As Single

        sign = ""
        Dec = ""
        strMin = ""
        strSec = ""

        If AngDeg < 0 Then
            AngDeg = -AngDeg
            sign = "-"
        End If

        ' The parts come from the absolute value, and the sign is added back only as text before
        ' the degrees, so -0.5° with AngType 2 prints as -0 30 00.
        Deg = Int(AngDeg)
        Min = Int((AngDeg - Deg) * 60)
        Sec = ((AngDeg - Deg) * 60 - Min) * 60
        Select Case NumDec
            Case 0
                ' Seconds that would round to 60 at this number of decimals carry into the
                ' minutes, and 60 minutes carry into the degrees. 10.99999° is 10° 59' 59.96",
                ' which at 0 decimals becomes 11 00 00.
                If Sec >= 59.5 Then
                    Sec = 0
                    Min = Min + 1
                End If
                If Min = 60 Then
                    Min = 0
                    Deg = Deg + 1
                End If
                ' A carry that lands on exactly 360° 00' 00" is written as 0.
                If Deg = 360 And Min = 0 And Sec = 0 Then Deg = 0
                If booLeadSpc = True Then
                    ' Fmt pads the degrees to three characters with leading spaces, so 5 becomes "
                    ' 5".
                    Dec = sign & Fmt(Deg, "##0")
                Else
                    Dec = sign & Deg.ToString("##0")
                End If
                strMin = Min.ToString("00")
                strSec = Sec.ToString("00")
            Case 1
                If Sec >= 59.95 Then
                    Sec = 0
                    Min = Min + 1
                End If
                If Min = 60 Then
                    Min = 0
                    Deg = Deg + 1
                End If
                If Deg = 360 And Min = 0 And Sec = 0 Then Deg = 0
                If blnLeadZero = True Then
                    Dec = sign & Deg.ToString("000")
                ElseIf booLeadSpc = True Then
                    Dec = sign & Fmt(Deg, "##0")
                Else
                    Dec = sign & Deg.ToString("##0")
                End If
                strMin = Min.ToString("00")
                If AngType = 1 Then
                    sngTMlnth = Sec * 10
                    strSec = sngTMlnth.ToString("000")
                Else
                    strSec = Sec.ToString("00.0")
                End If

            Case 2
                If Sec >= 59.995 Then
                    Sec = 0
                    Min = Min + 1
                End If
                If Min = 60 Then
                    Min = 0
                    Deg = Deg + 1
                End If
                If Deg = 360 And Min = 0 And Sec = 0 Then Deg = 0
                If blnLeadZero = True Then
                    Dec = sign & Deg.ToString("000")
                ElseIf booLeadSpc = True Then
                    Dec = sign & Fmt(Deg, "##0")
                Else
                    Dec = sign & Deg.ToString("##0")
                End If
                strMin = Min.ToString("00")
                If AngType = 1 Then
                    ' For AngType 1 the seconds are scaled to whole digits, so the packed form has
                    ' only the point after the degrees. 15.25" gives 1525, and 12° 30' 15.25"
                    ' prints as 12.301525.
                    sngTMlnth = Sec * 100
                    strSec = sngTMlnth.ToString("0000")
                Else
                    strSec = Sec.ToString("00.00")
                End If

            Case 3
                If Sec >= 59.9995 Then
                    Sec = 0
                    Min = Min + 1
                End If
                If Min = 60 Then
                    Min = 0
                    Deg = Deg + 1
                End If
                If Deg = 360 And Min = 0 And Sec = 0 Then Deg = 0
                If blnLeadZero = True Then
                    Dec = sign & Deg.ToString("000")
                ElseIf booLeadSpc = True Then
                    Dec = sign & Fmt(Deg, "##0")
                Else
                    Dec = sign & Deg.ToString("##0")
                End If
                strMin = Min.ToString("00")
                If AngType = 1 Then
                    sngTMlnth = Sec * 1000
                    strSec = sngTMlnth.ToString("00000")
                Else
                    strSec = Sec.ToString("00.000")
                End If

            Case 4
                If Sec >= 59.99995 Then
                    Sec = 0
                    Min = Min + 1
                End If
                If Min = 60 Then
                    Min = 0
                    Deg = Deg + 1
                End If
                If Deg = 360 And Min = 0 And Sec = 0 Then Deg = 0
                If blnLeadZero = True Then
                    Dec = sign & Deg.ToString("000")
                ElseIf booLeadSpc = True Then
                    Dec = sign & Fmt(Deg, "##0")
                Else
                    Dec = sign & Deg.ToString("##0")
                End If
                strMin = Min.ToString("00")
                If AngType = 1 Then
                    sngTMlnth = Sec * 10000
                    strSec = sngTMlnth.ToString("000000")
                Else
                    strSec = Sec.ToString("00.0000")
                End If

            Case 5
                If Sec >= 59.999995 Then
                    Sec = 0
                    Min = Min + 1
                End If
                If Min = 60 Then
                    Min = 0
                    Deg = Deg + 1
                End If
                If Deg = 360 And Min = 0 And Sec = 0 Then Deg = 0
                If blnLeadZero = True Then
                    Dec = sign & Deg.ToString("000")
                ElseIf booLeadSpc = True Then
                    Dec = sign & Fmt(Deg, "##0")
                Else
                    Dec = sign & Deg.ToString("##0")
                End If
                strMin = Min.ToString("00")
                If AngType = 1 Then
                    sngTMlnth = Sec * 100000
                    strSec = sngTMlnth.ToString("0000000")
                Else
                    strSec = Sec.ToString("00.00000")
                End If
        End Select

        ' The layouts are: 1 D.MMSSss, 2 spaces, 3 dashes, 4 ^ ' " marks, 5 ° ' " marks, 6 DMMSS
        ' with the point of the seconds kept.
        Select Case AngType
            Case 1
                Ang = Dec & "." & strMin & strSec
            Case 2
                Ang = Dec & Chr(32) & strMin & Chr(32) & strSec
            Case 3
                Ang = Dec & "-" & strMin & "-" & strSec
            Case 4
                Ang = Dec & "^" & strMin & "'" & strSec & Chr(34)
            Case 5
                Ang = Dec & "°" & strMin & "'" & strSec & Chr(34)
            Case 6
                Ang = Dec & strMin & strSec
        End Select


        If sign = "-" Then
            AngDeg = -AngDeg
        End If

    End Sub

    ' The following sub converts an angle in radians to a degrees, minutes
    ' and seconds string.
    '
    ' ===================================================== RadToDMS ======
    ' = Inputs:  AngRad  (radians, double, by reference)
    ' =          AngDMS  (string, by reference)
    ' =          intType (integer, by reference)
    ' =          NumberOfDec (number of decimals of the seconds)
    ' = Returns: AngDMS  (Printable string (by reference),
    ' =             formatted DDD°MM'SS.ssss" with angular symbols
    ' ==========================================================================
    Public Sub RadToDMS(ByRef AngRad As Double, _
           ByRef AngDMS As String, _
           ByRef intType As Int16, _
           ByRef NumberOfDec As Int16, _
            Optional ByRef booLeadSpc As Boolean = False, _
            Optional ByRef blnLeadZero As Boolean = False)

        ' Dim the variables

        Dim AngDeg As Double
        Dim Deg As Int16
        Dim Dec As String = ""
        Dim Min As Int16
        Dim Sec As String = ""
        Dim strMin As String = ""
        Dim strSec As String = ""
        Dim sSec As Single
        Dim sMask As String = ""
        Dim strSign As String = ""

        ' Convert radians to degrees

        AngDeg = AngRad * 180 / PI

        ' If less than zero, change to positive and save the negativity

        If AngDeg < 0 Then
            AngDeg = AngDeg * -1
            strSign = "-"
        End If

        ' get the whole number

        Deg = Int(AngDeg)

        ' get the minutes

        Min = Int((AngDeg - Deg) * 60)

        ' get the seconds

        sSec = ((AngDeg - Deg) * 60 - Min) * 60

        ' set the mask based on the number of decimal places desired

        Dim SecMax As Single = Val("59." & New String("9", NumberOfDec) & "5")
        ' The rounding limit is "59." followed by NumberOfDec nines and a 5. Two decimals give
        ' 59.995 and zero give 59.5, matching the fixed limits in DegToDMS.
        sMask = "00." & New String("0", NumberOfDec)

        ' if the number to be rounded is >= the rounding limit then set seconds = 0 and add 1 to minutes

        If sSec >= SecMax Then
            sSec = 0
            Min = Min + 1
        End If

        ' if minutes = 60 then set minutes back to zero and add 1 to Deg

        If Min = 60 Then
            Min = 0
            Deg = Deg + 1
        End If

        ' if the angle is exactly 360 degrees then set deg to 0

        If Deg = 360 And Min = 0 And sSec = 0 Then Deg = 0

        ' convert the degree portion to a string with or without leading Zeros

        If blnLeadZero = True Then
            Dec = strSign & Deg.ToString("000")
        ElseIf booLeadSpc = True Then
            Dec = strSign & Fmt(Deg, "##0")
        Else
            Dec = strSign & Deg.ToString("##0")
        End If

        ' convert minutes to a string

        strMin = Min.ToString("00")

        ' convert seconds to a string with the proper mask

        If NumberOfDec = 0 Then
            strSec = sSec.ToString("00")
        Else
            strSec = sSec.ToString(sMask)
        End If

        ' build the string for selected format

        Select Case intType
            ' The type numbers differ from DegToDMS: here 4 is packed digits, 5 uses the degree
            ' symbol and there is no type 6. Other values leave AngDMS unchanged.
            Case 1
                ' The point in the seconds is dropped so type 1 reads D.MMSSss.
                strSec = Replace(strSec, ".", "")
                AngDMS = Dec & "." & strMin & strSec
            Case 2
                AngDMS = Dec & Chr(32) & strMin & Chr(32) & strSec
            Case 3
                AngDMS = Dec & "-" & strMin & "-" & strSec
            Case 4
                AngDMS = Dec & strMin & strSec
            Case 5
                AngDMS = Dec & Chr(176) & strMin & "'" & strSec & """"
        End Select

        ' change back from positive to negative as originally passed

        If strSign = "-" Then
            AngDeg = -AngDeg
        End If

    End Sub

    ' The following function forms a compass-direction string given an
    ' azimuth in radians.  It only gives coarse accuracy.

    ' ========================================== CompassDir =========
    ' = Inputs:  AzRad    (radians, double, by reference)
    ' = Returns: String   (compass direction)
    ' ===============================================================
    Public Function CompassDir(ByRef AzRad As Double) As String

        Dim TempS As String

        ' There are sixteen sectors of 22.5°, each centred on its point and including its lower
        ' bound, so 0.5 rad (28.6°) gives NNE. Angles below 0, or at 2π and above, return "".
        TempS = ""
        If (AzRad >= 0 And AzRad < (PI * (11.25 / 180))) Then TempS = "N"
        If (AzRad >= (PI * (11.25 / 180)) And AzRad < (PI * (33.75 / 180))) Then TempS = "NNE"
        If (AzRad >= (PI * (33.75 / 180)) And AzRad < (PI * (56.25 / 180))) Then TempS = "NE"
        If (AzRad >= (PI * (56.25 / 180)) And AzRad < (PI * (78.75 / 180))) Then TempS = "ENE"
        If (AzRad >= (PI * (78.75 / 180)) And AzRad < (PI * (101.25 / 180))) Then TempS = "E"
        If (AzRad >= (PI * (101.25 / 180)) And AzRad < (PI * (123.75 / 180))) Then TempS = "ESE"
        If (AzRad >= (PI * (123.75 / 180)) And AzRad < (PI * (146.25 / 180))) Then TempS = "SE"
        If (AzRad >= (PI * (146.25 / 180)) And AzRad < (PI * (168.75 / 180))) Then TempS = "SSE"
        If (AzRad >= (PI * (168.75 / 180)) And AzRad < (PI * (191.25 / 180))) Then TempS = "S"
        If (AzRad >= (PI * (191.25 / 180)) And AzRad < (PI * (213.75 / 180))) Then TempS = "SSW"
        If (AzRad >= (PI * (213.75 / 180)) And AzRad < (PI * (236.25 / 180))) Then TempS = "SW"
        If (AzRad >= (PI * (236.25 / 180)) And AzRad < (PI * (258.75 / 180))) Then TempS = "WSW"
        If (AzRad >= (PI * (258.75 / 180)) And AzRad < (PI * (281.25 / 180))) Then TempS = "W"
        If (AzRad >= (PI * (281.25 / 180)) And AzRad < (PI * (303.75 / 180))) Then TempS = "WNW"
        If (AzRad >= (PI * (303.75 / 180)) And AzRad < (PI * (326.25 / 180))) Then TempS = "NW"
        If (AzRad >= (PI * (326.25 / 180)) And AzRad < (PI * (348.75 / 180))) Then TempS = "NNW"
        If (AzRad >= (PI * (348.75 / 180)) And AzRad < (PI * (360 / 180))) Then TempS = "N"


        CompassDir = TempS

    End Function

    ' Expands a compass direction abbreviation to its full name.

    Public Function ExpCompDir(ByRef strDir As String) As String


        ' Matching is exact and case-sensitive. The four axis pairs such as "N/S" are accepted
        ' here though CompassDir never returns them.
        Select Case strDir
            Case "N"
                ExpCompDir = "NORTH"
            Case "NNE"
                ExpCompDir = "NORTH-NORTHEAST"
            Case "NE"
                ExpCompDir = "NORTHEAST"
            Case "ENE"
                ExpCompDir = "EAST-NORTHEAST"
            Case "E"
                ExpCompDir = "EAST"
            Case "ESE"
                ExpCompDir = "EAST-SOUTHEAST"
            Case "SE"
                ExpCompDir = "SOUTHEAST"
            Case "SSE"
                ExpCompDir = "SOUTH-SOUTHEAST"
            Case "S"
                ExpCompDir = "SOUTH"
            Case "SSW"
                ExpCompDir = "SOUTH-SOUTHWEST"
            Case "SW"
                ExpCompDir = "SOUTHWEST"
            Case "WSW"
                ExpCompDir = "WEST-SOUTHWEST"
            Case "W"
                ExpCompDir = "WEST"
            Case "WNW"
                ExpCompDir = "WEST-NORTHWEST"
            Case "NW"
                ExpCompDir = "NORTHWEST"
            Case "NNW"
                ExpCompDir = "NORTH-NORTHWEST"
            Case "N/S"
                ExpCompDir = "NORTH/SOUTH"
            Case "E/W"
                ExpCompDir = "EAST/WEST"
            Case "NW/SE"
                ExpCompDir = "NORTHWEST/SOUTHEAST"
            Case "NE/SW"
                ExpCompDir = "NORTHEAST/SOUTHWEST"
            Case Else
                ExpCompDir = ""

        End Select

    End Function

    ' Returns True if the string is the full name of a compass direction.

    Public Function blnDir(ByRef strDir As String) As Boolean

        Dim strWork As String = ""

        ' The input is trimmed and upper-cased first, so " north " is accepted; the four axis-pair
        ' names are not.
        strWork = UCase(Trim(strDir))

        Select Case strWork
            Case "NORTH"
                blnDir = True
            Case "NORTH-NORTHEAST"
                blnDir = True
            Case "NORTHEAST"
                blnDir = True
            Case "EAST-NORTHEAST"
                blnDir = True
            Case "EAST"
                blnDir = True
            Case "EAST-SOUTHEAST"
                blnDir = True
            Case "SOUTHEAST"
                blnDir = True
            Case "SOUTH-SOUTHEAST"
                blnDir = True
            Case "SOUTH"
                blnDir = True
            Case "SOUTH-SOUTHWEST"
                blnDir = True
            Case "SOUTHWEST"
                blnDir = True
            Case "WEST-SOUTHWEST"
                blnDir = True
            Case "WEST"
                blnDir = True
            Case "WEST-NORTHWEST"
                blnDir = True
            Case "NORTHWEST"
                blnDir = True
            Case "NORTH-NORTHWEST"
                blnDir = True
            Case Else
                blnDir = False

        End Select

    End Function

    ' =========================================================================
    ' SortNumbers, sorts both arrays, arrItems and arrRecNum based on the
    ' values of arrItems
    ' =========================================================================
    Public Sub SortNumbers(ByRef arrItems() As Double, Byref arrRecNum() As Int16)
        On Error Resume Next

        ' Declare our variables
        Dim k As Int16
        Dim j As Int16
        Dim entry As Double
        Dim entryRecNum As Int16
        Dim i As Int16
        ' if the lbound - ubound = 0 then don't try to sort
        i = UBound(arrItems) - LBound(arrItems)
        If i < 1 Then Exit Sub  ' no need to sort a 1 or 0 item array

        ' set the beginning increment point  arbitrarily
        ' at n=1 because we will compare the element below
        ' for each element in the outer loop

        For j = LBound(arrItems) + 1 To UBound(arrItems)

            ' save the entry and index so we can set it later

            entry = arrItems(j)
            ' The record number stored is the item's position j before the move, not arrRecNum(j).
            ' The input contents of arrRecNum are therefore overwritten, except at the lower
            ' bound, which must already hold its own index for the output to list every original
            ' position. arrRecNum needs the same bounds as arrItems.
            entryRecNum = j

            ' increment down to the proper place (ascending order)

            k = j - 1
            ' The scan stops at an equal value, so equal items keep their order.
            Do Until (entry >= arrItems(k))

                ' re-positions the entry if it's in the wrong place

                arrItems(k + 1) = arrItems(k)
                arrRecNum(k + 1) = arrRecNum(k)
                k = k - 1

                ' this stops us from over decrementing in the inner loop

                If k = LBound(arrItems) - 1 Then Exit Do
            Loop

            ' set the value of our entry record where it belongs

            arrItems(k + 1) = entry
            arrRecNum(k + 1) = entryRecNum
        Next j
    End Sub
    ' =========================================================================
    ' SortStringList arranges the strings in arrItems based on the
    ' intstart char.
    ' =========================================================================
    Sub SortStringList(ByRef arrItems() As String, ByRef intStart As Int16)

        Dim n As Int16
        Dim j As Int16
        Dim entry As String = ""
        Dim entryvalue As String = ""

        ' if the lbound - ubound = 0 then don't try to sort
        On Error Resume Next
        If UBound(arrItems) - LBound(arrItems) < 1 Then Exit Sub  ' no need to sort a 1 or 0 item array

        ' set the beginning increment point  arbitrarily
        ' at n=1 because we will compare the element below
        ' for each element in the outer loop

        For n = LBound(arrItems) + 1 To UBound(arrItems)

            ' save the entry and its value in the entry string.

            entry = arrItems(n)
            entryvalue = Mid(entry, intStart)
            j = n - 1

            ' increment down to the proper place (ascending order)

            Do Until Mid(entry, intStart) >= Mid(arrItems(j), intStart)

                ' move the element up one position
                arrItems(j + 1) = arrItems(j)
                j = j - 1

                ' this stops us from over decrementing in the inner loop

                If j = LBound(arrItems) - 1 Then Exit Do
            Loop

            ' set the value of our entry where it belongs

            arrItems(j + 1) = entry
        Next n
    End Sub

    ' remove all but the desired characters in the items of the array

    Public Sub TrimArray(ByRef arrItems() As String, ByRef startChar As Int16, ByRef intLength As Int16)
        Dim I As Integer

        For I = LBound(arrItems) To UBound(arrItems)
            ' Each item is cut to intLength characters from startChar and then trimmed, so items
            ' may end shorter than intLength.
            arrItems(I) = Trim(Mid(arrItems(I), startChar, intLength))
        Next I
    End Sub

    ' collapse runs of carriage return / line feed pairs into a single pair

    Public Function TrimCRLF(ByRef strText As String) As String


        Dim strTextW As String = strText

        ' Longer runs are replaced first because each Replace makes a single pass: seven pairs
        ' become three after the first pass and one after the three-pair pass. Any blank line is
        ' removed too, since two pairs also become one.
        strTextW = Replace(strText, vbCrLf & vbCrLf & vbCrLf & vbCrLf & vbCrLf, vbCrLf)
        strTextW = Replace(strTextW, vbCrLf & vbCrLf & vbCrLf & vbCrLf, vbCrLf)
        strTextW = Replace(strTextW, vbCrLf & vbCrLf & vbCrLf, vbCrLf)
        strTextW = Replace(strTextW, vbCrLf & vbCrLf, vbCrLf)

        TrimCRLF = strTextW

    End Function

    ' SortByAbsValue arranges the array strings in arrItems into order based on the absolute
    ' value of the numbers starting at intStart.

    Public Sub SortByAbsValue(ByRef arrItems() As String, ByRef intStart As Int16)

        Dim j As Int16
        Dim n As Int16
        Dim entry As String = ""


        ' if the lbound - ubound = 0 then don't try to sort
        On Error Resume Next
        If UBound(arrItems) - LBound(arrItems) < 1 Then Exit Sub  ' no need to sort a 1 or 0 item array

        ' set the beginning increment point  arbitrarily
        ' at n=1 because we will compare the element below
        ' for each element in the outer loop

        For n = LBound(arrItems) + 1 To UBound(arrItems)

            ' save the entry and its value in the entry string.

            entry = arrItems(n)
            j = n - 1

            ' increment down to the proper place (ascending order)

            Do Until Math.Abs(Val(Mid(entry, intStart))) >= Math.Abs(Val(Mid(arrItems(j), intStart)))

                ' re-positions the entry if it's in the wrong place

                arrItems(j + 1) = arrItems(j)
                j = j - 1

                ' this stops us from over decrementing in the inner loop

                If j = LBound(arrItems) - 1 Then Exit Do
            Loop

            ' set the value of our entry where it belongs

            arrItems(j + 1) = entry
        Next n
    End Sub

    ' The following sub computes "DeltaN" and "DeltaE" from a
    ' "Dist" and an azimuth in radians.

    ' ========================================== ForwardXY ==========
    ' = Inputs:  AzRad    (radians, double)
    ' =          Dist     (double)
    ' = Returns: DeltaN   (double)
    ' =          DeltaE   (double)
    ' ===============================================================
    Public Sub ForwardXY(ByRef AzRad As Double, ByRef Dist As Double, ByRef DeltaN As Double, ByRef DeltaE As Double)

        ' The azimuth runs from north clockwise toward east, so 90° gives a DeltaN of about 0 and
        ' a DeltaE equal to Dist.
        DeltaN = Dist * Cos(AzRad)
        DeltaE = Dist * Sin(AzRad)

    End Sub

    ' The following sub computes the angle in radians and the distance
    ' from the coordinate differences DeltaX and DeltaY.

    Public Sub InverseXY(ByRef DeltaX As Double, ByRef DeltaY As Double, ByRef AngRad As Double, ByRef Dist As Double)

        ' The angle returned is in [0, 2π), measured from +X toward +Y. Passing DeltaN as DeltaX
        ' and DeltaE as DeltaY gives back the azimuth ForwardXY takes. DeltaX -1 and DeltaY 1 give
        ' π − π/4 = 3π/4.
        If DeltaY <> 0 Then
            If DeltaX <> 0 Then
                AngRad = Atan(Abs(DeltaY) / Abs(DeltaX))
            ElseIf Sign(DeltaY) = 1 Then
                AngRad = PI / 2
            Else
                AngRad = 3 * PI / 2
            End If
            If Sign(DeltaX) = -1 Then
                If Sign(DeltaY) = 1 Then
                    AngRad = PI - AngRad
                Else
                    AngRad = PI + AngRad
                End If
            ElseIf Sign(DeltaY) = -1 And DeltaX <> 0 Then
                AngRad = 2 * PI - AngRad
            End If
        ElseIf DeltaX = 0 Then
            ' Both differences zero give angle 0 and distance 0.
            AngRad = 0
        ElseIf DeltaX > 0 Then
            AngRad = 0
        Else
            AngRad = PI
        End If

        Dist = Sqrt(DeltaX ^ 2 + DeltaY ^ 2)

    End Sub

    Function Cotan(ByRef X As Double) As Double
        ' At 0 Tan is 0 and the Double division gives infinity rather than an error; near other
        ' multiples of π the result is very large.
        Cotan = 1 / Tan(X)
    End Function

    Function Sin2(ByRef X As Double) As Double
        Sin2 = Sin(X) * Sin(X)
    End Function

    Function Cos2(ByRef X As Double) As Double
        Cos2 = Cos(X) * Cos(X)
    End Function

    Public Function Deg2Rad(ByRef X As Double) As Double
        Deg2Rad = X * PI / 180
    End Function

    Public Function Rad2Deg(ByRef X As Double) As Double
        Rad2Deg = X * 180 / PI
    End Function

    Public Function Acot(ByRef X As Double) As Double
        Acot = 2 * Atan(1) - Atan(X)
    End Function

    Public Function fabs(ByRef X As Double) As Double
        fabs = Abs(X)
    End Function

    ' The following function checks a packed dms string (e.g. 1234.56)
    ' for valid characters and for degrees, minutes and seconds in range.

    Public Function IsValidDMS(ByRef strDMS As String, ByRef MaxD As Int16) As Boolean

        Dim intDeg As Int16
        Dim intPoint As Int16
        Dim i As Int16
        Dim strWork As String = ""

        IsValidDMS = False

        strWork = strDMS
        If Left(strDMS, 1) = "-" Then
            strWork = Mid(strDMS, 2)
        Else
            strWork = strDMS
        End If

        ' only digits and the decimal point are allowed

        For i = 1 To Len(strWork)
            ' Only digits and points pass (Asc 46 to 57, less "/"); more than one point is not
            ' rejected.
            If Asc(Mid(strWork, i, 1)) < 46 Or Asc(Mid(strWork, i, 1)) > 57 Or Mid(strWork, i, 1) = "/" Then
                Return False
            End If
        Next

        intPoint = InStr(1, strWork, ".")
        If intPoint = 0 Then intPoint = Len(strWork) + 1
        ' The degree width is the number of characters more than four before the point, as in
        ' DMSToRad. 1203015.5 checks 120 against MaxD (inclusive), then 30 and 15; only the two
        ' whole-second digits are checked.
        If intPoint > 5 Then intDeg = intPoint - 5

        If Val(Left(strWork, intDeg)) > MaxD Then Return False
        If Val(Mid(strWork, intDeg + 1, 2)) > 59 Then Return False
        If Val(Mid(strWork, intDeg + 3, 2)) > 59 Then Return False

        Return True

    End Function

    ' converts a packed degrees and decimal minutes string to a packed dms string

    Public Function DMToDMS(ByRef strDMS As String) As String

        Dim dblDeg As Double
        Dim strWork As String = ""

        strWork = Trim(strDMS)
        ' The input is DD or DDD degrees followed by six characters of decimal minutes (MM.mmm).
        ' 4530.500 is 45° 30.5', giving 453030.0 with one decimal of seconds. Other lengths are
        ' returned trimmed and unchanged.
        If Len(strWork) = 8 Then
            dblDeg = Val(Left(strWork, 2)) + Val(Mid(strWork, 3, 6)) / 60
            DegToDMS(dblDeg, strWork, 6, 1, False, False)
            ' A two-digit degree value above 65 gets a leading zero so it reads as three-digit
            ' degrees: 7830.500 gives 0783030.0.
            If Val(Left(strWork, 2)) > 65 Then
                strWork = "0" & strWork
            End If
        ElseIf Len(strWork) = 9 Then
            dblDeg = Val(Left(strWork, 3)) + Val(Mid(strWork, 4, 6)) / 60
            DegToDMS(dblDeg, strWork, 6, 1, False, False)
        End If

        DMToDMS = strWork

    End Function

    ' builds a quadrangle number from a latitude and longitude

    Public Function QuadNum(ByVal Lat As Double, ByVal Lon As Double) As String

        Dim dblLatFrac As Double
        Dim dblLonFrac As Double
        Dim strQuad As String = ""

        ' The number is two digits of latitude and three of longitude, then a digit for the
        ' half-degree cell. The digit is 1 for upper latitude and lower longitude, 2 for both
        ' lower, 3 for lower latitude and upper longitude, and 4 for both upper: 38.7, 77.2 gives
        ' 380771. Values are taken as positive. For a negative value Int rounds down while Frac
        ' keeps the sign, so -77.2 gives -078 and a fraction of -0.2.
        strQuad = Int(Lat).ToString("00")
        strQuad = strQuad & Int(Lon).ToString("000")
        dblLatFrac = Frac(Lat)
        dblLonFrac = Frac(Lon)

        If dblLatFrac < 0.5 Then
            If dblLonFrac < 0.5 Then
                strQuad = strQuad & "2"
            Else
                strQuad = strQuad & "3"
            End If
        ElseIf dblLonFrac < 0.5 Then
            strQuad = strQuad & "1"
        Else
            strQuad = strQuad & "4"
        End If

        QuadNum = strQuad

    End Function

    ' returns True if the point (arrX(0), arrY(0)) lies inside the polygon
    ' given by the points 1 to UBound of arrX and arrY

    Public Function IsPtInPolygon(ByRef arrX() As Double, ByRef arrY() As Double) As Boolean

        Dim intCrossings As Int16
        Dim i As Int16
        Dim dblMaxX As Double
        Dim dblMaxY As Double
        Dim dblMinX As Double
        Dim dblMinY As Double
        Dim dblXCross As Double

        ' Edges join only consecutive points 1 to UBound, so the last point must repeat the first
        ' to close the polygon. arrY needs the same bounds as arrX.
        For i = 1 To UBound(arrX) - 1
            If arrY(i) > arrY(i + 1) Then
                dblMaxY = arrY(i)
                dblMinY = arrY(i + 1)
            Else
                dblMaxY = arrY(i + 1)
                dblMinY = arrY(i)
            End If
            If arrX(i) > arrX(i + 1) Then
                dblMaxX = arrX(i)
                dblMinX = arrX(i + 1)
            Else
                dblMaxX = arrX(i + 1)
                dblMinX = arrX(i)
            End If
            ' This counts the edges crossed by a ray from the test point toward +X. The y test is
            ' open below and closed above, so a vertex shared by two edges counts once. Horizontal
            ' edges are skipped, which also keeps the division below from being by zero.
            If arrY(0) > dblMinY AndAlso arrY(0) <= dblMaxY AndAlso arrX(0) <= dblMaxX AndAlso arrY(i) <> arrY(i + 1) Then
                dblXCross = (arrY(0) - arrY(i)) * (arrX(i + 1) - arrX(i)) / (arrY(i + 1) - arrY(i)) + arrX(i)
                If arrX(i) = arrX(i + 1) Or arrX(0) <= dblXCross Then
                    intCrossings = intCrossings + 1
                End If
            End If
        Next

        ' An odd number of crossings means inside.
        If intCrossings Mod 2 > 0 Then
            IsPtInPolygon = True
        Else
            IsPtInPolygon = False
        End If

    End Function

#End Region

#Region "GetCode"
    ' The following sub splits a record into a code and up to five fields.
    ' Commas, semicolons, backslashes and # are treated as spaces.  An
    ' asterisk places the rest of the record into Fld5.

    ' ====================================================== GetCode ======
    ' = Inputs:  Rec   (string)
    ' = Returns: Code, Fld1, Fld2, Fld3, Fld4 (words of the record)
    ' =          Fld5  (rest of the record)
    ' ======================================================================
    Public Sub GetCode(ByRef Rec As String, ByRef Code As String, ByRef Fld1 As String, ByRef Fld2 As String, ByRef Fld3 As String, ByRef Fld4 As String, ByRef Fld5 As String)

        Dim strChar As String = ""
        Dim strWord As String = ""
        Dim i As Int16
        Dim intCounter As Int16
        Dim blnSpace As Int16

        Code = ""
        Fld1 = ""
        Fld2 = ""
        Fld3 = ""
        Fld4 = ""
        Fld5 = ""
        intCounter = 0
        strChar = ""
        strWord = ""

        For i = 1 To Len(Rec)
            strChar = Mid(Rec, i, 1)
            If strChar = "," Then
                strChar = " "
            End If
            ' remove semicolons
            If strChar = ";" Then
                strChar = " "
            End If
            If strChar = "\" Then
                strChar = " "
            End If
            If strChar = "#" Then
                strChar = " "
            End If
            If strChar <> " " And strChar <> "*" Then
                strWord = strWord & strChar
                blnSpace = 0
            End If

            If strChar = "*" Then
                ' Before column 40 an asterisk clears Fld4 and puts the rest of the record in
                ' Fld5. At column 40 or later Fld4 and Fld5 come from fixed columns 31 to 39 and
                ' 41 onward, whatever words were found.
                If i < 40 Then
                    Fld4 = ""
                    Fld5 = Trim(Mid(Rec, i + 1))
                    Exit For
                Else
                    Fld4 = Trim(Mid(Rec, 31, 9))
                    Fld5 = Trim(Mid(Rec, 41))
                    Exit For
                End If
            End If


            ' A word ends at a delimiter or at the last character, which was already appended
            ' above. blnSpace is set to 1 after each word so a run of delimiters gives one break.
            ' It starts at 0, so a record that begins with a delimiter gets an empty Code, and its
            ' words move one field to the right.
            If blnSpace = 0 AndAlso (strChar = " " Or i = Len(Rec)) Then
                If intCounter = 0 Then
                    Code = strWord
                End If
                If intCounter = 1 Then
                    Fld1 = strWord
                End If
                If intCounter = 2 Then
                    Fld2 = strWord
                End If
                If intCounter = 3 Then
                    Fld3 = strWord
                End If
                If intCounter = 4 Then
                    Fld4 = strWord
                    ' The fifth word ends the split; the rest of the record goes to Fld5 as
                    ' written, delimiters included.
                    Fld5 = Trim(Mid(Rec, i + 1))
                    Exit For
                End If

                If Code <> "C27" Then
                    intCounter = intCounter + 1
                    strWord = ""
                    blnSpace = 1
                Else
                    If intCounter <> 2 Then
                        intCounter = intCounter + 1
                        strWord = ""
                        blnSpace = 1
                    End If
                    ' For a C27 record the word counter stops after Fld2, so the third word and
                    ' everything after it are appended to Fld2, each delimiter kept as a space.
                    ' Fld3 to Fld5 stay empty unless an asterisk ends the scan. Because strWord
                    ' restarts as the delimiter, every field after Code starts with a space: "C27
                    ' A B C" gives Fld1 " A" and Fld2 " B C".
                    strWord = strWord & strChar
                End If

            End If
        Next

    End Sub
#End Region

#Region "Temperature Conversion"

    Public Function CtoF(ByRef Celsius As Single) As Single
        CtoF = Celsius * 9 / 5 + 32
    End Function

    Public Function FtoC(ByRef Fahrenheit As Single) As Single
        FtoC = (Fahrenheit - 32) * 5 / 9
    End Function

    Public Function KtoC(ByRef Kelvin As Single) As Single
        KtoC = Kelvin - 273.15
    End Function

    Public Function RtoC(ByRef Rankine As Single) As Single
        RtoC = (Rankine - 491.67) * 5 / 9
    End Function

    ' relative humidity in percent from dry bulb and wet bulb temperatures (Celsius)

    Public Function RelHumid(ByVal sngDryBulb As Single, ByVal sngWetBulb As Single) As Single

        Dim dblCoef As Double
        Dim dblVapDry As Double
        Dim dblVapWet As Double
        Dim dblPress As Double
        Dim sngRH As Single
        Dim sngDry As Single
        Dim sngWet As Single = sngWetBulb

        sngDry = sngDryBulb
        ' This uses a fixed pressure of 1013.25 hPa with saturation vapour pressures in hPa, and
        ' the result is not limited to 0 to 100. Dry 20 °C and wet 15 °C give (17.05 − 3.40) /
        ' 23.37 × 100, about 58%.
        dblCoef = 0.00066 * (1 + 0.00115 * sngWet)
        dblPress = 1013.25024
        dblVapWet = 6.112 * Math.E ^ (17.502 * sngWet / (240.97 + sngWet))
        dblVapDry = 6.112 * Math.E ^ (17.502 * sngDry / (240.97 + sngDry))
        sngRH = (dblVapWet - dblCoef * dblPress * (sngDry - sngWet)) / dblVapDry * 100

        RelHumid = sngRH

    End Function

    ' wet bulb temperature from dry bulb temperature (Celsius) and relative humidity

    Public Function TWet(ByVal TDry As Single, ByVal RH As Single) As Single

        ' RH is in percent. Outside the open range 0 to 100 the dry bulb value is returned, and a
        ' fitted value above TDry is capped at TDry.
        If RH > 0 And RH < 100 Then
            TWet = TDry * Atan(0.151977 * Sqrt(RH + 8.313659)) + Atan(TDry + RH) - Atan(RH - 1.676331) + 0.00391838 * RH ^ 1.5 * Atan(0.023101 * RH) - 4.686035
            If TWet > TDry Then TWet = TDry
        Else
            TWet = TDry
        End If

    End Function

    Public Function IsValidTemp(ByVal dblTemp As Double, ByVal strUnits As String) As Boolean

        Dim sngTempC As Single

        ' Any unit string other than F, K or R is taken as Celsius, and Rankine minus 459.67 is
        ' Fahrenheit. The accepted range is −40 to 60 °C inclusive.
        If strUnits = "F" Then
            sngTempC = FtoC(dblTemp)
        ElseIf strUnits = "K" Then
            sngTempC = KtoC(dblTemp)
        ElseIf strUnits = "R" Then
            sngTempC = FtoC(dblTemp - 459.67)
        Else
            sngTempC = dblTemp
        End If

        If sngTempC < -40 Then Return False
        If sngTempC > 60 Then Return False

        Return True

    End Function

#End Region

#Region "Pressure & Humidity Conversions"

    Public Function MBToIN(ByRef Millibars As Single) As Single
        MBToIN = Millibars / 33.864
    End Function

    Public Function MBToMM(ByRef Millibars As Single) As Single
        MBToMM = Millibars * 0.75006375541921
    End Function

    Public Function INToMB(ByRef Inches As Single) As Single
        INToMB = Inches * 33.864
    End Function

    Public Function INToMM(ByRef Inches As Single) As Single
        INToMM = Inches * 25.4
    End Function

    Public Function MMToMB(ByRef Millimeters As Single) As Single
        MMToMB = Millimeters * 1.33322
    End Function

    Public Function PSIToMB(ByRef PSI As Single) As Single
        PSIToMB = PSI * 68.947
    End Function

    Public Function DPToRH(ByVal DewPoint As Single, ByVal TempC As Single) As Single

        ' This is the ratio of saturation vapour pressures at the dew point and at the air
        ' temperature. Equal values give 100, and a dew point above the temperature gives more
        ' than 100.
        DPToRH = 100 * (Math.Exp(17.625 * DewPoint / (243.04 + DewPoint)) _
           / Math.Exp(17.625 * TempC / (243.04 + TempC)))

    End Function

    ' converts the pressure to millimeters of mercury and checks its range

    Public Function isValidPress(ByVal dblPress As Double, ByVal strUnits As String) As Boolean

        Dim sngPressMM As Single

        ' Every unit is turned into millimetres of mercury and accepted from 330 to 787.6
        ' inclusive. Unit names must match exactly, including case, and anything else is taken as
        ' mm Hg already. 1013.25 MB gives 760.2.
        Select Case strUnits
            Case "ALTFT", "ALT F", "ALT FT"
                ' The altitude cases turn a height in feet into a pressure; 0 ft gives
                ' exp(3.3978585) × 25.400051, about 759.5 mm. Metres are first multiplied by MF to
                ' get feet.
                sngPressMM = Exp(3.3978585 - dblPress / 27179.86389) * 25.400051
            Case "ALTM", "ALT M", "ALT MT"
                sngPressMM = Exp(3.3978585 - dblPress * MF / 27179.86389) * 25.400051
            Case "ATM"
                sngPressMM = dblPress * 760
            Case "BAR"
                sngPressMM = dblPress * 750.2838
            Case "MB", "MILLIBARS"
                sngPressMM = dblPress * 0.75028
            Case "IN", "INCH", "INCHES"
                sngPressMM = dblPress * 25.4
            Case "PA"
                sngPressMM = dblPress * 0.0075028
            Case "PSI"
                sngPressMM = dblPress * 51.71
            Case Else
                sngPressMM = dblPress
        End Select

        If sngPressMM < 330 Then Return False
        If sngPressMM > 787.6 Then Return False

        Return True

    End Function

    Public Function isValidHumid(ByVal dblHumid As Double) As Boolean

        If dblHumid < 0 Or dblHumid > 100 Then
            Return False
        End If

        Return True

    End Function
#End Region

#Region "Misc. Conversion"

    Public Function HrToHM(ByVal Hr As Double) As String
        Dim strName As String = ""
        Dim strMin As String = ""

        strName = Fix(Hr).ToString("#0")
        ' Hours under 10 get a leading space so the colons line up: 9.5 gives " 9:30".
        If Hr < 10 Then strName = " " & strName
        strMin = (Frac(Hr) * 60).ToString("00")
        HrToHM = strName & ":" & strMin

    End Function

    Function Frac(ByRef X As Double) As Double
        ' Fix truncates toward zero, so the fraction keeps the sign: -2.25 gives -0.25.
        Frac = X - Fix(X)
    End Function

#End Region

#Region "MENTOR MODULE 2"

    Public Function ConvToMt(ByRef Distance As Double, ByRef DistanceUnits As String) As Double

        ' Units are upper-cased but not trimmed, so padded forms other than "K " and " K" do not
        ' match. An unknown unit returns 0, the same as a zero distance. FT, KF, YD and SM use the
        ' survey foot through MF; IFT uses the international foot.
        Select Case UCase(DistanceUnits)
            Case "CM"
                ConvToMt = Distance / 100
            Case "MT", "M"
                ConvToMt = Distance
            Case "KM", "K", "K ", " K"
                ConvToMt = Distance * 1000
            Case "FT", "SFT"
                ConvToMt = Distance / MF
            Case "IFT"
                ConvToMt = Distance * 0.3048
            Case "IN"
                ConvToMt = Distance / 39.37
            Case "KF"
                ConvToMt = Distance * 1000 / MF
            Case "MM"
                ConvToMt = Distance / 1000
            Case "YD"
                ConvToMt = Distance * 3 / MF
            Case "SM"
                ConvToMt = Distance * 5280 / MF
            Case Else
                ConvToMt = 0
        End Select
    End Function

    Public Function KMToMI(ByVal strKM As String) As String

        Dim mi As Double
        Dim strMi As String

        mi = Val(strKM) / 1.609
        ' Two decimals are kept only when the input has exactly two, otherwise one: "10.25" gives
        ' 6.37 and "10" gives 6.2.
        If InStr(1, strKM, ".") > 0 Then
            If (Len(strKM) - InStr(1, strKM, ".")) = 2 Then
                strMi = mi.ToString("####0.00")
            Else
                strMi = mi.ToString("####0.0")
            End If
        Else
            strMi = mi.ToString("####0.0")
        End If

        KMToMI = strMi

    End Function

#End Region

#Region "FINDING INPUT FILE NAMES"

    Public Function FindPid(ByVal strFileName As String) As String

        Dim avar() As String
        Dim Index As Int16
        Dim pid As String = ""
        Dim strSubStr As String

        ' find the file name portion only

        If InStr(strFileName, "\") > 0 Then
            strFileName = Path.GetFileName(strFileName)
        End If

        ' look for candidate pid's separated by "-"s, "_"s and " "s

        If InStr(1, strFileName, "-") > 0 Then
            avar = Split(strFileName, "-")
            For Index = LBound(avar) To UBound(avar)
                strSubStr = Left(avar(Index), 6)
                If isValidPID(strSubStr) Then
                    pid = Left$(avar(Index), 6)
                    Exit For
                End If
            Next
        ElseIf InStr(1, strFileName, "_") > 0 Then
            avar = Split(strFileName, "_")
            For Index = LBound(avar) To UBound(avar)
                strSubStr = Left(avar(Index), 6)
                If isValidPID(strSubStr) Then
                    pid = Left$(avar(Index), 6)
                    Exit For
                End If
            Next
        ElseIf InStr(1, strFileName, " ") > 0 Then
            avar = Split(strFileName, " ")
            For Index = LBound(avar) To UBound(avar)
                strSubStr = Left(avar(Index), 6)
                If isValidPID(strSubStr) Then
                    pid = Left$(avar(Index), 6)
                    Exit For
                End If
            Next
        Else
            strSubStr = Left(strFileName, 6)
            If isValidPID(strSubStr) Then
                pid = Left$(strFileName, 6)
            Else
                pid = ""
            End If
        End If

        FindPid = pid

    End Function

    ' a valid pid has two capital letters followed by four numeric characters

    Public Function isValidPID(ByRef strPID As String) As Boolean

        ' IsAlpha accepts only A to Z, so lower-case letters fail.
        If Len(strPID) = 6 And IsAlpha(Left(strPID, 2)) And IsNumeric(Mid(strPID, 3, 4)) Then
            isValidPID = True
        Else
            isValidPID = False
        End If

        ' The last four characters need only pass IsNumeric, which accepts a sign; this test
        ' rejects forms such as AB-123.
        If InStr(1, strPID, "-") <> 0 Then
            isValidPID = False
        End If

    End Function
#End Region

#Region "GENERAL BUILT-IN WRAPPER"

    ' This is a special purpose format function that allows formatting
    ' individual numeric values or string variable contents
    ' that may be blank.  This "wrapper" prevents having to write
    ' code segments with complex IF...THEN...ELSE statements.

    Public Function Fmt(ByVal objNumber As Object, ByVal FormatStr As String) As String

        ' Format Number to a string what it does vs FORMAT function is to handle
        ' nulls and "" instead of returning "#".  Fmt returns " " instead of "#".
        ' Fmt forces the formatted string to dimmension of Format.

        ' handle blanks in input data

        If TypeOf (objNumber) Is String Then

            ' is input string

            If Trim(objNumber) = "" Then

                ' is blank string

                Fmt = ""
            ElseIf IsNumeric(objNumber) = True Then
                Dim dblNumb As Double = objNumber

                ' is not blank, convert it to a double so it can have the built-in
                ' format function applied to it.

                Fmt = dblNumb.ToString(FormatStr)
            Else
                Fmt = ""
            End If
        ElseIf IsNothing(objNumber) = True Then
            ' Strings are handled first because the infinity tests convert the object to Double,
            ' which a non-numeric string cannot pass.
            Fmt = ""
        ElseIf Double.IsNegativeInfinity(objNumber) = True Then
            Fmt = ""
        ElseIf Double.IsPositiveInfinity(objNumber) = True Then
            Fmt = ""

        ElseIf IsNumeric(objNumber) = True Then
            Dim dblNumb As Double = objNumber

            ' is not blank, convert it to a double so it can have the built-in
            ' format function applied to it.

            Fmt = dblNumb.ToString(FormatStr)
        Else
            Fmt = ""
        End If

        ' force conforming to the FormatStr dimensions

        If Len(Fmt) < Len(FormatStr) Then

            ' does the format control have decimal places specified and the input is not zero

            If NumDec(FormatStr, False) > 0 And Val(Fmt) <> 0 Then

                ' is there a "." in the input?

                If InStr(Fmt, ".") = 0 Then

                    ' no so add in one

                    Fmt = Fmt & "."
                End If
                ' When the format has decimals and the value is nonzero, spaces go after the
                ' digits until the decimal width matches, then in front: 1.5 with "##0.0#" becomes
                ' "  1.5 ". Zero values, and formats without decimals, are only right-justified: 5
                ' with "##0" becomes "  5".
                Do Until Len(Fmt) >= Len(FormatStr)

                    ' pad with spaces after the decimals or in front

                    If (NumDec(Fmt, False)) < NumDec(FormatStr, False) Then
                        Fmt = Fmt & " "
                    Else
                        Fmt = " " & Fmt
                    End If
                Loop
            Else
                ' A blank or non-numeric input ends as a run of spaces as wide as FormatStr.
                Fmt = Space(Len(FormatStr) - Len(Fmt)) & Fmt
            End If

            ' else input is longer then FormatStr so trim it back

        ElseIf Len(Fmt) > Len(FormatStr) Then
            ' Output longer than FormatStr is cut from the right, so 12345 with "##0" gives "123".
            Fmt = Left(Fmt, Len(FormatStr))
        End If


    End Function

#End Region

    ' Format Number to a string what it does vs FORMAT function is to handle
    ' nulls and "" instead of returning "#".  Fmt returns " " instead of "#".
    ' Fmt forces the formatted string to dimension of Format.

    Public Function Fmt4(ByVal strNumber As String, ByVal FormatStr As String) As String

        ' handle blanks in input data

        If Trim(strNumber) <> "" Then
            ' is not blank, convert it to a double so it can have the built-in
            ' format function applied to it.
            Fmt4 = Val(strNumber).ToString(FormatStr)

            ' don't print decimal points for zero

            If Val(strNumber) <> 0 Then
                ' A nonzero value printed without a point gets ".0", and one starting with a point
                ' gets a leading 0. For example 5 with "##0.##" goes "5", "5.0", "5.0 ", then "
                ' 5.0 ".
                If InStr(Fmt4, ".") = 0 And NumDec(FormatStr, False) > 0 Then
                    ' no so add in one
                    Fmt4 = Fmt4 & ".0"
                ElseIf Left(Fmt4, 1) = "." Then
                    Fmt4 = "0" & Fmt4
                End If

            End If

            If NumDec(FormatStr, False) > 0 Then
                ' does the format string have decimal points in it?
                If InStr(Fmt4, ".") = 0 Then
                    ' yes it does but there is no decimal point
                    ' in the formatted string then add spaces
                    ' for the decimals portion
                    Fmt4 = Replace(Fmt4, ".", "")  ' remove the trailing decimal point
                    ' This is reached for zero under a format whose decimals are optional. The
                    ' point and decimal columns are left blank, so 0 with "##0.##" gives "  0   ".
                    Fmt4 = Fmt4 & Space(NumDec(FormatStr, False) + 1)
                ElseIf NumDec(FormatStr, False) > NumDec(Fmt4, False) Then
                    ' there is a "." so if its larger then pad it.
                    Fmt4 = Fmt4 & Space(NumDec(FormatStr, False) - NumDec(Fmt4, False))
                End If
            End If

        Else
            ' here if string is blank so return an empty string.
            Fmt4 = ""
        End If

        ' force conforming to the FormatStr dimensions
        If Len(Fmt4) < Len(FormatStr) Then
            ' Output is only padded, never cut.
            Fmt4 = Space(Len(FormatStr) - Len(Fmt4)) & Fmt4

        End If

    End Function

    ' Format Number to a string what it does vs FORMAT function is to handle
    ' nulls and "" instead of returning "#".  Fmt returns " " instead of "#".
    ' Fmt forces the formatted string to dimension of Format.

    Public Function Fmt6(ByVal strNumber As String, ByVal FormatStr As String) As String


        ' handle blanks in input data

        If Trim(strNumber) <> "" Then
            ' is not blank, convert it to a double so it can have the built-in
            ' format function applied to it.
            Fmt6 = Format(Val(strNumber), FormatStr)
        Else
            ' here if string is null so return spaces.
            Fmt6 = Space(Len(FormatStr))
        End If

        ' force conforming to the FormatStr dimensions
        If Len(Fmt6) < Len(FormatStr) Then Fmt6 = Fmt6 & Space(Len(FormatStr) - Len(Fmt6))

    End Function

    Public Function Fmt2(ByRef strNumber As String, ByRef Decimals As Int16) As Object

        Dim dblCur As Double

        dblCur = Val(strNumber)

        ' Decimals of 1 to 6 are honoured; any other value prints a whole number.
        Select Case Decimals
            Case 1
                Fmt2 = dblCur.ToString("######0.0")
            Case 2
                Fmt2 = dblCur.ToString("######0.00")
            Case 3
                Fmt2 = dblCur.ToString("######0.000")
            Case 4
                Fmt2 = dblCur.ToString("######0.0000")
            Case 5
                Fmt2 = dblCur.ToString("######0.00000")
            Case 6
                Fmt2 = dblCur.ToString("######0.000000")
            Case Else
                Fmt2 = dblCur.ToString("######0")
        End Select

    End Function

    Public Function FmtSta(ByRef myNumber As VariantType, ByRef Decimals As Int16) As Object

        Dim dblCur As Double
        Dim Decpl As Int16
        Dim varTemp As Object
        Dim strVm As String = "", strDm As String = ""

        ' format the value with the requested decimal places

        dblCur = Val(myNumber)

        Select Case Decimals
            Case 1
                strVm = dblCur.ToString("######0.0")
            Case 2
                strVm = dblCur.ToString("######0.00")
            Case 3
                strVm = dblCur.ToString("######0.000")
            Case 4
                strVm = dblCur.ToString("######0.0000")
            Case 5
                strVm = dblCur.ToString("######0.00000")
            Case 6
                strVm = dblCur.ToString("######0.000000")
            Case Else
                strVm = dblCur.ToString("######0")
        End Select

        ' A plus sign goes before the last two digits of the whole part, as in station notation:
        ' 1234.56 gives 12+34.56 and 1234 gives 12+34. A whole part of one or two digits gets a
        ' leading 0+, so 5.25 gives 0+05.25 and 45.2 gives 0+45.2.
        Decpl = InStr(1, strVm, ".")
        Select Case Decpl
            Case 0
                If Len(strVm) < 3 Then strVm = Right$("00" & strVm, 3)
                varTemp = Left$(strVm, Len(strVm) - 2) & "+" & Mid$(strVm, Len(strVm) - 1)
            Case 2
                varTemp = "0+0" & strVm
            Case 3
                varTemp = "0+" & strVm
            Case Else
                varTemp = Left$(strVm, Decpl - 3) & "+" & Mid$(strVm, Decpl - 2)
        End Select

        FmtSta = varTemp

    End Function

    Public Function FirstWord(ByVal strWords As String) As String

        Dim Index As Int16
        Dim strChar As String
        Dim bytAsc As Integer

        ' Replace every character that is not a letter with a space

        For Index = 1 To Len(strWords)
            strChar = Mid(strWords, Index, 1)
            bytAsc = Asc(strChar)

            '     65-90: A..Z
            '     97-122: a..z

            If bytAsc < 65 Or (bytAsc >= 91 And bytAsc <= 96) Or bytAsc > 122 Then
                ' Every non-letter becomes a space, so the result is the first run of A to Z or a
                ' to z letters: "12-ABC DEF" gives ABC.
                Mid$(strWords, Index, 1) = " "
            End If
        Next

        strWords = Trim$(strWords)
        If InStr(strWords, " ") > 1 Then
            FirstWord = Left(strWords, InStr(strWords, " ") - 1)
        Else
            FirstWord = strWords
        End If

    End Function

#Region "String Functions"

    ' returns the number of occurrences of strChar in strInput

    Public Function CharacterCount(ByRef strInput As String, ByRef strChar As String) As Integer

        Dim arrParts() As String

        arrParts = Split(strInput, strChar)
        If UBound(arrParts) > -1 Then
            ' Split gives one more part than there are matches, so UBound is the count; strChar
            ' may be several characters long.
            CharacterCount = UBound(arrParts)
        Else
            CharacterCount = 0
        End If

    End Function

    ' returns the number of occurrences of StrSearch in strInput

    Public Function StringCount(ByRef strInput As String, ByRef StrSearch As String) As Integer

        Dim intPos As Integer
        Dim intCount As Integer
        Dim strWork As String = ""

        strWork = strInput
        Do While InStr(1, strWork, StrSearch) > 0
            intCount = intCount + 1
            intPos = InStr(1, strWork, StrSearch)
            If intPos >= Len(strWork) Then Exit Do
            ' The search resumes one character past the start of each match, so overlapping
            ' matches count: "aa" occurs 3 times in "aaaa".
            strWork = Mid(strWork, intPos + 1)
        Loop

        StringCount = intCount

    End Function

    Public Function RemLeadZeros(ByRef strData As String) As String

        Dim i As Int16
        Dim strWork As String = ""

        strWork = Trim(strData)
        For i = 1 To Len(strWork)
            If Left(strWork, 1) <> "0" Then Exit For
            ' A string of only zeros comes back empty, and "0.5" becomes ".5".
            strWork = Mid(strWork, 2)
        Next

        RemLeadZeros = strWork

    End Function

    ' returns the number of characters after the decimal point

    Public Function NumDec(ByRef strNumber As String, Optional ByVal blnTrim As Boolean = True) As Int16

        Dim intPoint As Int16

        intPoint = InStr(1, strNumber, ".")
        If intPoint = 0 Then Return 0

        If blnTrim Then
            Return Len(Trim(strNumber)) - intPoint
        End If

        ' Without trimming, trailing spaces count as decimal places: "1.5 " gives 2. Fmt and Fmt4
        ' pass False so the padding they add is counted.
        Return Len(strNumber) - intPoint

    End Function

    Public Function RemTrailDots(ByRef strInput As String) As String

        Dim strWork As String = strInput

        Do While Right(strWork, 1) = "."
            strWork = Left(strWork, Len(strWork) - 1)
        Loop

        RemTrailDots = strWork

    End Function

    Public Function RemCrLfNull(ByRef strText As String) As String

        Dim strWork As String = strText

        ' Line breaks are removed, not replaced by spaces, so "A" CRLF "B" becomes AB.
        strWork = Replace(strWork, vbCr, "")
        strWork = Replace(strWork, vbLf, "")
        strWork = Replace(strWork, vbNullChar, "")
        strWork = Trim(strWork)

        RemCrLfNull = strWork

    End Function

    Public Function RemEndCrLfSp(ByRef strText As String) As String

        Dim strWork As String = strText

        Do While Right(strWork, 1) = vbCr Or Right(strWork, 1) = vbLf Or Right(strWork, 1) = " "
            strWork = Left(strWork, Len(strWork) - 1)
        Loop

        RemEndCrLfSp = strWork

    End Function

    ' sorts the array, removes duplicate and blank entries and shrinks the array

    Public Function RemDupsAndBlanksInArray(ByRef arrString() As String) As Boolean

        Dim i As Integer
        Dim j As Integer
        Dim intLast As Integer
        Dim strLast As String = ""

        If arrString Is Nothing Then Return False

        ' The list must be sorted because a duplicate is found only by comparison with strLast,
        ' the last kept value.
        SortStringList(arrString, 1)

        For i = LBound(arrString) To UBound(arrString)
            If arrString(i) = strLast Or arrString(i) = "" Then
                arrString(i) = ""
                For j = i + 1 To UBound(arrString)
                    If arrString(j) = strLast Then
                        arrString(j) = ""
                    ElseIf arrString(j) <> "" And arrString(j) <> strLast Then
                        ' The next new value is pulled forward into the blank or duplicate slot,
                        ' keeping the kept values packed at the front.
                        arrString(i) = arrString(j)
                        arrString(j) = ""
                        strLast = arrString(i)
                        intLast = i
                        Exit For
                    End If
                Next
            ElseIf arrString(i) <> "" Then
                strLast = arrString(i)
                intLast = i
            End If
        Next

        ' The array is cut after the last kept value, taking the lower bound as 0; if every entry
        ' is blank, one empty element remains. False is returned only for Nothing.
        ReDim Preserve arrString(intLast)

        Return True

    End Function

    Public Function IsAlpha(ByRef strTemp As String) As Boolean

        Dim i As Int16

        ' An empty string counts as alphabetic, and only A to Z pass.
        IsAlpha = True
        For i = 1 To Len(strTemp)
            If Asc(Mid(strTemp, i, 1)) < 65 Or Asc(Mid(strTemp, i, 1)) > 90 Then
                IsAlpha = False
                Exit For
            End If
        Next

    End Function

    Public Function IsAlphaNum(ByRef strAN As String) As Boolean

        Dim i As Int16

        IsAlphaNum = True
        For i = 1 To Len(strAN)
            Select Case Asc(Mid(strAN, i, 1))
                ' Only digits and upper-case letters pass; an empty string returns True.
                Case 48 To 57, 65 To 90
                Case Else
                    IsAlphaNum = False
                    Exit For
            End Select
        Next

    End Function

    Public Function IsDigit(ByRef strCharacter As String) As Boolean

        ' Only the first character is tested.
        Select Case Asc(strCharacter)
            Case 48 To 57
                Return True
        End Select

        Return False

    End Function

    Public Function RemEOL(ByRef strString As String) As String

        ' Only one trailing CRLF or LF is removed.
        If Right(strString, 2) = vbCrLf Then
            RemEOL = Left(strString, Len(strString) - 2)
        ElseIf Right(strString, 1) = vbLf Then
            RemEOL = Left(strString, Len(strString) - 1)
        Else
            RemEOL = strString
        End If

    End Function

    Public Function GetFirstLetters(ByRef strInput As String) As String

        Dim arrWords() As String
        Dim i As Int16
        Dim strWork As String = ""

        arrWords = Split(strInput, " ")
        For i = LBound(arrWords) To UBound(arrWords)
            arrWords(i) = Left(arrWords(i), 1)
        Next

        strWork = Join(arrWords, " ")
        ' Empty words from repeated spaces add nothing, so "North  Star Point" gives NSP.
        GetFirstLetters = Replace(strWork, " ", "")

    End Function

    ' turns "FIRST MIDDLE LAST" into "LAST F. M."

    Public Function GetPCName(ByRef strInput As String) As String

        Dim arrNames() As String
        Dim strWork As String = ""

        strWork = Trim(UCase(strInput))
        If InStr(strInput, " ") > 0 Then
            arrNames = Split(strWork, " ")
            ' Only a name of exactly three words split by single spaces is rearranged and
            ' upper-cased; anything else is returned as given, not upper-cased.
            If UBound(arrNames) = 2 Then
                GetPCName = arrNames(UBound(arrNames)) & " " & Left(arrNames(0), 1) & ". " & Left(arrNames(1), 1) & "."
            Else
                GetPCName = strInput
            End If
        Else
            GetPCName = strInput
        End If

    End Function

    Public Function RemSpaces(ByRef txtString As String) As String

        Dim strWork As String = txtString

        ' Tabs become spaces first so they join the runs being shortened; longer runs are replaced
        ' before shorter ones.
        strWork = Replace(strWork, vbTab, " ")
        strWork = Replace(strWork, "     ", " ")
        strWork = Replace(strWork, "    ", " ")
        strWork = Replace(strWork, "   ", " ")
        strWork = Replace(strWork, "  ", " ")

        RemSpaces = strWork

    End Function

    ' returns the part of the string left of the decimal point

    Public Function LtOfDot(ByRef strString As String) As String

        Dim intPoint As Int16 = InStr(1, strString, ".")

        Select Case intPoint
            Case 0
                ' Only the result for a string with no point is trimmed.
                LtOfDot = Trim(strString)
            Case 1
                LtOfDot = ""
            Case Else
                LtOfDot = Left(strString, intPoint - 1)
        End Select

    End Function

    ' returns the part of the string right of the decimal point

    Public Function RtOfDot(ByRef strString As String) As String

        Dim intPoint As Int16 = InStr(1, strString, ".")

        Select Case intPoint
            Case 0
                RtOfDot = ""
            ' A trailing point gives "".
            Case Len(strString)
                RtOfDot = ""
            Case Else
                RtOfDot = Mid(strString, intPoint + 1)
        End Select

    End Function

    ' returns the value after the "=" without quote marks

    Public Function GetEData(ByRef strInput As String) As String

        If InStr(1, strInput, "=") > 0 Then
            ' The result is the text after the first "=" with every double quote removed: NAME =
            ' "AB 12" gives AB 12.
            Dim strWork As String = Mid(strInput, InStr(1, strInput, "=") + 1)
            strWork = Replace(strWork, """", "")
            GetEData = Trim(strWork)
        Else
            GetEData = ""
        End If

    End Function

    ' converts a string to title case

    Public Function Tcase(ByRef strTitle As String) As String

        Dim arrWords() As String
        Dim i As Int16
        Dim strWork As String

        If Len(strTitle) = 0 Then
            Tcase = ""
        Else
            strWork = LCase(strTitle)
            If InStr(1, strWork, " ") > 0 Then
                arrWords = Split(strWork, " ")
                For i = LBound(arrWords) To UBound(arrWords)
                    Select Case arrWords(i)
                        ' Short words stay lower case except as the first word, so "the top of
                        ' hill" gives "The Top of Hill". Spaces take priority, and backslashes are
                        ' used only when there is no space.
                        Case "of", "the", "a", "an", "to", "it"
                            If i = 0 Then
                                Mid(arrWords(i), 1, 1) = UCase(Mid(arrWords(i), 1, 1))
                            End If
                        ' Empty words from repeated spaces are left as they are.
                        Case vbNullChar, ""
                        Case Else
                            Mid(arrWords(i), 1, 1) = UCase(Mid(arrWords(i), 1, 1))
                    End Select
                Next
                Tcase = Join(arrWords, " ")
            ElseIf InStr(1, strWork, "\") > 0 Then
                arrWords = Split(strWork, "\")
                For i = LBound(arrWords) To UBound(arrWords)
                    Mid(arrWords(i), 1, 1) = UCase(Mid(arrWords(i), 1, 1))
                Next
                Tcase = Join(arrWords, "\")
            Else
                Tcase = UCase(Left(strWork, 1)) & Mid(strWork, 2)
            End If
        End If

    End Function

    ' pads the items of the array with spaces to NumChar characters

    Public Sub FmtArray(ByRef arrName() As String, ByRef NumChar As Int16)

        Dim i As Integer

        For i = LBound(arrName) To UBound(arrName)
            ' Items already longer than NumChar are left as they are.
            If NumChar > Len(arrName(i)) Then
                arrName(i) = arrName(i) & Space(NumChar - Len(arrName(i)))
            End If
        Next

    End Sub

    Public Function Sn(ByRef X As VariantType) As String

        ' Zero is given "+".
        If Val(X) >= 0 Then
            Sn = "+"
        Else
            Sn = "-"
        End If

    End Function

#End Region

#Region "Statistics"

    Public Function SDev(ByRef arrMeas() As String) As Single

        Dim dblSum As Double
        Dim intNum As Int16
        Dim dblSumSq As Double
        Dim dblMean As Double
        Dim i As Int16

        On Error GoTo ErrHandler

        For i = LBound(arrMeas) To UBound(arrMeas)
            If arrMeas(i) <> "" Then
                dblSum = dblSum + Val(arrMeas(i))
                intNum = intNum + 1
            End If
        Next

        ' With no non-blank entries this is 0/0 in Double, giving NaN rather than an error. The
        ' sum of squares then stays 0, so 0 is returned.
        dblMean = dblSum / intNum

        For i = LBound(arrMeas) To UBound(arrMeas)
            If arrMeas(i) <> "" Then
                dblSumSq = dblSumSq + (Val(arrMeas(i)) - dblMean) ^ 2
            End If
        Next

        If dblSumSq <> 0 Then
            ' The result is 0.6745 × sqrt(sum of squared residuals / (n·(n − 1))), with n counting
            ' non-blank entries; non-numeric text counts as 0. For 10.0, 10.2 and 10.4 the sum is
            ' 0.08 and the divisor 6, so the square root is about 0.1155 and the result about 0.0779.
            Return 0.6745 * Sqrt(dblSumSq / (intNum * (intNum - 1)))
        End If

        Return 0

ErrHandler:
        Return 0

    End Function

    Public Function SDev2(ByRef SE1 As Single, ByRef N1 As Int16, ByRef SE2 As Single, ByRef N2 As Int16) As Single

        Dim sngVar1 As Single
        Dim sngVar2 As Single

        On Error GoTo ErrHandler

        sngVar1 = SE1 ^ 2 * (N1 - 1)
        sngVar2 = SE2 ^ 2 * (N2 - 1)

        ' Pools two results: SE1 = SE2 = 1 with N1 = N2 = 5 gives sqrt(8 / 8) = 1.
        Return Sqrt((sngVar1 + sngVar2) / (N1 + N2 - 2))

ErrHandler:
        Return 0

    End Function

    ' computes the mean and standard deviation of the measurements, rejecting
    ' the largest residual while it exceeds dblRejLimit

    Public Sub MnStdDev(ByRef arrMeas() As String, ByVal dblRejLimit As Double, ByRef dblMean As Double, ByRef dblStdDev As Double, ByRef intNumRej As Int16, ByRef strErrMsg As String)

        Dim intCount As Int16
        Dim blnRejected As Boolean
        Dim dblSum As Double
        Dim intNum As Int16
        Dim dblMaxResid As Double
        Dim i As Int16
        Dim dblSumSq As Double
        Dim dblResid As Double

        On Error GoTo ErrHandler

        strErrMsg = ""
        intNumRej = 0

        For i = LBound(arrMeas) To UBound(arrMeas)
            If arrMeas(i) <> "" Then
                intCount = intCount + 1
            End If
        Next

        If intCount = 0 Then
            strErrMsg = "No observations in input!"
        Else
            Do
                ' Totals are cleared on every pass because the pass before may have blanked a
                ' rejected entry.
                dblSum = 0
                dblSumSq = 0
                dblStdDev = 0
                blnRejected = False
                intNum = 0
                dblMaxResid = 0

                For i = LBound(arrMeas) To UBound(arrMeas)
                    ' The mean uses only entries whose Val is nonzero, so blanks, zero readings
                    ' and text that does not start with a number stay out of the sum and the
                    ' count.
                    If Val(arrMeas(i)) <> 0 Then
                        dblSum = dblSum + CDbl(arrMeas(i))
                        intNum = intNum + 1
                    End If
                Next

                If intNum > 0 Then
                    dblMean = dblSum / intNum
                Else
                    strErrMsg = "All observations rejected!"
                    GoTo ErrHandler
                End If

                For i = LBound(arrMeas) To UBound(arrMeas)
                    If arrMeas(i) <> "" Then
                        dblResid = Val(arrMeas(i)) - dblMean
                        ' dblMaxResid starts at 0, so only residuals above the mean are
                        ' candidates; a reading below the mean is never rejected.
                        If dblResid > dblMaxResid Then
                            dblMaxResid = dblResid
                        End If
                    End If
                Next

                For i = LBound(arrMeas) To UBound(arrMeas)
                    If arrMeas(i) <> "" Then
                        dblResid = Val(arrMeas(i)) - dblMean
                        ' Every entry tied at the largest residual is rejected in the same pass
                        ' and blanked in the caller's array. With a limit of 0.5, the readings
                        ' 10.0, 10.1 and 11.0 have mean 10.367, so 11.0 is rejected (residual
                        ' 0.633). The next pass has mean 10.05, rejects nothing and gives
                        ' sqrt(0.005 / 1) = 0.071.
                        If dblResid = dblMaxResid And dblMaxResid > dblRejLimit Then
                            intNumRej = intNumRej + 1
                            arrMeas(i) = ""
                            blnRejected = True
                        Else
                            dblSumSq = dblSumSq + dblResid ^ 2
                        End If
                    End If
                Next
            Loop While blnRejected

            If dblSumSq <> 0 And intNum > 1 Then
                ' This is the sample standard deviation of the final pass, divided by n − 1; with
                ' one reading left it stays 0.
                dblStdDev = Sqrt(dblSumSq / (intNum - 1))
            End If

            Exit Sub
        End If

ErrHandler:
        dblMean = 0
        dblStdDev = 0

    End Sub

    Public Function Mean(ByRef arrMeas() As String) As Double

        Dim dblSum As Double
        Dim intNum As Int16
        Dim i As Int16

        On Error GoTo ErrHandler

        For i = LBound(arrMeas) To UBound(arrMeas)
            If arrMeas(i) <> "" Then
                dblSum = dblSum + Val(arrMeas(i))
                intNum = intNum + 1
            End If
        Next

        ' With no non-blank entries this divides 0 by 0 in Double and returns NaN; no error is
        ' raised, so ErrHandler does not run.
        Return dblSum / intNum

ErrHandler:
        Return 0

    End Function

#End Region

End Module
