' Spells out a number in English words, taking any value that converts to a string. The lookup
' tables are filled on first use by each instance, then the text is cleaned, checked and split at
' the decimal point. The whole part is spelled by splitting off the largest power of a thousand
' and calling NumberToWords recursively on both the leading count and the remainder. Anything
' after the point is read out one digit at a time after the word "point".
Option Explicit On

Public Class NumbertoWords

    ''' <summary>
    ''' Set once the tables below are filled, so later calls on the same instance, including the
    ''' recursive ones, skip InitNumToWords.
    ''' </summary>
    Private bNumToWordInit As Boolean

    Private strNumberWords(19) As String
    ''' <summary>
    ''' Only indexes 1 to 4 are filled; the size limit in NumberToWords keeps the group index within
    ''' that range.
    ''' </summary>
    Private strNumberGroups(10) As String
    ''' <summary>
    ''' Indexes 0 and 1 stay empty because values under 20 are spelled from strNumberWords instead.
    ''' </summary>
    Private strNumberTenWords(9) As String

    Private Sub InitNumToWords()
        strNumberWords(0) = "zero"
        strNumberWords(1) = "one"
        strNumberWords(2) = "two"
        strNumberWords(3) = "three"
        strNumberWords(4) = "four"
        strNumberWords(5) = "five"
        strNumberWords(6) = "six"
        strNumberWords(7) = "seven"
        strNumberWords(8) = "eight"
        strNumberWords(9) = "nine"
        strNumberWords(10) = "ten"
        strNumberWords(11) = "eleven"
        strNumberWords(12) = "twelve"
        strNumberWords(13) = "thirteen"
        strNumberWords(14) = "fourteen"
        strNumberWords(15) = "fifteen"
        strNumberWords(16) = "sixteen"
        strNumberWords(17) = "seventeen"
        strNumberWords(18) = "eighteen"
        strNumberWords(19) = "nineteen"

        strNumberTenWords(2) = "twenty"
        strNumberTenWords(3) = "thirty"
        strNumberTenWords(4) = "forty"
        strNumberTenWords(5) = "fifty"
        strNumberTenWords(6) = "sixty"
        strNumberTenWords(7) = "seventy"
        strNumberTenWords(8) = "eighty"
        strNumberTenWords(9) = "ninety"

        strNumberGroups(1) = "thousand"
        strNumberGroups(2) = "million"
        strNumberGroups(3) = "billion"
        strNumberGroups(4) = "trillion"

        bNumToWordInit = True
    End Sub

    Public Function NumberToWords(ByVal vNumber As Object) As String
        Dim dcentsnotation As Boolean
        Dim dollars As Double, nDecimalPoint As Long, nCount As Long, i As Long
        Dim strWordGroup As String
        Dim strWordDollars As String
        Dim strWordCents As String, strCents As String

        dcentsnotation = False

        If Not bNumToWordInit Then
            InitNumToWords()
        End If

        Dim strDNumber As String
        strDNumber = vNumber
        ' treat vNumber as a string, scrub it clean for $ , and spaces
        strDNumber = Replace(strDNumber, "$", "")
        strDNumber = Replace(strDNumber, ",", "")
        strDNumber = Replace(strDNumber, " ", "")

        ' Accounting-style brackets mark a negative amount, so "(12.50)" becomes "-12.50" before
        ' the numeric check.
        If Left(strDNumber, 1) = "(" And Right(strDNumber, 1) = ")" Then
            strDNumber = "-" & Mid(strDNumber, 2, Len(strDNumber) - 2)
        End If

        If Not IsNumeric(strDNumber) Then
            strWordDollars = "Invalid Number"
        ElseIf Math.Abs(Val(strDNumber)) >= 999999999999999.0 Then
            strWordDollars = "Number too big"
        Else

            ' find the decimal point, everything before is dollars
            ' everything after is cents (to two digits)
            nDecimalPoint = InStr(1, strDNumber, ".")
            If nDecimalPoint > 0 Then
                strWordGroup = Left(strDNumber, nDecimalPoint - 1)
                ' For "12.5" the point is at position 3, giving whole text "12" and fraction "5";
                ' a trailing point as in "12." leaves "0", which is read as "twelve point zero".
                strCents = Right(strDNumber, Len(strDNumber) - nDecimalPoint)
                If strCents = "" Then
                    strCents = "0"
                End If

                If dcentsnotation Then
                    If Len(strCents) > 2 Then
                        strCents = CStr(CInt(Val("." & strCents) * 100))
                    ElseIf Len(strCents) < 2 Then
                        strCents = Left(strCents & "00", 2)
                    End If
                End If
            Else
                If dcentsnotation Then
                    strCents = "0"
                End If
                strWordGroup = strDNumber
            End If

            ' The sign stays in the integer text; Val gives a negative value, except for "-0",
            ' so the text itself is checked as well before "negative" is added.
            vNumber = Val(strWordGroup)

            ' convert dollars
            If vNumber < 0 Or Left(strWordGroup, 1) = "-" Then
                strWordDollars = "negative" ' handle negative numbers
                vNumber = System.Math.Abs(vNumber)
            End If

            If vNumber > 0 Then
                ' The group index is the whole number of thousands powers, e.g. 1234567 gives
                ' Log1000 ≈ 2.03, so 2 ("million"); the logarithms can round up just below a
                ' power of 1000 (999999999999998 gives 5), or down at one, so the index steps
                ' back or on when needed.
                nCount = Int(System.Math.Log(vNumber) / System.Math.Log(1000))
                If 1000 ^ nCount > vNumber Then nCount = nCount - 1
                If 1000 ^ (nCount + 1) <= vNumber Then nCount = nCount + 1

                ' if greater than 999
                If nCount > 0 Then
                    ' For 1234567 with index 2, 1.234567 truncates to 1, giving "one million"; the
                    ' remainder 234567 is spelled by the recursive call below and appended.
                    dollars = vNumber / (1000 ^ nCount)
                    dollars = Int(dollars)
                    strWordDollars = Trim(strWordDollars & " " & Trim(NumberToWords(dollars)) & " " & strNumberGroups(nCount))
                    If vNumber - (dollars * 1000 ^ nCount) > 0 Then
                        strWordDollars = strWordDollars & " " & NumberToWords(vNumber - (dollars * 1000 ^ nCount))
                    End If

                    ' if less than 1000
                Else

                    If vNumber > 99 Then
                        ' For 345 the hundreds digit is Int(3.45) = 3, giving "three hundred" and
                        ' leaving 45, which the tens step turns into "forty five".
                        strWordDollars = Trim(strWordDollars & " " & strNumberWords(Int(vNumber / 100)) & " hundred")
                        vNumber = vNumber Mod 100
                    End If

                    If vNumber > 19 Then
                        strWordDollars = Trim(strWordDollars & " " & strNumberTenWords(Int(vNumber / 10)))
                        vNumber = vNumber Mod 10
                        If vNumber > 0 Then
                            strWordDollars = Trim(strWordDollars & " " & strNumberWords(vNumber))
                        End If
                    ElseIf vNumber > 0 Then
                        strWordDollars = Trim(strWordDollars & " " & strNumberWords(vNumber))
                    End If

                End If

            Else
                ' A whole part of 0 gives "zero"; together with the sign check above, "-0" gives
                ' "negative zero".
                strWordDollars = Trim(strWordDollars & " zero")
            End If

            ' convert cents
            If dcentsnotation Then
                strWordDollars = Trim(strWordDollars & " dollars and")
                strWordDollars = strWordDollars & " " & NumberToWords(strCents)
                strWordDollars = Trim(strWordDollars & " cents")
            Else
                ' With no decimal point strCents is never assigned, and VB compares an unassigned
                ' string as equal to "", so no "point" is added.
                If strCents <> "" Then
                    strWordDollars = Trim(strWordDollars & " point")
                    ' Each fractional digit is spelled on its own, so "3.05" reads "three point
                    ' zero five".
                    For i = 1 To Len(strCents)
                        strWordCents = Mid(strCents, i, 1)
                        strWordDollars = strWordDollars & " " & strNumberWords(Val(strWordCents))
                    Next i
                End If
            End If

        End If

        ' Invalid and oversized inputs return a message string here instead of raising an error.
        NumberToWords = strWordDollars

    End Function

End Class
