' Recomputes a challan's total from six groups of digit boxes whenever a key is released in any of
' them, and shows that total both digit by digit and in words. Each group's boxes are joined as
' text into one number. Fractions are cut off by rZero, and the six numbers are parsed and added.
' The sum is spread one digit per box from the units upward and passed to CurrencyToWordE_Challan.
' Its ";"-separated result is read from the end to fill the word labels, using class-level fields
' such as finalwords, length, the brwords arrays and wordsval. A caption is also chosen from the
' assessment year held in Assyear.
Option Compare Text

Imports Telerik.WinControls.UI
Imports Telerik.WinControls
Imports TelerikData
Imports System.Net.Mail
Imports itextsharp.text.pdf
Imports itextsharp.text
Imports MergePdfs

Partial Public Class TaxChallan
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Runs on KeyUp of every box in the six groups, so totals and words refresh after each
    ''' keystroke; everything is recomputed from scratch and no running total is kept.
    ''' </summary>
    Sub CalcTotal() Handles TextBox199.KeyUp, TextBox198.KeyUp, TextBox197.KeyUp, TextBox196.KeyUp, TextBox195.KeyUp, TextBox194.KeyUp, TextBox193.KeyUp, TextBox192.KeyUp, TextBox191.KeyUp, TextBox190.KeyUp, TextBox189.KeyUp, TextBox188.KeyUp, TextBox209.KeyUp, TextBox208.KeyUp, TextBox207.KeyUp, TextBox206.KeyUp, TextBox205.KeyUp, TextBox204.KeyUp, TextBox203.KeyUp, TextBox202.KeyUp, TextBox201.KeyUp, TextBox200.KeyUp, TextBox217.KeyUp, TextBox216.KeyUp, TextBox215.KeyUp, TextBox214.KeyUp, TextBox213.KeyUp, TextBox212.KeyUp, TextBox211.KeyUp, TextBox210.KeyUp, TextBox229.KeyUp, TextBox228.KeyUp, TextBox230.KeyUp, TextBox231.KeyUp, TextBox232.KeyUp, TextBox233.KeyUp, TextBox234.KeyUp, TextBox235.KeyUp, TextBox236.KeyUp, TextBox237.KeyUp, TextBox240.KeyUp, TextBox239.KeyUp, TextBox238.KeyUp, TextBox243.KeyUp, TextBox242.KeyUp, TextBox241.KeyUp, TextBox246.KeyUp, TextBox245.KeyUp, TextBox244.KeyUp, TextBox249.KeyUp, TextBox248.KeyUp, TextBox247.KeyUp, TextBox253.KeyUp, TextBox252.KeyUp, TextBox251.KeyUp, TextBox250.KeyUp, TextBox257.KeyUp, TextBox256.KeyUp, TextBox255.KeyUp, TextBox254.KeyUp
        Dim sum, sumB, sumC, sumB1, sumC1, sumA As String
        Dim Total As String = ""
        ' The first four characters of Assyear are read as the year; e.g. "2013-14" gives 2013, so
        ' Label23 shows "Others", while 2014 or later shows the 234E fee caption.
        Dim year As Integer = Mid(Assyear, 1, 4)
        If year < 2014 Then
            Label23.Text = "Others"
        Else
            Label23.Text = "Fee under sec. 234E"

        End If
        ' The + here joins text rather than adding, because every operand is a String; each group
        ' of ten boxes therefore forms one number, with the first box listed as the leading digit.
        ' E.g. TextBox196 "1", TextBox197 "5" and the rest empty give "15".
        sum = TextBox196.Text + TextBox197.Text + TextBox195.Text + TextBox194.Text + TextBox192.Text + TextBox193.Text + TextBox191.Text + TextBox190.Text + TextBox188.Text + TextBox189.Text
        sumB = TextBox206.Text + TextBox207.Text + TextBox205.Text + TextBox204.Text + TextBox202.Text + TextBox203.Text + TextBox201.Text + TextBox200.Text + TextBox198.Text + TextBox199.Text
        sumC = TextBox216.Text + TextBox217.Text + TextBox215.Text + TextBox214.Text + TextBox212.Text + TextBox213.Text + TextBox211.Text + TextBox210.Text + TextBox208.Text + TextBox209.Text
        sumB1 = TextBox236.Text + TextBox237.Text + TextBox235.Text + TextBox234.Text + TextBox232.Text + TextBox233.Text + TextBox231.Text + TextBox230.Text + TextBox228.Text + TextBox229.Text
        sumC1 = TextBox246.Text + TextBox247.Text + TextBox245.Text + TextBox244.Text + TextBox242.Text + TextBox243.Text + TextBox241.Text + TextBox240.Text + TextBox238.Text + TextBox239.Text
        sumA = TextBox256.Text + TextBox257.Text + TextBox255.Text + TextBox254.Text + TextBox252.Text + TextBox253.Text + TextBox251.Text + TextBox250.Text + TextBox248.Text + TextBox249.Text

        ' A group whose boxes are all blank yields an empty string, which Convert.ToInt32 would
        ' reject; assigning 0 stores "0" so that group adds nothing.
        If String.IsNullOrEmpty(sum) = True Then
            sum = 0
        End If
        If String.IsNullOrEmpty(sumB) = True Then
            sumB = 0
        End If
        If String.IsNullOrEmpty(sumC) = True Then
            sumC = 0
        End If
        If String.IsNullOrEmpty(sumB1) = True Then
            sumB1 = 0
        End If
        If String.IsNullOrEmpty(sumC1) = True Then
            sumC1 = 0
        End If
        If String.IsNullOrEmpty(sumA) = True Then
            sumA = 0
        End If


        ' Each group is cut at its first "." by rZero and parsed; e.g. groups "15" and "120" with
        ' the rest "0" give 135, stored back as the string "135". A group that is not a plain
        ' integer raises FormatException and the method returns, leaving the previous digits and
        ' words on screen.
        Try
            Total = Convert.ToInt32(rZero(sum)) + Convert.ToInt32(rZero(sumB)) + Convert.ToInt32(rZero(sumC)) + Convert.ToInt32(rZero(sumB1)) + Convert.ToInt32(rZero(sumA)) + Convert.ToInt32(rZero(sumC1))
        Catch ex As FormatException
            Exit Sub
        End Try

        ' The result boxes are cleared first so a shorter total does not leave stale high digits
        ' from an earlier, longer one.
        TextBox2.Text = ""
        TextBox1.Text = ""
        TextBox3.Text = ""
        TextBox4.Text = ""
        TextBox6.Text = ""
        TextBox5.Text = ""
        TextBox7.Text = ""
        TextBox8.Text = ""
        TextBox10.Text = ""
        TextBox9.Text = ""

        ' Array order sets place value, index 0 being units: the loop takes digits from the right
        ' end of Total, so "135" puts "5" in TextBox2, "3" in TextBox1 and "1" in TextBox3, and
        ' higher boxes stay blank. Ten boxes hold every digit of any Int32 total.
        Dim txt As RadTextBox() = {TextBox2, TextBox1, TextBox3, TextBox4, TextBox6, TextBox5, TextBox7, TextBox8, TextBox10, TextBox9}
        Dim i As Integer
        For i = 0 To Total.Length - 1
            txt(i).Text = Total(Total.Length - (i + 1)).ToString()
        Next
        ' The words are split on ";" and read from the end: the last segment fills the tens and
        ' units labels, and each earlier segment fills the next label up. length keeps the segment
        ' count for the indexing below, and all six labels are cleared so a smaller amount leaves
        ' no old words.
        InWords = CurrencyToWordE_Challan(Total)
        finalwords = InWords.Split(";")

        length = finalwords.Length
        Label44.Text = ""
        Label42.Text = ""
        Label39.Text = ""
        Label40.Text = ""
        Label43.Text = ""
        Label41.Text = ""

        If Not finalwords.Length < 1 Then
            If Not finalwords(length - 1) = String.Empty Then
                'BR(First Word)
                brwordsval = LTrim(finalwords(length - 1))
                ' Matches below ignore case because of Option Compare Text, but must otherwise
                ' equal the spelling produced by the words function, including "Fourty".
                brwords = brwordsval.Split(" ")
                ' A two-word segment is a tens word plus a units word, e.g. "Twenty Five" gives
                ' Label42 "Two" and Label44 "Five".
                If brwords.Length = 2 Then
                    If brwords(0) = "Twenty" Then
                        Label42.Text = "Two"
                        Label44.Text = brwords(1)
                    ElseIf brwords(0) = "Thirty" Then
                        Label42.Text = "Three"
                        Label44.Text = brwords(1)
                    ElseIf brwords(0) = "Fourty" Then
                        Label42.Text = "Four"
                        Label44.Text = brwords(1)
                    ElseIf brwords(0) = "Fifty" Then
                        Label42.Text = "Five"
                        Label44.Text = brwords(1)
                    ElseIf brwords(0) = "Sixty" Then
                        Label42.Text = "Six"
                        Label44.Text = brwords(1)
                    ElseIf brwords(0) = "Seventy" Then
                        Label42.Text = "Seven"
                        Label44.Text = brwords(1)
                    ElseIf brwords(0) = "Eighty" Then
                        Label42.Text = "Eight"
                        Label44.Text = brwords(1)
                    ElseIf brwords(0) = "Ninety" Then
                        Label42.Text = "Nine"
                        Label44.Text = brwords(1)

                    End If
                End If
                ' A single word is either a round ten ("Thirty" gives "Three" and "Zero"), a teen
                ' ("Fourteen" gives "One" and "Four"), or a units word that goes to Label44.
                If brwords.Length = 1 Then
                    If brwords(0) = "Twenty" Then
                        Label42.Text = "Two"
                        Label44.Text = "Zero"

                    ElseIf brwords(0) = "Thirty" Then
                        Label42.Text = "Three"
                        Label44.Text = "Zero"

                    ElseIf brwords(0) = "Fourty" Then
                        Label42.Text = "Four"
                        Label44.Text = "Zero"

                    ElseIf brwords(0) = "Fifty" Then
                        Label42.Text = "Five"
                        Label44.Text = "Zero"

                    ElseIf brwords(0) = "Sixty" Then
                        Label42.Text = "Six"
                        Label44.Text = "Zero"

                    ElseIf brwords(0) = "Seventy" Then
                        Label42.Text = "Seven"
                        Label44.Text = "Zero"

                    ElseIf brwords(0) = "Eighty" Then
                        Label42.Text = "Eight"
                        Label44.Text = "Zero"

                    ElseIf brwords(0) = "Ninety" Then
                        Label42.Text = "Nine"
                        Label44.Text = "Zero"

                    ElseIf brwords(0) = "Ten" Then
                        Label42.Text = "One"
                        Label44.Text = "Zero"

                    ElseIf brwords(0) = "Eleven" Then
                        Label42.Text = "One"
                        Label44.Text = "One"

                    ElseIf brwords(0) = "Twelve" Then
                        Label42.Text = "One"
                        Label44.Text = "Two"

                    ElseIf brwords(0) = "Thirteen" Then
                        Label42.Text = "One"
                        Label44.Text = "Three"

                    ElseIf brwords(0) = "Fourteen" Then
                        Label42.Text = "One"
                        Label44.Text = "Four"

                    ElseIf brwords(0) = "Fifteen" Then
                        Label42.Text = "One"
                        Label44.Text = "Five"

                    ElseIf brwords(0) = "Sixteen" Then
                        Label42.Text = "One"
                        Label44.Text = "Six"

                    ElseIf brwords(0) = "Seventeen" Then
                        Label42.Text = "One"
                        Label44.Text = "Seven"

                    ElseIf brwords(0) = "Eighteen" Then
                        Label42.Text = "One"
                        Label44.Text = "Eight"

                    ElseIf brwords(0) = "Nineteen" Then
                        Label42.Text = "One"
                        Label44.Text = "Nine"
                    Else
                        ' Label42 becomes "Zero" only when the class-level flag wordsval is False;
                        ' otherwise it keeps the blank text set above.
                        If wordsval = False Then
                            Label42.Text = "Zero"
                        End If
                        Label44.Text = brwords(0)
                        If Label44.Text = "" Then
                            Label44.Text = "Zero"
                        End If
                    End If
                End If
            Else
                ' An empty last segment means no tens or units, so both labels show "Zero".
                Label42.Text = "Zero"
                Label44.Text = "Zero"
            End If

        End If


        ' Only the first word of the second-to-last segment reaches Label39, and an empty segment
        ' shows "Zero".
        If Not finalwords.Length < 2 Then
            If Not finalwords(length - 2) = String.Empty Then
                ' BC(Second Word) 
                brwords1 = finalwords(length - 2).Split(" ")
                Label39.Text = brwords1(0)
            Else
                Label39.Text = "Zero"
            End If
        End If

        ' When the words have fewer than three segments, this label and the later ones stay blank
        ' from the clearing above rather than showing "Zero".
        If Not finalwords.Length < 3 Then
            If finalwords(length - 3) <> "" Then
                If Not finalwords(length - 3) = String.Empty Then
                    'AR(Third Word)
                    brwords2 = finalwords(length - 3).Split(" ")
                    ' A segment of exactly two words keeps just its first word, and a longer one
                    ' keeps its first two words joined by a space; the fourth and fifth segments
                    ' below follow the same rule for Label43 and Label41.
                    If brwords2.Length = 2 Then
                        Label40.Text = brwords2(0)
                        If Label40.Text = "" Then
                            Label40.Text = "Zero"
                        End If
                    Else
                        Label40.Text = brwords2(0) & " " & brwords2(1)
                    End If
                Else
                    Label40.Text = "Zero"

                End If
            End If
        End If
        If Not finalwords.Length < 4 Then
            If Not finalwords(length - 4) = String.Empty Then
                'BC(Fourth Word)
                brwords3 = finalwords(length - 4).Split(" ")
                If brwords3.Length = 2 Then
                    Label43.Text = brwords3(0)
                    If Label43.Text = "" Then
                        Label43.Text = "Zero"
                    End If
                Else
                    Label43.Text = brwords3(0) & " " & brwords3(1)
                End If
            Else
                Label43.Text = "Zero"

            End If
        End If
        If Not finalwords.Length < 5 Then
            If Not finalwords(length - 5) = String.Empty Then
                'CC(Fifth Word)
                brwords4 = finalwords(length - 5).Split(" ")
                If brwords4.Length = 2 Then
                    Label41.Text = brwords4(0)
                    If Label41.Text = "" Then
                        Label41.Text = "Zero"
                    End If
                Else
                    Label41.Text = brwords4(0) & " " & brwords4(1)
                End If
            Else
                Label41.Text = "Zero"

            End If

        End If
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        Me.Dispose()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns the text before the first "." or the whole text when there is none; e.g. "12.50"
    ''' gives "12", while ".5" gives "", which then fails to parse and makes CalcTotal return early.
    ''' </summary>
    Private Function rZero(ByVal val As String)
        If InStr(val, ".") > 0 Then
            Return Microsoft.VisualBasic.Left(val, InStr(val, ".") - 1)
        Else
            Return val
        End If

    End Function


End Class
