' Drives the deductee screens, the deductee list, the main window's import tab and the Excel and
' return-file imports through the program's own forms and data-access classes, against the
' database. Every test runs on the thread culture that SetUp fixes, and the forms read their
' deductor, deductee and year from program settings and the modCommon field gCurrentFinyear, so
' each test sets these before it constructs a form. A fresh Guid names each test's deductor, so
' the rows it queries are only its own. The return-file tests build caret-separated records with a
' local rec lambda, call GetFVUinDataset and then SaveData on one ClsDLImportFvu, and set the
' shared flags IsOrgExistRevised and IsFVUImportFromTXT before the call, putting them back
' afterwards.
Imports NUnit.Framework
Imports DataAccessLayer

' Deductees and the import of a return file, through the classes the
' deductee and import screens use.
<TestFixture>
Public Class DeducteeAndImportTests

    ''' <summary>
    ''' Runs before every test, so a culture left changed by one test never leaks into the next.
    ''' </summary>
    <SetUp>
    Public Sub DatesAsTheProgramSetsThem()
        ' MyApplication_Startup: en-US with day-first short dates.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US", False)
        ' The pattern is changed only after the new culture is assigned; a CultureInfo built with
        ' New is writable, so its DateTimeFormat accepts the day-first pattern, and CDate and the
        ' forms then read a text date with the day before the month.
        Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortDatePattern = "dd/MM/yyyy"
    End Sub

    ' The program's own settings (My.Settings of QUAMEFEN), as the list screens set them before they open a form.
    Private Shared WriteOnly Property ProgramSetting(ByVal name As String) As String
        Set(value As String)
            ' Reaches the settings by reflection: the QUAMEFEN.My.MySettings type in the form's
            ' assembly, its shared Default property, then CallByName with CallType.Let sets the
            ' named property to the string; a misspelt name fails only at run time. The property
            ' is write-only because the tests only ever set these values.
            CallByName(GetType(QUAMEFEN.FrmDeducteeMaster).Assembly.GetType("QUAMEFEN.My.MySettings").GetProperty("Default").GetValue(Nothing), name, CallType.Let, value)
        End Set
    End Property

    ''' <summary>
    ''' Saves two new deductees from one form: the first save answered Yes keeps the form open for
    ''' the second, which is answered No.
    ''' </summary>
    <Test>
    Public Sub TheDeducteeMasterFormSavesANewDeductee()
        ' A new deductee (no G_DeducteeID): loading presets the sample dates through DateTimePicker.Text.
        Dim org As String = Guid.NewGuid.ToString
        ' ArchiveOrg 0 gives the deductor row that the form's deductor setting points to.
        ClsDLDataManager.executequery("insert into OrganizationMaster (OrgId, OrgName, ArchiveOrg) values ('" & org & "', 'MASTER TEST', 0)", False)
        ' The settings are set before New, so the form finds this deductor and, with an empty
        ' G_DeducteeID, starts a new deductee.
        ProgramSetting("gCurrentOrgID") = org
        ProgramSetting("G_DeducteeID") = ""
        ' gCurrentFinyear is a shared field of the module, so SetValue takes Nothing as its
        ' target; the boxed Integer 2026 is stored as it stands.
        GetType(QUAMEFEN.FrmDeducteeMaster).Assembly.GetType("QUAMEFEN.modCommon").GetField("gCurrentFinyear").SetValue(Nothing, 2026)
        Dim f As New QUAMEFEN.FrmDeducteeMaster
        ' Show runs the form's load, which presets the dates the later asserts compare against.
        f.Show()
        ' Without a PAN the contact number shows with its ISD code; once a PAN is typed both hide with their caption.
        Dim shown = Function() {"lblDedContactNo", "txtISDCode", "txtDedContactNo"}.Select(Function(n) f.Controls.Find(n, True)(0).Visible)
        Assert.That(shown(), [Is].All.True)
        ' Focus moves to the PAN box, its text is set, and focus moves on to the name box, so the
        ' PAN box's leave handling runs before visibility is checked again.
        f.Controls.Find("TextBoxPANNo", True)(0).Focus() : f.Controls.Find("TextBoxPANNo", True)(0).Text = "ABCPI4321M" : f.Controls.Find("txtName", True)(0).Focus()
        Assert.That(shown(), [Is].All.False)
        ' The PAN is typed again with the rest of the fields; the dictionary keeps insertion
        ' order, so the name is set before the PAN.
        For Each field In New Dictionary(Of String, String) From {{"txtName", "MEENA IYER"}, {"TextBoxPANNo", "ABCPI4321M"}, {"txt_Town_City_Dist", "CHENNAI"}, {"TextBoxPIN", "600001"}, {"txtDesigOfEmp", "CLERK"}}
            f.Controls.Find(field.Key, True)(0).Text = field.Value
        Next
        ' "Do you wish to save another record" -> Yes: the next deductee is saved with the dates left as they were.
        Dialogs.Answer(Sub() CType(f.Controls.Find("BtnSave", True)(0), Button).PerformClick(), DialogResult.Yes)
        ' The row is found by deductor and PAN, so only the deductee just saved can match.
        Assert.That(ClsDLDataManager.GetScalarValue("select FirstName from DeducteeMaster where OrgId = '" & org & "' and PAN = 'ABCPI4321M'"), [Is].EqualTo("MEENA IYER"))
        ' The date of birth is stored as the screen shows it (02/04/1967 in the box over the picker, left as it came).
        Assert.That(CDate(ClsDLDataManager.GetScalarValue("select DateofBirth from DeducteeMaster where OrgId = '" & org & "' and PAN = 'ABCPI4321M'")), [Is].EqualTo(CDate(f.Controls.Find("TextBox1", True)(0).Text)))
        ' The form is still open after the Yes answer and takes the second deductee's fields the
        ' same way.
        For Each field In New Dictionary(Of String, String) From {{"txtName", "RAJ IYER"}, {"TextBoxPANNo", "ABCPI5678N"}, {"txt_Town_City_Dist", "CHENNAI"}, {"TextBoxPIN", "600002"}, {"txtDesigOfEmp", "PEON"}}
            f.Controls.Find(field.Key, True)(0).Text = field.Value
        Next
        ' Senior citizen, then General again: the picker shows; a birth date picked on it is kept when the joining date is left.
        CType(f.Controls.Find("RadioButton2", True)(0), RadioButton).Checked = True : CType(f.Controls.Find("RadioButton1", True)(0), RadioButton).Checked = True
        ' A VB date literal is always month first, whatever ShortDatePattern says, so the value
        ' set here and the value asserted below are the same date.
        CType(f.Controls.Find("DTP_DOB", True)(0), DateTimePicker).Value = #5/19/1967#
        ' The joining-date picker gets focus and loses it to Save without any change, which is the
        ' case the test covers.
        f.Controls.Find("DTP_WithCurrentEmplr", True)(0).Focus() : f.Controls.Find("BtnSave", True)(0).Focus()
        ' This time the question is answered No, ending the run of saves.
        Dialogs.Answer(Sub() CType(f.Controls.Find("BtnSave", True)(0), Button).PerformClick(), DialogResult.No)
        ' DeducteeCode 2 pins the row to the second deductee saved from this form, not the first.
        Assert.That(CDate(ClsDLDataManager.GetScalarValue("select DateofBirth from DeducteeMaster where OrgId = '" & org & "' and PAN = 'ABCPI5678N' and DeducteeCode = 2")), [Is].EqualTo(#5/19/1967#))
    End Sub

    <Test>
    Public Sub StatesAreKeptOnReopenAfterTheImportScreenAndOnAnEditOfThePin()
        ' A deductor of its own, so the states read back belong only to the four deductees below.
        Dim org As String = Guid.NewGuid.ToString
        ClsDLDataManager.executequery("insert into OrganizationMaster (OrgId, OrgName, ArchiveOrg) values ('" & org & "', 'STATE TEST', 0)", False)
        ProgramSetting("gCurrentOrgID") = org
        GetType(QUAMEFEN.FrmDeducteeMaster).Assembly.GetType("QUAMEFEN.modCommon").GetField("gCurrentFinyear").SetValue(Nothing, 2026)
        ' Sets G_DeducteeID before New so the form opens that deductee, or a new one for an empty
        ' id, and returns it as Form for the control look-ups that follow.
        Dim open = Function(id As String) As Form
                       ProgramSetting("G_DeducteeID") = id
                       Dim f As New QUAMEFEN.FrmDeducteeMaster
                       f.Show()
                       Return f
                   End Function
        ' Turns the stored State code back into text through the PickCode rows with PickCode 4
        ' whose SysCode matches, so comparing against the typed text checks both the code saved
        ' and its lookup.
        Dim state = Function(pan As String) ClsDLDataManager.GetScalarValue("select p.Text from DeducteeMaster d inner join PickCode p on p.PickCode = 4 and p.SysCode = d.State where d.OrgId = '" & org & "' and d.PAN = '" & pan & "'")
        ' The recipient import screen was opened once: its load rewrites the state rows (frmGuruji.UpdateStatesList).
        Dim import As New QUAMEFEN.FrmImportExcel With {.DSOrg = New DataSet, .sImpType = "Others"}
        ' Load runs inside Dialogs.Answer, so any message it shows is answered; the screen is
        ' closed again at once, since only its load matters here.
        Dialogs.Answer(Sub() import.Show()) : import.Close()
        ' Each entry holds a name, a PAN and the state text typed into the combo; the loop saves
        ' each deductee as new, checks the state, then reopens it and saves an edit.
        For Each d In {({"ANIL ROY", "ABCPR1111A", "ANDAMAN AND NICOBAR ISLANDS"}), ({"LATA KULKARNI", "AAKPL7777Q", "MAHARASHTRA"}), ({"RAVI REDDY", "ABCPR2222B", "TELANGANA"}), ({"SITA DAS", "ABCPD3333C", "ORISSA"})}
            ' An empty id opens the form on a new deductee.
            Dim f As Form = open("")
            ' CmbState receives its text directly, the way the other text boxes do.
            For Each field In {({"txtName", d(0)}), ({"TextBoxPANNo", d(1)}), ({"txt_Town_City_Dist", "PUNE"}), ({"TextBoxPIN", "411001"}), ({"CmbState", d(2)})}
                f.Controls.Find(field(0), True)(0).Text = field(1)
            Next
            ' Without the designation the validation panel opens under the fields; Save stays in sight above it.
            Dim save = CType(f.Controls.Find("BtnSave", True)(0), Button), fields = CType(f.Controls.Find("SplitContainer1", True)(0), SplitContainer).Panel1
            ' The first save runs without a designation, so validation fails and its panel opens.
            Dialogs.Answer(Sub() save.PerformClick())
            ' Save's rectangle goes to screen coordinates and then into Panel1's client
            ' coordinates; containment means the whole button still lies inside the fields panel.
            Assert.That(fields.ClientRectangle.Contains(fields.RectangleToClient(save.RectangleToScreen(save.ClientRectangle))), [Is].True)
            ' With the designation given, the next save passes validation.
            f.Controls.Find("txtDesigOfEmp", True)(0).Text = "CLERK"
            ' "Do you wish to save another record" -> No closes the form, with no error.
            Dim told = Dialogs.Answer(Sub() save.PerformClick(), DialogResult.No)
            ' Exactly one dialog is expected, the save-another question; the joined messages
            ' become the failure text if more appear.
            Assert.That(told.Count, [Is].EqualTo(1), String.Join(" | ", told))
            ' A modeless form that closes is disposed, so IsDisposed shows the No answer really
            ' closed it.
            Assert.That(f.IsDisposed, [Is].True)
            Assert.That(state(d(1)), [Is].EqualTo(d(2)))
            ' Reopens the same deductee by the id stored for its PAN.
            f = open(ClsDLDataManager.GetScalarValue("select DeducteeID from DeducteeMaster where OrgId = '" & org & "' and PAN = '" & d(1) & "'"))
            ' The combo must show the saved state again on reopening.
            Assert.That(f.Controls.Find("CmbState", True)(0).Text, [Is].EqualTo(d(2)))
            ' Only the PIN changes before this save.
            f.Controls.Find("TextBoxPIN", True)(0).Text = "411002"
            Dialogs.Answer(Sub() CType(f.Controls.Find("BtnSave", True)(0), Button).PerformClick())
            ' The state must survive a save in which only the PIN was edited.
            Assert.That(state(d(1)), [Is].EqualTo(d(2)), "after an edit of the PIN")
        Next
    End Sub

    <Test>
    Public Sub AnEmployeeWithDeductionsCannotBeMadeRecipientAndEmployee()
        ' The deductee gets type 2 and RecptType 0, the employee case the assert expects.
        Dim org As String = Guid.NewGuid.ToString, ded As String = Guid.NewGuid.ToString
        ClsDLDataManager.executequery("insert into OrganizationMaster (OrgId, OrgName, ArchiveOrg) values ('" & org & "', 'TYPE LOCK TEST', 0)", False)
        ClsDLDataManager.executequery("insert into DeducteeMaster (OrgId, DeducteeID, DeducteeCode, FirstName, PAN, DeducteeType, RecptType, DateofBirth, DateofJoining) values ('" & org & "', '" & ded & "', 1, 'K NAIR', 'ABCPN4444N', 2, 0, '1980-05-10', '2010-06-01')", False)
        ' A transaction of this deductee in the current year's table, which is what locks its
        ' type.
        ClsDLDataManager.executequery("insert into DeducteeTransactions2013 (Orgid, Transactionid, DeducteeId, Finyear) values ('" & org & "', '" & Guid.NewGuid.ToString & "', '" & ded & "', 2026)", False)
        ProgramSetting("gCurrentOrgID") = org
        ProgramSetting("G_DeducteeID") = ded
        GetType(QUAMEFEN.FrmDeducteeMaster).Assembly.GetType("QUAMEFEN.modCommon").GetField("gCurrentFinyear").SetValue(Nothing, 2026)
        Dim f As New QUAMEFEN.FrmDeducteeMaster
        ' Show runs inside Dialogs.Answer so any message raised on load is answered.
        Dialogs.Answer(Sub() f.Show())
        ' The employee has a deduction: its type is locked, the combined type cannot be chosen.
        Assert.That(CType(f.Controls.Find("RdbEmployee", True)(0), RadioButton).Checked, [Is].True)
        ' The combined recipient-and-employee option stays disabled while the transaction exists.
        Assert.That(f.Controls.Find("RdbRecipientandemp", True)(0).Enabled, [Is].False)
        ' Close also runs inside Dialogs.Answer, since closing may ask a question.
        Dialogs.Answer(Sub() f.Close())
    End Sub

    <Test>
    Public Sub AnEmployeeInHisSixtiethYearShowsAsSeniorCitizen()
        Dim org As String = Guid.NewGuid.ToString, ded As String = Guid.NewGuid.ToString
        ClsDLDataManager.executequery("insert into OrganizationMaster (OrgId, OrgName, ArchiveOrg) values ('" & org & "', 'AGE TEST', 0)", False)
        ' The birth date makes the employee reach sixty within the year set below.
        ClsDLDataManager.executequery("insert into DeducteeMaster (OrgId, DeducteeID, DeducteeCode, FirstName, PAN, DeducteeType, RecptType, DateofBirth, DateofJoining) values ('" & org & "', '" & ded & "', 1, 'P MENON', 'ABCPM6565M', 2, 0, '1965-06-15', '1990-07-01')", False)
        ProgramSetting("gCurrentOrgID") = org
        ProgramSetting("G_DeducteeID") = ded
        ' The FieldInfo is kept so the same field can be put back in Finally.
        Dim finyear = GetType(QUAMEFEN.FrmDeducteeMaster).Assembly.GetType("QUAMEFEN.modCommon").GetField("gCurrentFinyear")
        ' The year is moved back one for this test only.
        finyear.SetValue(Nothing, 2025)
        ' Finally restores 2026 even when an assert fails, so the shared field holds what the
        ' other tests assume.
        Try
            Dim f As New QUAMEFEN.FrmDeducteeMaster
            Dialogs.Answer(Sub() f.Show())
            ' Born 15/06/1965, sixty during 2025-26: a senior citizen.
            Assert.That(CType(f.Controls.Find("RadioButton2", True)(0), RadioButton).Checked, [Is].True)
            ' Closing is answered like the load, so no question blocks the test.
            Dialogs.Answer(Sub() f.Close())
        Finally
            finyear.SetValue(Nothing, 2026)
        End Try
    End Sub

    <Test>
    Public Sub AnEditGivingADeducteeThePanOfAnotherActiveDeducteeIsNotSaved()
        ' Fresh deductor, so the name look-ups below find only the deductees this test saves.
        Dim org As String = Guid.NewGuid.ToString
        ClsDLDataManager.executequery("insert into OrganizationMaster (OrgId, OrgName, ArchiveOrg) values ('" & org & "', 'DUPLICATE PAN TEST', 0)", False)
        ProgramSetting("gCurrentOrgID") = org
        GetType(QUAMEFEN.FrmDeducteeMaster).Assembly.GetType("QUAMEFEN.modCommon").GetField("gCurrentFinyear").SetValue(Nothing, 2026)
        ' Each entry is the name of the deductee to edit, or empty for a new one, then the name
        ' and PAN to type: two new deductees, then an edit of the second giving it the first one's
        ' PAN.
        For Each d In {({"", "ASHA RAO", "ABCPR1212A"}), ({"", "VIJAY RAO", "ABCPR3434B"}), ({"VIJAY RAO", "VIJAY RAO", "ABCPR1212A"})}
            ' The third pass edits the second deductee, giving it the first one's PAN.
            ProgramSetting("G_DeducteeID") = If(d(0) = "", "", ClsDLDataManager.GetScalarValue("select DeducteeID from DeducteeMaster where OrgId = '" & org & "' and FirstName = '" & d(0) & "'"))
            ' A new form per pass, built after G_DeducteeID is set, so each pass opens its own
            ' deductee.
            Dim f As New QUAMEFEN.FrmDeducteeMaster
            Dialogs.Answer(Sub() f.Show())
            For Each field In {({"txtName", d(1)}), ({"TextBoxPANNo", d(2)}), ({"txt_Town_City_Dist", "PUNE"}), ({"TextBoxPIN", "411001"}), ({"CmbState", "MAHARASHTRA"}), ({"txtDesigOfEmp", "CLERK"})}
                f.Controls.Find(field(0), True)(0).Text = field(1)
            Next
            ' No answers the save-another question, for the passes where the save gets that far.
            Dialogs.Answer(Sub() CType(f.Controls.Find("BtnSave", True)(0), Button).PerformClick(), DialogResult.No)
            ' A refused save leaves the form open; it is then closed with the closing question
            ' answered No.
            If Not f.IsDisposed Then Dialogs.Answer(Sub() f.Close(), DialogResult.No)
        Next
        ' The second deductee still holds its own PAN, so the refused edit changed nothing.
        Assert.That(ClsDLDataManager.GetScalarValue("select PAN from DeducteeMaster where OrgId = '" & org & "' and FirstName = 'VIJAY RAO'"), [Is].EqualTo("ABCPR3434B"))
    End Sub

    <Test>
    Public Sub DeducteesAreImportedFromAnExcelWorkbook()
        ' The .xls name fronts an XML spreadsheet; the file lives in the temp folder and is
        ' rewritten on each run.
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "Deductee.xls")
        ' Sixteen column names, matched one for one by the sixteen values of the data row.
        Dim head As String = "Name,FlatNo,Premises,Road,Area,city,State,PinCode,PAN,DateofBirth,DateofJoining,Gender,FatherName,EmailID,Designation,RecptType"
        Dim row As String() = {"RAVI VERMA", "1", "A BLOCK", "RING ROAD", "LAJPAT NAGAR", "NEW DELHI", "DELHI", "110024", "ABCPV1234R", "10/02/1985", "01/06/2015", "Male", "S VERMA", "ravi@x.in", "ACCOUNTANT", "Individual"}
        ' Wraps each value as a string cell, so no cell is read as a number or a date by the type
        ' Excel would give it.
        Dim cells = Function(v As IEnumerable(Of String)) String.Concat(v.Select(Function(x) "<Cell><Data ss:Type=""String"">" & x & "</Data></Cell>"))
        ' One worksheet named DeducteeMaster, its first row the header and its second the
        ' deductee; the sheet name is what FetchExcelData is given.
        IO.File.WriteAllText(file, "<?xml version=""1.0""?><Workbook xmlns=""urn:schemas-microsoft-com:office:spreadsheet"" xmlns:ss=""urn:schemas-microsoft-com:office:spreadsheet"">" &
            "<Worksheet ss:Name=""DeducteeMaster""><Table><Row>" & cells(head.Split(","c)) & "</Row><Row>" & cells(row) & "</Row></Table></Worksheet></Workbook>")
        ' FetchExcelData is an instance method, so a throwaway ClsDLDataManager is built just to
        ' call it.
        Dim ds As DataSet = New ClsDLDataManager().FetchExcelData(file, "DeducteeMaster", 1, 0)
        ' One row comes back: the header row names the columns rather than becoming data.
        Assert.That(ds.Tables(0).Rows.Count, [Is].EqualTo(1))
        ' The table is renamed DeducteeMaster before saveDedDataToDB receives the dataset.
        ds.Tables(0).TableName = "DeducteeMaster"
        ' RecptType is dropped from the deductee table before it is saved.
        ds.Tables(0).Columns.Remove("RecptType")
        Dim org As String = Guid.NewGuid.ToString
        ' A new ProgressBar only gives the save something to report to.
        Assert.That(ClsDLDeductee.saveDedDataToDB("admin", org, ds, New ProgressBar), [Is].True)
        Assert.That(ClsDLDataManager.GetScalarValue("select FirstName from DeducteeMaster where OrgId = '" & org & "' and PAN = 'ABCPV1234R'"), [Is].EqualTo("RAVI VERMA"))
        ' Recipients (Import > Recipient) follow with serial numbers of their own, which Edit opens them by.
        Dim others As New DataTable("DeducteeMaster")
        ' Recipient columns, including the address, contact and TIN fields the last assert checks.
        For Each c In "Name,FlatNo,Premises,Road,Area,city,State,PinCode,PAN,EmailId,RecptType,address,ContactNo,TIN,IsDeducteeResident,PermanentEstablishment".Split(","c) : others.Columns.Add(c) : Next
        ' The recipients go to the same deductor as the deductee imported above.
        others.Rows.Add("ARUN JOSHI", "", "", "", "", "DEHRADUN", "UTTARANCHAL", "248001", "ABCPJ1111J", "", "Individual", "", "", "", "N", "")
        others.Rows.Add("KAVITA BISHT", "", "", "", "", "DEHRADUN", "UTTARANCHAL", "248002", "ABCPB2222B", "", "Individual", "", "", "", "N", "")
        ' A firm with its address, contact and TIN, then an individual with none of them.
        others.Rows.Add("MEHTA TRADERS", "", "", "", "", "DEHRADUN", "UTTARANCHAL", "248003", "ABCFM3333M", "", "Firm", "12 MALL ROAD", "9876543210", "TIN3333", "N", "")
        others.Rows.Add("NEHA RAWAT", "", "", "", "", "DEHRADUN", "UTTARANCHAL", "248004", "ABCPR4444R", "", "Individual", "", "", "", "N", "")
        Dim recipients As New DataSet
        recipients.Tables.Add(others)
        ' The recipients save through saveOtherDataToDB2017 with the same user and deductor.
        Assert.That(ClsDLDeductee.saveOtherDataToDB2017("admin", org, recipients, New ProgressBar), [Is].True)
        ' The expected code 3 fits one deductee saved before, then the first recipient at 2 and
        ' the second at 3.
        Assert.That(ClsDLDataManager.GetScalarValue("select DeducteeCode from DeducteeMaster where OrgId = '" & org & "' and PAN = 'ABCPB2222B'"), [Is].EqualTo("3"))
        ' The individual after the firm must have all three fields empty, with nothing taken over
        ' from the firm's row.
        Assert.That(ClsDLDataManager.GetScalarValue("select count(*) from DeducteeMaster where OrgId = '" & org & "' and PAN = 'ABCPR4444R' and DedAddress = '' and DedContact = '' and DedTIN = ''"), [Is].EqualTo("1"))
    End Sub

    <Test>
    Public Sub MergeMovesTheTransactionsToTheMasterDeductee()
        Dim org As String = Guid.NewGuid.ToString, src As String = Guid.NewGuid.ToString, dst As String = Guid.NewGuid.ToString
        ' Both deductees share one PAN, as duplicates to be merged do.
        ClsDLDataManager.executequery("insert into DeducteeMaster (OrgId, DeducteeID, DeducteeCode, FirstName, PAN) values ('" & org & "', '" & src & "', 1, 'A KUMAR', 'ABCPK1111K')", False)
        ClsDLDataManager.executequery("insert into DeducteeMaster (OrgId, DeducteeID, DeducteeCode, FirstName, PAN) values ('" & org & "', '" & dst & "', 2, 'A KUMAR', 'ABCPK1111K')", False)
        ' The only transaction sits on the deductee being merged away.
        ClsDLDataManager.executequery("insert into DeducteeTransactions2013 (Orgid, Transactionid, DeducteeId, Finyear) values ('" & org & "', '" & Guid.NewGuid.ToString & "', '" & src & "', 2026)", False)
        ' MergeDeductees gets the deductor, the year, the source and the master deductee, in that
        ' order.
        Assert.That(ClsDLDataManager.MergeDeductees(org, 2026, src, dst), [Is].True)
        ' The transaction now belongs to the master deductee.
        Assert.That(ClsDLDataManager.GetScalarValue("select count(*) from DeducteeTransactions2013 where DeducteeId = '" & dst & "'"), [Is].EqualTo("1"))
    End Sub

    <Test>
    Public Sub DeactivatingATickedDeducteeWhileItsBoxIsBeingEdited()
        Dim org As String = Guid.NewGuid.ToString, ded As String = Guid.NewGuid.ToString
        ' One deductee, so it is the grid's first row.
        ClsDLDataManager.executequery("insert into DeducteeMaster (OrgId, DeducteeID, DeducteeCode, FirstName, PAN) values ('" & org & "', '" & ded & "', 1, 'N SEN', 'ABCPS7777S')", False)
        ProgramSetting("gCurrentOrgID") = org
        Dim f As New QUAMEFEN.FrmActiveDeductee
        ' Show loads the grid from the deductor setting made just before.
        f.Show()
        Dim grid = CType(f.Controls.Find("DgActDeductee", True)(0), DataGridView)
        ' Column index 5 is the tick box the test edits.
        grid.CurrentCell = grid.Rows(0).Cells(5)
        ' BeginEdit puts the cell into edit mode, so the tick below is made while the cell is
        ' still being edited.
        grid.BeginEdit(True)
        ' The value is set with the edit still open, the case where the command must pick up a
        ' tick not yet committed.
        grid.Rows(0).Cells(5).Value = True
        Dim strip As ToolStrip = CType(f.Controls.Find("CommandBarStripElement1", True)(0), ToolStrip)
        ' The toolbar item is found by its name in the strip and clicked inside Dialogs.Answer,
        ' which answers any message.
        Dialogs.Answer(Sub() strip.Items("CommandBarButton3").PerformClick())
        f.Close()
        ' One DeducteeActive row for the deductee shows the tick was saved; the column name
        ' DeduteeId is the table's own.
        Assert.That(ClsDLDataManager.GetScalarValue("select count(*) from DeducteeActive where OrgId = '" & org & "' and DeduteeId = '" & ded & "'"), [Is].EqualTo("1"))
    End Sub

    <Test>
    Public Sub DeducteesDeleteAnsweredNoDeletesNothingAfterARefusedDelete()
        ' The deductee list of the workspace: two deductees selected, the second one used by a transaction; Delete Deductee
        ' of the grid's right-click menu, Yes: refused. Then the third one, Delete Deductee, No: all three stay.
        Dim BF = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static Or Reflection.BindingFlags.Public
        Dim org As String = Guid.NewGuid.ToString
        ClsDLDataManager.executequery("insert into OrganizationMaster (OrgId, OrgName, ArchiveOrg) values ('" & org & "', 'DELETE NO TEST', 0)", False)
        ' Three deductees with codes 1 to 3, each with its own PAN.
        For i = 1 To 3
            ClsDLDataManager.executequery("insert into DeducteeMaster (OrgId, DeducteeID, DeducteeCode, FirstName, PAN, DeducteeType) values ('" & org & "', '" & Guid.NewGuid.ToString & "', " & i & ", 'PAYEE " & i & "', 'ABCPD000" & i & "D', 1)", False)
        Next
        ProgramSetting("gCurrentOrgID") = org
        ' Reads the default-instance collection from QUAMEFEN.My.MyProject's shared Forms
        ' property.
        Dim forms As Object = GetType(QUAMEFEN.FrmRegular).Assembly.GetType("QUAMEFEN.My.MyProject").GetProperty("Forms", BF).GetValue(Nothing)
        ' Getting the FrmRegular property of that collection yields the program's default instance
        ' of the workspace window.
        Dim regular = CType(forms.GetType().GetProperty("FrmRegular", BF).GetValue(forms), Form)
        Dialogs.Answer(Sub() regular.Show())
        ' The workspace tree and its NodeData node, found by key anywhere under the tree.
        Dim tree = CType(regular.Controls.Find("RadTreeView2", True)(0), TreeView), node = tree.Nodes.Find("NodeData", True)(0)
        ' Calls the protected OnNodeMouseClick directly, raising NodeMouseClick as a left click on
        ' the node would.
        Dialogs.Answer(Sub() GetType(TreeView).GetMethod("OnNodeMouseClick", BF).Invoke(tree, {New TreeNodeMouseClickEventArgs(node, MouseButtons.Left, 1, node.Bounds.X + 5, node.Bounds.Y + 5)}))
        ' Single asserts that exactly one deductee list is hosted in PnlMain.
        Dim list = regular.Controls.Find("PnlMain", True)(0).Controls.OfType(Of QUAMEFEN.FrmEditDeductee)().Single()
        Dim grid = CType(list.Controls.Find("Dgv_Deductee", True)(0), DataGridView)
        ' The deductee ids in grid order, so row indexes below map to ids.
        Dim ids = grid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells("DeducteeID").Value)).ToList()
        ' The second row's deductee gets a transaction after the list has loaded, so the list
        ' itself is unchanged.
        ClsDLDataManager.executequery("insert into DeducteeTransactions2013 (Orgid, Transactionid, DeducteeId, Finyear) values ('" & org & "', '" & Guid.NewGuid.ToString & "', '" & ids(1) & "', 2026)", False)
        ' A right-click posted on the row's first cell, the rows selected, then a click on the menu's Delete Deductee.
        Dim xplat = GetType(Form).Assembly.GetType("System.Windows.Forms.XplatUI"), msg = xplat.Assembly.GetType("System.Windows.Forms.Msg")
        ' Picks the PostMessage overload taking a handle, a Msg and two IntPtr values.
        Dim post = xplat.GetMethod("PostMessage", BF, Nothing, {GetType(IntPtr), msg, GetType(IntPtr), GetType(IntPtr)}, Nothing)
        ' Posts a button-down message and the matching up message (down + 1); &H201 is the
        ' left-button down and &H204 the right-button down of the Windows message set. wParam
        ' carries the button flag on the press, 1 for left and 2 for right, and 0 on the release;
        ' lParam packs y above x, so the point (40, 12) becomes 12 * 65536 + 40 = 786472.
        Dim click = Sub(target As Control, down As Integer, at As Point)
                        For Each m In {down, down + 1}
                            post.Invoke(Nothing, {target.Handle, [Enum].ToObject(msg, m), New IntPtr(If(m = down, If(down = &H201, 1, 2), 0)), New IntPtr(at.Y * 65536 + at.X)})
                        Next
                        ' Ten rounds of a 20 ms sleep and DoEvents, about 200 ms, let the posted
                        ' messages be dispatched before the test goes on.
                        For k = 1 To 10
                            Threading.Thread.Sleep(20) : Application.DoEvents()
                        Next
                    End Sub
        ' Right-clicks the last of the given rows, selects all of them, then clicks the menu's
        ' third item, all inside Dialogs.Answer with the given reply.
        Dim delete = Sub(rows As Integer(), reply As DialogResult)
                         ' Column 0 of the last row gives the point to right-click; with
                         ' cutOverflow False the whole cell rectangle is used.
                         Dim r = grid.GetCellDisplayRectangle(0, rows.Last(), False)
                         Dialogs.Answer(Sub()
                                            ' The right-click lands at the centre of that cell.
                                            click(grid, &H204, New Point(r.X + r.Width \ 2, r.Y + r.Height \ 2))
                                            ' The rows are selected after the right-click, so the
                                            ' selection the menu acts on is the full set given.
                                            For Each row In rows
                                                grid.Rows(row).Selected = True
                                            Next
                                            ' The context menu is held in the private field ctr of
                                            ' the list form and read from this list instance.
                                            Dim strip = Array.Find(GetType(QUAMEFEN.FrmEditDeductee).GetFields(BF), Function(f) f.Name = "ctr").GetValue(list)
                                            ' Items(2) is the menu's third entry; its bounds give
                                            ' the point to click.
                                            Dim item = CType(strip, ContextMenuStrip).Items(2).Bounds
                                            ' Calls the protected OnMouseClick of the strip with a
                                            ' left click at the centre of that item.
                                            GetType(Control).GetMethod("OnMouseClick", BF).Invoke(strip, {New MouseEventArgs(MouseButtons.Left, 1, item.X + item.Width \ 2, item.Y + item.Height \ 2, 0)})
                                        End Sub, reply)
                     End Sub
        ' Rows 0 and 1 are deleted with Yes, and the second of them has the transaction.
        delete({0, 1}, DialogResult.Yes)
        ' Counted once the refused delete is over.
        Dim afterRefusal = CInt(ClsDLDataManager.GetScalarValue("select count(*) from DeducteeMaster where OrgId = '" & org & "'"))
        ' The third row alone, answered No.
        delete({2}, DialogResult.No)
        Dim afterNo = CInt(ClsDLDataManager.GetScalarValue("select count(*) from DeducteeMaster where OrgId = '" & org & "'"))
        ' Disposing the workspace runs inside Dialogs.Answer too, since it may ask.
        Dialogs.Answer(Sub() regular.Dispose())
        ' Both counts are 3: the refused delete removed none, and the No answer removed none.
        Assert.That({afterRefusal, afterNo}, [Is].EqualTo({3, 3}))
    End Sub

    <Test>
    Public Sub TheAttachScreenListsTheFilesOfTheChosenDeductee()
        Dim org As String = Guid.NewGuid.ToString, ded As String = Guid.NewGuid.ToString
        ClsDLDataManager.executequery("insert into OrganizationMaster (OrgId, OrgName, ArchiveOrg) values ('" & org & "', 'ATTACH TEST', 0)", False)
        ClsDLDataManager.executequery("insert into DeducteeMaster (OrgId, DeducteeID, DeducteeCode, FirstName, PAN, DeducteeType, RecptType) values ('" & org & "', '" & ded & "', 1, 'R RAO', 'ABCPR5555R', 1, 0)", False)
        ' MasterType 1 and MasterID set to the deductee mirror the TranType and TranID the screen
        ' is given below.
        ClsDLDataManager.executequery("insert into LinkedFiles (FileID, OrgId, MasterType, MasterID, FileName, FilePath, LocalPath, IsLocal, Remarks, Ext) values ('" & Guid.NewGuid.ToString & "', '" & org & "', 1, '" & ded & "', 'rent.pdf', '/tmp/rent.pdf', '/tmp/rent.pdf', 0, '', '.pdf')", False)
        ' The initializer sets the type, deductor and deductee before Show, so the screen loads
        ' with them.
        Dim f As New QUAMEFEN.FrmAttachFiles With {.TranType = 1, .OrgID = org, .TranID = ded}
        f.Show()
        ' Exactly the one linked file of this deductee is listed.
        Assert.That(CType(f.Controls.Find("Dgv", True)(0), DataGridView).RowCount, [Is].EqualTo(1))
        f.Close()
    End Sub

    <Test>
    Public Sub TheImportTabIsInTheMainWindowsStripAndItsNodeOpensTheImportScreen()
        Dim BF = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
        ' Set before FrmMDI is built, so the window comes up as the program's start does for a
        ' single user.
        QUAMEFEN.My.MySettings.Default.App_Single_User = True ' as the start sets it for a single-user licence
        Dim mdi As New QUAMEFEN.FrmMDI
        Dialogs.Answer(Sub() mdi.Show())
        ' RadPageView1 is used as a TabControl here, so its tab rectangles can be read.
        Dim strip = CType(mdi.Controls.Find("RadPageView1", True)(0), TabControl)
        ' GetTabRect gives where the PageImport tab is drawn, found by its key.
        Dim tab = strip.GetTabRect(strip.TabPages.IndexOfKey("PageImport"))
        ' The whole tab rectangle must lie inside the strip's client area.
        Assert.That(strip.ClientRectangle.Contains(tab), [Is].True, "the Import tab lies in the strip")
        ' The tab is clicked where it is drawn (Mono's tab control selects on the press), then the node.
        GetType(Control).GetMethod("OnMouseDown", BF).Invoke(strip, {New MouseEventArgs(MouseButtons.Left, 1, tab.X + tab.Width \ 2, tab.Y + tab.Height \ 2, 0)})
        Assert.That(strip.SelectedTab.Name, [Is].EqualTo("PageImport"))
        ' Find with searchAllChildren False takes only a direct child of the selected page.
        Dim tree = CType(strip.SelectedTab.Controls.Find("RadTreeView1", False)(0), TreeView)
        ' The node is looked up by key among the tree's top-level nodes.
        Dim node = tree.Nodes("NodeImport")
        Assert.That(node.Text, [Is].EqualTo("Import FVU / TDS file"))
        ' The node is clicked inside Dialogs.Answer, which answers anything the import screen
        ' shows on opening.
        Dialogs.Answer(Sub() GetType(TreeView).GetMethod("OnNodeMouseClick", BF).Invoke(tree, {New TreeNodeMouseClickEventArgs(node, MouseButtons.Left, 1, node.Bounds.X + 5, node.Bounds.Y + 5)}))
        ' Single asserts that exactly one import screen is hosted in the main window, and it must
        ' be visible.
        Assert.That(mdi.Controls.Find("FrmFVUImport", True).Single().Visible, [Is].True)
        mdi.Dispose()
    End Sub

    <Test>
    Public Sub TheImportScreensBrowseRefusesACorrectionAndLeavesCloseUsable()
        ' A correction (C) return picked with Browse on the import screen the main window shows: it is refused as not
        ' valid, Import stays off, and Close is usable again. (Under Mono a message box keeps its text in msgbox_text.)
        Dim BF = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
        ' Temp file for the file dialog to return.
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "TESTC26Q.tds")
        ' A single header line of ten values plus eight empty ones, 18 fields joined by carets;
        ' the fourth field carries the C.
        IO.File.WriteAllLines(file, {String.Join("^", {"1", "FH", "NS1", "C", "01072024", "1", "D", "DELT54327B", "1", "VALRELIX"}.Concat(Enumerable.Repeat("", 8)))})
        QUAMEFEN.My.MySettings.Default.App_Single_User = True
        Dim mdi As New QUAMEFEN.FrmMDI
        Dialogs.Answer(Sub() mdi.Show())
        ' The tree is taken directly from the PageImport page, without selecting the tab first.
        Dim tree = CType(mdi.Controls.Find("PageImport", True)(0).Controls.Find("RadTreeView1", False)(0), TreeView)
        Dim node = tree.Nodes("NodeImport")
        Dialogs.Answer(Sub() GetType(TreeView).GetMethod("OnNodeMouseClick", BF).Invoke(tree, {New TreeNodeMouseClickEventArgs(node, MouseButtons.Left, 1, node.Bounds.X + 5, node.Bounds.Y + 5)}))
        ' The screen the node opened, hosted inside the main window.
        Dim import As Control = mdi.Controls.Find("FrmFVUImport", True).Single()
        Dim told As New List(Of String)
        ' Dialogs.Answer is given the file for the open-file dialog and a function called with
        ' each dialog; the ?. yields Nothing on a dialog lacking msgbox_text, which
        ' Convert.ToString turns into an empty string.
        Dialogs.Answer(Sub() CType(import.Controls.Find("BtnFileBrowse", True)(0), Object).PerformClick(), fileName:=file, work:=Function(d)
                                     told.Add(Convert.ToString(d.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)?.GetValue(d)))
                                     Return False
                                 End Function)
        ' Some message must contain the refusal text.
        Assert.That(told, Has.Some.Contains("File not Valid"))
        ' Button1, the Import button, stays disabled while Close is enabled.
        Assert.That({import.Controls.Find("Button1", True)(0).Enabled, import.Controls.Find("BtnClose", True)(0).Enabled}, [Is].EqualTo({False, True}))
        mdi.Dispose()
    End Sub

    <Test>
    Public Sub AReturnFileCreatesTheOrganisationWithItsData()
        ' Builds a caret-separated record of n fields, filling the indexes listed and leaving the
        ' others empty; rec(3, {1: "X"}) gives "^X^".
        Dim rec = Function(n As Integer, vals As Dictionary(Of Integer, String)) String.Join("^", Enumerable.Range(0, n).Select(Function(i) If(vals.ContainsKey(i), vals(i), "")))
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "TEST26Q.txt")
        ' A file header, a batch header, one challan and one deduction, with 18, 72, 41 and 50
        ' fields.
        IO.File.WriteAllLines(file, {
            rec(18, New Dictionary(Of Integer, String) From {{0, "1"}, {1, "FH"}, {2, "NS1"}, {3, "R"}, {4, "01072024"}, {5, "1"}, {6, "D"}, {7, "DELT54321B"}, {8, "1"}, {9, "VALRELIX"}}),
            rec(72, New Dictionary(Of Integer, String) From {{0, "2"}, {1, "BH"}, {2, "1"}, {3, "1"}, {4, "26Q"}, {12, "DELT54321B"}, {14, "AAACT4321B"}, {16, "202425"}, {17, "Q1"}, {18, "IMPORTED TRADERS"}, {20, "12"}, {21, "MG ROAD"}, {23, "CP"}, {24, "NEW DELHI"}, {25, "9"}, {26, "110001"}, {27, "a@b.com"}, {28, "011"}, {29, "23456789"}, {30, "N"}, {31, "K"},
                {32, "ANIL SHARMA"}, {33, "DIRECTOR"}, {34, "12"}, {35, "MG ROAD"}, {37, "CP"}, {38, "NEW DELHI"}, {39, "9"}, {40, "110001"}, {41, "a@b.com"}, {42, "9876543210"}, {43, "011"}, {44, "23456789"}, {45, "N"}, {47, "9876543210"}, {58, "ABCPS1234A"}}),
            rec(41, New Dictionary(Of Integer, String) From {{0, "3"}, {1, "CD"}, {2, "1"}, {3, "1"}, {4, "1"}, {5, "N"}, {11, "00001"}, {13, "0510001"}, {17, "07052024"}, {21, "1000"}, {26, "1000"}, {40, "01"}}),
            rec(50, New Dictionary(Of Integer, String) From {{0, "4"}, {1, "DD"}, {2, "1"}, {3, "1"}, {4, "1"}, {5, "O"}, {7, "1"}, {9, "ABCPK1234F"}, {12, "RAMESH KUMAR"}, {13, "1000"}, {16, "1000"}, {18, "1000"}, {20, "10000"}, {22, "30042024"}, {23, "30042024"}, {33, "94C"}})})
        ' Any existing user serves as the importing user.
        Dim user As String = ClsDLDataManager.GetScalarValue("select top 1 UserId from UserMaster")
        Dim imp As New ClsDLImportFvu
        ' A shared flag of the import class, set before the import so the first branch of SaveData
        ' is taken.
        ClsDLImportFvu.IsOrgExistRevised = False
        Dim ds As DataSet = Nothing, saved As Boolean
        ' The dataset is read and saved inside one Dialogs.Answer, so messages from either step
        ' are answered.
        Dialogs.Answer(Sub()
                                      ds = imp.GetFVUinDataset(file, user, New ProgressBar)
                                      saved = imp.SaveData(user, New ProgressBar, 6)
                                  End Sub)
        Assert.That(ds, [Is].Not.Null)
        Assert.That(saved, [Is].True)
        ' The new deductor is found through its TAN, the only key the test knows.
        Dim org As String = ClsDLDataManager.GetScalarValue("select Orgid from OrgTDSDetail where TAN = 'DELT54321B'")
        Assert.That(ClsDLDataManager.GetScalarValue("select OrgName from OrganizationMaster where OrgId = '" & org & "'"), [Is].EqualTo("IMPORTED TRADERS"))
        Assert.That(ClsDLDataManager.GetScalarValue("select FirstName from DeducteeMaster where OrgId = '" & org & "'"), [Is].EqualTo("RAMESH KUMAR"))
        ' Known by its Sr. No. as its employee code too, which the Annexure II import matches.
        Assert.That(ClsDLDataManager.GetScalarValue("select EMPCODE from DeducteeMaster where OrgId = '" & org & "'"), [Is].EqualTo(ClsDLDataManager.GetScalarValue("select DeducteeCode from DeducteeMaster where OrgId = '" & org & "'")))
        ' The one deduction line of the file becomes one transaction.
        Assert.That(ClsDLDataManager.GetScalarValue("select count(*) from DeducteeTransactions2013 where Orgid = '" & org & "'"), [Is].EqualTo("1"))
        ' The same return of another deductor, ending in a blank line as an editor may leave it, is imported all the same.
        IO.File.WriteAllLines(file, IO.File.ReadAllLines(file).Select(Function(l) l.Replace("DELT54321B", "DELT54322B").Replace("IMPORTED TRADERS", "BLANK LINE TRADERS")).Concat({""}))
        Dialogs.Answer(Sub()
                                      ds = imp.GetFVUinDataset(file, user, New ProgressBar)
                                      saved = imp.SaveData(user, New ProgressBar, 6)
                                  End Sub)
        Assert.That(ds, [Is].Not.Null)
        ' The second deductor, found by its own TAN.
        org = ClsDLDataManager.GetScalarValue("select Orgid from OrgTDSDetail where TAN = 'DELT54322B'")
        Assert.That(ClsDLDataManager.GetScalarValue("select OrgName from OrganizationMaster where OrgId = '" & org & "'"), [Is].EqualTo("BLANK LINE TRADERS"))
        ' The trailing blank line adds no transaction; only the one deduction is stored.
        Assert.That(ClsDLDataManager.GetScalarValue("select count(*) from DeducteeTransactions2013 where Orgid = '" & org & "'"), [Is].EqualTo("1"))
        ' A 24Q return of the fourth quarter with an employee's salary, chosen a second time, is refused as already
        ' imported: the Import screen gets no data to show and leaves its Import button off, so nothing is added twice.
        file = IO.Path.Combine(IO.Path.GetTempPath(), "TEST24Q.tds")
        ' A fourth-quarter return with an SD salary record of 100 fields after the deduction.
        IO.File.WriteAllLines(file, {
            rec(18, New Dictionary(Of Integer, String) From {{0, "1"}, {1, "FH"}, {2, "NS1"}, {3, "R"}, {4, "01042025"}, {5, "1"}, {6, "D"}, {7, "DELT54323B"}, {8, "1"}, {9, "VALRELIX"}}),
            rec(72, New Dictionary(Of Integer, String) From {{0, "2"}, {1, "BH"}, {2, "1"}, {3, "1"}, {4, "24Q"}, {12, "DELT54323B"}, {14, "AAACT4323B"}, {16, "202425"}, {17, "Q4"}, {18, "SALARY TRADERS"}, {20, "12"}, {21, "MG ROAD"}, {23, "CP"}, {24, "NEW DELHI"}, {25, "9"}, {26, "110001"}, {27, "a@b.com"}, {28, "011"}, {29, "23456789"}, {30, "N"}, {31, "K"},
                {32, "ANIL SHARMA"}, {33, "DIRECTOR"}, {34, "12"}, {35, "MG ROAD"}, {37, "CP"}, {38, "NEW DELHI"}, {39, "9"}, {40, "110001"}, {41, "a@b.com"}, {42, "9876543210"}, {43, "011"}, {44, "23456789"}, {45, "N"}, {47, "9876543210"}, {58, "ABCPS1234A"}}),
            rec(41, New Dictionary(Of Integer, String) From {{0, "3"}, {1, "CD"}, {2, "1"}, {3, "1"}, {4, "1"}, {5, "N"}, {11, "00001"}, {13, "0510001"}, {17, "07032025"}, {21, "5000"}, {26, "5000"}, {40, "01"}}),
            rec(50, New Dictionary(Of Integer, String) From {{0, "4"}, {1, "DD"}, {2, "1"}, {3, "1"}, {4, "1"}, {5, "O"}, {9, "ABCPK1234F"}, {12, "RAMESH KUMAR"}, {13, "5000"}, {16, "5000"}, {18, "5000"}, {20, "50000"}, {22, "28022025"}, {23, "28022025"}, {33, "92A"}}),
            rec(100, New Dictionary(Of Integer, String) From {{0, "5"}, {1, "SD"}, {2, "1"}, {3, "1"}, {4, "A"}, {6, "ABCPK1234F"}, {8, "RAMESH KUMAR"}, {9, "G"}, {10, "01042024"}, {11, "31032025"}, {12, "600000"}, {77, "0"}, {78, "0"}, {79, "N"}})})
        ' (under Mono a message box keeps its text in msgbox_text)
        Dim told As New List(Of String)
        ' The same file is imported twice with the same ClsDLImportFvu.
        For Each time As Integer In {1, 2}
            ' Cleared each pass, so after the loop told holds only the second pass's messages.
            told.Clear()
            Dialogs.Answer(Sub()
                               ds = imp.GetFVUinDataset(file, user, New ProgressBar)
                               ' SaveData runs only when a dataset came back, so a refused file is
                               ' never saved.
                               If ds IsNot Nothing Then saved = imp.SaveData(user, New ProgressBar, 12)
                           End Sub,
                           work:=Function(d)
                                     told.Add(Convert.ToString(d.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)?.GetValue(d)))
                                     Return False
                                 End Function)
            ' Only the first pass must both read and save; the second is judged by the counts and
            ' messages after the loop.
            If time = 1 Then Assert.That({ds IsNot Nothing, saved}, [Is].EqualTo({True, True}))
        Next
        org = ClsDLDataManager.GetScalarValue("select Orgid from OrgTDSDetail where TAN = 'DELT54323B'")
        ' One TDS row for the TAN: the second pass created no second deductor.
        Assert.That(ClsDLDataManager.GetScalarValue("select count(*) from OrgTDSDetail where TAN = 'DELT54323B'"), [Is].EqualTo("1"))
        Assert.That(ClsDLDataManager.GetScalarValue("select count(*) from DeducteeMaster where Orgid = '" & org & "'"), [Is].EqualTo("1"))
        Assert.That(ClsDLDataManager.GetScalarValue("select count(*) from DeducteeTransactions2013 where Orgid = '" & org & "'"), [Is].EqualTo("1"))
        ' One salary row, so the repeated import added no salary either.
        Assert.That(ClsDLDataManager.GetScalarValue("select count(*) from EmployeesalaryDetails where Orgid = '" & org & "'"), [Is].EqualTo("1"))
        ' Exactly one message starting with the already-imported text, its deductor name after the
        ' line break.
        Assert.That(told, Has.Exactly(1).StartsWith("File already Imported For : " & vbCrLf & "Organization :SALARY TRADERS"), String.Join(" | ", told))
        ' After the second pass GetFVUinDataset returned no dataset.
        Assert.That(ds, [Is].Null)
    End Sub

    <Test>
    Public Sub AReturnOfADeductorAlreadyImportedKeepsItsPaoAndDdoCodes()
        Dim rec = Function(n As Integer, vals As Dictionary(Of Integer, String)) String.Join("^", Enumerable.Range(0, n).Select(Function(i) If(vals.ContainsKey(i), vals(i), "")))
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "TESTPAO26Q.txt")
        Dim user As String = ClsDLDataManager.GetScalarValue("select top 1 UserId from UserMaster")
        ' One importer serves both quarters.
        Dim imp As New ClsDLImportFvu
        ClsDLImportFvu.IsOrgExistRevised = False
        ' A government deductor's first and second quarter, the second one imported for the deductor the first created.
        For Each q As String In {"Q1", "Q2"}
            ' The file is rewritten for each quarter; fields 54 and 55 carry the PAO and DDO
            ' codes, and the challan and deduction dates follow the quarter.
            IO.File.WriteAllLines(file, {
                rec(18, New Dictionary(Of Integer, String) From {{0, "1"}, {1, "FH"}, {2, "NS1"}, {3, "R"}, {4, "01072024"}, {5, "1"}, {6, "D"}, {7, "DELT54325B"}, {8, "1"}, {9, "VALRELIX"}}),
                rec(72, New Dictionary(Of Integer, String) From {{0, "2"}, {1, "BH"}, {2, "1"}, {3, "1"}, {4, "26Q"}, {12, "DELT54325B"}, {14, "AAACT4325B"}, {16, "202425"}, {17, q}, {18, "PAO OFFICE"}, {20, "12"}, {21, "MG ROAD"}, {23, "CP"}, {24, "NEW DELHI"}, {25, "9"}, {26, "110001"}, {27, "a@b.com"}, {28, "011"}, {29, "23456789"}, {30, "N"}, {31, "A"},
                    {32, "ANIL SHARMA"}, {33, "DIRECTOR"}, {34, "12"}, {35, "MG ROAD"}, {37, "CP"}, {38, "NEW DELHI"}, {39, "9"}, {40, "110001"}, {41, "a@b.com"}, {42, "9876543210"}, {43, "011"}, {44, "23456789"}, {45, "N"}, {47, "9876543210"}, {54, "123456"}, {55, "DDO1234"}, {58, "ABCPS1234A"}}),
                rec(41, New Dictionary(Of Integer, String) From {{0, "3"}, {1, "CD"}, {2, "1"}, {3, "1"}, {4, "1"}, {5, "N"}, {11, "00001"}, {13, "0510001"}, {17, If(q = "Q1", "07052024", "07082024")}, {21, "1000"}, {26, "1000"}, {40, "01"}}),
                rec(50, New Dictionary(Of Integer, String) From {{0, "4"}, {1, "DD"}, {2, "1"}, {3, "1"}, {4, "1"}, {5, "O"}, {7, "1"}, {9, "ABCPK1234F"}, {12, "RAMESH KUMAR"}, {13, "1000"}, {16, "1000"}, {18, "1000"}, {20, "10000"}, {22, If(q = "Q1", "30042024", "31072024")}, {23, If(q = "Q1", "30042024", "31072024")}, {33, "94C"}})})
            ' Fresh per quarter, so each quarter's result is checked on its own.
            Dim ds As DataSet = Nothing, saved As Boolean
            Dialogs.Answer(Sub()
                               ds = imp.GetFVUinDataset(file, user, New ProgressBar)
                               saved = imp.SaveData(user, New ProgressBar, 6)
                           End Sub)
            ' The quarter is the failure message, naming which import failed.
            Assert.That({ds IsNot Nothing, saved}, [Is].EqualTo({True, True}), q)
        Next
        ' Both quarters share the TAN, so this finds the one deductor.
        Dim org As String = ClsDLDataManager.GetScalarValue("select Orgid from OrgTDSDetail where TAN = 'DELT54325B'")
        ' The quarter 2 copy of the deductor keeps the PAO code from the file.
        Assert.That(ClsDLDataManager.GetScalarValue("select PAOCode from OrganizationMasterRevised where OrgId = '" & org & "' and Quarter = 2"), [Is].EqualTo("123456"))
        Assert.That(ClsDLDataManager.GetScalarValue("select DDOCode from OrganizationMasterRevised where OrgId = '" & org & "' and Quarter = 2"), [Is].EqualTo("DDO1234"))
    End Sub

    <Test>
    Public Sub TheDeductorTypeAskedOnAnImportTakesAPaoRegistrationNumberEndingIn5()
        ' A central government deductor of a return imported from Excel: 123457 mod 7 = 5, so 1234575 is a valid PAO registration number.
        Dim f As New QUAMEFEN.OrgTypeForImport With {.ExcImport = True}
        ' Returns each control as Object, so SelectedIndex, Text and PerformClick bind late, at
        ' run time.
        Dim c = Function(n As String) CObj(f.Controls.Find(n, True)(0))
        ' The error list is read as a grid once the dialog has run.
        Dim errors As Telerik.WinControls.UI.RadGridView = c("LstError")
        ' Every step, from Show to OK, runs inside Dialogs.Answer, and the messages it collects
        ' become the failure text.
        Dim said = Dialogs.Answer(Sub()
                                      f.Show()
                                      ' Index 0 of the deductor-type combo is chosen.
                                      c("cmbOrgType").SelectedIndex = 0
                                      ' 123457 = 7 * 17636 + 5, so the remainder 5 agrees with the
                                      ' final digit of 1234575.
                                      c("txtPaoCode").Text = "123456" : c("txtDDOCode").Text = "DDO1234" : c("txtPAORegNum").Text = "1234575"
                                      c("cmdOk1").PerformClick()
                                  End Sub)
        ' Column 0 of each error row, read lazily when the assert joins them.
        Dim listed = Enumerable.Range(0, errors.RowCount).Select(Function(i) Convert.ToString(errors.Rows(i).Cells(0).Value))
        ' No error is listed, and OK closes the dialog.
        Assert.That({String.Join(" | ", listed), f.Visible}, [Is].EqualTo(New Object() {"", False}), String.Join(" | ", said))
        ' The dialog is disposed, since OK only hid it.
        f.Dispose()
    End Sub

    <Test>
    Public Sub AReturnImportedAgainIsSavedWithItsPensioners()
        ' "Import again" (CheckImportsFileExits) saves through the revised branch of SaveData; a 94P line adds a pensioner.
        Dim rec = Function(n As Integer, vals As Dictionary(Of Integer, String)) String.Join("^", Enumerable.Range(0, n).Select(Function(i) If(vals.ContainsKey(i), vals(i), "")))
        ' A header, a batch header and one 94P line of 40 fields.
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "TEST24QP.tds")
        IO.File.WriteAllLines(file, {
            rec(18, New Dictionary(Of Integer, String) From {{0, "1"}, {1, "FH"}, {2, "NS1"}, {3, "R"}, {4, "01042025"}, {5, "1"}, {6, "D"}, {7, "DELT54324B"}, {8, "1"}, {9, "VALRELIX"}}),
            rec(72, New Dictionary(Of Integer, String) From {{0, "2"}, {1, "BH"}, {2, "1"}, {3, "1"}, {4, "24Q"}, {12, "DELT54324B"}, {14, "AAACT4324B"}, {16, "202425"}, {17, "Q4"}, {18, "PENSION TRADERS"}, {20, "12"}, {21, "MG ROAD"}, {23, "CP"}, {24, "NEW DELHI"}, {25, "9"}, {26, "110001"}, {27, "a@b.com"}, {28, "011"}, {29, "23456789"}, {30, "N"}, {31, "K"},
                {32, "ANIL SHARMA"}, {33, "DIRECTOR"}, {34, "12"}, {35, "MG ROAD"}, {37, "CP"}, {38, "NEW DELHI"}, {39, "9"}, {40, "110001"}, {41, "a@b.com"}, {42, "9876543210"}, {43, "011"}, {44, "23456789"}, {45, "N"}, {47, "9876543210"}, {58, "ABCPS1234A"}}),
            rec(40, New Dictionary(Of Integer, String) From {{0, "3"}, {1, "94P"}, {2, "1"}, {3, "1"}, {4, "A"}, {6, "1"}, {7, "ABCPD1234P"}, {8, "SITA DEVI"}, {9, "S"}, {10, "N"}, {11, "300000"}, {12, "1"}})})
        Dim user As String = ClsDLDataManager.GetScalarValue("select top 1 UserId from UserMaster")
        Dim imp As New ClsDLImportFvu
        ' True sends SaveData through the branch for a return imported again.
        ClsDLImportFvu.IsOrgExistRevised = True
        Dim ds As DataSet = Nothing, saved As Boolean
        Dialogs.Answer(Sub()
                           ds = imp.GetFVUinDataset(file, user, New ProgressBar)
                           saved = imp.SaveData(user, New ProgressBar, 12)
                       End Sub)
        ' The flag is put back so the later tests start from False.
        ClsDLImportFvu.IsOrgExistRevised = False
        Assert.That({ds IsNot Nothing, saved}, [Is].EqualTo({True, True}))
        Dim org As String = ClsDLDataManager.GetScalarValue("select Orgid from OrgTDSDetail where TAN = 'DELT54324B'")
        ' fld1a holds the 300000 from the 94P line.
        Assert.That(ClsDLDataManager.GetScalarValue("select fld1a from EmployeePensionDetails where Orgid = '" & org & "'"), [Is].EqualTo("300000"))
        ' The pensioner also gets a correction copy.
        Assert.That(ClsDLDataManager.GetScalarValue("select count(*) from EmployeePensionDetailsRevised where Orgid = '" & org & "'"), [Is].EqualTo("1"))
    End Sub

    <Test>
    Public Sub AnEmployeeNamedWithAnApostropheIsImportedOnceUnderThatName()
        ' Two salary lines of one employee whose name has an apostrophe.
        Dim rec = Function(n As Integer, vals As Dictionary(Of Integer, String)) String.Join("^", Enumerable.Range(0, n).Select(Function(i) If(vals.ContainsKey(i), vals(i), "")))
        ' Field 0 is left empty, so "3" & sd gives "3^SD^1^…": the record number is put in front
        ' of the record.
        Dim sd = rec(100, New Dictionary(Of Integer, String) From {{1, "SD"}, {2, "1"}, {3, "1"}, {4, "A"}, {6, "ABCPD1234S"}, {8, "PETER D'SOUZA"}, {9, "G"}, {10, "01042024"}, {11, "31032025"}, {12, "600000"}, {77, "0"}, {78, "0"}, {79, "N"}})
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "TEST24QAPOS.tds")
        ' Two SD lines of one employee, numbered 3 and 4.
        IO.File.WriteAllLines(file, {
            rec(18, New Dictionary(Of Integer, String) From {{0, "1"}, {1, "FH"}, {2, "NS1"}, {3, "R"}, {4, "01042025"}, {5, "1"}, {6, "D"}, {7, "DELT54327B"}, {8, "1"}, {9, "VALRELIX"}}),
            rec(72, New Dictionary(Of Integer, String) From {{0, "2"}, {1, "BH"}, {2, "1"}, {3, "1"}, {4, "24Q"}, {12, "DELT54327B"}, {14, "AAACT4327B"}, {16, "202425"}, {17, "Q4"}, {18, "APOSTROPHE TRADERS"}, {20, "12"}, {21, "MG ROAD"}, {23, "CP"}, {24, "NEW DELHI"}, {25, "9"}, {26, "110001"}, {27, "a@b.com"}, {28, "011"}, {29, "23456789"}, {30, "N"}, {31, "K"},
                {32, "ANIL SHARMA"}, {33, "DIRECTOR"}, {34, "12"}, {35, "MG ROAD"}, {37, "CP"}, {38, "NEW DELHI"}, {39, "9"}, {40, "110001"}, {41, "a@b.com"}, {42, "9876543210"}, {43, "011"}, {44, "23456789"}, {45, "N"}, {47, "9876543210"}, {58, "ABCPS1234A"}}),
            "3" & sd, "4" & sd})
        ' Any existing user serves as the importing user.
        Dim user As String = ClsDLDataManager.GetScalarValue("select top 1 UserId from UserMaster")
        Dim imp As New ClsDLImportFvu
        ' False takes the first-import branch of SaveData.
        ClsDLImportFvu.IsOrgExistRevised = False
        Dim ds As DataSet = Nothing, saved As Boolean
        Dialogs.Answer(Sub()
                           ds = imp.GetFVUinDataset(file, user, New ProgressBar)
                           saved = imp.SaveData(user, New ProgressBar, 12)
                       End Sub)
        ' Both the reading and the saving must succeed despite the apostrophe.
        Assert.That({ds IsNot Nothing, saved}, [Is].EqualTo({True, True}))
        ' The deductor, found by its TAN.
        Dim org As String = ClsDLDataManager.GetScalarValue("select Orgid from OrgTDSDetail where TAN = 'DELT54327B'")
        ' Reads FirstName of every row of the given table for this deductor, in the order the
        ' database returns them.
        Dim names = Function(table As String) ClsDLDataManager.getTable("select FirstName from " & table & " where Orgid = '" & org & "'", False).Rows.Cast(Of DataRow)().Select(Function(r) r(0).ToString()).ToArray()
        ' One employee, kept under the name in the file, and one correction copy of him.
        Assert.That(names("DeducteeMaster"), [Is].EqualTo({"PETER D'SOUZA"}))
        ' Exactly one correction copy, under the same name.
        Assert.That(names("DeducteeMasterRevised"), [Is].EqualTo({"PETER D'SOUZA"}))
    End Sub

    <Test>
    Public Sub ATextReturnsSalaryKeepsTheRebateOutOfTheOtherIncomeAndTheTax()
        ' The same record builder as in the other return-file tests.
        Dim rec = Function(n As Integer, vals As Dictionary(Of Integer, String)) String.Join("^", Enumerable.Range(0, n).Select(Function(i) If(vals.ContainsKey(i), vals(i), "")))
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "TEST24QSAL.txt")
        ' An SD line as the return writer lays it out for 2024: item 17 house property, 23 tax with the 87A rebate,
        ' 76 income under 192(2B), 77 the rebate, 78 the regime flag.
        IO.File.WriteAllLines(file, {
            rec(18, New Dictionary(Of Integer, String) From {{0, "1"}, {1, "FH"}, {2, "NS1"}, {3, "R"}, {4, "01042025"}, {5, "1"}, {6, "D"}, {7, "DELT54324B"}, {8, "1"}, {9, "VALRELIX"}}),
            rec(72, New Dictionary(Of Integer, String) From {{0, "2"}, {1, "BH"}, {2, "1"}, {3, "1"}, {4, "24Q"}, {12, "DELT54324B"}, {14, "AAACT4324B"}, {16, "202425"}, {17, "Q4"}, {18, "REBATE TRADERS"}, {20, "12"}, {21, "MG ROAD"}, {23, "CP"}, {24, "NEW DELHI"}, {25, "9"}, {26, "110001"}, {27, "a@b.com"}, {28, "011"}, {29, "23456789"}, {30, "N"}, {31, "K"},
                {32, "ANIL SHARMA"}, {33, "DIRECTOR"}, {34, "12"}, {35, "MG ROAD"}, {37, "CP"}, {38, "NEW DELHI"}, {39, "9"}, {40, "110001"}, {41, "a@b.com"}, {42, "9876543210"}, {43, "011"}, {44, "23456789"}, {45, "N"}, {47, "9876543210"}, {58, "ABCPS1234A"}}),
            rec(41, New Dictionary(Of Integer, String) From {{0, "3"}, {1, "CD"}, {2, "1"}, {3, "1"}, {4, "1"}, {5, "N"}, {11, "00001"}, {13, "0510001"}, {17, "07032025"}, {21, "5000"}, {26, "5000"}, {40, "01"}}),
            rec(50, New Dictionary(Of Integer, String) From {{0, "4"}, {1, "DD"}, {2, "1"}, {3, "1"}, {4, "1"}, {5, "O"}, {9, "ABCPK1234F"}, {12, "RAMESH KUMAR"}, {13, "5000"}, {16, "5000"}, {18, "5000"}, {20, "50000"}, {22, "28022025"}, {23, "28022025"}, {33, "92A"}}),
            rec(88, New Dictionary(Of Integer, String) From {{0, "5"}, {1, "SD"}, {2, "1"}, {3, "1"}, {4, "A"}, {6, "ABCPK1234F"}, {8, "RAMESH KUMAR"}, {9, "G"}, {10, "01042024"}, {11, "31032025"}, {12, "600000.00"},
                {16, "600000.00"}, {17, "10000.00"}, {18, "615000.00"}, {23, "25000.00"}, {33, "600000.00"}, {34, "0.00"}, {35, "5000.00"}, {36, "0.00"}, {39, "0"}, {48, "N"}, {49, "0"}, {58, "N"},
                {66, "600000.00"}, {67, "0.00"}, {68, "0.00"}, {75, "0.00"}, {76, "5000.00"}, {77, "25000.00"}, {78, "N"}})})
        ' Any existing user serves as the importing user.
        Dim user As String = ClsDLDataManager.GetScalarValue("select top 1 UserId from UserMaster")
        Dim imp As New ClsDLImportFvu
        ClsDLImportFvu.IsOrgExistRevised = False
        ' As the import screen sets it for a file named .txt.
        ClsDLImportFvu.IsFVUImportFromTXT = True
        Dim ds As DataSet = Nothing, saved As Boolean
        ' Finally resets the flag even when the import throws.
        Try
            Dialogs.Answer(Sub()
                               ds = imp.GetFVUinDataset(file, user, New ProgressBar)
                               saved = imp.SaveData(user, New ProgressBar, 12)
                           End Sub)
        Finally
            ClsDLImportFvu.IsFVUImportFromTXT = False
        End Try
        ' Both steps must succeed.
        Assert.That({ds IsNot Nothing, saved}, [Is].EqualTo({True, True}))
        Dim org As String = ClsDLDataManager.GetScalarValue("select Orgid from OrgTDSDetail where TAN = 'DELT54324B'")
        ' Other income is house property plus 192(2B) income; the tax on total income is the one before the rebate is taken off.
        Assert.That(Val(ClsDLDataManager.GetScalarValue("select fld7 from EmployeesalaryDetails where Orgid = '" & org & "'")), [Is].EqualTo(15000))
        ' fld12 must be 0.
        Assert.That(Val(ClsDLDataManager.GetScalarValue("select fld12 from EmployeesalaryDetails where Orgid = '" & org & "'")), [Is].EqualTo(0))
    End Sub

    <Test>
    Public Sub ATextReturnOf2026KeepsTheChallansMinorHeadInItsCorrectionCopy()
        Dim rec = Function(n As Integer, vals As Dictionary(Of Integer, String)) String.Join("^", Enumerable.Range(0, n).Select(Function(i) If(vals.ContainsKey(i), vals(i), "")))
        ' A 2026 return written as text.
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "TEST26Q2026.txt")
        ' A CD line of 41 fields as the return writer lays it out: the minor head in item 39, item 40 empty.
        IO.File.WriteAllLines(file, {
            rec(18, New Dictionary(Of Integer, String) From {{0, "1"}, {1, "FH"}, {2, "NS1"}, {3, "R"}, {4, "01072026"}, {5, "1"}, {6, "D"}, {7, "DELT54326B"}, {8, "1"}, {9, "VALRELIX"}}),
            rec(72, New Dictionary(Of Integer, String) From {{0, "2"}, {1, "BH"}, {2, "1"}, {3, "1"}, {4, "26Q"}, {12, "DELT54326B"}, {14, "AAACT4326B"}, {16, "202627"}, {17, "Q1"}, {18, "MINOR HEAD TRADERS"}, {20, "12"}, {21, "MG ROAD"}, {23, "CP"}, {24, "NEW DELHI"}, {25, "9"}, {26, "110001"}, {27, "a@b.com"}, {28, "011"}, {29, "23456789"}, {30, "N"}, {31, "K"},
                {32, "ANIL SHARMA"}, {33, "DIRECTOR"}, {34, "12"}, {35, "MG ROAD"}, {37, "CP"}, {38, "NEW DELHI"}, {39, "9"}, {40, "110001"}, {41, "a@b.com"}, {42, "9876543210"}, {43, "011"}, {44, "23456789"}, {45, "N"}, {47, "9876543210"}, {58, "ABCPS1234A"}}),
            rec(41, New Dictionary(Of Integer, String) From {{0, "3"}, {1, "CD"}, {2, "1"}, {3, "1"}, {4, "1"}, {5, "N"}, {11, "00001"}, {13, "0510001"}, {15, "0510001"}, {17, "07052026"}, {21, "1000"}, {26, "1000"}, {36, "N"}, {39, "200"}}),
            rec(50, New Dictionary(Of Integer, String) From {{0, "4"}, {1, "DD"}, {2, "1"}, {3, "1"}, {4, "1"}, {5, "O"}, {7, "1"}, {9, "ABCPK1234F"}, {12, "RAMESH KUMAR"}, {13, "1000"}, {16, "1000"}, {18, "1000"}, {20, "10000"}, {22, "30042026"}, {23, "30042026"}, {33, "94C"}})})
        Dim user As String = ClsDLDataManager.GetScalarValue("select top 1 UserId from UserMaster")
        Dim imp As New ClsDLImportFvu
        ClsDLImportFvu.IsOrgExistRevised = False
        ' The text flag again, reset in Finally below.
        ClsDLImportFvu.IsFVUImportFromTXT = True
        Dim ds As DataSet = Nothing, saved As Boolean
        Try
            Dialogs.Answer(Sub()
                               ds = imp.GetFVUinDataset(file, user, New ProgressBar)
                               saved = imp.SaveData(user, New ProgressBar, 6)
                           End Sub)
        Finally
            ' Reset so later imports are not read as text.
            ClsDLImportFvu.IsFVUImportFromTXT = False
        End Try
        Assert.That({ds IsNot Nothing, saved}, [Is].EqualTo({True, True}))
        ' The deductor, found by its TAN.
        Dim org As String = ClsDLDataManager.GetScalarValue("select Orgid from OrgTDSDetail where TAN = 'DELT54326B'")
        ' The minor head 200 from item 39 reaches the stored challan.
        Assert.That(Val(ClsDLDataManager.GetScalarValue("select MinorHead from HeadEntryTaxDeposit2013 where Orgid = '" & org & "'")), [Is].EqualTo(200))
        ' The correction copy of the challan holds the same 200.
        Assert.That(Val(ClsDLDataManager.GetScalarValue("select MinorHead from HeadEntryTaxDepositRevised where Orgid = '" & org & "'")), [Is].EqualTo(200))
    End Sub

End Class
