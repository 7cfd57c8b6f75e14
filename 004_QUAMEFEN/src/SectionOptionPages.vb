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
End Module
