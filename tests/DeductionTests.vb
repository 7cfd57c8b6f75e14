' Drives the program's own deduction, import and FD-interest screens end to end and checks both
' what they show and what they store. Each test makes a fresh organisation, seeds deductees,
' challans and transactions through DataAccessLayer calls or plain SQL, then points the program's
' settings and modCommon globals at that organisation, year and quarter before any screen opens.
' Screens are reached through the program's default form instances, and user actions are simulated
' by calling protected event methods (OnMouseDown, OnKeyPress, OnCellClick, OnClick) and by
' clicking toolbar buttons read from private fields, all by reflection. Calls that may raise a
' message box run inside Dialogs.Answer, whose returned list of texts some tests require to be
' empty and others pass as the assertion message. The tests share the default form instances and
' the settings object, so each sets its own context first, and most dispose FrmRegular when done.
Imports NUnit.Framework
Imports DataAccessLayer
Imports System.Reflection

' Annexure I, II, III and Form 12BA, through the program's own data calls and screens.
<TestFixture>
Public Class DeductionTests
    ''' <summary>
    ''' Instance members of either visibility: enough to reach protected event raisers such as
    ''' OnMouseDown, and the underscore-prefixed fields that back WithEvents controls, through which
    ''' toolbar buttons are read and clicked.
    ''' </summary>
    Private Const BF As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic

    ''' <summary>
    ''' Runs before every test. The culture is built with user overrides off (False), so it is
    ''' writable and ignores the machine's settings. The day-first short pattern then governs both
    ''' the date text the tests type ("15/05/2026", "07/06/2026") and how the program reads it back;
    ''' without it, a month-first culture would read the same keys differently.
    ''' </summary>
    <SetUp>
    Public Sub DatesAsTheProgramSetsThem()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US", False)
        Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortDatePattern = "dd/MM/yyyy"
    End Sub

    ''' <summary>
    ''' Saves a bare organisation through the data layer and fails the test at once if save1 returns
    ''' False. The id is read from the class (not the instance) straight after the save, and every
    ''' later query and setting uses it, so each test's rows are kept apart by this id.
    ''' </summary>
    Private Function NewOrganisation(name As String) As String
        Dim org As New ClsDLOrganization("")
        org.Oname = name
        Assert.That(org.save1(), [Is].True)
        Return ClsDLOrganization.NeworgID.ToString()
    End Function

    ''' <summary>
    ''' The program's assembly, found through a form type the test can name, so that module and
    ''' My-namespace types, which the test cannot name directly, can be fetched by their full names.
    ''' </summary>
    Private ReadOnly Program As Assembly = GetType(QUAMEFEN.FrmRegular).Assembly

    ''' <summary>
    ''' Writes a static field of modCommon by name, whatever its visibility. GetField returns
    ''' Nothing for a misspelt name, so a wrong name fails here with a NullReferenceException rather
    ''' than silently.
    ''' </summary>
    Private Sub SetGlobal(name As String, value As Object)
        Program.GetType("QUAMEFEN.modCommon").GetField(name, BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic).SetValue(Nothing, value)
    End Sub

    ' The program's default instance of a form (My.Forms), as its own code reaches it.
    Private Function DefaultForm(name As String) As Object
        ' MyProject.Forms is a non-public shared property; reading it gives the same My.Forms
        ' collection the program's code uses, so a form fetched here is the instance the program
        ' itself shows, fills and reuses.
        Dim forms As Object = Program.GetType("QUAMEFEN.My.MyProject").GetProperty("Forms", BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing)
        ' Reading a My.Forms property creates the default instance on first use and returns that
        ' same instance afterwards until it is disposed, so two calls with one name within a test
        ' give one form.
        Return forms.GetType().GetProperty(name).GetValue(forms)
    End Function

    ' The shown radio buttons and check boxes of a screen (within their container's area, scrolled to or not) that have no caption, and
    ' the shown controls whose caption is their own name ("Check Box 4", "Amt Payment B").
    Private Function Captionless(c As Control) As String()
        ' Strips everything but letters and digits and lowercases, so the caption "Amt Payment B"
        ' becomes "amtpaymentb", which the name of a control like TxtAmtPaymentB ends with once
        ' lowercased.
        Dim words = Function(x As Control) Text.RegularExpressions.Regex.Replace(x.Text, "[^A-Za-z0-9]", "").ToLower
        ' Walks the control tree depth first. A child counts only if visible, inside its
        ' container's DisplayRectangle (the whole scrollable area for scrollable containers, else
        ' the client area) and not a ToolStrip. AndAlso binds tighter than OrElse: a child is
        ' flagged if it is a blank-captioned check box or radio button, or if its non-empty
        ' caption matches its name's ending. A flagged child's name is returned and its own
        ' children are not searched; other children are searched recursively. An empty array means
        ' nothing was flagged.
        Return c.Controls.Cast(Of Control)().Where(Function(x) x.Visible AndAlso If(TryCast(c, ScrollableControl)?.DisplayRectangle, c.ClientRectangle).IntersectsWith(x.Bounds) AndAlso TypeOf x IsNot ToolStrip).SelectMany(Function(x) If((TypeOf x Is CheckBox OrElse TypeOf x Is RadioButton) AndAlso x.Text.Trim = "" OrElse words(x) <> "" AndAlso x.Name.ToLower.EndsWith(words(x)), {x.Name}, Captionless(x))).ToArray()
    End Function
    ' A date typed into a date box as the user does: a click on its day, then the keys.
    Private Sub TypeDate(p As Control, text As String)
        ' Forces the box to lay out and paint before the click, so the mouse position below falls
        ' on the parts the picker has drawn.
        p.Refresh()
        ' A left mouse-down six pixels in from the left edge, at half the height: with the
        ' day-first pattern set up above, the day part is the leftmost, so the keys that follow
        ' start on the day.
        GetType(Control).GetMethod("OnMouseDown", BF).Invoke(p, {New MouseEventArgs(MouseButtons.Left, 1, 6, p.Height \ 2, 0)})
        ' Every character, separators included, goes through OnKeyPress one at a time, just as
        ' typed; no KeyDown or KeyUp is raised.
        For Each ch As Char In text
            GetType(Control).GetMethod("OnKeyPress", BF).Invoke(p, {New KeyPressEventArgs(ch)})
        Next
    End Sub

    ' The workspace shown with the 26Q (or other form's) list of deductions (Annexure I) of the return set.
    Private Function OpenDeductionList(Optional form As String = "26Q") As Object
        ' FrmRegular is held as Object, so Show and OpenTransaction are late-bound calls. Both run
        ' inside Dialogs.Answer because opening the return set may raise a message box; the same
        ' form is returned so callers can reach its PnlMain, where the list and editors are
        ' placed.
        Dim regular As Object = DefaultForm("FrmRegular")
        Dialogs.Answer(Sub()
                           regular.Show()
                           regular.OpenTransaction(form)
                       End Sub)
        Return regular
    End Function

    <Test>
    Public Sub NewDeductionsAreSavedAgainstTheirChallanAtTheSectionRate()
        Dim org As String = NewOrganisation("Deduction Co")
        ' Two deductees with codes 1 and 2. The second has no valid PAN, which is what the later
        ' 20% (206AA) checks rely on.
        For Each d In {({"1", "ASHA RAO", "ABCPR1234A"}), ({"2", "VIKRAM SINGH", "PANNOTAVBL"})}
            Dim ded As New ClsDLDeductee("", org, False)
            ded.D_DeducteeCode = CInt(d(0)) : ded.D_DeducteeType = 1 : ded.D_Name = d(1) : ded.D_PAN = d(2)
            ded.D_Town = "PUNE" : ded.D_PinCode = 411001 : ded.D_State = 66 : ded.D_RecptType = 0
            ' The data layer's own save, for financial year 2026; the assertion stops the test if
            ' the deductee is refused.
            Assert.That(ded.save1("", True, False, "", 2026), [Is].True)
        Next
        Dim challan As String = Guid.NewGuid.ToString
        ' A 26Q challan for quarter 1 holding 5000 of income tax. That total is the ceiling the
        ' refused 6000 save below runs into.
        ClsDLDataManager.executequery("insert into HeadEntryTaxDeposit2013 (Orgid, Challanid, FinYear, ChallanMonth, FormCode, CH_Qtr, BookEntry, IncomeTax, TotalAmount, ChallanNo, BSRCode, DateDeposit) values ('" & org & "', '" & challan & "', 2026, 5, '26Q', 1, 0, 5000, 5000, '00011', '0510002', '2026-06-06')", False)
        ' The challan's serial number is 1; this is the value later found in ChallanTranSerial for
        ' the saved transaction.
        ClsDLDataManager.executequery("insert into ChallanSerial (ChallnID, SerialNumber) values ('" & challan & "', 1)", False)
        QUAMEFEN.My.MySettings.Default.gCurrentOrgID = org
        ' G_DeducteeID is emptied before the list opens; the deductee is picked by name in the
        ' editor's combo instead.
        QUAMEFEN.My.MySettings.Default.G_DeducteeID = ""
        SetGlobal("gCurrentFinyear", 2026) : SetGlobal("gCurrentQuarter", 1)
        ' Node "NodeAnnI" of the 26Q tree, then New on the list.
        Dim regular As Object = OpenDeductionList()
        ' GetScalarValue returns text, so the counts it gives are compared with "0", "1" and "2",
        ' not with numbers.
        Dim saved = Function() ClsDLDataManager.GetScalarValue("select count(*) from DeducteeTransactions2013 where Orgid = '" & org & "'")
        Dim editor As Form = Nothing
        ' Finds a control by name anywhere under the current editor and returns it as Object, so
        ' type-specific members (DroppedDown, SelectedIndex, Value, Checked) can be used
        ' late-bound. The lambda captures the variable editor, not its value, so after openNew
        ' assigns a new editor it searches that one. A name with no match throws on the (0) index.
        Dim c = Function(n As String) CObj(editor.Controls.Find(n, True)(0))
        ' Opens the deductee combo, selects the exact name and closes it, as a user's pick would,
        ' then picks entry 1 of the challan-serial combo; all of it inside Dialogs.Answer, since
        ' either selection may raise a message box.
        Dim pickDeductee = Sub(deductee As String)
                               Dialogs.Answer(Sub()
                                                  c("CboDeDeducteeName").DroppedDown = True
                                                  c("CboDeDeducteeName").SelectedIndex = c("CboDeDeducteeName").FindStringExact(deductee)
                                                  c("CboDeDeducteeName").DroppedDown = False
                                                  c("cmbChlnSerial").SelectedIndex = 1
                                              End Sub)
                           End Sub
        Dim openNew = Sub(deductee As String)
                          Dim list As Form = DefaultForm("FrmTransactionParameter")
                          Dialogs.Answer(Sub() list.GetType().GetField("_TlsNewTrns", BF).GetValue(list).PerformClick())
                          editor = CType(regular.PnlMain, Control).Controls.OfType(Of QUAMEFEN.frmOtherSectionCalculation2026)().Last()
                          Application.DoEvents()
                          pickDeductee(deductee)
                      End Sub
        ' Save and Close, clicked through its private button field; any refusal or notice it
        ' raises goes to Dialogs.Answer.
        Dim save = Sub() Dialogs.Answer(Sub() editor.GetType().GetField("_tlsBtnSaveClose", BF).GetValue(editor).PerformClick())
        openNew("ASHA RAO")
        ' The amount box the user types in is the one that is read: not under its label, and not
        ' beside a shown cash-withdrawal box.
        Dim amount As Control = c("TxtPaymentAmt")
        ' GetChildAtPoint skips hidden children and returns the topmost control at a point five
        ' pixels into the amount box; only if that is the box itself is no label or other box
        ' drawn over it. The cash-withdrawal box must be hidden for this section.
        Assert.That({amount.Parent.GetChildAtPoint(amount.Location + New Size(5, 5), GetChildAtPointSkip.Invisible) Is amount, CType(c("TxtPaymentAmtA"), Control).Visible}, [Is].EqualTo({True, False}))
        ' The payment date is picked beside its caption; the Non filers box is not drawn over the toolbar.
        Assert.That({CType(c("DateTimePicker1"), Control).Parent Is CType(c("Lbl3"), Control).Parent, CType(c("NonFiler206AB_CCA"), Control).Parent Is editor}, [Is].EqualTo({True, False}))
        ' No shown caption lies over a shown box, on the form (certificate, deposited rows) nor in GroupBox4 (the reason's list).
        Dim covered = Function(p As Control) p.Controls.Cast(Of Control)().Where(Function(l) l.Visible AndAlso TypeOf l Is Telerik.WinControls.UI.RadLabel).SelectMany(Function(l) p.Controls.Cast(Of Control)().Where(Function(b) b.Visible AndAlso (TypeOf b Is Telerik.WinControls.UI.RadTextBox OrElse TypeOf b Is Telerik.WinControls.UI.RadDropDownList OrElse TypeOf b Is DateTimePicker) AndAlso b.Bounds.IntersectsWith(l.Bounds)).Select(Function(b) l.Name & "/" & b.Name))
        ' The editor and GroupBox4 are checked separately, because covered only looks at direct
        ' children.
        Assert.That(covered(editor).Concat(covered(c("GroupBox4"))), [Is].Empty)
        ' The first section, 392(7), deducts a fixed 10%: 6000 on 60000 is more than the 5000
        ' challan holds, and the save is refused.
        Dialogs.Answer(Sub() c("TxtPaymentAmt").Text = "60000")
        save()
        ' The refused save leaves the organisation with no transaction rows.
        Assert.That(saved(), [Is].EqualTo("0"))
        ' Section 1026 (fees for technical services) ticked in the section popup: its rate is read
        ' from the rate table.
        Dim popupHeight As Integer
        ' Opens the section popup and ticks one row. The timer is started before the mouse-down,
        ' so the pick still happens if the popup is shown modally and the mouse-down does not
        ' return until it closes; a WinForms Timer ticks on the UI thread's message loop. Each
        ' tick looks for an open form named "popup" and stops the timer once it finds it.
        Dim pickSection = Sub(code As String)
                              Dim pick As New Timer With {.Interval = 100}
                              AddHandler pick.Tick, Sub()
                                                        Dim popup As Form = Application.OpenForms("popup")
                                                        If popup Is Nothing Then Return
                                                        pick.Stop()
                                                        ' The height is kept for the 24Q check at the end,
                                                        ' where the popup's size is asserted.
                                                        popupHeight = popup.Height
                                                        Dim g = CType(popup.Controls(0), Telerik.WinControls.UI.RadGridView)
                                                        ' The row whose SecCode cell equals the code; First
                                                        ' throws if the popup does not list the section.
                                                        Dim r As Integer = Enumerable.Range(0, g.Rows.Count).First(Function(i) g.Rows(i).Cells("SecCode").Value.ToString = code)
                                                        ' A cell click at column 0 of that row, raised
                                                        ' through DataGridView's OnCellClick, which is what
                                                        ' ticks the section.
                                                        GetType(DataGridView).GetMethod("OnCellClick", BF).Invoke(g, {New DataGridViewCellEventArgs(0, r)})
                                                    End Sub
                              pick.Start()
                              GetType(Control).GetMethod("OnMouseDown", BF).Invoke(c("cmbOtherSectionCode26"), {New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)})
                          End Sub
        ' No option shows without its caption, on opening nor for sections 4(ii), 6(i).D(a) and 6(iii).D(a).
        Assert.That(Captionless(editor), [Is].Empty)
        ' Section codes of 4(ii), 6(i).D(a) and 6(iii).D(a) in turn; each code is passed as the
        ' assertion message, so a failure names the section whose screen showed a bare option.
        For Each code In {"1014", "1023", "1026"}
            pickSection(code)
            Assert.That(Captionless(editor), [Is].Empty, code)
        Next
        Dialogs.Answer(Sub() c("TxtPaymentAmt").Text = "20000")
        ' Section 1026's rate comes from the rate table as 2, and 2% of 20000 is the 400 shown as
        ' tax.
        Assert.That({c("txtOtherRateTDSAct").Text, c("TxtTDSPres").Text}, [Is].EqualTo({"2", "400"}))
        ' Paid on the 15th, typed in the date box (each separator moves on to the next part); the challan's number shows whole within its group.
        Dialogs.Answer(Sub() TypeDate(c("DateTimePicker1"), "15/05/2026"))
        ' With the day-first pattern, "15/05/2026" must land as 15 May 2026, the payment date
        ' later stored in DateAmountPaid.
        Assert.That(c("DateTimePicker1").Value, [Is].EqualTo(New Date(2026, 5, 15)))
        ' N. Date of deduction typed without separators: each complete day and month moves on to the next part.
        Dialogs.Answer(Sub() TypeDate(c("DateTimePicker2"), "18052026"))
        Dim chNo As Control = c("txtChallan")
        ' The challan number box must lie wholly within its container's client area, so its number
        ' is not cut off.
        Assert.That(chNo.Parent.ClientRectangle.Contains(chNo.Bounds), [Is].True)
        save()
        ' 400 fits within the 5000 challan, so this save goes through and one row is stored.
        Assert.That(saved(), [Is].EqualTo("1"))
        Dim row As DataRow = ClsDLDataManager.getTable("select * from DeducteeTransactions2013 where Orgid = '" & org & "'", True, False).Rows(0)
        ' The deductee id is looked up by the PAN, so the row is tied to the deductee that has
        ' one. Amounts come back as Double (20000.0, 400.0) and dates as Date; New Object() lets
        ' these mixed types be compared element by element.
        Assert.That({row("DeducteeId"), row("SectionCode"), row("PaymentAmount"), row("TDSAmtUser"), row("Challanid"), row("DateAmountPaid"), row("DateTaxDeducted")}, [Is].EqualTo(New Object() {ClsDLDataManager.GetScalarValue("select DeducteeID from DeducteeMaster where OrgId = '" & org & "' and PAN = 'ABCPR1234A'"), "1026", 20000.0, 400.0, challan, New Date(2026, 5, 15), New Date(2026, 5, 18)}))
        ' The transaction is linked to challan serial 1 through ChallanTranSerial, keyed by its
        ' own TransactionID.
        Assert.That(ClsDLDataManager.GetScalarValue("select ChallanSerial from ChallanTranSerial where TransactionID = '" & row("Transactionid").ToString & "'"), [Is].EqualTo("1"))
        ' A deductee with no PAN is deducted at 20% (section 206AA) under the same section.
        openNew("VIKRAM SINGH")
        pickSection("1026")
        Dialogs.Answer(Sub() c("TxtPaymentAmt").Text = "10000")
        ' 206AA gives 20% of 10000, so 2000. This rate shows in the "Oth" rate box, not in the Act
        ' rate box used for 1026 above.
        Assert.That({c("txtOtherRateTDSOth").Text, c("TxtTDSPres").Text}, [Is].EqualTo({"20", "2000"}))
        ' The same when the deductee is chosen after the section.
        pickDeductee("ASHA RAO")
        pickDeductee("VIKRAM SINGH")
        Assert.That({c("txtOtherRateTDSOth").Text, c("TxtTDSPres").Text}, [Is].EqualTo({"20", "2000"}), "no-PAN deductee chosen after the section")
        save()
        ' The list opens again with both rows.
        Assert.That(saved(), [Is].EqualTo("2"))
        Dim shown As Form = DefaultForm("FrmTransactionParameter")
        ' Saving closes the editor and the list comes back; its grid must show both stored rows.
        Assert.That(CObj(shown.Controls.Find("Dgv_Deductee", True)(0)).RowCount, [Is].EqualTo(2))
        ' 27Q and 27EQ (Form No. 144 / 143): no caption over a box in the amount panel, nothing of the form over the toolbar
        ' and the amount panel's shown fields within it, for 393(2)-2 and for 394(1)-4 (scrap) and 394(1)-8.D(a) (overseas tour);
        ' their rates from the table: 393(2)-2 (1040) at 5%, 394(1)-4 (1073) at the Act's 1%, 394(1)-8.D(a) (1088) at 5%.
        Dim panel3 = Function() CType(c("Panel3"), Control)
        ' Collects every layout fault for one section, each prefixed with its code: label-over-box
        ' overlaps in the editor, GroupBox4 and Panel3; any other visible editor child over the
        ' command bar; Panel3 children not wholly inside its client area; and other visible editor
        ' children overlapping Panel3. An empty array means none of these occur.
        Dim laidOut = Function(code As String) As String()
                          Dim bar As Control = c("RadCommandBar1"), p As Control = panel3()
                          Dim overBar = editor.Controls.Cast(Of Control)().Where(Function(x) x.Visible AndAlso x IsNot bar AndAlso x.Bounds.IntersectsWith(bar.Bounds)).Select(Function(x) "bar/" & x.Name)
                          Dim outside = p.Controls.Cast(Of Control)().Where(Function(x) x.Visible AndAlso Not p.ClientRectangle.Contains(x.Bounds)).Select(Function(x) "Panel3/" & x.Name)
                          Dim below = editor.Controls.Cast(Of Control)().Where(Function(x) x.Visible AndAlso x IsNot p AndAlso x.Bounds.IntersectsWith(p.Bounds)).Select(Function(x) "over Panel3/" & x.Name)
                          Return covered(editor).Concat(covered(c("GroupBox4"))).Concat(covered(p)).Concat(overBar).Concat(outside).Concat(below).Select(Function(x) code & ": " & x).ToArray()
                      End Function
        ' Each form gets its own challan of 50000 with that form code and serial 1, so the new
        ' editor's challan combo has an entry 1 to pick.
        For Each form In {"27Q", "27EQ"}
            Dim ch As String = Guid.NewGuid.ToString
            ClsDLDataManager.executequery("insert into HeadEntryTaxDeposit2013 (Orgid, Challanid, FinYear, ChallanMonth, FormCode, CH_Qtr, BookEntry, IncomeTax, TotalAmount, ChallanNo, BSRCode, DateDeposit) values ('" & org & "', '" & ch & "', 2026, 5, '" & form & "', 1, 0, 50000, 50000, '00041', '0510002', '2026-06-06')", False)
            ClsDLDataManager.executequery("insert into ChallanSerial (ChallnID, SerialNumber) values ('" & ch & "', 1)", False)
            Dialogs.Answer(Sub() regular.OpenTransaction(form))
            openNew("ASHA RAO")
            ' 27EQ checks 1088 before 1073 on purpose: the LRS check after the loop needs 1073 to
            ' be the last section picked.
            For Each code In If(form = "27Q", {"1040"}, {"1088", "1073"})
                pickSection(code)
                Assert.That(laidOut(code), [Is].Empty)
                ' 1073 takes the Act's 1%, the others 5%; the code is the message on failure.
                Assert.That(c("txtOtherRateTDSAct").Text, [Is].EqualTo(If(code = "1073", "1", "5")), code)
            Next
        Next
        ' The LRS box shown for 394(1)-8.D(a) just before is gone for 394(1)-4; above 50 lakh the surcharge box is ticked and
        ' the rate stays the Act's.
        Assert.That(CType(c("chkLRSRemittance"), Control).Visible, [Is].False)
        ' 6000000 is 60 lakh, above the 50 lakh at which the surcharge box must be ticked, while
        ' the rate box stays at 1.
        Dialogs.Answer(Sub() c("TxtPaymentAmt").Text = "6000000")
        Assert.That({c("chkSurchargeCheck").Checked, c("txtOtherRateTDSAct").Text}, [Is].EqualTo(New Object() {True, "1"}))
        ' A scrap collection (394(1)-4) typed in the panel is saved with the tax collected at the Act's rate.
        Dialogs.Answer(Sub()
                           c("TxtTotalValueofPurchase").Text = "100000"
                           c("TxtPaymentAmt").Text = "100000"
                       End Sub)
        ' 1% of the 100000 typed is 1000 of tax collected.
        Assert.That(c("TxtTDSPres").Text, [Is].EqualTo("1000"))
        save()
        ' The database joins text with ||; the real-valued columns come back as "100000.0" and
        ' "1000.0".
        Assert.That(ClsDLDataManager.GetScalarValue("select SectionCode || ' ' || PaymentAmount || ' ' || TDSAmtUser from DeducteeTransactions2013 where Orgid = '" & org & "' and FormCode = '27EQ'"), [Is].EqualTo("1073 100000.0 1000.0"))
        ' An overseas tour package (394(1)-8.D(a)) shows the LRS box and its note in the panel; ticked by a click, it is saved.
        openNew("ASHA RAO")
        pickSection("1088")
        Dim lrs As CheckBox = c("chkLRSRemittance")
        Assert.That({lrs.Visible, lrs.Parent Is panel3(), CType(c("lblMsg26Q194I194A"), Control).Visible}, [Is].EqualTo({True, True, True}))
        Dialogs.Answer(Sub()
                           c("TxtTotalValueofPurchase").Text = "200000"
                           c("TxtPaymentAmt").Text = "200000"
                           ' CheckBox.OnClick toggles the box when AutoCheck is on, as a real
                           ' click does, so the LRS box ends up ticked.
                           GetType(Control).GetMethod("OnClick", BF).Invoke(lrs, {EventArgs.Empty})
                       End Sub)
        ' Ticked, the package above ten lakh rupees is collected at the Act's 20%.
        Assert.That({lrs.Checked, c("txtOtherRateTDSAct").Text}, [Is].EqualTo(New Object() {True, "20"}))
        save()
        ' LRSRemittance is stored as 1, and 20% of 200000 gives 40000.
        Assert.That(ClsDLDataManager.GetScalarValue("select LRSRemittance || ' ' || TDSAmtUser from DeducteeTransactions2013 where Orgid = '" & org & "' and SectionCode = '1088'"), [Is].EqualTo("1 40000.0"))
        ' 24Q (Form No. 138): the popup of its four sections is the 150 the program sets for a grid under 20 high, not a title bar.
        Dim ch24 As String = Guid.NewGuid.ToString
        ' A third deductee inserted directly, with DeducteeType 2, for the 24Q return.
        ClsDLDataManager.executequery("insert into DeducteeMaster (OrgId, DeducteeID, DeducteeCode, FirstName, PAN, DeducteeType, RecptType) values ('" & org & "', '" & Guid.NewGuid.ToString & "', 3, 'SUNIL ROY', 'ABCPR1234C', 2, 0)", False)
        ' A 24Q challan of 4000 with serial 1, so the 24Q editor has a challan to pick.
        ClsDLDataManager.executequery("insert into HeadEntryTaxDeposit2013 (Orgid, Challanid, FinYear, ChallanMonth, FormCode, CH_Qtr, BookEntry, IncomeTax, TotalAmount, ChallanNo, BSRCode, DateDeposit) values ('" & org & "', '" & ch24 & "', 2026, 5, '24Q', 1, 0, 4000, 4000, '00021', '0510002', '2026-06-06')", False)
        ClsDLDataManager.executequery("insert into ChallanSerial (ChallnID, SerialNumber) values ('" & ch24 & "', 1)", False)
        Dialogs.Answer(Sub() regular.OpenTransaction("24Q"))
        openNew("SUNIL ROY")
        pickSection("1002")
        ' The popup height captured by pickSection, and the section text the combo shows once 1002
        ' is picked.
        Assert.That({popupHeight, c("cmbOtherSectionCode").Text}, [Is].EqualTo(New Object() {150, "392-B"}))
    End Sub

    <Test>
    Public Sub RentOptionsOfSection194IAreCaptionedOnTheOptionPanel()
        ' Financial year 2024 selects the 2013 editor type below, not the 2026 one.
        Dim org As String = NewOrganisation("Rent Options Co")
        Dim ded As New ClsDLDeductee("", org, False)
        ded.D_DeducteeCode = 1 : ded.D_DeducteeType = 1 : ded.D_Name = "MEENA JOSHI" : ded.D_PAN = "ABCPJ4321M"
        ded.D_Town = "PUNE" : ded.D_PinCode = 411001 : ded.D_State = 66 : ded.D_RecptType = 0
        Assert.That(ded.save1("", True, False, "", 2024), [Is].True)
        QUAMEFEN.My.MySettings.Default.gCurrentOrgID = org
        SetGlobal("gCurrentFinyear", 2024) : SetGlobal("gCurrentQuarter", 1)
        ' A 2024-25 return (the 2013 deduction screen): 26Q > Annexure I > New, section 194I.
        Dim regular As Object = OpenDeductionList()
        Dim list As Form = DefaultForm("FrmTransactionParameter")
        ' New on the list, as in openNew, but the editor taken is the 2013 type.
        Dialogs.Answer(Sub() list.GetType().GetField("_TlsNewTrns", BF).GetValue(list).PerformClick())
        Dim editor As Form = CType(regular.PnlMain, Control).Controls.OfType(Of QUAMEFEN.frmOtherSectionCalculation2013)().Last()
        Dim c = Function(n As String) CObj(editor.Controls.Find(n, True)(0))
        Dialogs.Answer(Sub()
                           ' On this screen the section is a plain combo picked by its text, not
                           ' the popup the 2026 screen uses.
                           c("CboDeDeducteeName").SelectedIndex = c("CboDeDeducteeName").FindStringExact("MEENA JOSHI")
                           c("cmbOtherSectionCode").SelectedIndex = c("cmbOtherSectionCode").FindStringExact("194I")
                       End Sub)
        ' The option button shows the option panel; any message it raises is kept as the assertion
        ' message.
        Dim said = Dialogs.Answer(Sub() c("btnOtherSelOption").PerformClick())
        ' Read before FrmRegular is disposed, since disposing it takes the editor's controls with
        ' it.
        Dim shown = {c("pnl193OptionSelect").Visible, c("Label18").Text, c("Label19").Text}
        Dialogs.Answer(Sub() regular.Dispose())
        Assert.That(shown, [Is].EqualTo(New Object() {True, "Plant, machinery or equipment", "Land, building, furniture or fittings"}), String.Join(" | ", said))
    End Sub

    <Test>
    Public Sub TheListScrolledSidewaysIsDrawnAgainAfterRefreshAndDelete()
        Dim org As String = NewOrganisation("Scrolled List Co")
        ' Two ids kept so the two transactions can share one deductee and one challan.
        Dim dedId As String = Guid.NewGuid.ToString, challan As String = Guid.NewGuid.ToString
        ClsDLDataManager.executequery("insert into DeducteeMaster (OrgId, DeducteeID, DeducteeCode, FirstName, PAN, DeducteeType) values ('" & org & "', '" & dedId & "', 1, 'RAVI SHARMA', 'ABCPS1234R', 0)", False)
        ClsDLDataManager.executequery("insert into HeadEntryTaxDeposit2013 (Orgid, Challanid, FinYear, ChallanMonth, FormCode, CH_Qtr, BookEntry, IncomeTax, TotalAmount, ChallanNo, BSRCode, DateDeposit) values ('" & org & "', '" & challan & "', 2026, 5, '26Q', 1, 0, 5000, 5000, '00011', '0510002', '2026-06-06')", False)
        ' Two 26Q transactions of section 1027, paying 30000 and 20000, both on challan serial 1;
        ' the amounts add up to the 50000 used to work out which row is left.
        For Each amount In {30000, 20000}
            Dim tran As String = Guid.NewGuid.ToString
            ClsDLDataManager.executequery("insert into DeducteeTransactions2013 (Orgid, Transactionid, Challanid, DeducteeId, SectionCode, Finyear, FormCode, DDqtr, PaymentAmount, TDSAmtUser, TotalAmtUser, TotalTaxDeductedorCollected, TotalTaxdeposited, DateAmountPaid, DateTaxDeducted) values ('" & org & "', '" & tran & "', '" & challan & "', '" & dedId & "', '1027', 2026, '26Q', 1, " & amount & ", 100, 100, 100, 100, '2026-05-10', '2026-05-10')", False)
            ClsDLDataManager.executequery("insert into ChallanTranSerial (ChallanID, ChallanSerial, TransactionID) values ('" & challan & "', 1, '" & tran & "')", False)
        Next
        QUAMEFEN.My.MySettings.Default.gCurrentOrgID = org
        SetGlobal("gCurrentFinyear", 2026) : SetGlobal("gCurrentQuarter", 1)
        Dim regular As Object = OpenDeductionList()
        Dim list As Form = DefaultForm("FrmTransactionParameter")
        ' The list's deduction grid; it is later cast to DataGridView for CurrentRow and
        ' NewRowIndex.
        Dim grid As Telerik.WinControls.UI.RadGridView = list.Controls.Find("Dgv_Deductee", True)(0)
        ' One click on the horizontal bar's track, right of its thumb, then Refresh; again, a row header, then Delete > Yes.
        Dim bar As HScrollBar = grid.Controls.OfType(Of HScrollBar)().First()
        Dim said As New List(Of String), kept As Integer
        ' A press is a mouse-down followed by a mouse-up at one point in grid coordinates, both
        ' raised through the protected handlers.
        Dim press = Sub(x As Integer, y As Integer)
                        For Each m In {"OnMouseDown", "OnMouseUp"}
                            GetType(Control).GetMethod(m, BF).Invoke(grid, {New MouseEventArgs(MouseButtons.Left, 1, x, y, 0)})
                        Next
                    End Sub
        ' GetCellDisplayRectangle with column -1 gives the row header cell of that row; the press
        ' lands five pixels in, at mid-height.
        Dim header = Sub(row As Integer)
                         Dim r = grid.GetCellDisplayRectangle(-1, row, False)
                         press(r.X + 5, r.Y + r.Height \ 2)
                     End Sub
        ' Runs Refresh first, then Delete, each after scrolling the list sideways; the Delete pass
        ' exits before the header press below.
        For Each button In {"_TlsRefresh", "_TlsDeleteTrns"}
            grid.Refresh()
            For Each m In {"OnMouseDown", "OnMouseUp"}
                ' A press 30 pixels from the bar's right end, on the track right of the thumb,
                ' pages the columns to the right; the Value check that follows confirms the list
                ' really is scrolled.
                GetType(Control).GetMethod(m, BF).Invoke(bar, {New MouseEventArgs(MouseButtons.Left, 1, bar.Width - 30, bar.Height \ 2, 0)})
            Next
            Assert.That(bar.Value, [Is].GreaterThan(0), button)
            ' Yes to "Do you wish to delete the selected Transaction", No to any later question.
            Dim asked = 0
            ' Dialogs are counted across the click and the redraw after it. Only the first one
            ' during Delete is answered Yes; every other one, and any during Refresh, gets No. All
            ' their texts go into said.
            said.AddRange(Dialogs.Answer(Sub()
                                             list.GetType().GetField(button, BF).GetValue(list).PerformClick()
                                             grid.Refresh()
                                         End Sub, work:=Function(f)
                                                            asked += 1
                                                            f.DialogResult = If(asked = 1 AndAlso button = "_TlsDeleteTrns", DialogResult.Yes, DialogResult.No)
                                                            Return True
                                                        End Function))
            If button = "_TlsDeleteTrns" Then Exit For
            ' After Refresh, a press on the second row's header makes that row current (no exception); Delete removes that row.
            header(1)
            ' The cast is needed because CurrentRow is read through the DataGridView type.
            Dim current As DataGridViewRow = CType(grid, DataGridView).CurrentRow
            Assert.That(current.Index, [Is].EqualTo(1))
            ' The other row's amount: if row 1 pays 20000, then 50000 - 20000 = 30000 is the row
            ' that must survive the delete.
            kept = 50000 - CInt(current.Cells("Amount Paid").Value)
        Next
        ' The list is drawn with the row left, and nothing but the delete question is asked.
        Dim stored = Function() CInt(ClsDLDataManager.GetScalarValue("select count(*) from DeducteeTransactions2013 where Orgid = '" & org & "'"))
        ' Captured before the deletes below change the list and the table. Expected: one grid row,
        ' one dialog text in all (the delete question, so Refresh asked nothing), one stored row,
        ' and the amount worked out above.
        Dim rows = {grid.RowCount, said.Count, stored(), CInt(ClsDLDataManager.GetScalarValue("select PaymentAmount from DeducteeTransactions2013 where Orgid = '" & org & "'"))}
        ' The add-new line's header, then Delete (Yes if asked): no saved row goes. The row's header, then Delete > Yes: the list is
        ' left empty as FillDGV leaves it (no columns), and a press at its row header place and in its middle raises nothing.
        Dim deleted As New List(Of Integer)
        ' NewRowIndex is the add-new line; deleting there must leave the one saved row (count 1).
        ' Row 0 is then the last real row, and deleting it leaves none (count 0).
        For Each row In {CType(grid, DataGridView).NewRowIndex, 0}
            header(row)
            ' Every dialog here is answered Yes, so a question about the add-new line cannot
            ' protect the stored row by being refused.
            Dialogs.Answer(Sub() list.GetType().GetField("_TlsDeleteTrns", BF).GetValue(list).PerformClick(), DialogResult.Yes)
            deleted.Add(stored())
        Next
        ' Presses on the emptied grid, near its top-left and at its middle; an exception raised
        ' here fails the test.
        press(5, 40) : press(grid.Width \ 2, grid.Height \ 2)
        ' FrmRegular is disposed before the asserts, which use only values captured earlier.
        Dialogs.Answer(Sub() regular.Dispose())
        Assert.That(rows, [Is].EqualTo({1, 1, 1, kept}), String.Join(" | ", said))
        Assert.That(deleted, [Is].EqualTo({1, 0}))
    End Sub

    <Test>
    Public Sub A24QDeductionDeletedFromTheListLeavesTheEmployeesTaxDeductedInAnnexureII()
        Dim org As String = NewOrganisation("Salary Delete Co")
        Dim dedId As String = Guid.NewGuid.ToString, challan As String = Guid.NewGuid.ToString
        ClsDLDataManager.executequery("insert into DeducteeMaster (OrgId, DeducteeID, DeducteeCode, FirstName, PAN, DeducteeType) values ('" & org & "', '" & dedId & "', 1, 'ANIL KUMAR', 'ABCPK1234A', 0)", False)
        ClsDLDataManager.executequery("insert into HeadEntryTaxDeposit2013 (Orgid, Challanid, FinYear, ChallanMonth, FormCode, CH_Qtr, BookEntry, IncomeTax, TotalAmount, ChallanNo, BSRCode, DateDeposit) values ('" & org & "', '" & challan & "', 2026, 2, '24Q', 1, 0, 5000, 5000, '00012', '0510002', '2026-06-06')", False)
        For Each tax In {3000, 2000}
            Dim tran As String = Guid.NewGuid.ToString
            ' Payment is ten times the tax, so the two deductions pay 30000 and 20000 with 3000
            ' and 2000 deducted; their total, 5000, matches the challan.
            ClsDLDataManager.executequery("insert into DeducteeTransactions2013 (Orgid, Transactionid, Challanid, DeducteeId, SectionCode, Finyear, FormCode, DDqtr, PaymentAmount, TDSAmtUser, TotalAmtUser, TotalTaxDeductedorCollected, TotalTaxdeposited, DateAmountPaid, DateTaxDeducted) values ('" & org & "', '" & tran & "', '" & challan & "', '" & dedId & "', '1001', 2026, '24Q', 1, " & tax * 10 & ", " & tax & ", " & tax & ", " & tax & ", " & tax & ", '2026-05-10', '2026-05-10')", False)
            ClsDLDataManager.executequery("insert into ChallanTranSerial (ChallanID, ChallanSerial, TransactionID) values ('" & challan & "', 1, '" & tran & "')", False)
        Next
        ' Annexure II of the employee: tax payable 9000, deducted 5000 (both deductions).
        ClsDLDataManager.executequery("insert into EmployeeSalaryDetails (Orgid, Empid, Salaryid, FinYear, fld15, fld16, fld17, TotTaxDed) values ('" & org & "', '" & dedId & "', '" & Guid.NewGuid.ToString & "', 2026, 9000, 5000, 4000, 5000)", False)
        QUAMEFEN.My.MySettings.Default.gCurrentOrgID = org
        SetGlobal("gCurrentFinyear", 2026) : SetGlobal("gCurrentQuarter", 1)
        Dim regular As Object = DefaultForm("FrmRegular")
        Dialogs.Answer(Sub()
                           regular.Show()
                           regular.OpenTransaction("24Q")
                       End Sub)
        Dim list As Form = DefaultForm("FrmTransactionParameter")
        Dim grid As DataGridView = CType(list.Controls.Find("Dgv_Deductee", True)(0), DataGridView)
        ' A press on the first row's header, then Delete > Yes.
        Dim r = grid.GetCellDisplayRectangle(-1, 0, False)
        For Each m In {"OnMouseDown", "OnMouseUp"}
            ' The press on the first row's header, which makes that row current before Delete.
            GetType(Control).GetMethod(m, BF).Invoke(grid, {New MouseEventArgs(MouseButtons.Left, 1, r.X + 5, r.Y + r.Height \ 2, 0)})
        Next
        ' Tax left after the delete: if the 3000 row is first, kept is 2000, so fld16 must become
        ' 2000 and fld17 9000 - 2000 = 7000.
        Dim kept As Integer = 5000 - CInt(grid.CurrentRow.Cells("TDS").Value)
        Dim said = Dialogs.Answer(Sub() list.GetType().GetField("_TlsDeleteTrns", BF).GetValue(list).PerformClick(), DialogResult.Yes)
        ' Read before FrmRegular is disposed; the dialog texts serve as the assertion message.
        Dim annexure As DataTable = ClsDLDataManager.getTable("select fld16, fld17 from EmployeeSalaryDetails where Orgid = '" & org & "'", True, False)
        Dialogs.Answer(Sub() regular.Dispose())
        Assert.That({CInt(annexure.Rows(0)("fld16")), CInt(annexure.Rows(0)("fld17"))}, [Is].EqualTo({kept, 9000 - kept}), String.Join(" | ", said))
    End Sub

    ' A blank 26Q (or 27Q) deduction (New on the Annexure I list of quarter 1 of 2026) of a new organisation with one
    ' deductee and a challan of 50000, the deductee picked, then the section (if any) ticked in the section popup.
    Private Function NewDeductionFor(orgName As String, deductee As String, pan As String, code As String, Optional form As String = "26Q") As Form
        ' Sets up one organisation per call, so each test that uses this helper has its own
        ' deductee and challan.
        Dim org As String = NewOrganisation(orgName)
        Dim ded As New ClsDLDeductee("", org, False)
        ded.D_DeducteeCode = 1 : ded.D_DeducteeType = 1 : ded.D_Name = deductee : ded.D_PAN = pan
        ded.D_Town = "PUNE" : ded.D_PinCode = 411001 : ded.D_State = 66 : ded.D_RecptType = 0
        Assert.That(ded.save1("", True, False, "", 2026), [Is].True)
        Dim challan As String = Guid.NewGuid.ToString
        ' Opens the shared connection, which the OleDb commands below use directly.
        ClsDLDataManager.open_connect()
        ' The challan is inserted first, and the serial row then copies its Challanid by selecting
        ' it back, so the serial exists only if the challan row went in.
        For Each query In {"insert into HeadEntryTaxDeposit2013 (Orgid, Challanid, FinYear, ChallanMonth, FormCode, CH_Qtr, BookEntry, IncomeTax, TotalAmount, ChallanNo, BSRCode, DateDeposit) values (?, ?, 2026, 5, ?, 1, 0, 50000, 50000, '00051', '0510002', '2026-06-06')",
                         "insert into ChallanSerial (ChallnID, SerialNumber) select Challanid, 1 from HeadEntryTaxDeposit2013 where Orgid = ? and Challanid = ?"}
            Using cmd As New OleDb.OleDbCommand(query, ClsDLDataManager.conn)
                ' OleDb binds ? markers by position, not by name: org and challan are always added
                ' first, and @form is added third only for the challan insert, matching its third
                ' marker. The serial insert has exactly two markers.
                cmd.Parameters.AddWithValue("@org", org) : cmd.Parameters.AddWithValue("@challan", challan)
                If query.StartsWith("insert into HeadEntry") Then cmd.Parameters.AddWithValue("@form", form)
                cmd.ExecuteNonQuery()
            End Using
        Next
        QUAMEFEN.My.MySettings.Default.gCurrentOrgID = org
        QUAMEFEN.My.MySettings.Default.G_DeducteeID = ""
        SetGlobal("gCurrentFinyear", 2026) : SetGlobal("gCurrentQuarter", 1)
        Dim regular As Object = OpenDeductionList(form)
        Dim list As Form = DefaultForm("FrmTransactionParameter")
        Dialogs.Answer(Sub() list.GetType().GetField("_TlsNewTrns", BF).GetValue(list).PerformClick())
        ' Last, as in openNew, and DoEvents so the new editor has finished opening before it is
        ' filled.
        Dim editor As Form = CType(regular.PnlMain, Control).Controls.OfType(Of QUAMEFEN.frmOtherSectionCalculation2026)().Last()
        Application.DoEvents()
        Dim c = Function(n As String) CObj(editor.Controls.Find(n, True)(0))
        Dialogs.Answer(Sub()
                           c("CboDeDeducteeName").DroppedDown = True
                           c("CboDeDeducteeName").SelectedIndex = c("CboDeDeducteeName").FindStringExact(deductee)
                           c("CboDeDeducteeName").DroppedDown = False
                           ' Entry 1 of the challan combo is the challan inserted above, serial 1.
                           c("cmbChlnSerial").SelectedIndex = 1
                       End Sub)
        ' A Nothing code returns the editor with a deductee and challan but no section, as the
        ' Cancel test needs.
        If code Is Nothing Then Return editor
        ' The same timer-driven pick as pickSection in the first test. Here the mouse-down is
        ' inside Dialogs.Answer, so a message raised while the popup opens or on the pick is
        ' answered too.
        Dim pick As New Timer With {.Interval = 100}
        AddHandler pick.Tick, Sub()
                                  Dim popup As Form = Application.OpenForms("popup")
                                  If popup Is Nothing Then Return
                                  pick.Stop()
                                  Dim g = CType(popup.Controls(0), Telerik.WinControls.UI.RadGridView)
                                  Dim r As Integer = Enumerable.Range(0, g.Rows.Count).First(Function(i) g.Rows(i).Cells("SecCode").Value.ToString = code)
                                  GetType(DataGridView).GetMethod("OnCellClick", BF).Invoke(g, {New DataGridViewCellEventArgs(0, r)})
                              End Sub
        pick.Start()
        Dialogs.Answer(Sub() GetType(Control).GetMethod("OnMouseDown", BF).Invoke(c("cmbOtherSectionCode26"), {New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)}))
        Return editor
    End Function

    <Test>
    Public Sub RemarkQIsTakenForInterestOtherThanOnSecurities()
        ' Section 393(1)-5(ii).D(a) (1020, interest other than on securities) is the one section of a 26Q return that remark Q
        ' is for (as 194A on the 2013 screen): picked in the reason's list, it stays, with no notice.
        Dim editor As Form = NewDeductionFor("Interest Remark Co", "ROHAN DAS", "ABCPD4455R", "1020")
        Dim c = Function(n As String) CObj(editor.Controls.Find(n, True)(0))
        ' The only action under test is picking Q in the reason list; the texts it raises are kept
        ' for the message and must be none.
        Dim said = Dialogs.Answer(Sub() c("CmbRemarks").SelectedIndex = c("CmbRemarks").FindStringExact("Q"))
        Dim shown = {c("cmbOtherSectionCode").Text, c("CmbRemarks").Text}
        Dialogs.Answer(Sub() DefaultForm("FrmRegular").Dispose())
        ' Read before disposal: the section shown and a reason list still on Q.
        Assert.That(shown, [Is].EqualTo({"393(1)-5(ii).D(a)", "Q"}), String.Join(" | ", said))
        Assert.That(said, [Is].Empty)
    End Sub

    <Test>
    Public Sub ARateOf100TypedInTheRateBoxIsAppliedToTheTax()
        ' Section 1026 deducts 2% of 20000; the user types 100 in the rate box: the whole 20000 is the tax.
        Dim editor As Form = NewDeductionFor("Full Rate Co", "KAVYA NAIR", "ABCPN6677K", "1026")
        Dim c = Function(n As String) CObj(editor.Controls.Find(n, True)(0))
        Dialogs.Answer(Sub() c("TxtPaymentAmt").Text = "20000")
        ' 2% of 20000, the table rate, before the user's rate is typed.
        Dim before As String = c("TxtTDSPres").Text
        ' The rate typed into the Oth box replaces the table's: the total rate shows four
        ' decimals, and the tax becomes the whole 20000.
        Dialogs.Answer(Sub() c("txtOtherRateTDSOth").Text = "100")
        Dim shown = {before, c("txtOtherRateTotalOth").Text, c("TxtTDSPres").Text}
        Dialogs.Answer(Sub() DefaultForm("FrmRegular").Dispose())
        Assert.That(shown, [Is].EqualTo({"400", "100.0000", "20000"}))
    End Sub

    <Test>
    Public Sub DeductionsExportedToTheSheetAreImportedBackOnceTheirMistakeIsMended()
        Dim org As String = NewOrganisation("Export Deductions Co")
        Dim dedId As String = Guid.NewGuid.ToString, tran As String = Guid.NewGuid.ToString, tran2 As String = Guid.NewGuid.ToString
        ClsDLDataManager.executequery("insert into DeducteeMaster (OrgId, DeducteeID, DeducteeCode, FirstName, PAN, DeducteeType) values ('" & org & "', '" & dedId & "', 1, 'RAVI SHARMA', 'ABCPS1234R', 0)", False)
        ' A bank row with the BSR code used by every challan in these tests; the challan and
        ' import steps below run with it present.
        ClsDLDataManager.executequery("insert into OrgBankDetails (Orgid, Rowid, BankName, BSRCode) values ('" & org & "', '" & Guid.NewGuid.ToString & "', 'STATE BANK', '0510002')", False)
        QUAMEFEN.My.MySettings.Default.gCurrentOrgID = org
        ' The form code global is set too, because the export and import calls below work from it.
        SetGlobal("gCurrentFinyear", 2026) : SetGlobal("gCurrentQuarter", 1) : SetGlobal("gCurrentFormCode", "26Q")
        ' The challan is entered on the challan form (New in the 26Q challan list) for section 393(1)-6(iii).D(b) (1027).
        Dim regular As Object = DefaultForm("FrmRegular")
        Dialogs.Answer(Sub()
                           regular.Show()
                           ' The challan list is opened for 26Q instead of the deduction list.
                           regular.OpenChallan("26Q")
                       End Sub)
        Dim challans As Form = DefaultForm("FrmChallanParameter")
        Dialogs.Answer(Sub() challans.GetType().GetField("_TlsNewChln", BF).GetValue(challans).PerformClick())
        Dim entry As Form = DefaultForm("FrmTaxDepositTrial2026")
        ' Fields of the challan form reached through their underscore-prefixed backing fields,
        ' since they are not public.
        Dim field = Function(n As String) CObj(entry.GetType().GetField("_" & n, BF).GetValue(entry))
        ' Section 1027 is set on the challan itself; the ChallanID lookup below finds the challan
        ' by it.
        field("CboSection").SelectedValue = "1027"
        field("cmbTaxDepositMonthValue").SelectedIndex = 1
        ' The date is typed as 07/06/2026, which the day-first pattern from SetUp reads as 7 June.
        For Each v In {({"txtDtIncomeTax", "5000"}), ({"txtDtChallanNo", "00031"}), ({"txtDtDateDeposit", "07/06/2026"})}
            CType(field(v(0)), Control).Text = v(1)
        Next
        ' OK saves the challan; any question it asks is answered No.
        Dialogs.Answer(Sub() field("tlsBtnTaxDtOk").PerformClick(), DialogResult.No)
        Dim challan As String = ClsDLDataManager.GetScalarValue("select ChallanID from HeadEntryTaxDeposit2013 where Orgid = '" & org & "' and SectionCode = '1027'")
        ' GetScalarValue gives "" when nothing matches, so a challan saved without its section
        ' fails here.
        Assert.That(challan, [Is].Not.Empty, "the challan is saved with its section")
        ' Two transactions on that challan: 30000 paid on 10 May and 20000 on 15 June, both within
        ' quarter 1.
        ClsDLDataManager.executequery("insert into DeducteeTransactions2013 (Orgid, Transactionid, Challanid, DeducteeId, SectionCode, Finyear, FormCode, DDqtr, PaymentAmount, TDSAmtUser, TotalAmtUser, TotalTaxDeductedorCollected, TotalTaxdeposited, DateAmountPaid, DateTaxDeducted) values ('" & org & "', '" & tran & "', '" & challan & "', '" & dedId & "', '1027', 2026, '26Q', 1, 30000, 3000, 3000, 3000, 3000, '2026-05-10', '2026-05-10')", False)
        ClsDLDataManager.executequery("insert into ChallanTranSerial (ChallanID, ChallanSerial, TransactionID) values ('" & challan & "', 1, '" & tran & "')", False)
        ClsDLDataManager.executequery("insert into DeducteeTransactions2013 (Orgid, Transactionid, Challanid, DeducteeId, SectionCode, Finyear, FormCode, DDqtr, PaymentAmount, TDSAmtUser, TotalAmtUser, TotalTaxDeductedorCollected, TotalTaxdeposited, DateAmountPaid, DateTaxDeducted) values ('" & org & "', '" & tran2 & "', '" & challan & "', '" & dedId & "', '1027', 2026, '26Q', 1, 20000, 2000, 2000, 2000, 2000, '2026-06-15', '2026-06-15')", False)
        ClsDLDataManager.executequery("insert into ChallanTranSerial (ChallanID, ChallanSerial, TransactionID) values ('" & challan & "', 1, '" & tran2 & "')", False)
        ' The list keeps the quarter's rows for "export with data".
        Dim list As New QUAMEFEN.FrmTransactionParameter
        ' The list is shown first, so it holds the quarter's rows the export reads.
        Dialogs.Answer(Sub() list.Show())
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "DeductionExport")
        ' Deleted and recreated each run, so the sheet read back is the one this run writes.
        If IO.Directory.Exists(folder) Then IO.Directory.Delete(folder, True)
        IO.Directory.CreateDirectory(folder)
        ' ExportWithDataToolStripMenuItem_Click -> ExportEmpFile -> FillEmpinExcel (the folder dialog left out).
        Dialogs.Answer(Sub() Program.GetType("QUAMEFEN.modCommon").GetMethod("FillEmpinExcel").Invoke(Nothing, New Object() {"TRANSACTIONSHEET.xls", Nothing, folder, 3, 2026, "26Q"}))
        ' Reads the sheet back as the import screen does; the first table of the returned DataSet
        ' holds one row per exported transaction.
        Dim sheet As DataTable = New ClsDLDataManager().FetchExcelData2013(IO.Path.Combine(folder, "TRANSACTIONSHEET26Q.xls"), "DeducteeTransactions", 1, 2026, "").Tables(0)
        ' Name and amount per row in either order: both transactions must be in the sheet.
        Assert.That(sheet.Rows.Cast(Of DataRow).Select(Function(r) Convert.ToString(r("Deductee Name")) & " " & Convert.ToString(r("PaymentAmount"))), [Is].EquivalentTo({"RAVI SHARMA 30000", "RAVI SHARMA 20000"}))
        ' The sheet goes back in as TstrBtnImport_Click hands it to the import screen.
        ClsDLDataManager.executequery("delete from DeducteeTransactions2013 where Orgid = '" & org & "'", False)
        Dim ds As DataSet = sheet.DataSet
        ' Renamed because the import screen takes its transactions from a table of this name in
        ' DSOrg.
        sheet.TableName = "DeducteeTransactions2013"
        ' The right join keeps every quarter-1 26Q challan of the organisation, even one with no
        ' serial row (its SerialNumber is then null).
        ds.Tables.Add(ClsDLDataManager.getTable("SELECT ChallanSerial.SerialNumber from ChallanSerial right join HeadEntryTaxDeposit2013 HET on HET.challanid = ChallanSerial.ChallnID where HET.orgid = '" & org & "' and FormCode = '26Q' and FinYear = 2026 and Ch_Qtr= 1", True, False))
        ' A payment date outside the quarter is reported, and nothing is imported.
        Dim paid As Object = sheet.Rows(1)("DateAmountPaid")
        ' 10 August 2026 falls outside quarter 1 (April to June), so validation must reject the
        ' row.
        sheet.Rows(1)("DateAmountPaid") = New Date(2026, 8, 10)
        Dim import As New QUAMEFEN.FrmImportExcel With {.DSOrg = ds, .sImpType = "TRANSACTION"}
        Dim validate = Sub() Dialogs.Answer(Sub() CType(import.Controls.Find("btnValidate", True)(0), Object).PerformClick())
        Dialogs.Answer(Sub() import.Show())
        ' Validate and Close lie inside the dialog at the size it is given.
        Assert.That({"btnValidate", "btnExit"}.Select(Function(b) import.ClientRectangle.Contains(import.RectangleToClient(import.Controls.Find(b, True)(0).RectangleToScreen(import.Controls.Find(b, True)(0).ClientRectangle)))), [Is].All.True)
        validate()
        Dim errors As Telerik.WinControls.UI.RadGridView = import.Controls.Find("dgvErrorList", True)(0)
        ' One error row, whose fourth cell names the bad column.
        Assert.That({errors.RowCount, Convert.ToString(errors.Rows(0).Cells(3).Value)}, [Is].EqualTo(New Object() {1, "DateAmountPaid"}))
        Dim imported = Function() ClsDLDataManager.GetScalarValue("select sum(PaymentAmount) from DeducteeTransactions2013 where Orgid = '" & org & "' and DeducteeId = '" & dedId & "'")
        ' No row goes in while any row has an error: the sum over no rows is null, which
        ' GetScalarValue returns as "".
        Assert.That(imported(), [Is].EqualTo(""))
        ' Mended in the import grid, both rows go in.
        sheet.Rows(1)("DateAmountPaid") = paid
        validate()
        ' 30000 + 20000: both rows are now imported, the June one included.
        Assert.That(imported(), [Is].EqualTo("50000"), "the row paid on the 15th too")
        ' A 27Q deduction under the new regime and grossed up goes out to its sheet as "Y" in both columns; read back, the import screen shows it so.
        SetGlobal("gCurrentFormCode", "27Q") : ClsDLDataManager.gCurrentFinyear = 2026 ' as FrmMDI sets it with the year
        Dim challan27 As String = Guid.NewGuid.ToString, tran27 As String = Guid.NewGuid.ToString
        ClsDLDataManager.executequery("insert into HeadEntryTaxDeposit2013 (Orgid, Challanid, FinYear, ChallanMonth, FormCode, CH_Qtr, BookEntry, IncomeTax, TotalAmount, ChallanNo, BSRCode, DateDeposit, SectionCode) values ('" & org & "', '" & challan27 & "', 2026, 2, '27Q', 1, 0, 4000, 4000, '00032', '0510002', '2026-06-07', '1040')", False)
        ClsDLDataManager.executequery("insert into ChallanSerial (ChallnID, SerialNumber) values ('" & challan27 & "', 1)", False)
        ' One 27Q transaction of section 1040 with IsNewRegime and IsGrossedUp both 1; the export
        ' must write them as "Y" and the import screen must read them back.
        ClsDLDataManager.executequery("insert into DeducteeTransactions2013 (Orgid, Transactionid, Challanid, DeducteeId, SectionCode, Finyear, FormCode, DDqtr, PaymentAmount, TDSAmtUser, SurchargeAmtUser, ECAmtUser, SHECAmtUser, TotalAmtUser, TotalTaxDeductedorCollected, TotalTaxdeposited, DateAmountPaid, DateTaxDeducted, TDSDTAARate, Natureofremittance, CountryMade, IsNewRegime, IsGrossedUp) values ('" & org & "', '" & tran27 & "', '" & challan27 & "', '" & dedId & "', '1040', 2026, '27Q', 1, 40000, 4000, 0, 0, 0, 4000, 4000, 4000, '2026-05-12', '2026-05-12', 'A', '2', '1', 1, 1)", False)
        ClsDLDataManager.executequery("insert into ChallanTranSerial (ChallanID, ChallanSerial, TransactionID) values ('" & challan27 & "', 1, '" & tran27 & "')", False)
        Dim list27 As New QUAMEFEN.FrmTransactionParameter
        Dialogs.Answer(Sub() list27.Show())
        ' The same direct export for 27Q, into the same folder, written as TRANSACTIONSHEET27Q.xls
        ' beside the 26Q sheet.
        Dialogs.Answer(Sub() Program.GetType("QUAMEFEN.modCommon").GetMethod("FillEmpinExcel").Invoke(Nothing, New Object() {"TRANSACTIONSHEET.xls", Nothing, folder, 3, 2026, "27Q"}))
        Dim sheet27 As DataTable = New ClsDLDataManager().FetchExcelData2013(IO.Path.Combine(folder, "TRANSACTIONSHEET27Q.xls"), "DeducteeTransactions", 1, 2026, "").Tables(0)
        sheet27.TableName = "DeducteeTransactions2013"
        ' The 27Q challans of quarter 1 with their serials, as the 26Q import needed.
        sheet27.DataSet.Tables.Add(ClsDLDataManager.getTable("SELECT ChallanSerial.SerialNumber from ChallanSerial right join HeadEntryTaxDeposit2013 HET on HET.challanid = ChallanSerial.ChallnID where HET.orgid = '" & org & "' and FormCode = '27Q' and FinYear = 2026 and Ch_Qtr= 1", True, False))
        Dim import27 As New QUAMEFEN.FrmImportExcel With {.DSOrg = sheet27.DataSet, .sImpType = "TRANSACTION"}
        Dialogs.Answer(Sub() import27.Show())
        Dim shown As DataGridView = CType(import27.Controls.Find("dgv", True)(0), DataGridView)
        ' The import grid shows the one row, with both flags as the text "True".
        Assert.That({shown.RowCount, shown.Rows(0).Cells("IsNewRegime").Value, shown.Rows(0).Cells("IsGrossedUp").Value}, [Is].EqualTo(New Object() {1, "True", "True"}))
        import27.Dispose() : list27.Dispose()
        regular.Dispose()
    End Sub

    <Test>
    Public Sub A27QDeductionImportedAfterAnotherWithSurchargeKeepsItsOwnAmounts()
        Dim org As String = NewOrganisation("Import Surcharge Co")
        Dim dedId As String = Guid.NewGuid.ToString
        ClsDLDataManager.executequery("insert into DeducteeMaster (OrgId, DeducteeID, DeducteeCode, FirstName, PAN, DeducteeType) values ('" & org & "', '" & dedId & "', 1, 'JOHN MILLER', 'ABCPM1234J', 0)", False)
        ClsDLDataManager.executequery("insert into OrgBankDetails (Orgid, Rowid, BankName, BSRCode) values ('" & org & "', '" & Guid.NewGuid.ToString & "', 'STATE BANK', '0510002')", False)
        QUAMEFEN.My.MySettings.Default.gCurrentOrgID = org
        SetGlobal("gCurrentFinyear", 2026) : SetGlobal("gCurrentQuarter", 1) : SetGlobal("gCurrentFormCode", "27Q") : ClsDLDataManager.gCurrentFinyear = 2026
        Dim regular As Object = DefaultForm("FrmRegular")
        Dialogs.Answer(Sub() regular.Show())
        ' A section 1057 deduction with surcharge and cess, then an ordinary 27Q one without, each on its section's challan.
        For Each t In {({"1057", "100000", "20000", "2000", "880", "22880", "2026-05-05", "1"}), ({"1040", "40000", "4000", "0", "0", "4000", "2026-05-12", "2"})}
            Dim tran As String = Guid.NewGuid.ToString, challan As String = Guid.NewGuid.ToString
            ' Each deduction gets its own challan of its total under its own section, with challan
            ' number '0004' followed by its serial.
            ClsDLDataManager.executequery("insert into HeadEntryTaxDeposit2013 (Orgid, Challanid, FinYear, ChallanMonth, FormCode, CH_Qtr, BookEntry, IncomeTax, TotalAmount, ChallanNo, BSRCode, DateDeposit, SectionCode) values ('" & org & "', '" & challan & "', 2026, 2, '27Q', 1, 0, " & t(5) & ", " & t(5) & ", '0004" & t(7) & "', '0510002', '2026-06-07', '" & t(0) & "')", False)
            ClsDLDataManager.executequery("insert into ChallanSerial (ChallnID, SerialNumber) values ('" & challan & "', " & t(7) & ")", False)
            ClsDLDataManager.executequery("insert into DeducteeTransactions2013 (Orgid, Transactionid, Challanid, DeducteeId, SectionCode, Finyear, FormCode, DDqtr, PaymentAmount, TDSAmtUser, SurchargeAmtUser, ECAmtUser, SHECAmtUser, TotalAmtUser, TotalTaxDeductedorCollected, TotalTaxdeposited, DateAmountPaid, DateTaxDeducted, TDSDTAARate, Natureofremittance, CountryMade, IsNewRegime, IsGrossedUp) values ('" & org & "', '" & tran & "', '" & challan & "', '" & dedId & "', '" & t(0) & "', 2026, '27Q', 1, " & t(1) & ", " & t(2) & ", " & t(3) & ", " & t(4) & ", 0, " & t(5) & ", " & t(5) & ", " & t(5) & ", '" & t(6) & "', '" & t(6) & "', 'A', '2', '1', 0, 0)", False)
            ClsDLDataManager.executequery("insert into ChallanTranSerial (ChallanID, ChallanSerial, TransactionID) values ('" & challan & "', " & t(7) & ", '" & tran & "')", False)
        Next
        ' Exported to the sheet and imported back as the import screen's Validate does.
        Dim list As New QUAMEFEN.FrmTransactionParameter
        Dialogs.Answer(Sub() list.Show())
        ' The sheet is exported and read back, and the stored transactions are deleted, so
        ' Validate must insert both again.
        Dim sheet As DataTable = TransactionSheet27Q(org, "DeductionExport27Q")
        sheet.TableName = "DeducteeTransactions2013"
        sheet.DataSet.Tables.Add(ClsDLDataManager.getTable("SELECT ChallanSerial.SerialNumber from ChallanSerial right join HeadEntryTaxDeposit2013 HET on HET.challanid = ChallanSerial.ChallnID where HET.orgid = '" & org & "' and FormCode = '27Q' and FinYear = 2026 and Ch_Qtr= 1", True, False))
        Dim import As New QUAMEFEN.FrmImportExcel With {.DSOrg = sheet.DataSet, .sImpType = "TRANSACTION"}
        Dialogs.Answer(Sub() import.Show())
        ' Validate both checks and imports; its dialog texts become the assertion message.
        Dim said = Dialogs.Answer(Sub() CType(import.Controls.Find("btnValidate", True)(0), Object).PerformClick())
        ' Surcharge and cess are cast to integers before joining, so the results read "2000 880"
        ' rather than in real form.
        Dim stored = Function(section As String) ClsDLDataManager.GetScalarValue("select cast(SurchargeAmtUser as int) || ' ' || cast(ECAmtUser as int) from DeducteeTransactions2013 where Orgid = '" & org & "' and SectionCode = '" & section & "'")
        ' The 1040 row must keep its own zeros and must not take the surcharge and cess of the
        ' 1057 row before it.
        Assert.That({stored("1057"), stored("1040")}, [Is].EqualTo({"2000 880", "0 0"}), String.Join(" | ", said))
        import.Dispose() : list.Dispose()
        regular.Dispose()
    End Sub

    ' The organisation's 27Q deductions of 2026 exported to TRANSACTIONSHEET27Q.xls in a fresh folder of that name under
    ' the temporary folder, read back as the import screen reads the sheet, and then deleted.
    Private Function TransactionSheet27Q(org As String, folderName As String) As DataTable
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), folderName)
        ' A fresh folder per call, so a sheet from an earlier run cannot be read in its place.
        If IO.Directory.Exists(folder) Then IO.Directory.Delete(folder, True)
        IO.Directory.CreateDirectory(folder)
        Dialogs.Answer(Sub() Program.GetType("QUAMEFEN.modCommon").GetMethod("FillEmpinExcel").Invoke(Nothing, New Object() {"TRANSACTIONSHEET.xls", Nothing, folder, 3, 2026, "27Q"}))
        Dim sheet As DataTable = New ClsDLDataManager().FetchExcelData2013(IO.Path.Combine(folder, "TRANSACTIONSHEET27Q.xls"), "DeducteeTransactions", 1, 2026, "").Tables(0)
        ' The deletion comes after the read, so the sheet holds the rows while the table is left
        ' empty for the import. The returned table still belongs to its DataSet, which callers
        ' reach through sheet.DataSet.
        ClsDLDataManager.executequery("delete from DeducteeTransactions2013 where Orgid = '" & org & "'", False)
        Return sheet
    End Function

    <Test>
    Public Sub RecipientsMissingFromA27QSheetAreCreatedWithCodesOfTheirOwn()
        Dim org As String = NewOrganisation("Import Recipients Co")
        Dim dedId As String = Guid.NewGuid.ToString
        ClsDLDataManager.executequery("insert into DeducteeMaster (OrgId, DeducteeID, DeducteeCode, FirstName, PAN, DeducteeType) values ('" & org & "', '" & dedId & "', 1, 'JOHN MILLER', 'ABCPM1234J', 0)", False)
        QUAMEFEN.My.MySettings.Default.gCurrentOrgID = org
        SetGlobal("gCurrentFinyear", 2026) : SetGlobal("gCurrentQuarter", 1) : SetGlobal("gCurrentFormCode", "27Q") : ClsDLDataManager.gCurrentFinyear = 2026
        Dim regular As Object = DefaultForm("FrmRegular")
        Dialogs.Answer(Sub() regular.Show())
        ' Two 27Q deductions on one challan, exported to the sheet.
        Dim challan As String = Guid.NewGuid.ToString
        ClsDLDataManager.executequery("insert into HeadEntryTaxDeposit2013 (Orgid, Challanid, FinYear, ChallanMonth, FormCode, CH_Qtr, BookEntry, IncomeTax, TotalAmount, ChallanNo, BSRCode, DateDeposit, SectionCode) values ('" & org & "', '" & challan & "', 2026, 2, '27Q', 1, 0, 7000, 7000, '00041', '0510002', '2026-06-07', '1040')", False)
        ClsDLDataManager.executequery("insert into ChallanSerial (ChallnID, SerialNumber) values ('" & challan & "', 1)", False)
        For Each t In {({"40000", "4000", "2026-05-12"}), ({"30000", "3000", "2026-05-20"})}
            Dim tran As String = Guid.NewGuid.ToString
            ' Two deductions of 40000 and 30000 (tax 4000 and 3000) to the same recipient on one
            ' challan of 7000.
            ClsDLDataManager.executequery("insert into DeducteeTransactions2013 (Orgid, Transactionid, Challanid, DeducteeId, SectionCode, Finyear, FormCode, DDqtr, PaymentAmount, TDSAmtUser, SurchargeAmtUser, ECAmtUser, SHECAmtUser, TotalAmtUser, TotalTaxDeductedorCollected, TotalTaxdeposited, DateAmountPaid, DateTaxDeducted, TDSDTAARate, Natureofremittance, CountryMade, IsNewRegime, IsGrossedUp) values ('" & org & "', '" & tran & "', '" & challan & "', '" & dedId & "', '1040', 2026, '27Q', 1, " & t(0) & ", " & t(1) & ", 0, 0, 0, " & t(1) & ", " & t(1) & ", " & t(1) & ", '" & t(2) & "', '" & t(2) & "', 'A', '2', '1', 0, 0)", False)
            ClsDLDataManager.executequery("insert into ChallanTranSerial (ChallanID, ChallanSerial, TransactionID) values ('" & challan & "', 1, '" & tran & "')", False)
        Next
        Dim list As New QUAMEFEN.FrmTransactionParameter
        Dialogs.Answer(Sub() list.Show())
        Dim sheet As DataTable = TransactionSheet27Q(org, "RecipientsExport27Q")
        ' The rows are paid to two recipients not yet in the data bank; the sheet's Deductee Code column holds their type, as text.
        Assert.That(sheet.Rows.Count, [Is].EqualTo(2))
        Dim exported As DataTable = sheet, ds As DataSet = sheet.DataSet
        ' Clone copies only the schema, so the column's type can still be changed while the table
        ' is empty; ImportRow then copies each row into the text-typed column.
        sheet = exported.Clone() : sheet.Columns("Deductee Code").DataType = GetType(String)
        For Each r As DataRow In exported.Rows
            sheet.ImportRow(r)
        Next
        ' The text-typed table takes the exported table's place in the same DataSet, which the
        ' import screen is given.
        ds.Tables.Remove(exported) : ds.Tables.Add(sheet)
        For Each r In {({"0", "RAJ KAPUR", "ABCPK1234K"}), ({"1", "ASHA LAL", "ABCPL5678L"})}
            ' Both rows are given new names and PANs that are not in the deductee master, with the
            ' type written as text in the code column.
            sheet.Rows(CInt(r(0)))("Deductee Name") = r(1) : sheet.Rows(CInt(r(0)))("PAN") = r(2) : sheet.Rows(CInt(r(0)))("Deductee Code") = "02 - Individual"
        Next
        sheet.TableName = "DeducteeTransactions2013"
        sheet.DataSet.Tables.Add(ClsDLDataManager.getTable("SELECT ChallanSerial.SerialNumber from ChallanSerial right join HeadEntryTaxDeposit2013 HET on HET.challanid = ChallanSerial.ChallnID where HET.orgid = '" & org & "' and FormCode = '27Q' and FinYear = 2026 and Ch_Qtr= 1", True, False))
        ' Opening the import screen asks to create the missing recipients first: Yes.
        Dim import As New QUAMEFEN.FrmImportExcel With {.DSOrg = sheet.DataSet, .sImpType = "TRANSACTION"}
        ' Opening the screen raises the question about the missing recipients, answered Yes; its
        ' texts are the assertion message.
        Dim said = Dialogs.Answer(Sub() import.Show(), DialogResult.Yes)
        Dim codes = ClsDLDataManager.getTable("select FirstName, DeducteeCode from DeducteeMaster where OrgId = '" & org & "' order by DeducteeCode", True, False).Rows.Cast(Of DataRow)().Select(Function(r) Convert.ToString(r(0)) & " " & Convert.ToString(r(1)))
        ' The existing deductee keeps code 1 and the new ones follow on as 2 and 3 in sheet order.
        ' EquivalentTo ignores order, but each name must carry its own code.
        Assert.That(codes, [Is].EquivalentTo({"JOHN MILLER 1", "RAJ KAPUR 2", "ASHA LAL 3"}), String.Join(" | ", said))
        import.Dispose() : list.Dispose()
        regular.Dispose()
    End Sub

    <Test>
    Public Sub FDInterestPageOpensTheUsersListAndSavesAnFD()
        Dim org As String = NewOrganisation("Zaltarel Bank Pune")
        QUAMEFEN.My.MySettings.Default.gCurrentOrgID = org
        ' GroupName is set to the bank's name before UpdateFDInterestMenu builds the FD tree.
        QUAMEFEN.My.MySettings.Default.GroupName = "ZALTAREL BANK"
        SetGlobal("gCurrentFinyear", 2026) : SetGlobal("gCurrentQuarter", 1)
        Dim challan As String = Guid.NewGuid.ToString
        ClsDLDataManager.executequery("insert into HeadEntryTaxDeposit2013 (Orgid, Challanid, FinYear, ChallanMonth, FormCode, CH_Qtr, BookEntry, IncomeTax, TotalAmount, ChallanNo, BSRCode, DateDeposit) values ('" & org & "', '" & challan & "', 2026, 2, '26Q', 1, 0, 50000, 50000, '00021', '0510002', '2026-06-06')", False)
        ClsDLDataManager.executequery("insert into ChallanSerial (ChallnID, SerialNumber) values ('" & challan & "', 1)", False)
        ' One deductee (DeducteeType 1) for the FD form's deductee combo; the edit check at the
        ' end expects its type to show as Individual.
        ClsDLDataManager.executequery("insert into DeducteeMaster (OrgId, DeducteeID, DeducteeCode, FirstName, PAN, DeducteeType) values ('" & org & "', '" & Guid.NewGuid.ToString & "', 1, 'MEERA IYER', 'ABCPI1234M', 1)", False)
        Dim regular As Object = DefaultForm("FrmRegular")
        Dialogs.Answer(Sub()
                           regular.Show()
                           regular.UpdateFDInterestMenu()
                       End Sub)
        Dim tree As TreeView = regular.RadTreeView9
        ' Raises a left click on the first node of the FD tree; this places the FD users list in
        ' PnlMain.
        Dialogs.Answer(Sub() GetType(TreeView).GetMethod("OnNodeMouseClick", BF).Invoke(tree, {New TreeNodeMouseClickEventArgs(tree.Nodes(0), MouseButtons.Left, 1, 0, 0)}))
        ' Single fails if the click placed no list, or more than one.
        Dim list As Form = CType(regular.PnlMain, Control).Controls.OfType(Of QUAMEFEN.FrmFDIGrid)().Single()
        Dim newBtn As Object = list.GetType().GetField("_TlsNewChln", BF).GetValue(list)
        ' The blank form lists the quarter's challans with no error dialog.
        Assert.That(Dialogs.Answer(Sub() newBtn.PerformClick()), [Is].Empty)
        Dim fd As Form = CType(regular.PnlMain, Control).Controls.OfType(Of QUAMEFEN.frmFDICalculation)().Single()
        ' Captures the variable fd, not the form, so after fd is reassigned to the second and
        ' edited forms this searches those.
        Dim c = Function(n As String) CObj(fd.Controls.Find(n, True)(0))
        ' The blank form sets both dates from text, then the rest of its fields; the FD fields are
        ' not covered by the challan panels the form docks (they sit in Panel9).
        Dim name As Control = c("txtName")
        ' The opening date defaults to today, the interest mode to its first entry, and the name
        ' box is the topmost control at its own point.
        Assert.That({c("dtOpening").Value.Date, c("cmbModOfInt").SelectedIndex, fd.GetChildAtPoint(name.Location + New Size(5, 5)) Is name}, [Is].EqualTo(New Object() {Date.Today, 0, True}))
        ' The rate is typed in the box beside its caption, the one the calculation reads; no caption is a placeholder.
        Dim rate As Control = c("txtROIn"), caption As Control = fd.GetChildAtPoint(rate.Location + New Size(-20, 5))
        ' Visible direct children whose whole text is a designer default such as "Label5" or "Rad
        ' Label 3".
        Dim placeholders = fd.Controls.Cast(Of Control)().Where(Function(x) x.Visible AndAlso Text.RegularExpressions.Regex.IsMatch(x.Text, "^(Label|Rad Label )\d+$"))
        Assert.That({caption?.Text, CType(c("txtROI"), Control).Visible, placeholders.Count()}, [Is].EqualTo(New Object() {"Rate of Interest (%)", False, 0}))
        Dialogs.Answer(Sub()
                                      c("txtName").Text = "MEERA IYER" : c("TextBoxPANNo").Text = "ABCPI1234M"
                                      c("txtFDRNumDeductee").Text = "FD778" : c("txtCustNumb").Text = "C1001"
                                      c("cmbTDSApplicable").SelectedIndex = 1
                                      c("dtOpening").Value = New Date(2026, 4, 1) : c("dtMaturity").Value = New Date(2027, 3, 31) : c("cmbGLHeadID").Text = "475"
                                      c("txtFDAmount").Text = "100000" : c("txtROIn").Text = "7"
                                  End Sub)
        ' Simple interest (GL head 475) paid yearly: 7% of 100000 falls in this quarter.
        Assert.That({c("txtMaturityAmt").Text, c("txtPayablePeriod").Text, c("txtInterestPaid").Text}, [Is].EqualTo({"107,000.00", "7,000.00", "7,000.00"}))
        ' The challan picked shows its amount and the balance left; picking the deductee keeps it.
        Dialogs.Answer(Sub() c("cmbChlnSerial").SelectedIndex = 1)
        Dialogs.Answer(Sub() c("CboDeDeducteeName").SelectedIndex = c("CboDeDeducteeName").FindStringExact("MEERA IYER"))
        ' The challan shows its 50000 total, and 50000 - 7000 = 43000 is the balance left after
        ' this FD's interest.
        Assert.That({c("cmbChlnSerial").Text, c("txtTotChlnAmount").Text, c("TxtChallanAmount").Text}, [Is].EqualTo({"1", "50000", "43000"}))
        ' The screen fits the workspace's width (no side scroll); the Challan No. box lies across inside it, wide enough for its number.
        Dim box As Rectangle = CType(c("txtChallan"), Control).RectangleToScreen(CType(c("txtChallan"), Control).ClientRectangle)
        ' The left edge is checked against the client area, the right edge against the display
        ' area (the scrollable extent).
        Dim inside As Boolean = box.Left >= fd.RectangleToScreen(fd.ClientRectangle).Left AndAlso box.Right <= fd.RectangleToScreen(fd.DisplayRectangle).Right
        ' The box must be wider than the measured width of "00021" in its own font, so the number
        ' shows whole.
        Assert.That({fd.HorizontalScroll.Visible, inside, c("txtChallan").Text, box.Width > TextRenderer.MeasureText(c("txtChallan").Text, c("txtChallan").Font).Width}, [Is].EqualTo(New Object() {False, True, "00021", True}))
        Dialogs.Answer(Sub() fd.GetType().GetField("_tlsBtnSaveClose", BF).GetValue(fd).PerformClick())
        ' The period's interest is stored as the formatted text "7,000.00", not as a number.
        Assert.That(ClsDLDataManager.GetScalarValue("select FDRNum || ' ' || InterestPayablePeriod from FDInterestUserData where OrgID = '" & org & "'"), [Is].EqualTo("FD778 7,000.00"))
        ' A deposit that matured yesterday is not listed: the list that comes back after the second FD leaves it out.
        ClsDLDataManager.executequery("insert into FDInterestUserData (ItemID, GLHeadID, CustomerNum, Name, FDRNum, EffectiveDate, MaturityDate, IsTDSApplicable, IsResident, OrgID) values ('" & Guid.NewGuid.ToString & "', '475', 'C2001', 'ANIL DESAI', 'FD801', '2026-04-01', '" & Date.Today.AddDays(-1).ToString("yyyy-MM-dd") & "', 1, 1, '" & org & "')", False)
        ' A second FD saved from the list that comes back: the list shows both.
        list = CType(regular.PnlMain, Control).Controls.OfType(Of QUAMEFEN.FrmFDIGrid)().Single()
        Dialogs.Answer(Sub() list.GetType().GetField("_TlsNewChln", BF).GetValue(list).PerformClick())
        ' The form is fetched again after New; the c lambda then searches it.
        fd = CType(regular.PnlMain, Control).Controls.OfType(Of QUAMEFEN.frmFDICalculation)().Single()
        Dialogs.Answer(Sub()
                           c("txtName").Text = "MEERA IYER" : c("TextBoxPANNo").Text = "ABCPI1234M"
                           c("txtFDRNumDeductee").Text = "FD779" : c("txtCustNumb").Text = "C1001"
                           c("cmbTDSApplicable").SelectedIndex = 1
                           c("dtOpening").Value = New Date(2026, 4, 1) : c("dtMaturity").Value = New Date(2027, 3, 31) : c("cmbGLHeadID").Text = "475"
                           ' 50000 at 7% for the second FD, on the same challan serial.
                           c("txtFDAmount").Text = "50000" : c("txtROIn").Text = "7"
                           c("cmbChlnSerial").SelectedIndex = 1
                       End Sub)
        Dialogs.Answer(Sub() fd.GetType().GetField("_tlsBtnSaveClose", BF).GetValue(fd).PerformClick())
        list = CType(regular.PnlMain, Control).Controls.OfType(Of QUAMEFEN.FrmFDIGrid)().Single()
        ' The add-new line is excluded; only the two current FDs may remain, since the matured one
        ' must not be listed.
        Dim shown = CType(list.Controls.Find("DgvOrgList", True)(0), DataGridView).Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) r.Cells("FDRNum").Value)
        Assert.That(shown, [Is].EquivalentTo({"FD778", "FD779"}))
        ' A saved FD opens for editing with its recipient type and amounts, and no error dialog.
        Dim saved As DataGridView = CType(list.Controls.Find("DgvOrgList", True)(0), DataGridView)
        ' Setting CurrentCell on the FD778 row is what picks it for Edit.
        saved.CurrentCell = saved.Rows.Cast(Of DataGridViewRow)().First(Function(r) Equals(r.Cells("FDRNum").Value, "FD778")).Cells("FDRNum")
        Assert.That(Dialogs.Answer(Sub() list.GetType().GetField("_TlsEditChln", BF).GetValue(list).PerformClick()), [Is].Empty)
        fd = CType(regular.PnlMain, Control).Controls.OfType(Of QUAMEFEN.frmFDICalculation)().Single()
        ' The edited form must show what was saved, with the recipient type taken from the
        ' deductee.
        Assert.That({c("txtFDRNumDeductee").Text, c("CmbRecipientType").Text, c("txtFDAmount").Text, c("txtPayablePeriod").Text}, [Is].EqualTo({"FD778", "Individual", "100000", "7,000.00"}))
    End Sub
    ' Opens the FD-interest users list of a new bank organisation (quarter 1 of 2026) that has one deductee, MEERA IYER.
    Private Function OpenFDInterestList(bank As String, ByRef regular As Object) As Form
        Dim org As String = NewOrganisation(bank)
        QUAMEFEN.My.MySettings.Default.gCurrentOrgID = org
        QUAMEFEN.My.MySettings.Default.GroupName = bank.ToUpper
        SetGlobal("gCurrentFinyear", 2026) : SetGlobal("gCurrentQuarter", 1)
        ClsDLDataManager.executequery("insert into DeducteeMaster (OrgId, DeducteeID, DeducteeCode, FirstName, PAN, DeducteeType) values ('" & org & "', '" & Guid.NewGuid.ToString & "', 1, 'MEERA IYER', 'ABCPI1234M', 1)", False)
        ' FD901 matures a year from today, so it is still listed; the test that deletes it relies
        ' on the list showing it.
        ClsDLDataManager.executequery("insert into FDInterestUserData (ItemID, GLHeadID, CustomerNum, Name, FDRNum, EffectiveDate, MaturityDate, IsTDSApplicable, IsResident, OrgID) values ('" & Guid.NewGuid.ToString & "', '475', 'C3001', 'MEERA IYER', 'FD901', '2026-04-01', '" & Date.Today.AddYears(1).ToString("yyyy-MM-dd") & "', 1, 1, '" & org & "')", False)
        Dim r As Object = DefaultForm("FrmRegular")
        regular = r
        Dialogs.Answer(Sub()
                           r.Show()
                           r.UpdateFDInterestMenu()
                       End Sub)
        Dim tree As TreeView = r.RadTreeView9
        Dialogs.Answer(Sub() GetType(TreeView).GetMethod("OnNodeMouseClick", BF).Invoke(tree, {New TreeNodeMouseClickEventArgs(tree.Nodes(0), MouseButtons.Left, 1, 0, 0)}))
        Return CType(r.PnlMain, Control).Controls.OfType(Of QUAMEFEN.FrmFDIGrid)().Single()
    End Function

    ' A blank FD form, from New on that list.
    Private Function BlankFDForm(bank As String, ByRef regular As Object) As Form
        Dim list As Form = OpenFDInterestList(bank, regular)
        Dialogs.Answer(Sub() list.GetType().GetField("_TlsNewChln", BF).GetValue(list).PerformClick())
        ' Single fails if New placed no FD form, or more than one.
        Return CType(regular.PnlMain, Control).Controls.OfType(Of QUAMEFEN.frmFDICalculation)().Single()
    End Function

    <Test>
    Public Sub PickingTheFDDeducteeSetsTheFormCodeItsResidenceGives()
        Dim regular As Object = Nothing
        Dim fd As Form = BlankFDForm("Zaltarel Bank Nashik", regular)
        Dim c = Function(n As String) CObj(fd.Controls.Find(n, True)(0))
        ' 27Q chosen first; MEERA IYER has no resident flag, which gives 26Q (the resident box stays checked).
        Dialogs.Answer(Sub() c("cmbFormCode").SelectedIndex = 1)
        Dialogs.Answer(Sub() c("CboDeDeducteeName").SelectedIndex = c("CboDeDeducteeName").FindStringExact("MEERA IYER"))
        Assert.That(c("cmbFormCode").Text, [Is].EqualTo("26Q"))
        regular.Dispose()
    End Sub

    <Test>
    Public Sub EditingAnFDDeletedSinceTheListWasShownShowsNoError()
        Dim regular As Object = Nothing
        Dim list As Form = OpenFDInterestList("Zaltarel Bank Satara", regular)
        ' Another user deletes the FD while this list still shows it.
        ClsDLDataManager.executequery("delete from FDInterestUserData where FDRNum = 'FD901' and OrgID = '" & QUAMEFEN.My.MySettings.Default.gCurrentOrgID & "'", False)
        ' Edit on a row whose FD no longer exists must raise no dialog text.
        Assert.That(Dialogs.Answer(Sub() list.GetType().GetField("_TlsEditChln", BF).GetValue(list).PerformClick()), [Is].Empty)
        regular.Dispose()
    End Sub

    <Test>
    Public Sub FDMaturingOnAnEarlierDayOfTheMonthStillGetsItsInterest()
        Dim regular As Object = Nothing
        Dim fd As Form = BlankFDForm("Zaltarel Bank Pune", regular)
        Dim c = Function(n As String) CObj(fd.Controls.Find(n, True)(0))
        Dialogs.Answer(Sub()
                           c("txtCustNumb").Text = "C3003" : c("cmbGLHeadID").Text = "475"
                           c("dtOpening").Value = New Date(2026, 4, 15) : c("dtMaturity").Value = New Date(2027, 3, 10)
                           c("txtFDAmount").Text = "100000" : c("txtROIn").Text = "7"
                       End Sub)
        ' 10 months and 23 days; 7% of 100000 paid yearly falls in this quarter.
        Assert.That({c("txtFDPeriod").Value, c("txtPayablePeriod").Text}, [Is].EqualTo(New Object() {10.23D, "7,000.00"}))
        regular.Dispose()
    End Sub

    <Test>
    Public Sub FDMaturedBeforeTheQuarterHasNoInterestInIt()
        Dim regular As Object = Nothing
        Dim fd As Form = BlankFDForm("Zaltarel Bank Nagpur", regular)
        Dim c = Function(n As String) CObj(fd.Controls.Find(n, True)(0))
        Dialogs.Answer(Sub()
                           ' Entry 3 of the interest mode combo is Monthly, as the assertion on
                           ' its text confirms.
                           c("txtCustNumb").Text = "C3002" : c("cmbGLHeadID").Text = "475" : c("cmbModOfInt").SelectedIndex = 3
                           c("dtOpening").Value = New Date(2025, 12, 20) : c("dtMaturity").Value = New Date(2026, 1, 10)
                           c("txtFDAmount").Text = "100000" : c("txtROIn").Text = "7"
                       End Sub)
        ' Monthly interest of a deposit that matured on 10/01/2026: none is payable in April-June 2026.
        Assert.That({c("cmbModOfInt").Text, c("txtPayablePeriod").Text}, [Is].EqualTo({"Monthly", "0"}))
        regular.Dispose()
    End Sub
    <Test>
    Public Sub CancelOnTheDeductionEntryClosesItAndAsksNothing()
        ' No section code, so the editor is left with only a deductee and a challan before Cancel.
        Dim editor As Form = NewDeductionFor("Cancel Entry Co", "NEHA PATIL", "ABCPN7391K", Nothing)
        Dim said = Dialogs.Answer(Sub() editor.GetType().GetField("_tlsBtnOtherCalcCancel", BF).GetValue(editor).PerformClick())
        ' Either disposed or hidden counts as closed; this is read before FrmRegular is disposed.
        Dim closed As Boolean = editor.IsDisposed OrElse Not editor.Visible
        Dialogs.Answer(Sub() CType(DefaultForm("FrmRegular"), Form).Dispose())
        Assert.That({closed, said.Count = 0}, [Is].EqualTo({True, True}), String.Join(" | ", said))
    End Sub

    <Test>
    Public Sub A27QCashWithdrawalIsSavedWithTheExcessBoxLeftBlank()
        ' Section 393(3)-5.D(a) (1064) ticked in the section popup.
        Dim editor As Form = NewDeductionFor("Cash Withdrawal Co", "KIRAN DESAI", "ABCPD7392K", "1064", "27Q")
        Dim c = Function(n As String) CObj(editor.Controls.Find(n, True)(0))
        ' NewDeductionFor does not return the organisation, so its id is read back from the
        ' settings it set.
        Dim org As String = QUAMEFEN.My.MySettings.Default.gCurrentOrgID
        Dialogs.Answer(Sub() c("TxtPaymentAmt").Text = "100000")
        ' The country of residence and the nature of remittance picked from their lists; the box for the amount above Rs. 1 crore left blank.
        Dialogs.Answer(Sub()
                           ' Entry 1 of each list picked, as a user would pick a country and a
                           ' nature of remittance.
                           c("CmbtxtCountryremittance").SelectedIndex = 1
                           c("CmbtxtNatureRemittance").SelectedIndex = 1
                           c("TxtPaymentAmtA").Text = ""
                       End Sub)
        ' Save and Close stores it (the box is optional): no error is raised at the save.
        Dim said = Dialogs.Answer(Sub() editor.GetType().GetField("_tlsBtnSaveClose", BF).GetValue(editor).PerformClick())
        Dim saved As String = ClsDLDataManager.GetScalarValue("select SectionCode || ' ' || PaymentAmount from DeducteeTransactions2013 where Orgid = '" & org & "'")
        Dialogs.Answer(Sub() CType(DefaultForm("FrmRegular"), Form).Dispose())
        ' The row is stored with the section and amount typed; the dialog texts are the assertion
        ' message.
        Assert.That(saved, [Is].EqualTo("1064 100000.0"), String.Join(" | ", said))
    End Sub
    <Test>
    Public Sub TheOptionPanelRefusedForWantOfAnOptionAsksAgainAtTheNextDateChange()
        ' Section 393(2)-2 (1040) of a 27Q deduction: a change of the payment date confirms the option panel, which asks for
        ' an option while none is ticked; the next change, still with none ticked, runs the confirm again and asks again.
        Dim editor As Form = NewDeductionFor("Option Again Co", "ARUN MEHTA", "ABCPM5566A", "1040", "27Q")
        Dim c = Function(n As String) CObj(editor.Controls.Find(n, True)(0))
        ' Sets the payment date to a given day in May and returns how many dialog texts that one
        ' change raised.
        Dim asked = Function(day As Integer) Dialogs.Answer(Sub() c("DateTimePicker1").Value = New Date(2026, 5, day)).Count
        Dim counts = {asked(20), asked(21)}
        Dialogs.Answer(Sub() DefaultForm("FrmRegular").Dispose())
        ' One question for each of the two changes: the second change, with still no option
        ' ticked, asks again and is not passed over.
        Assert.That(counts, [Is].EqualTo({1, 1}))
    End Sub
End Class
