' Shared Windows Forms helpers: key-press filters, a theme painter, `clear` routines for
' containers, and a routine that turns an amount string into words. `FormTheme` picks a palette by
' name and walks a form's controls, loading background images from the `images` folder under the
' startup path. Each `clear` overload resets only the direct children of the container it is
' given. The amount-to-words chain runs from `CurrencyToWord` to `ConvertHundreds`, then
' `ConvertTens`, then `ConvertDigit`; each builds on the next. `Option Compare Text` makes every
' `=` and `Select Case` string comparison here case-insensitive.
Option Compare Text
Imports DataAccessLayer
Imports System.Windows.Forms.DataGridViewCell
Imports System.Drawing.Imaging
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.IO
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Partial Module modCommon

    ''' <summary>
    ''' Meant for a KeyPress handler: setting `Handled` drops the typed character. Code 8 is
    ''' backspace, so editing still works. `Char.IsLetterOrDigit` accepts any Unicode letter or
    ''' digit, not only ASCII ones.
    ''' </summary>
    Public Sub IntegerAndLetterValue(ByRef e As System.Windows.Forms.KeyPressEventArgs)
        If Not (Char.IsLetterOrDigit(e.KeyChar) Or Asc(e.KeyChar) = 8) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same filter without digits: only letters and backspace get through, so spaces, digits and
    ''' punctuation are dropped.
    ''' </summary>
    Public Sub LetterValue(ByRef e As System.Windows.Forms.KeyPressEventArgs)
        If Not (Char.IsLetter(e.KeyChar) Or Asc(e.KeyChar) = 8) Then
            e.Handled = True
        End If
    End Sub

    Public Sub FormTheme(ByVal cr As Form, ByVal ThemeName As String)
        ' Every palette variable stays `Color.Empty` until a theme branch below assigns it.
        Dim bgcolor As Color
        Dim bgcolor1 As Color
        Dim GroupBoxHead As Color
        Dim GroupBoxForeColor As Color
        Dim GroupBoxbgcolor As Color
        Dim ButtonBgColor As Color
        Dim ButtonForeColor As Color
        Dim DataHeadBackColor As Color
        Dim DataHeadForecolor As Color
        Dim AlterBgColor As Color
        Dim AlterForeColor As Color
        Dim toolstripImage As String = ""
        Dim toolstripImageRpt As String = ""
        Dim TextBoxBackColor As Color
        ' The palette is chosen from the `ThemeName` argument, not from the setting read here.
        SelectedThemeName = My.Settings.SelectedThemeName
        ' Light Yellow sets no `bgcolor1`, so tab controls themed below get `Color.Empty` under
        ' this theme.
        If UCase(ThemeName.Trim) = UCase("Light Yellow".Trim) Then
            ' `FromArgb` with four arguments takes alpha first; an alpha of 255 makes the colour
            ' opaque. The nested `CType` calls only yield plain integers.
            bgcolor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(225, Byte), Integer))
            GroupBoxHead = Color.Khaki
            GroupBoxForeColor = Color.DarkSlateGray
            GroupBoxbgcolor = Color.Khaki
            ButtonBgColor = Color.White
            ButtonForeColor = Color.PaleGoldenrod
            DataHeadBackColor = Color.LightGoldenrodYellow
            DataHeadForecolor = Color.DarkGreen
            AlterBgColor = Color.PaleGoldenrod
            toolstripImage = "submenu_rpt.gif"
            toolstripImageRpt = "topmenu_rpt.gif"
            TextBoxBackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(225, Byte), Integer))
            AlterForeColor = Color.FloralWhite
        End If
        If UCase(ThemeName.Trim) = UCase("Ocean Blue".Trim) Then
            bgcolor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
            ' `bgcolor1` is the colour later given to a TabControl, its pages and the controls on
            ' those pages.
            bgcolor1 = Color.FromArgb(255, 231, 240, 255)
            GroupBoxHead = Color.LightBlue
            GroupBoxForeColor = Color.DarkSlateBlue
            GroupBoxbgcolor = Color.Lavender
            ButtonBgColor = Color.White
            ButtonForeColor = Color.MidnightBlue
            DataHeadBackColor = Color.LightBlue
            DataHeadForecolor = Color.Black
            AlterBgColor = Color.LightGray
            toolstripImage = "etds_28.jpg"
            toolstripImageRpt = "topmenu_rpt.gif"
            TextBoxBackColor = Color.MintCream
            AlterForeColor = Color.OldLace
        End If
        If UCase(ThemeName.Trim) = UCase("Soft Pink".Trim) Then
            bgcolor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
            bgcolor1 = Color.FromArgb(255, 245, 239, 255)
            GroupBoxHead = Color.Thistle
            GroupBoxForeColor = Color.Pink
            GroupBoxbgcolor = Color.LightPink
            ButtonBgColor = Color.White
            ButtonForeColor = Color.MediumVioletRed
            DataHeadBackColor = Color.MistyRose
            DataHeadForecolor = Color.Black
            AlterBgColor = Color.Thistle
            toolstripImage = "etds_28.jpg"
            toolstripImageRpt = "topmenu_rpt.gif"
            TextBoxBackColor = Color.LavenderBlush
            AlterForeColor = Color.Cornsilk
        End If
        ' Honey Dew sets no AlterForeColor, so grid alternate rows get Color.Empty.
        If UCase(ThemeName.Trim) = UCase("Honey Dew".Trim) Then
            bgcolor = Color.Honeydew
            bgcolor1 = Color.SeaShell
            GroupBoxHead = Color.Thistle
            GroupBoxForeColor = Color.Pink
            GroupBoxbgcolor = Color.LightPink
            ButtonBgColor = Color.White
            ButtonForeColor = Color.MediumVioletRed
            DataHeadBackColor = Color.MistyRose
            DataHeadForecolor = Color.Black
            AlterBgColor = Color.Thistle
            toolstripImage = "topmenu_rpt.gif"
            toolstripImageRpt = "topmenu_rpt.gif"
            TextBoxBackColor = Color.LavenderBlush
        End If
        ' `frmtabmaster` gets a stretched image from the `images` folder. Every other form gets
        ' the same fixed RGB back colour whatever the theme. `Image.FromFile` throws if the file
        ' is not there, so the image files must ship with the program.
        If cr.Name.ToLower = "frmtabmaster" Then
            Dim fl As String
            fl = Application.StartupPath & "\images\" & "mainbg.jpg"
            cr.BackgroundImage = System.Drawing.Image.FromFile(fl)
            cr.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Else
            Dim strImagePath As String
            strImagePath = Nothing
            cr.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(118, Byte), Integer))
        End If
        ' Only the form's direct children are visited. Deeper controls are reached only through
        ' the Panel, SplitContainer, GroupBox and TabControl branches below, and those branches go
        ' down a single level.
        For Each cntl As Control In cr.Controls
            If TypeOf cntl Is System.Windows.Forms.StatusStrip Then
                cntl.ForeColor = Color.White
                cntl.BackColor = Color.Black
            End If
            ' A Panel becomes transparent over the side-panel image. Its buttons get the flat
            ' image style, and its group boxes become transparent. Controls inside those group
            ' boxes are not visited.
            If TypeOf cntl Is System.Windows.Forms.Panel Then
                cntl.BackColor = Color.Transparent
                Dim file As String
                file = Application.StartupPath & "\images\" & "leftpanelbg.png"
                cntl.BackgroundImage = System.Drawing.Image.FromFile(file)

                For Each cnt As Control In cntl.Controls
                    If TypeOf cnt Is System.Windows.Forms.Button Then
                        Dim btn As New System.Windows.Forms.Button
                        btn = cnt
                        btn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
                        Dim file1 As String
                        file1 = Application.StartupPath & "\images\" & "btn03.png"
                        btn.BackgroundImage = System.Drawing.Image.FromFile(file1)
                        btn.ForeColor = Color.White
                    End If
                    If TypeOf cnt Is System.Windows.Forms.GroupBox Then
                        Dim myGroupBox As GroupBox = CType(cnt, GroupBox)
                        myGroupBox.BackColor = Color.Transparent
                    End If
                Next
            End If
            ' Top-level buttons get the same flat style, button image and white text as the
            ' buttons inside panels.
            If TypeOf cntl Is System.Windows.Forms.Button Then
                Dim btn As New System.Windows.Forms.Button
                btn = cntl
                btn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
                Dim file1 As String
                file1 = Application.StartupPath & "\images\" & "btn03.png"
                btn.BackgroundImage = System.Drawing.Image.FromFile(file1)
                btn.ForeColor = Color.White
            End If
            ' A SplitContainer's direct children are its two SplitterPanels, so the image and
            ' transparency land on the panels. Controls inside the panels are not visited.
            If TypeOf cntl Is System.Windows.Forms.SplitContainer Then
                For Each cnt As Control In cntl.Controls
                    cnt.BackColor = Color.Transparent
                    Dim file As String
                    file = Application.StartupPath & "\images\" & "leftpanelbg.png"
                    cnt.BackgroundImage = System.Drawing.Image.FromFile(file)
                    If TypeOf cnt Is System.Windows.Forms.Button Then
                        Dim btn As New System.Windows.Forms.Button
                        btn = cnt
                        btn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
                        Dim file1 As String
                        file1 = Application.StartupPath & "\images\" & "btn03.png"
                        btn.BackgroundImage = System.Drawing.Image.FromFile(file1)
                        btn.ForeColor = Color.White
                    End If
                Next
            End If
            ' Every child of a top-level GroupBox first gets the panel image. The type checks that
            ' follow then adjust it, so their order matters: a Label's image is cleared only after
            ' it was set.
            If TypeOf cntl Is System.Windows.Forms.GroupBox Then
                cntl.BackColor = Color.Transparent
                For Each cnt As Control In cntl.Controls
                    ' Input controls are left out of transparency. TextBox and ComboBox get an
                    ' opaque near-white tint just below instead.
                    If Not TypeOf cnt Is TextBox And Not TypeOf cnt Is ComboBox And Not TypeOf cnt Is ListView And Not TypeOf cnt Is CheckBox And Not TypeOf cnt Is DateTimePicker And Not TypeOf cnt Is RadioButton Then
                        cnt.BackColor = Color.Transparent
                    End If
                    Dim file As String
                    file = Application.StartupPath & "\images\" & "leftpanelbg.png"
                    cnt.BackgroundImage = System.Drawing.Image.FromFile(file)
                    If TypeOf cnt Is TextBox Then
                        cnt.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(245, Byte), Integer))
                    End If
                    If TypeOf cnt Is ComboBox Then
                        cnt.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(245, Byte), Integer))
                    End If
                    ' A nested GroupBox is made transparent over the image, but its own children
                    ' are not visited.
                    If TypeOf cnt Is GroupBox Then
                        cnt.BackColor = Color.Transparent
                        cnt.BackgroundImage = System.Drawing.Image.FromFile(file)
                    End If
                    ' Labels lose the image set above and show the group box's background through
                    ' a transparent back colour.
                    If TypeOf cnt Is Label Then
                        cnt.BackgroundImage = Nothing
                        cnt.BackColor = Color.Transparent
                    End If
                    If TypeOf cnt Is System.Windows.Forms.Button Then
                        Dim btn As New System.Windows.Forms.Button
                        btn = cnt
                        btn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
                        Dim file1 As String
                        file1 = Application.StartupPath & "\images\" & "btn03.png"
                        btn.BackgroundImage = System.Drawing.Image.FromFile(file1)
                        btn.ForeColor = Color.White
                    End If
                Next
            End If
            ' This `ElseIf` chain is separate from the `If` blocks above. None of the types above
            ' is also a TextBox, ListView, ToolStrip, DataGridView or TabControl, so each control
            ' gets at most one styling path.
            If TypeOf cntl Is System.Windows.Forms.TextBox Then
                ' Top-level text boxes get the same fixed near-white tint as those in group boxes,
                ' not the theme's `TextBoxBackColor`. ListView is the only control given that
                ' theme colour.
                cntl.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(245, Byte), Integer))
            ElseIf TypeOf cntl Is System.Windows.Forms.ListView Then
                cntl.BackColor = TextBoxBackColor
            ElseIf TypeOf cntl Is System.Windows.Forms.ToolStrip Then
                ' The tab-master form takes the report strip image; other forms take the theme's
                ' strip image. All four themes set both names.
                If cr.Name.ToLower = "frmtabmaster" Then
                    Dim fl As String
                    fl = Application.StartupPath & "\images\" & toolstripImageRpt
                    cntl.BackgroundImage = System.Drawing.Image.FromFile(fl)
                Else
                    Dim fl As String
                    fl = Application.StartupPath & "\images\" & toolstripImage
                    cntl.BackgroundImage = System.Drawing.Image.FromFile(fl)
                    cntl.ForeColor = Color.Black
                End If
                For Each cnt As Control In cntl.Controls
                    cnt.ForeColor = Color.Black
                Next
            ElseIf TypeOf cntl Is System.Windows.Forms.DataGridView Then
                ' The palette variables feed grid roles their names don't describe. Column headers
                ' get `GroupBoxHead`, row backs get `DataHeadBackColor`, and alternating rows get
                ' `AlterForeColor`. Under Ocean Blue that gives LightBlue headers and rows with
                ' OldLace alternating rows. Under Honey Dew alternating rows get `Color.Empty`.
                Dim xGrid As New System.Windows.Forms.DataGridView
                xGrid = cntl
                xGrid.ColumnHeadersDefaultCellStyle.BackColor = GroupBoxHead
                xGrid.RowHeadersDefaultCellStyle.BackColor = GroupBoxbgcolor
                xGrid.RowHeadersDefaultCellStyle.SelectionBackColor = ButtonForeColor
                xGrid.RowHeadersDefaultCellStyle.SelectionForeColor = ButtonBgColor
                xGrid.RowsDefaultCellStyle.BackColor = DataHeadBackColor
                xGrid.RowsDefaultCellStyle.SelectionForeColor = DataHeadForecolor
                xGrid.RowsDefaultCellStyle.SelectionBackColor = AlterBgColor
                xGrid.AlternatingRowsDefaultCellStyle.BackColor = AlterForeColor

            ElseIf TypeOf cntl Is System.Windows.Forms.TabControl Then
                ' The TabControl, each of its direct children, and each control on a TabPage all
                ' get `bgcolor1`.
                cntl.BackColor = bgcolor1
                For Each cnt As Control In cntl.Controls
                    cnt.BackColor = bgcolor1
                    Dim mycolor As Color = bgcolor1
                    If TypeOf cnt Is System.Windows.Forms.TabPage Then
                        For Each lst As Control In cnt.Controls
                            lst.BackColor = bgcolor1
                            If TypeOf lst Is System.Windows.Forms.DataGridView Then
                                Dim xGrid As New System.Windows.Forms.DataGridView
                                xGrid = lst
                            End If
                        Next
                    End If

                    If TypeOf cnt Is System.Windows.Forms.DataGridView Then
                        cnt.BackColor = Color.CornflowerBlue
                    End If
                Next
            End If
        Next
        Exit Sub

    End Sub


    ''' <summary>
    ''' The static type of the argument picks the overload. A SplitterPanel picks this one rather
    ''' than the Panel one. A RadForm picks the RadForm overload rather than the Form one. Only
    ''' direct children are reset, so inputs inside nested containers need a separate call.
    ''' </summary>
    Public Sub clear(ByVal cr As System.Windows.Forms.SplitterPanel)
        For Each ctrl As Control In cr.Controls
            If TypeOf ctrl Is TextBox Then
                ctrl.Text = ""
            End If
            ' This is the only overload for standard containers that also clears Telerik text
            ' boxes.
            If TypeOf ctrl Is Telerik.WinControls.UI.RadTextBox Then
                ctrl.Text = ""
            End If
            If TypeOf ctrl Is ComboBox Then
                ctrl.Text = ""
            End If
            If TypeOf ctrl Is System.Windows.Forms.RadioButton Then
                Dim _rdo As System.Windows.Forms.RadioButton
                _rdo = CType(ctrl, System.Windows.Forms.RadioButton)
                _rdo.Checked = False
            End If
            If TypeOf ctrl Is System.Windows.Forms.CheckBox Then
                Dim _chk As System.Windows.Forms.CheckBox
                _chk = CType(ctrl, System.Windows.Forms.CheckBox)
                _chk.Checked = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' The Telerik form version clears Rad text boxes, Rad drop-downs, Rad check boxes and standard
    ''' radio buttons. Plain TextBox, ComboBox and CheckBox children are left as they are.
    ''' </summary>
    Public Sub clear(ByVal cr As Telerik.WinControls.UI.RadForm)
        For Each ctrl As Control In cr.Controls
            If TypeOf ctrl Is Telerik.WinControls.UI.RadTextBox Then
                ctrl.Text = ""
            End If
            If TypeOf ctrl Is Telerik.WinControls.UI.RadDropDownList Then
                ctrl.Text = ""
            End If
            If TypeOf ctrl Is System.Windows.Forms.RadioButton Then
                Dim _rdo As System.Windows.Forms.RadioButton
                _rdo = CType(ctrl, System.Windows.Forms.RadioButton)
                _rdo.Checked = False
            End If
            If TypeOf ctrl Is Telerik.WinControls.UI.RadCheckBox Then
                Dim _chk As Telerik.WinControls.UI.RadCheckBox
                _chk = CType(ctrl, Telerik.WinControls.UI.RadCheckBox)
                _chk.Checked = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' On a plain form, inputs placed inside group boxes or panels are not reached. Pass those
    ''' containers to their own overloads.
    ''' </summary>
    Public Sub clear(ByVal cr As System.Windows.Forms.Form)
        For Each ctrl As Control In cr.Controls
            If TypeOf ctrl Is TextBox Then
                ctrl.Text = ""
            End If
            If TypeOf ctrl Is ComboBox Then
                ctrl.Text = ""
            End If
            If TypeOf ctrl Is System.Windows.Forms.RadioButton Then
                Dim _rdo As System.Windows.Forms.RadioButton
                _rdo = CType(ctrl, System.Windows.Forms.RadioButton)
                _rdo.Checked = False
            End If
            If TypeOf ctrl Is System.Windows.Forms.CheckBox Then
                Dim _chk As System.Windows.Forms.CheckBox
                _chk = CType(ctrl, System.Windows.Forms.CheckBox)
                _chk.Checked = False
            End If
        Next
    End Sub
    ''' <summary>
    ''' Unlike the RadForm overload, this one empties a drop-down through `SelectedText` rather than
    ''' `Text`.
    ''' </summary>
    Public Sub clear(ByVal cr As Telerik.WinControls.UI.RadGroupBox)
        For Each ctrl As Control In cr.Controls
            If TypeOf ctrl Is Telerik.WinControls.UI.RadTextBox Then
                ctrl.Text = ""
            End If
            If TypeOf ctrl Is Telerik.WinControls.UI.RadDropDownList Then
                Dim mycombo As Telerik.WinControls.UI.RadDropDownList
                mycombo = CType(ctrl, Telerik.WinControls.UI.RadDropDownList)
                mycombo.SelectedText = ""
            End If
            If TypeOf ctrl Is System.Windows.Forms.RadioButton Then
                Dim _rdo As System.Windows.Forms.RadioButton
                _rdo = CType(ctrl, System.Windows.Forms.RadioButton)
                _rdo.Checked = False
            End If
            If TypeOf ctrl Is Telerik.WinControls.UI.RadCheckBox Then
                Dim _chk As Telerik.WinControls.UI.RadCheckBox
                _chk = CType(ctrl, Telerik.WinControls.UI.RadCheckBox)
                _chk.Checked = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same four resets as the Form overload, applied to the group box's direct children.
    ''' </summary>
    Public Sub clear(ByVal cr As System.Windows.Forms.GroupBox)
        For Each ctrl As Control In cr.Controls
            If TypeOf ctrl Is TextBox Then
                ctrl.Text = ""
            End If
            If TypeOf ctrl Is ComboBox Then
                ctrl.Text = ""
            End If
            If TypeOf ctrl Is System.Windows.Forms.RadioButton Then
                Dim _rdo As System.Windows.Forms.RadioButton
                _rdo = CType(ctrl, System.Windows.Forms.RadioButton)
                _rdo.Checked = False
            End If
            If TypeOf ctrl Is System.Windows.Forms.CheckBox Then
                Dim _chk As System.Windows.Forms.CheckBox
                _chk = CType(ctrl, System.Windows.Forms.CheckBox)
                _chk.Checked = False
            End If
        Next
    End Sub
    Public Sub clear(ByVal cr As System.Windows.Forms.Panel)
        For Each ctrl As Control In cr.Controls
            If TypeOf ctrl Is System.Windows.Forms.RadioButton Then
                Dim _rdo As System.Windows.Forms.RadioButton
                _rdo = CType(ctrl, System.Windows.Forms.RadioButton)
                _rdo.Checked = False
            End If
            If TypeOf ctrl Is TextBox Then
                ctrl.Text = ""
            End If
            If TypeOf ctrl Is ComboBox Then
                ctrl.Text = ""
            End If
            If TypeOf ctrl Is System.Windows.Forms.CheckBox Then
                Dim _chk As System.Windows.Forms.CheckBox
                _chk = CType(ctrl, System.Windows.Forms.CheckBox)
                _chk.Checked = False
            End If
        Next
    End Sub
    Public Sub clear(ByVal cr As System.Windows.Forms.TabControl)
        For Each ctrl As Control In cr.Controls
            If TypeOf ctrl Is System.Windows.Forms.RadioButton Then
                Dim _rdo As System.Windows.Forms.RadioButton
                _rdo = CType(ctrl, System.Windows.Forms.RadioButton)
                _rdo.Checked = False
            End If
            If TypeOf ctrl Is TextBox Then
                ctrl.Text = ""
            End If
            If TypeOf ctrl Is ComboBox Then
                ctrl.Text = ""
            End If
            If TypeOf ctrl Is System.Windows.Forms.CheckBox Then
                Dim _chk As System.Windows.Forms.CheckBox
                _chk = CType(ctrl, System.Windows.Forms.CheckBox)
                _chk.Checked = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' Maps a key code to the code to keep. Backspace (8), digits (48–57), '/' (47) and ':' (58)
    ''' pass through unchanged. '-' (45) and '.' (46) both become '/' (47). Anything else returns 0.
    ''' For example, 46 gives 47 and 65 gives 0.
    ''' </summary>
    Public Function integeron(ByVal keypress As Integer) As Integer
        Dim retVal As Integer

        Select Case keypress

            Case 8, 45, 46, 47, 48, 49, 50, 51, 52, 53, 54, 55, 56, 57, 58
                retVal = keypress
                If retVal = 45 Or retVal = 46 Then retVal = 47
                Exit Select
            Case Else
                retVal = 0
        End Select

        Return retVal
    End Function


    ''' <summary>
    ''' Spells an amount with Indian grouping. The fraction gives paise; the integer part is read
    ''' right to left as one three-digit group, then two-digit groups. For "1234567.5", the paise
    ''' part is "50" and becomes "Fifty ". The groups are "567", "34" and "12". The result is
    ''' "Twelve Lac Thirty Four Thousand Five Hundred Sixty Seven and Fifty  Paise".
    ''' </summary>
    Public Function CurrencyToWord(ByVal MyNumber As String) As String

        Dim Temp As Object = ""
        Dim Rupees As Object = ""
        Dim Paise As Object = ""
        Dim DecimalPlace
        Dim Count

        Dim Place(9) As String

        ' `Place(1)` is never set, so the first three-digit group gets no suffix word. Groups 2 to
        ' 6 get Thousand, Lac, Crore, Arab and Kharab.
        Place(2) = " Thousand "
        Place(3) = " Lac "
        Place(4) = " Crore "

        Place(5) = " Arab "

        Place(6) = " Kharab "

        MyNumber = Trim(MyNumber)

        ' Only the first '.' counts. With no '.', `DecimalPlace` is 0, the paise stay "" and the
        ' text ends in " Only".
        DecimalPlace = InStr(MyNumber, ".", CompareMethod.Text)

        If DecimalPlace > 0 Then

            ' Padding with "00" and keeping two characters makes ".5" read as "50" and ".01" as
            ' "01". A third decimal digit is dropped, not rounded: ".789" becomes "78".
            Paise = ConvertTens(Left(Mid(MyNumber, DecimalPlace + 1) & "00", 2))

            ' A leading '.' leaves the integer part empty. The loop is then skipped and the amount
            ' reads "No Rupees".
            MyNumber = Trim(Left(MyNumber, DecimalPlace - 1))

        End If
        Count = 1

        ' Each pass converts one group and cuts it off the right end. Once too few digits remain
        ' for a full group, the rest is the last group.
        Do While MyNumber <> ""
            If Count = 1 Then Temp = ConvertHundreds(Right(MyNumber, 3))
            If Count > 1 Then Temp = ConvertHundreds(Right(MyNumber, 2))

            ' A group worth zero adds neither words nor its suffix. For "100000", the groups "000"
            ' and "00" add nothing and "1" adds "One Lac ".
            If Temp <> "" Then Rupees = Temp & Place(Count) & Rupees

            If Count = 1 And Len(MyNumber) > 3 Then

                MyNumber = Left(MyNumber, Len(MyNumber) - 3)

            ElseIf Count > 1 And Len(MyNumber) > 2 Then

                MyNumber = Left(MyNumber, Len(MyNumber) - 2)

            Else

                MyNumber = ""

            End If

            Count = Count + 1

        Loop


        ' Only a bare "One" becomes singular. "1" gives "One", but "101" gives "One Hundred One"
        ' and keeps no "Rupee" word.
        Select Case Rupees

            Case ""

                Rupees = "No Rupees"

            Case "One"

                Rupees = "One Rupee"

        End Select


        ' ".01" gives "One", since `ConvertTens("01")` spells just the ones digit, so it reads "
        ' and One Paisa". ".00" gives "" and reads " Only".
        Select Case Paise

            Case ""

                Paise = " Only"

            Case "One"

                Paise = " and One Paisa"

            Case Else

                Paise = " and " & Paise & " Paise"

        End Select

        CurrencyToWord = Rupees & Paise

    End Function

    ''' <summary>
    ''' Returns "" for a zero value, which lets `CurrencyToWord` skip the group and its suffix.
    ''' Input is left-padded to three characters, and only the last three are used.
    ''' </summary>
    Public Function ConvertHundreds(ByVal MyNumber As String) As String

        Dim Result As String = ""

        'Exit if there is nothing to convert.        
        If Val(MyNumber) = 0 Then Return Result

        'Append leading zeros to number.                
        MyNumber = Right("000" & MyNumber, 3)

        'Do we have a hundreds place digit to convert?        
        If Mid(MyNumber, 1, 1) <> "0" Then
            ' The hundreds word keeps a trailing space, so "100" gives "One Hundred " with that
            ' space at the end.
            Result = ConvertDigit(Mid(MyNumber, 1, 1)) & " Hundred "
        End If

        'Do we have a tens place digit to convert?        
        If Mid(MyNumber, 2, 1) <> "0" Then
            ' With a non-zero tens digit, the last two digits go to `ConvertTens`. With a zero
            ' tens digit, only the ones digit is spelled, so "105" gives "One Hundred Five".
            Result = Result & ConvertTens(Mid(MyNumber, 2))
        Else
            'If not, then convert the ones place digit.                
            Result = Result & ConvertDigit(Mid(MyNumber, 3))
        End If
        ConvertHundreds = Result
    End Function

    ''' <summary>
    ''' Expects two characters. A first character of "1" selects a teen word from the whole value.
    ''' Otherwise a tens word with a trailing space is followed by the ones word. A single character
    ''' such as "5" is read as both tens and ones and gives "Fifty Five", so both callers pass
    ''' exactly two characters.
    ''' </summary>
    Public Function ConvertTens(ByVal TensText As String) As String
        Dim Result As String
        Result = ""           ' Initialize result.        
        If Val(Left(TensText, 1)) = 1 Then   ' If value between 10-19...            
            Select Case Val(TensText)
                Case 10 : Result = "Ten"
                Case 11 : Result = "Eleven"
                Case 12 : Result = "Twelve"
                Case 13 : Result = "Thirteen"
                Case 14 : Result = "Fourteen"
                Case 15 : Result = "Fifteen"
                Case 16 : Result = "Sixteen"
                Case 17 : Result = "Seventeen"
                Case 18 : Result = "Eighteen"
                Case 19 : Result = "Nineteen"
                Case Else
            End Select
        Else                                 ' If value between 20-99...            
            ' A leading "0" matches no tens case, so "07" yields just "Seven".
            Select Case Val(Left(TensText, 1))
                Case 2 : Result = "Twenty "
                Case 3 : Result = "Thirty "
                Case 4 : Result = "Forty "
                Case 5 : Result = "Fifty "
                Case 6 : Result = "Sixty "
                Case 7 : Result = "Seventy "
                Case 8 : Result = "Eighty "
                Case 9 : Result = "Ninety "
                Case Else
            End Select
            Result = Result & ConvertDigit(Right(TensText, 1)) ' Retrieve ones place.        
        End If
        ConvertTens = Result
    End Function

    ''' <summary>
    ''' Uses `Val`, so "0", an empty string or a non-digit gives "". A multi-digit string such as
    ''' "12" also gives "", because no case matches 12.
    ''' </summary>
    Public Function ConvertDigit(ByVal MyDigit As String) As String
        Select Case Val(MyDigit)
            Case 1 : ConvertDigit = "One"
            Case 2 : ConvertDigit = "Two"
            Case 3 : ConvertDigit = "Three"
            Case 4 : ConvertDigit = "Four"
            Case 5 : ConvertDigit = "Five"
            Case 6 : ConvertDigit = "Six"
            Case 7 : ConvertDigit = "Seven"
            Case 8 : ConvertDigit = "Eight"
            Case 9 : ConvertDigit = "Nine"
            Case Else : ConvertDigit = ""
        End Select
    End Function

End Module
