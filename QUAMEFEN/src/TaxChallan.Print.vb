' Builds and prints a tax challan from a form made of one-character text boxes. The toolbar
' handler joins those boxes into field strings and adds six amount fields into a total. It splits
' the total's wording into the words stored in the Carore, Lakh, Thousands, Hundreds, Tens and
' Units columns. It then calls rp.createNewChallanInfo, writes everything into NewChallanInfo, and
' shows a Crystal report modally before calling rp.DropNewChallanInfo. Several values it uses,
' such as dr, InWords, finalwords, brwords, wordsval, dateDeposit, phone and formcode, are
' declared outside this method. Option Compare Text makes every word match below case-insensitive,
' so "twenty" matches "Twenty".
Option Compare Text

Imports QUAMEFEN.modCommon
Imports ICSharpCode.SharpZipLib.Zip
Imports System.IO.Compression
Imports System.IO

Partial Public Class TaxChallan
   Inherits Telerik.WinControls.UI.RadForm

   ''' <summary>
   ''' Each group's string is its boxes joined in the order listed. The final string is then written
   ''' to the database and broken into digit words for the printed challan. Any exception along the
   ''' way is caught at the end and logged instead of reaching the caller.
   ''' </summary>
   Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
      Try
         Dim tan1 As String = ""
         Dim ayear As String = ""
         Dim assof As String = ""
         Dim names As String = ""

         Dim flat As String = ""
         Dim rd As String = ""
         Dim town As String = ""

         Dim prem As String = ""
         Dim area As String = ""
         Dim state As String = ""
         Dim pin As String = ""
         Dim code As String = ""
         Dim sect As String = ""
         Dim cheq As String = ""
         Dim bdate As String = ""
         Dim bank As String = ""
         Dim sig As String = ""
         Dim inctax1 As String = ""
         Dim surcharge As String = ""
         Dim educa As String = ""
         Dim intr As String = ""
         Dim other As String = ""
         Dim pen As String = ""
         Dim tot As String = ""


         ' An empty box adds nothing to the join, so later characters shift left rather than
         ' leaving a gap. A fully filled TAN is therefore exactly 10 characters only when every
         ' box holds one character.
         tan1 = t1.Text + t2.Text + t3.Text + t4.Text + t5.Text + t6.Text + t7.Text + t8.Text + t9.Text + t10.Text

         ayear = t11.Text + t12.Text + t13.Text + t14.Text + t15.Text + t16.Text + t17.Text + t18.Text + t19.Text
         assof = t20.Text + t21.Text + t22.Text + t23.Text + t24.Text + t25.Text + t26.Text + t27.Text + t28.Text
         ' The box order, not the box number, fixes the character order, so swapping two names
         ' here reorders the printed name.
         names = TextBox36.Text + TextBox35.Text + TextBox32.Text + TextBox33.Text + TextBox34.Text + TextBox31.Text + TextBox30.Text + TextBox28.Text + TextBox29.Text + TextBox45.Text + TextBox44.Text + TextBox41.Text + TextBox42.Text + TextBox43.Text + TextBox40.Text + TextBox39.Text + TextBox37.Text + TextBox38.Text + TextBox54.Text + TextBox53.Text + TextBox50.Text + TextBox51.Text + TextBox52.Text + TextBox49.Text + TextBox48.Text + TextBox46.Text + TextBox81.Text + TextBox80.Text + TextBox77.Text + TextBox78.Text + TextBox79.Text + TextBox76.Text + TextBox75.Text + TextBox73.Text + TextBox74.Text + TextBox72.Text + TextBox71.Text + TextBox68.Text + TextBox69.Text + TextBox70.Text + TextBox67.Text + TextBox66.Text + TextBox64.Text + TextBox65.Text + TextBox63.Text + TextBox62.Text + TextBox59.Text + TextBox60.Text + TextBox61.Text + TextBox58.Text + TextBox57.Text + TextBox55.Text

         flat = TextBox105.Text + TextBox104.Text + TextBox101.Text + TextBox102.Text + TextBox103.Text + TextBox100.Text + TextBox99.Text + TextBox97.Text + TextBox98.Text + TextBox96.Text + TextBox95.Text + TextBox92.Text + TextBox93.Text + TextBox94.Text + TextBox91.Text + TextBox90.Text + TextBox88.Text + TextBox89.Text + TextBox87.Text + TextBox86.Text + TextBox83.Text + TextBox84.Text + TextBox18.Text + TextBox17.Text + TextBox15.Text + TextBox16.Text + TextBox14.Text + TextBox13.Text + TextBox11.Text + TextBox12.Text

         rd = TextBox123.Text + TextBox122.Text + TextBox119.Text + TextBox120.Text + TextBox121.Text + TextBox118.Text + TextBox117.Text + TextBox115.Text + TextBox116.Text + TextBox114.Text + TextBox113.Text + TextBox110.Text + TextBox111.Text + TextBox112.Text + TextBox109.Text + TextBox108.Text + TextBox106.Text + TextBox107.Text + TextBox85.Text + TextBox82.Text + TextBox47.Text + TextBox56.Text + TextBox282.Text + TextBox281.Text + TextBox279.Text + TextBox280.Text + TextBox278.Text + TextBox277.Text + TextBox275.Text + TextBox276.Text

         town = TextBox145.Text + TextBox144.Text + TextBox141.Text + TextBox142.Text + TextBox143.Text + TextBox140.Text + TextBox139.Text + TextBox137.Text + TextBox138.Text + TextBox136.Text + TextBox135.Text + TextBox132.Text + TextBox133.Text + TextBox134.Text + TextBox131.Text + TextBox130.Text + TextBox128.Text + TextBox129.Text + TextBox127.Text + TextBox126.Text + TextBox124.Text + TextBox125.Text + TextBox290.Text + TextBox289.Text + TextBox287.Text + TextBox288.Text + TextBox286.Text + TextBox285.Text + TextBox283.Text + TextBox284.Text

         prem = TextBox157.Text + TextBox154.Text + TextBox155.Text + TextBox156.Text + TextBox153.Text + TextBox152.Text + TextBox150.Text + TextBox151.Text + TextBox149.Text + TextBox148.Text + TextBox146.Text + TextBox147.Text + TextBox225.Text + TextBox226.Text + TextBox224.Text + TextBox223.Text + TextBox221.Text + TextBox222.Text + TextBox220.Text + TextBox219.Text + TextBox27.Text + TextBox218.Text + TextBox26.Text + TextBox25.Text + TextBox23.Text + TextBox24.Text + TextBox22.Text + TextBox21.Text + TextBox19.Text + TextBox20.Text

         area = TextBox158.Text + TextBox165.Text + TextBox166.Text + TextBox167.Text + TextBox164.Text + TextBox163.Text + TextBox161.Text + TextBox162.Text + TextBox160.Text + TextBox159.Text + TextBox168.Text + TextBox169.Text + TextBox273.Text + TextBox274.Text + TextBox272.Text + TextBox271.Text + TextBox269.Text + TextBox270.Text + TextBox268.Text + TextBox267.Text + TextBox265.Text + TextBox266.Text + TextBox264.Text + TextBox263.Text + TextBox261.Text + TextBox262.Text + TextBox260.Text + TextBox259.Text + TextBox227.Text + TextBox258.Text

         ' The PIN comes from six boxes and the code from three; each is joined the same way as
         ' the longer fields.
         pin = TextBox174.Text + TextBox175.Text + TextBox176.Text + TextBox173.Text + TextBox172.Text + TextBox171.Text

         code = TextBox181.Text + TextBox179.Text + TextBox180.Text

         ' These six ten-box strings are used as amounts despite their names. They are summed into
         ' tot and written to IncomeTax1, Surcharge1, EduShec1, Interest1, Others1 and Penalty1 in
         ' that order.
         cheq = TextBox196.Text + TextBox197.Text + TextBox195.Text + TextBox194.Text + TextBox192.Text + TextBox193.Text + TextBox191.Text + TextBox190.Text + TextBox188.Text + TextBox189.Text

         bdate = TextBox206.Text + TextBox207.Text + TextBox205.Text + TextBox204.Text + TextBox202.Text + TextBox203.Text + TextBox201.Text + TextBox200.Text + TextBox198.Text + TextBox199.Text

         bank = TextBox216.Text + TextBox217.Text + TextBox215.Text + TextBox214.Text + TextBox212.Text + TextBox213.Text + TextBox211.Text + TextBox210.Text + TextBox208.Text + TextBox209.Text

         sig = TextBox236.Text + TextBox237.Text + TextBox235.Text + TextBox234.Text + TextBox232.Text + TextBox233.Text + TextBox231.Text + TextBox230.Text + TextBox228.Text + TextBox229.Text

         inctax1 = TextBox246.Text + TextBox247.Text + TextBox245.Text + TextBox244.Text + TextBox242.Text + TextBox243.Text + TextBox241.Text + TextBox240.Text + TextBox238.Text + TextBox239.Text

         surcharge = TextBox256.Text + TextBox257.Text + TextBox255.Text + TextBox254.Text + TextBox252.Text + TextBox253.Text + TextBox251.Text + TextBox250.Text + TextBox248.Text + TextBox249.Text

         ' Each amount string passes through rZero, then Convert.ToInt32, and the Integer sum is
         ' implicitly turned back into a String. For example, 1000, 0, 0, 50, 0 and 200 give
         ' "1250". A value Convert.ToInt32 cannot parse, or a sum beyond Int32.MaxValue, throws
         ' and lands in the Catch.
         tot = Convert.ToInt32(rZero(cheq)) + Convert.ToInt32(rZero(bdate)) + Convert.ToInt32(rZero(bank)) + Convert.ToInt32(rZero(sig)) + Convert.ToInt32(rZero(surcharge)) + Convert.ToInt32(rZero(inctax1))

         ' The wording is cut at ';' and read from the end. The last segment feeds tens and units,
         ' the one before feeds hundreds, then thousands, lakh, and finally cars for the Carore
         ' column.
         InWords = modCommon.CurrencyToWordE_Challan(tot)
         finalwords = InWords.Split(";"c)
         length = finalwords.Length

         Dim units As String = ""
         Dim tens As String = ""
         Dim hun As String = ""
         Dim thous As String = ""
         Dim lak As String = ""
         Dim cars As String = ""

         ' String.Split always returns at least one element, so this block runs whenever InWords
         ' is not Nothing.
         If finalwords.Length >= 1 Then
            If finalwords(length - 1) <> String.Empty Then
               ' Only leading spaces are removed, so the first word lands in brwords(0) rather
               ' than an empty element.
               brwordsval = LTrim(finalwords(length - 1))
               brwords = brwordsval.Split(" "c)
               ' A two-word tens phrase becomes a digit word plus its unit, so "Thirty Seven"
               ' gives tens "Three" and units "Seven". Two words whose first word is not listed
               ' leave both tens and units empty.
               If brwords.Length = 2 Then
                  If brwords(0) = "Twenty" Then
                     tens = "Two"
                     units = brwords(1)

                  ElseIf brwords(0) = "Thirty" Then
                     tens = "Three"
                     units = brwords(1)

                  ElseIf brwords(0) = "Fourty" Then
                     tens = "Four"
                     units = brwords(1)

                  ElseIf brwords(0) = "Fifty" Then
                     tens = "Five"
                     units = brwords(1)

                  ElseIf brwords(0) = "Sixty" Then
                     tens = "Six"
                     units = brwords(1)

                  ElseIf brwords(0) = "Seventy" Then
                     tens = "Seven"
                     units = brwords(1)

                  ElseIf brwords(0) = "Eighty" Then
                     tens = "Eight"
                     units = brwords(1)

                  ElseIf brwords(0) = "Ninety" Then
                     tens = "Nine"
                     units = brwords(1)
                  End If
               End If

               ' A single word is either a round ten, giving its digit plus "Zero" (for example
               ' "Fifty" gives Five and Zero), or a teen, giving "One" plus its digit (for example
               ' "Fourteen" gives One and Four).
               If brwords.Length = 1 Then
                  If brwords(0) = "Twenty" Then
                     tens = "Two"
                     units = "Zero"

                  ElseIf brwords(0) = "Thirty" Then
                     tens = "Three"
                     units = "Zero"

                  ElseIf brwords(0) = "Fourty" Then
                     tens = "Four"
                     units = "Zero"

                  ElseIf brwords(0) = "Fifty" Then
                     tens = "Five"
                     units = "Zero"

                  ElseIf brwords(0) = "Sixty" Then
                     tens = "Six"
                     units = "Zero"

                  ElseIf brwords(0) = "Seventy" Then
                     tens = "Seven"
                     units = "Zero"

                  ElseIf brwords(0) = "Eighty" Then
                     tens = "Eight"
                     units = "Zero"

                  ElseIf brwords(0) = "Ninety" Then
                     tens = "Nine"
                     units = "Zero"
                  ElseIf brwords(0) = "Ten" Then
                     tens = "One"
                     units = "Zero"
                  ElseIf brwords(0) = "Eleven" Then
                     tens = "One"
                     units = "One"
                  ElseIf brwords(0) = "Twelve" Then
                     tens = "One"
                     units = "Two"
                  ElseIf brwords(0) = "Thirteen" Then
                     tens = "One"
                     units = "Three"
                  ElseIf brwords(0) = "Fourteen" Then
                     tens = "One"
                     units = "Four"
                  ElseIf brwords(0) = "Fifteen" Then
                     tens = "One"
                     units = "Five"
                  ElseIf brwords(0) = "Sixteen" Then
                     tens = "One"
                     units = "Six"
                  ElseIf brwords(0) = "Seventeen" Then
                     tens = "One"
                     units = "Seven"
                  ElseIf brwords(0) = "Eighteen" Then
                     tens = "One"
                     units = "Eight"
                  ElseIf brwords(0) = "Nineteen" Then
                     tens = "One"
                     units = "Nine"
                  Else
                     ' Anything else is taken as the unit word itself. tens is set to "Zero" only
                     ' when wordsval is False and otherwise stays empty. A segment of only spaces
                     ' trims to "", splits to one empty word, and ends up as units "Zero".
                     If wordsval = False Then
                        tens = "Zero"
                     End If
                     units = brwords(0)
                     If units = "" Then
                        units = "Zero"
                     End If
                  End If
               End If
            Else
               ' An empty last segment prints both the tens and units places as "Zero".
               tens = "Zero"
               units = "Zero"
            End If
         End If

         ' Only the first word of the hundreds segment is kept, so "Four Hundred" gives "Four".
         ' This segment is not trimmed first.
         If finalwords.Length >= 2 Then
            If finalwords(length - 2) <> String.Empty Then
               brwords1 = finalwords(length - 2).Split(" "c)
               hun = brwords1(0)
            Else
               hun = "Zero"
            End If
         End If

         ' For thousands, a two-word segment keeps its first word, so "Five Thousand" gives
         ' "Five". Longer segments keep the first two words, so "Twenty Five Thousand" gives
         ' "Twenty Five". A one-word segment has no brwords2(1), so the join throws
         ' IndexOutOfRangeException and ends in the Catch.
         If finalwords.Length >= 3 Then
            If finalwords(length - 3) <> "" Then
               If finalwords(length - 3) <> String.Empty Then
                  brwords2 = finalwords(length - 3).Split(" "c)
                  If brwords2.Length = 2 Then
                     thous = brwords2(0)
                     If thous = "" Then
                        thous = "Zero"
                     End If
                  Else
                     thous = brwords2(0) + " " + brwords2(1)
                  End If

               Else
                  thous = "Zero"
               End If
            End If
         End If

         ' The lakh segment follows the same two-word rule as thousands, so "Three Lakh" gives
         ' "Three" and "Twelve Lakh" gives "Twelve".
         If finalwords.Length >= 4 Then
            If finalwords(length - 4) <> String.Empty Then
               brwords3 = finalwords(length - 4).Split(" "c)
               If brwords3.Length = 2 Then
                  lak = brwords3(0)
                  If lak = "" Then
                     lak = "Zero"
                  End If
               Else
                  lak = brwords3(0) + " " + brwords3(1)
               End If
            Else
               lak = "Zero"
            End If
         End If

         ' The fifth segment from the end uses the same rule and is stored in the Carore column.
         If finalwords.Length >= 5 Then
            If finalwords(length - 5) <> String.Empty Then
               brwords4 = finalwords(length - 5).Split(" "c)
               If brwords4.Length = 2 Then
                  cars = brwords4(0)
                  If cars = "" Then
                     cars = "Zero"
                  End If
               Else
                  cars = brwords4(0) + " " + brwords4(1)
               End If
            Else
               cars = "Zero"
            End If
         End If

         ' The two radio-button states are written later as the bytes 0 or 1 into the tdstcs1 and
         ' tdstcs2 columns.
         Dim tcs1 As Boolean = False
         Dim tcs2 As Boolean = False

         If rb1.Checked = True Then
            tcs1 = True
         End If

         If rb2.Checked = True Then
            tcs2 = True
         End If

         Dim ch As String
         Dim ChequeDate As String = ""
         ' The challan lookup runs only when the info grid has rows. It uses SelectedRowId with
         ' the organisation code and current financial year, and reads only the reader's first
         ' row. With an empty grid, ChequeDate stays "".
         If frmTaxChallanInfo.DataGridViewChallan.Rows.Count > 0 Then
            ch = SelectedRowId
            dr = rp.getChallanData(D_OrgCode, ch, "", gCurrentFinyear)
            dr.Read()

            ' From 2013 onward the cheque date is left blank. The same year test at the report
            ' selection picks challan2013.rpt for those years.
            If gCurrentFinyear >= 2013 Then
               ChequeDate = ""
            Else
               ' The DBNull check is needed because assigning a database null to a String would
               ' fail. Other values are implicitly converted to String.
               If Not IsDBNull(dr.Item("ChequeDate")) Then
                  ChequeDate = dr.Item("ChequeDate")
               Else
                  ChequeDate = ""
               End If
            End If
            ' The reader is closed before the update is sent, so this method leaves no reader
            ' open.
            dr.Close()

         End If

         ' The UPDATE has no WHERE clause, so every row in NewChallanInfo receives these values.
         ' Each text value has its single quotes doubled so it stays inside its quoted literal.
         ' Columns are fed by position, so Total1 gets tot and the six amount columns get the
         ' amount strings in the order noted above. tdstcs1 and tdstcs2 are written unquoted as 0
         ' or 1.
         Dim scn1 As String = "Update NewChallanInfo Set Companies1='" & Replace(txtcompanies.Text, "'", "''") & "', TAN1='" & Replace(tan1, "'", "''") & "', AssessmentYear1='" & Replace(ayear, "'", "''") & "', AssessingOfficer1='" & Replace(assof, "'", "''") & "', Name1='" & Replace(names, "'", "''") & "', Flat1='" & Replace(flat, "'", "''") & "', Road1='" & Replace(rd, "'", "''") & "', Town1='" & Replace(town, "'", "''") & "', Premises1='" & Replace(prem, "'", "''") & "', Area1='" & Replace(area, "'", "''") & "', State1='" & Replace(TextBox170.Text, "'", "''") & "', Pin1='" & Replace(pin, "'", "''") & "', Code1='" & Replace(code, "'", "''") & "', Section1='" & Replace(TextBox178.Text, "'", "''") & "', Cheque1='" & Replace(TextBox182.Text, "'", "''") & "', Date1='" & Replace(ChequeDate, "'", "''") & "', BankName1='" & Replace(TextBox184.Text, "'", "''") & "', Signature1='" & Replace(TextBox187.Text, "'", "''") & "', dateDeposit='" & Replace(dateDeposit, "'", "''") & "', IncomeTax1='" & Replace(cheq, "'", "''") & "', Surcharge1='" & Replace(bdate, "'", "''") & "', EduShec1='" & Replace(bank, "'", "''") & "', Interest1='" & Replace(sig, "'", "''") & "', Others1='" & Replace(surcharge, "'", "''") & "',Penalty1='" & Replace(inctax1, "'", "''") & "', Total1='" & Replace(tot, "'", "''") & "',phone='" & Replace(phone, "'", "''") & "',Carore='" & Replace(cars, "'", "''") & "',Lakh='" & Replace(lak, "'", "''") & "',Thousands='" & Replace(thous, "'", "''") & "',Hundreds='" & Replace(hun, "'", "''") & "',Tens='" & Replace(tens, "'", "''") & "',Units='" & Replace(units, "'", "''") & "',tdstcs1 =" & Replace(Convert.ToByte(tcs1), "'", "''") & ",tdstcs2 =" & Replace(Convert.ToByte(tcs2), "'", "''") & ""

         ' createNewChallanInfo runs before the update is executed, and DropNewChallanInfo is
         ' called only after the report viewer closes.
         Call rp.createNewChallanInfo()
         Call DataAccessLayer.ClsDLDataManager.executequery(scn1, True)

         ' Choosing Cancel returns after the data has already been written. The report is then not
         ' shown and DropNewChallanInfo is not called.
         If ShowMessage("AFTER DEPOSITING TDS IN THE BANK,ENSURE THAT THE ACKNOWLEDGEMENT STAMPED ON YOUR COUNTERFOIL BY THE BANK BRANCH BEARS THE NAME OF BANK BRANCH,THE 7 DIGIT BSR CODE OF THE BRANCH, THE DATE OF DEPOSIT OF CHALLAN (DD MM YYYY) AND THE CHALLAN SERIAL NO. ENTER 7 DIGIT BSR CODE OF BRANCH AND CHALLAN SERIAL NO IN 'DEPOSIT' MODE.", MessageBoxButtons.OKCancel, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
         End If

         Dim sf As New frmrptorganisation
         Dim sr As New CrystalDecisions.CrystalReports.Engine.ReportDocument
         Dim rptFileName As String

         ' 2013 and later use challan2013.rpt; earlier years use challan.rpt, both in the Reports
         ' folder under the startup path.
         Select Case gCurrentFinyear
            Case Is >= 2013
               rptFileName = Application.StartupPath & "\Reports\challan2013.rpt"
            Case Else
               rptFileName = Application.StartupPath & "\Reports\challan.rpt"
         End Select

         ' A missing report file throws an exception whose message includes the full path. The
         ' Catch below then shows and logs it.
         If Not System.IO.File.Exists(rptFileName) Then
            Throw New Exception("Unable to locate report file:" & vbCrLf & rptFileName)
         End If

         ' The document returned by setReportConnection replaces sr, so the viewer and the formula
         ' changes use that returned instance.
         sr.Load(rptFileName)
         sr.Refresh()
         sr = setReportConnection(sr)

         sf.crv1.ReportSource = sr
         ' Wrapping the values in single quotes makes Crystal treat FormCode and dateDeposit as
         ' string literals in the formula.
         sr.DataDefinition.FormulaFields("FormCode").Text = "'" & formcode & "'"
         sr.DataDefinition.FormulaFields("dateDeposit").Text = "'" & dateDeposit & "'"

         sf.crv1.ShowRefreshButton = False
         sf.crv1.DisplayGroupTree = False
         sf.Text = sProdName
         sf.BringToFront()
         sf.WindowState = FormWindowState.Maximized
         ' ShowDialog blocks until the viewer closes, which is why DropNewChallanInfo runs only
         ' after viewing ends.
         sf.ShowDialog(Me)

         Call rp.DropNewChallanInfo()
      Catch ex As Exception
         ' Any exception in the handler ends here. It is reported and logged, and
         ' DropNewChallanInfo is not called on this path.
         Call getErrorMsg()
         Call Clslogger.LogInfo(ex)
      End Try
   End Sub
End Class
