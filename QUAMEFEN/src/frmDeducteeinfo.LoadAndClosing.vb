' Lifecycle handlers for the deductee form. Load sets layout, year- and form-code-dependent labels
' and field visibility, fills the property grid with file details, and binds the remittance-nature
' and country combos from PickCode lookups. Shown then fills the challan grid, selects the first
' challan, loads and prunes the section combo, and resets the entry groups and buttons. Both rely
' on shared globals such as gCurrentFinyear, gCurrentFormCode, StrCmbFormCode and RevisedQtr. Load
' runs before Shown, so the combos are already bound when Shown clears their selections.
Option Compare Text
Imports Telerik.WinControls.UI
Imports GenerateSelectionQuary
Imports System.IO
Imports FileOperations
Partial Public Class frmDeducteeinfo
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Closing this form turns frmRevisedM's toggle back off, so the two forms stay in step.
    ''' </summary>
    Private Sub frmDeducteeinfo_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        My.Forms.frmRevisedM.RadToggleButton3.ToggleState = Telerik.WinControls.Enumerations.ToggleState.Off
    End Sub

    ''' <summary>
    ''' The hovered combo's current text becomes its tooltip so long entries can be read in full.
    ''' Earlier tooltips are removed first. sender is used late-bound, and any failure is ignored.
    ''' </summary>
    Private Sub CmbtxtNatureRemittance_MouseHover(sender As Object, e As EventArgs) Handles CmbtxtNatureRemittance.MouseHover
        Try
            tooltipNR.RemoveAll()
            tooltipNR.SetToolTip(CmbtxtNatureRemittance, sender.Text)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Shift+D works as a delete shortcut but only clicks the button while it is enabled. Key
    ''' presses that start in child controls reach this handler only if the form's KeyPreview is on.
    ''' </summary>
    Private Sub frmDeducteeinfo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.Shift = True And e.KeyCode = Keys.D Then
            If btnDelete.Enabled = True Then
                btnDelete.PerformClick()
            End If
        End If
    End Sub

    Private Sub frmDeducteeinfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ChangeBackGroundImage(Me.Panel4)
        ChangeBackGroundImage(Me.Panel9)
        ChangeBackGroundImage(Me.Panel1)
        ChangeBackGroundImage(Me.PnlDedSearch)
        SetDefaultItem(btnaddTransaction, AddTranMenu)
        SetDefaultItem(btnAdd, AddChlMenu)
        Me.Panel12.Width = Me.Width
        ' On a 1366-pixel-wide working area the splitter sits at 860. On 1920 it sits at 1920 -
        ' 600 = 1320.
        If Screen.PrimaryScreen.WorkingArea.Width < 1400 Then
            Me.SplitContainer1.SplitterDistance = 860
        Else
            Me.SplitContainer1.SplitterDistance = Screen.PrimaryScreen.WorkingArea.Width - 600
        End If
        ' From 2026, only forms 26Q and 140 show the Form121A/121C fields. In other cases they
        ' keep their designer visibility.
        If gCurrentFinyear >= 2026 Then
            If gCurrentFormCode = "26Q" Or gCurrentFormCode = "140" Then
                'New Utility for the way Resident Individual deductee/collectee be flagged……….
                RadLabel40.Visible = True
                RadLabel41.Visible = True
                txtUniqueIdForm121A.Visible = True
                txtUniqueIdForm121C.Visible = True
            End If
        End If
        ' Copies the revised quarter into the global quarter and builds its tag, for example
        ' RevisedQtr 3 gives "Q3".
        gCurrentQuarter = RevisedQtr
        SQuarter = "Q" & RevisedQtr


        RadLabel30.LabelElement.ToolTipText = "Whether the payment by collectee is liable to TDS as per clause (a) of the fifth proviso to sub-section (1G) or second proviso to sub-section (1H) and whether TDS has been deducted."

        ' Years 2018 onward use the "Health+Ecess" caption. Earlier years use "Ecess+SHEC".
        If gCurrentFinyear > 2017 Then
            Me.Label10.Text = "Health+Ecess"
            Me.RadLabel10.Text = "Health+Ecess"
        Else
            Me.Label10.Text = "Ecess+SHEC"
            Me.RadLabel10.Text = "Ecess+SHEC"
        End If
        If gCurrentFinyear >= 2026 Then
            Me.RadLabel25.Text = "Cash withdrawal in excess of Rs.1 crore"
            Me.RadLabel26.Text = "Cash withdrawal in excess of Rs.1 crore"
            Me.RadLabel27.Text = "Cash withdrawal in excess of Rs.3 crore"
            Me.RadLabel28.Text = "Cash withdrawal in excess of Rs.3 crore"
        End If
        ' The address, contact, email and TIN fields and their correction twins show only for
        ' years after 2015. Otherwise they are all hidden.
        If gCurrentFinyear > 2015 Then
            Me.lblDedAddress.Visible = True
            Me.lblDedAddressCorrection.Visible = True
            Me.lblDedContactNo.Visible = True
            Me.lblDedContactNoCorrection.Visible = True
            Me.lblDedEmail.Visible = True
            Me.lblDedEmailCorrection.Visible = True
            Me.lblDedTIN.Visible = True
            Me.lblDedTINCorrection.Visible = True
            Me.txtDedAddress.Visible = True
            Me.txtDedAddressCorrection.Visible = True
            Me.txtDedContactNo.Visible = True
            Me.txtDedContactNoCorrection.Visible = True
            Me.txtDedEmailID.Visible = True
            Me.txtDedEmailIDCorrection.Visible = True
            Me.txtDedTIN.Visible = True
            Me.txtDedTINCorrection.Visible = True
        Else
            Me.lblDedAddress.Visible = False
            Me.lblDedAddressCorrection.Visible = False
            Me.lblDedContactNo.Visible = False
            Me.lblDedContactNoCorrection.Visible = False
            Me.lblDedEmail.Visible = False
            Me.lblDedEmailCorrection.Visible = False
            Me.lblDedTIN.Visible = False
            Me.lblDedTINCorrection.Visible = False
            Me.txtDedAddress.Visible = False
            Me.txtDedAddressCorrection.Visible = False
            Me.txtDedContactNo.Visible = False
            Me.txtDedContactNoCorrection.Visible = False
            Me.txtDedEmailID.Visible = False
            Me.txtDedEmailIDCorrection.Visible = False
            Me.txtDedTIN.Visible = False
            Me.txtDedTINCorrection.Visible = False
        End If


        'Propertygrid
        Dim formno = "", quarter = "", recyear = "", Ackno = ""
        ' The four locals start empty, so ToString below has a value even if the call leaves them
        ' unchanged.
        Call GetlabelvalueProp(formno, quarter, recyear, Ackno)
        'Define items
        Dim item1 = New PropertyStoreItem(GetType(String), "Form No.", formno.ToString(), "Test", "File Details", True)
        Dim item2 = New PropertyStoreItem(GetType(String), "Quarter", quarter.ToString(), "Test", "File Details", True)
        Dim item3 = New PropertyStoreItem(GetType(String), "Financial Year", recyear.ToString(), "Test", "File Details", True)
        Dim item4 = New PropertyStoreItem(GetType(String), "Ack. No.", Ackno.ToString(), "Test", "File Details", True)
        'Create the property store
        Dim propertyStore As RadPropertyStore = New RadPropertyStore()
        'Add the items to the collection
        propertyStore.Add(item1)
        propertyStore.Add(item2)
        propertyStore.Add(item3)
        propertyStore.Add(item4)
        'Set the property store to property grid
        RadPropertyGrid1.SelectedObject = propertyStore

        Me.Label20.Text = ""

        Dim sendQuery As String = ""
        Dim dsC3Section As DataTable = Nothing
        Dim dsC3Section1 As DataTable = Nothing
        Dim dsC3Section2 As DataTable = Nothing
        ' From 2026 the list is every PickCode 24 row tagged SysCode 2026, sorted by Order1.
        ' Earlier years use a fixed set of Order1 codes with no ORDER BY.
        If gCurrentFinyear >= 2026 Then
            sendQuery = "SELECT [Text] As iText, Order1 FROM pickcode WHERE PickCode=24 AND SysCode=2026 ORDER BY Order1"
        Else
            sendQuery = "Select [Text] As iText, Order1 From PickCode Where PickCode = 24 AND Order1 In (16, 21, 27, 28, 31, 66, 67, 68, 69, 49, 52, 70, 99)"
        End If

        dsC3Section = DataAccessLayer.ClsDLDataManager.getTable(sendQuery, True, False)
        ' Each combo gets its own table copy so the two do not share one binding source and their
        ' selections do not move together.
        dsC3Section1 = dsC3Section.Copy()
        CmbNatureRemittance.DataSource = dsC3Section
        CmbNatureRemittance.DisplayMember = "iText"
        CmbNatureRemittance.ValueMember = "Order1"

        CmbtxtNatureRemittance.DataSource = dsC3Section1
        CmbtxtNatureRemittance.DisplayMember = "iText"
        CmbtxtNatureRemittance.ValueMember = "Order1"

        ' The country list comes from PickCode 29 and is split into two copies in the same way.
        sendQuery = "Select [Text] As iText, Order1 From PickCode Where PickCode = 29"
        dsC3Section = DataAccessLayer.ClsDLDataManager.getTable(sendQuery, True, False)
        dsC3Section2 = dsC3Section.Copy()
        CmbCountryremittance.DataSource = dsC3Section
        CmbCountryremittance.DisplayMember = "iText"
        CmbCountryremittance.ValueMember = "Order1"

        CmbtxtCountryremittance.DataSource = dsC3Section2
        CmbtxtCountryremittance.DisplayMember = "iText"
        CmbtxtCountryremittance.ValueMember = "Order1"

        ' DS keeps both lookup groups (24 and 29) in one dataset for use outside these combos.
        Dim sendQueryArray(0) As String
        sendQueryArray(0) = "Select * from pickcode where pickcode in (24,29) "
        DS = DataAccessLayer.ClsDLDataManager.getDataSet(sendQueryArray)
    End Sub

    Private Sub frmDeducteeinfo_QueryAccessibilityHelp(ByVal sender As Object, ByVal e As System.Windows.Forms.QueryAccessibilityHelpEventArgs) Handles Me.QueryAccessibilityHelp

    End Sub

    Private Sub frmDeducteeinfo_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Sizes the name box from the create-master button's position. For example, Left 500 and
        ' Width 120 give a width of 340.
        Me.txtDeducteeName.Width = Me.btnCreateMaster.Left - Me.btnCreateMaster.Width - 40
        ' Lets pending paint and layout messages run before the slower grid fill.
        Application.DoEvents()
        ' The challan grid must be filled before the first row is selected.
        Call FillChallanGrid(GetFilterRecord())
        Call SelectChallan(0)
        secC3.FillSectionRevised2013(CboC3Section, StrCmbFormCode, gCurrentFinyear, 0)
        ' For 2012 and earlier, the first "4IA" and first "4IB" entries are dropped. Later years
        ' drop "94I" instead. Each loop exits right after RemoveAt, so the shifted indexes are
        ' never read.
        If gCurrentFinyear <= 2012 Then
            For i = 0 To CboC3Section.Items.Count - 1
                If CboC3Section.Items(i).Text = "4IA" Then
                    CboC3Section.Items.RemoveAt(i)
                    Exit For
                End If
            Next
            For i = 0 To CboC3Section.Items.Count - 1
                If CboC3Section.Items(i).Text = "4IB" Then
                    CboC3Section.Items.RemoveAt(i)
                    Exit For
                End If
            Next
        ElseIf gCurrentFinyear >= 2013 Then
            For i = 0 To CboC3Section.Items.Count - 1
                If CboC3Section.Items(i).Text = "94I" Then
                    CboC3Section.Items.RemoveAt(i)
                    Exit For
                End If
            Next
        End If
        ' Leaves the section combo with no selection until a challan or deductee is chosen.
        CboC3Section.SelectedIndex = -1
        Desablecontrol(GroupBox1)
        Desablecontrol(GroupBox2)
        Clearcontrol(GroupBox1)
        ' Resets the revised-cancel flag for this session.
        CancelFlagRevised = "N"

        Me.lbPan.Text = ""
        Me.btnCreateMaster.Visible = False
        Me.lstviewDeductee.Visible = False
        Me.btnModify.Enabled = False

        showbutton()

        ' Gives the deductee panel half of Panel7's width.
        PnlDed.Width = Panel7.Width / 2
        ' For forms other than 27Q the DTAA, remittance and acknowledgement fields are always
        ' cleared. For 27Q they are cleared only for 2012 and earlier, so later 27Q years leave
        ' them as they are.
        If StrCmbFormCode <> "27Q" Then
            CmbTdsDTaa.SelectedIndex = -1
            CmbNatureRemittance.SelectedIndex = -1
            CmbCountryremittance.SelectedIndex = -1
            txtunAck.Text = ""
            CmbtxtTdsDTaa.SelectedIndex = -1
            CmbtxtNatureRemittance.SelectedIndex = -1
            CmbtxtCountryremittance.SelectedIndex = -1
            txtUniqAck15CA.Text = ""

        Else
            If gCurrentFinyear <= 2012 Then
                CmbTdsDTaa.SelectedIndex = -1
                CmbNatureRemittance.SelectedIndex = -1
                CmbCountryremittance.SelectedIndex = -1
                txtunAck.Text = ""
                CmbtxtTdsDTaa.SelectedIndex = -1
                CmbtxtNatureRemittance.SelectedIndex = -1
                CmbtxtCountryremittance.SelectedIndex = -1
                txtUniqAck15CA.Text = ""
            End If
        End If
        ' Residential-status and permanent-establishment fields appear only for 27EQ after 2016.
        ' Both branches still clear the four selections.
        If gCurrentFinyear > 2016 And gCurrentFormCode = "27EQ" Then
            RadLabel21.Visible = True
            cmbIsResStatus.Visible = True
            RadLabel22.Visible = True
            cmbPermanentestablishment.Visible = True
            RadLabel23.Visible = True
            cmbtxtIsResStatus.Visible = True
            RadLabel24.Visible = True
            cmbtxtPermanentestablishment.Visible = True

            cmbIsResStatus.SelectedIndex = -1
            cmbPermanentestablishment.SelectedIndex = -1
            cmbtxtIsResStatus.SelectedIndex = -1
            cmbtxtPermanentestablishment.SelectedIndex = -1
        Else
            RadLabel21.Visible = False
            cmbIsResStatus.Visible = False
            RadLabel22.Visible = False
            cmbPermanentestablishment.Visible = False
            RadLabel23.Visible = False
            cmbtxtIsResStatus.Visible = False
            RadLabel24.Visible = False
            cmbtxtPermanentestablishment.Visible = False

            cmbIsResStatus.SelectedIndex = -1
            cmbPermanentestablishment.SelectedIndex = -1
            cmbtxtIsResStatus.SelectedIndex = -1
            cmbtxtPermanentestablishment.SelectedIndex = -1
        End If
        ' With no challans, the transaction, modify, delete and revert buttons stay disabled.
        ' Otherwise GroupBox2 is enabled and focus moves to the deductee grid if it has rows.
        If DGChallanC3.RowCount <= 0 Then
            btnaddTransaction.Enabled = False
            btnModify.Enabled = False
            btnDelete.Enabled = False
            btnRevertData.Enabled = False
        Else
            Enabledcontrol(GroupBox2)
            If DGDeducteeC3.RowCount > 0 Then
                DGDeducteeC3.Select()
            End If
        End If

        ' Re-enables the first page of frmRevisedM once this form is ready.
        My.Forms.frmRevisedM.RadPageViewPage1.Enabled = True
    End Sub

End Class
