''' <summary>
''' Visibility of the section option pages of the transaction row editors (pnl193OptionSelect): the
''' option texts Label18-Label31 and the rate option radio buttons RadioButton1-RadioButton30 (first
''' page 1-10, second page 21-30). The editors' ControlVisible/ControlInVisible/RadioBFirstVisible/
''' RadioBSecondVisible call these; controls a form lacks are skipped.
''' </summary>
Module SectionOptionPages
    Private Sub SetVisible(ByVal f As Control, ByVal prefix As String, ByVal first As Integer, ByVal last As Integer, ByVal visible As Boolean)
        For n As Integer = first To last
            For Each c As Control In f.Controls.Find(prefix & n, True)
                c.Visible = visible
            Next
        Next
    End Sub

    ''' <summary>Shows or hides the option panel and its texts.</summary>
    Friend Sub ShowOptionTexts(ByVal f As Control, ByVal visible As Boolean)
        For Each c As Control In f.Controls.Find("pnl193OptionSelect", True)
            c.Visible = visible
        Next
        SetVisible(f, "Label", 18, 31, visible)
    End Sub

    ''' <summary>Shows the radio buttons of one page and hides the other page's (page 0 hides both).</summary>
    Friend Sub ShowOptionPage(ByVal f As Control, ByVal page As Integer)
        SetVisible(f, "RadioButton", 1, 10, page = 1)
        SetVisible(f, "RadioButton", 11, 30, False)
        If page = 2 Then SetVisible(f, "RadioButton", 21, 30, True)
    End Sub
    ' Section 195 option pages as frmOtherSectionCalculationRevised.Sec195First/Sec195Second lay
    ' them out: texts Label18-Label31 (no Label22) with their places, a radio beside each text
    ' that is an option, and the texts of sections 195, 195A, 195B, 195C from MasterOtherSectionHead.
    Private ReadOnly Sec195Labels As Integer() = {18, 19, 20, 21, 23, 24, 25, 26, 27, 28, 29, 30, 31}
    Private ReadOnly Sec195X As Integer()() = {New Integer() {20, 20, 20, 20, 20, 20, 40, 40, 40, 20, 40, 60, 60}, New Integer() {40, 40, 40, 20, 40, 60, 60, 40, 40, 40, 20, 40, 40}}
    Private ReadOnly Sec195Y As Integer()() = {New Integer() {35, 55, 75, 95, 115, 145, 165, 185, 205, 225, 245, 265, 285}, New Integer() {35, 55, 75, 95, 115, 135, 155, 175, 195, 215, 235, 255, 275}}
    Private ReadOnly Sec195Heads As Integer()() = {New Integer() {5, 9, 10}, New Integer() {3, 4, 10}}
    Private ReadOnly Sec195Texts As String()() = {New String() {"195:1:7", "195A:1:6"}, New String() {"195A:7:7", "195B:1:7", "195C:1:5"}}

    ''' <summary>Shows page 1 or 2 of the section 195 options of an entry form.</summary>
    Friend Sub ShowSec195Page(ByVal f As Control, ByVal page As Integer)
        ShowOptionTexts(f, True)
        ShowOptionPage(f, page)
        Dim c = Function(n As String) f.Controls.Find(n, True)(0)
        c("btnDecrease").Enabled = (page = 2)
        c("btnIncrease").Enabled = (page = 1)
        c("pnl193OptionSelect").Size = New Size(600, 335)
        c("pnl193OptionSelect").Enabled = True
        c("btnDecrease").Location = New Point(515, 305)
        c("btnIncrease").Location = New Point(550, 305)
        Dim texts As New List(Of String)
        For Each part As String In Sec195Texts(page - 1)
            Dim p As String() = part.Split(":"c)
            Dim dr As OleDb.OleDbDataReader = getDataReader(ReturnQueryStr("MasterOtherSectionHead", p(0), "", "", "", "", False, ""))
            dr.Read()
            For n As Integer = CInt(p(1)) To CInt(p(2))
                texts.Add(dr("SectionText" & n))
            Next
            dr.Close()
        Next
        Dim radio As Integer = If(page = 1, 1, 21)
        For i As Integer = 0 To Sec195Labels.Length - 1
            Dim l As Control = c("Label" & Sec195Labels(i))
            l.Location = New Point(Sec195X(page - 1)(i), Sec195Y(page - 1)(i))
            l.Size = New Size(If(i = 3 Or i = 4, 550, If(i = 0 And page = 2, 500, 450)), If(i = 0, 40, If(i < 3, 20, If(i = 3, 50, If(i = 4, 60, 70)))))
            l.Text = texts(i)
            If Not Sec195Heads(page - 1).Contains(i) Then
                c("RadioButton" & radio).Location = New Point(560, l.Top)
                radio += 1
            End If
        Next
    End Sub
End Module
