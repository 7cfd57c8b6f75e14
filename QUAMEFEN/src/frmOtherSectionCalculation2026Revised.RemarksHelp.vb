' Fills the remark-code help dialog and opens it when HLP1 is clicked, choosing the content first
' by the financial-year band in gCurrentFinyear and then by the form code in gCurrentFormCode.
' Years from 2026 read an HTML file from disk. The 2025 band and the 2010-to-2024 band assign HTML
' strings held in this method, and any lower year falls through to plain text. HTML goes into
' Dialog1.WebBrowser1 through DocumentText and plain text into Dialog1.TextBox1, and nothing here
' changes which of those two controls is visible. Both globals are only read here, so they must
' already hold the right year and form code before the click.
Option Compare Text
Imports System.IO

Partial Public Class frmOtherSectionCalculation2026Revised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Shows the help for deduction and collection remark codes in Dialog1, picking the content
    ''' from gCurrentFinyear and gCurrentFormCode, then opens Dialog1 modally. Every path reaches
    ''' the ShowDialog call at the end, even one that loaded no help content.
    ''' </summary>
    Private Sub HLP1_Click(sender As Object, e As EventArgs) Handles HLP1.Click
        ' TextBox1 is sized and stripped of scrollbars before the Select Case, so this applies
        ' whichever branch runs. With no scrollbars, text placed in TextBox1 has to fit this
        ' 601-pixel width or be cut off.
        Dialog1.TextBox1.Width = 601
        ' Both TextBox1 settings are applied even when an HTML branch runs and TextBox1 gets no
        ' new text, and nothing later in this method puts them back. Only the Case Else branch
        ' assigns TextBox1.Text. The HTML branches leave any text TextBox1 already holds in place,
        ' and the plain-text branch leaves WebBrowser1's earlier document in place. Whichever
        ' control the dialog shows may therefore still carry content from an earlier click in
        ' another year band.
        Dialog1.TextBox1.ScrollBars = ScrollBars.None
        ' Select Case runs only the first Case whose condition matches, even if a later Case would
        ' also match. When adding or moving a year bound, check every Case above it as well as its
        ' own condition.
        Select Case gCurrentFinyear
            ' For these years the help comes from HTML files in Help_eTDS_files under the
            ' application's startup folder, not from text built into this method. Each file is
            ' named after the form code, for example 26Q.htm, so a new form code needs both a new
            ' branch here and a matching file.
            Case Is >= 2026
                ' The empty string is the fallback. If the form code matches no branch below, or
                ' its file is missing, the browser shows a blank page and no error is raised.
                Dim helpContent As String = ""
                ' Option Compare Text at the top of the file makes these string comparisons
                ' case-insensitive, so "24q" takes the same branch as "24Q". Removing that option
                ' would make the matches case-sensitive.
                If gCurrentFormCode = "24Q" Then
                    ' Each recognised form code sets the dialog width to 901 before its file is
                    ' read. For an unrecognised code, Dialog1.Width is not set here and keeps
                    ' whatever value it already had.
                    Dialog1.Width = 901
                    ' The path is built from Application.StartupPath, so it does not depend on the
                    ' current working directory. For example, with the install folder as the
                    ' startup path this checks <install folder>\Help_eTDS_files\24Q.htm. Checking
                    ' File.Exists first turns a missing file into a blank page instead of a
                    ' FileNotFoundException.
                    If File.Exists(Application.StartupPath & "\Help_eTDS_files\24Q.htm") Then
                        ' File.ReadAllText detects the encoding from a byte order mark and
                        ' otherwise reads the file as UTF-8, so the .htm files should be saved in
                        ' UTF-8 or carry a BOM. If the file exists but cannot be read (locked, no
                        ' access), the exception is not caught here; it leaves the handler and the
                        ' dialog is not shown.
                        helpContent = File.ReadAllText(Application.StartupPath & "\Help_eTDS_files\24Q.htm")
                    End If
                ElseIf gCurrentFormCode = "26Q" Then
                    ' Same pattern as the 24Q branch. The width assignment and the file name must
                    ' stay in step with the form code tested on the line above.
                    Dialog1.Width = 901
                    ' The path is built twice, once for File.Exists and once for File.ReadAllText,
                    ' from Application.StartupPath and the same literal. If a rename changes only
                    ' one copy, the check and the read refer to different files. A passing check
                    ' followed by a read of a missing name then raises FileNotFoundException,
                    ' which nothing in this handler catches, so the handler ends before
                    ' ShowDialog.
                    If File.Exists(Application.StartupPath & "\Help_eTDS_files\26Q.htm") Then
                        ' The whole file is loaded into one string in memory and replaces the
                        ' empty fallback in helpContent. Nothing here trims, filters or checks the
                        ' markup, so whatever the .htm file holds, scripts or styles included,
                        ' reaches WebBrowser1 unchanged through the shared DocumentText assignment
                        ' after the If chain.
                        helpContent = File.ReadAllText(Application.StartupPath & "\Help_eTDS_files\26Q.htm")
                    End If
                ElseIf gCurrentFormCode = "27Q" Then
                    ' Same pattern as the 24Q branch, reading 27Q.htm.
                    Dialog1.Width = 901
                    ' With gCurrentFormCode holding "27q", Option Compare Text lets this branch
                    ' run, but the path still spells 27Q.htm. Windows file names are not
                    ' case-sensitive by default, so the file is found whatever case the form code
                    ' arrived in. The width of 901 is set before the existence check, so a missing
                    ' file still widens the dialog, and the page is blank.
                    If File.Exists(Application.StartupPath & "\Help_eTDS_files\27Q.htm") Then
                        ' Only helpContent changes here. WebBrowser1 is not touched until after
                        ' the If chain, so all four form-code branches share the one width copy
                        ' and the one DocumentText assignment below. A change made there applies
                        ' to every form code in this band.
                        helpContent = File.ReadAllText(Application.StartupPath & "\Help_eTDS_files\27Q.htm")
                    End If
                ElseIf gCurrentFormCode = "27EQ" Then
                    ' Same pattern as the 24Q branch, reading 27EQ.htm. This is the last
                    ' recognised form code; any other code leaves helpContent empty.
                    Dialog1.Width = 901
                    ' The comparison is on the whole string, so a shorter or differently spelled
                    ' code such as "27E" matches none of the four branches. helpContent then stays
                    ' empty, Dialog1.Width is left unset, and the browser is given an empty
                    ' document.
                    If File.Exists(Application.StartupPath & "\Help_eTDS_files\27EQ.htm") Then
                        ' After this read the If chain ends. Control moves to the shared width
                        ' copy and DocumentText assignment, then past End Select to ShowDialog. As
                        ' in the other branches, a read that throws skips all of that and the
                        ' dialog does not open.
                        helpContent = File.ReadAllText(Application.StartupPath & "\Help_eTDS_files\27EQ.htm")
                    End If
                End If

                ' Use the loaded help content
                Dialog1.WebBrowser1.Width = Dialog1.Width
                ' The browser width is copied from Dialog1.Width on the line before, so that copy
                ' must come after the per-form width assignment above to pick up 901. DocumentText
                ' loads the HTML as a string, not from the file's location. Relative image or
                ' stylesheet links inside the .htm files therefore have no folder to resolve
                ' against.
                Dialog1.WebBrowser1.DocumentText = helpContent
            ' Select Case tests its Cases from the top, and the Case above already takes every
            ' year of 2026 and later, so in practice this Case covers only 2025. Tracing 2025:
            ' 2025 >= 2026 is false and 2025 >= 2025 is true, so this block runs and the 2010
            ' block below is skipped. Unlike the 2026 block, nothing here reads a file, and
            ' neither Dialog1.Width nor WebBrowser1.Width is set. Both keep whatever values they
            ' held before this click.
            Case Is >= 2025
                ' This band recognises four form codes, and each assigns DocumentText directly.
                ' Any other form code matches no branch, so DocumentText is not assigned at all
                ' and the browser keeps its earlier content instead of going blank. The 2026 band
                ' differs here, because it assigns its empty fallback in every case.
                If gCurrentFormCode = "24Q" Then
                    ' The markup is joined from string literals with &, and each doubled quote
                    ' inside a literal becomes one double quote in the HTML, so style=""height:
                    ' 364px;"" arrives as style="height: 364px;". The leading style element gives
                    ' table, th and td a one-pixel black border with top alignment. The row
                    ' heights 82, 64, 64 and 154 add up to the 364 pixels given to the table. This
                    ' string matches the 24Q string in the 2010 band below character for
                    ' character, so an edit to one leaves the other unchanged.
                    Dialog1.WebBrowser1.DocumentText = "<style>table, th, td { border: 1px solid black; vertical-align: top;}</style>" &
                                                       "<table cellpadding='5' cellspacing='0' style=""height: 364px;"">" &
                                                       "<tbody>" &
                                                            "<tr style=""height: 82px;"">" &
                                                                "<td style=""width: 75px; height: 82px;""> <p><strong><b>Code</b></strong></p> </td> " &
                                                                "<td style=""width: 89px; height: 82px;""> <p><strong><b>Whether PAN mandatory</b></strong></p> </td> " &
                                                                "<td style=""width: 445px; height: 82px;""> <p><strong><b>Particulars</b></strong></p> </td> " &
                                                            "</tr> " &
                                                            "<tr style=""height: 64px;""> " &
                                                                "<td style=""width: 75px; height: 64px;""> <p>A</p> </td> " &
                                                                "<td style=""width: 89px; height: 64px;""> <p>Yes</p> </td> " &
                                                                "<td style=""width: 445px; height: 64px;""> <p>In case of lower deduction on account of certificate under section 197</p> </td> " &
                                                            "</tr> " &
                                                            "<tr style=""height: 64px;""> " &
                                                                "<td style=""width: 75px; height: 64px;""> <p>B</p> </td> " &
                                                                "<td style=""width: 89px; height: 64px;""> <p>Yes</p> </td> " &
                                                                "<td style=""width: 445px; height: 64px;""> <p>In case of no deduction on account of certificate under section 197</p> </td> " &
                                                            "</tr> " &
                                                            "<tr style=""height: 154px;""> " &
                                                                "<td style=""width: 75px; height: 154px;""> <p>C</p> </td> " &
                                                                "<td style=""width: 89px; height: 154px;""> <p>No</p> </td> " &
                                                                "<td style=""width: 445px; height: 154px;""> <p>In case of deduction of tax at higher rate due to non-availability of PAN.<br />" &
                                                                    "TDS deducted amount in deductee details should not be less than 20% of Amount paid/ credited.<br />" &
                                                                    "&lsquo;C&rsquo; remark is allowed only if deductee PAN quoted is structurally invalid " &
                                                                    "(i.e. ""PANAPPLIED"", ""PANINVALID"" or ""PANNOTAVBL"").</p> </td> " &
                                                            "</tr> " &
                                                        "</tbody> " &
                                                    "</table>"
                ElseIf gCurrentFormCode = "26Q" Then
                    ' The 26Q table has three columns: code, whether PAN is mandatory, and
                    ' particulars. Every cell carries width attributes of 86, 92 and 459. After
                    ' the header come 15 remark rows: A, B, C, D, E, M, N, O, P, Q, R, S, T, Y and
                    ' Z. Nothing here reads the checks in CmbRemarks_SelectedIndexChanging, so
                    ' this help text and those selection rules change independently of each other.
                    Dialog1.WebBrowser1.DocumentText = "<style>table, th, td { border: 1px solid black; vertical-align: top;}</style><table cellpadding='5' cellspacing='0'> <tbody> " &
                        "<tr><td width=""86""> <p><strong><b>Code</b></strong></p> </td> <td width=""92""> <p><strong><b>Whether PAN mandatory</b></strong></p> </td> <td width=""459""> <p><strong><b>Particulars</b></strong></p> </td> </tr> " &
                        "<tr> <td width=""86""> <p>A</p> </td> <td width=""92""> <p>Yes</p> </td> <td width=""459""> <p>In case of lower deduction/no deduction on account of certificate under section 197</p> </td> </tr> " &
                        "<tr> <td width=""86""> <p>B</p> </td> <td width=""92""> <p>Yes</p> </td> <td width=""459""> <p>In case of no deduction on account of declaration under section 197A. Allowed only for section 194, 194A, 194EE, 193, 194DA, 192A, 194I (a), 194I (b) &amp; 194D (no deduction/lower deduction). <br />Also, in case of Lower/No deduction on account of business of operation of call center. Allow only for section 194J and for statements pertains to FY 2017-18 onwards.</p> </td> </tr> " &
                        "<tr> <td width=""86""> <p>C</p> </td> <td width=""92""> <p>No</p> </td> <td width=""459""> <p>In case of deduction of tax at higher rate due to non-availability of PAN<br />&lsquo;C&rsquo; remark is allowed only if Deductee PAN quoted is structurally invalid. (i.e. ""PANAPPLIED"", ""PANINVALID"" or ""PANNOTAVBL"").</p> </td> </tr> " &
                        "<tr> <td width=""86""> <p>D</p> </td> <td width=""92""> <p>Yes</p> </td> <td width=""459""> <p>In case of no deduction or lower deduction is on account of payment made to a person or class of person on account of notification issued under sub-section (5) of section 194A</p> </td> </tr> " &
                        "<tr> <td width=""86""> <p>E</p> </td> <td width=""92""> <p>Yes</p> </td> <td width=""459""> <p>In case of No deduction is on account of payment being made to a person referred to in Board Circular no. 3 of 2002 dated 28th June, 2002 or Board Circular no. 11 of 2002 dated 22nd November, 2002 or Board Circular no. 18 of 2017 dated 28th May, 2017</p> </td> </tr> " &
                        "<tr> <td width=""86""> <p>M</p> </td> <td width=""92""> <p>Yes</p> </td> <td width=""459""> <p>In case of &nbsp;no deduction or lower deduction is on account of notification issued under second provision to section 194N</p> </td> </tr> " &
                        "<tr> <td width=""86""> <p>N</p> </td> <td width=""92""> <p>Yes</p> </td> <td width=""459""> <p>In case of no deduction on account of payment made to a person referred to in clause (iii) or clause (iv) of the provision to section 194N or on account of notification issued under clause (v) of the provision to section 194N&rdquo; should get displayed upon hovering on this newly added remark value in RPU</p> </td> </tr>" &
                        "<tr> <td width=""86""> <p>O</p> </td> <td width=""92""> <p>Yes</p> </td> <td width=""459""> <p>In case of no deduction is as per the provisions of sub-section (2A) of section 194LBA</p> </td> </tr>" &
                        "<tr> <td width=""86""> <p>P</p> </td> <td width=""92""> <p>Yes</p> </td> <td width=""459""> <p>In case of No deduction is on account of payment of dividend made to a business trust referred to in ""clause (d) of second proviso to section 194"" or in view of any notification issued under clause (e) of the second proviso to section 194 </p> </td> </tr>" &
                        "<tr> <td width=""86""> <p>Q</p> </td> <td width=""92""> <p>Yes</p> </td> <td width=""459""> <p>In case of No deduction in view of payment made to an entity referred to in clause (x) of sub-section (3) of section 194A </p> </td> </tr>" &
                        "<tr> <td width=""86""> <p>R</p> </td> <td width=""92""> <p>Yes</p> </td> <td width=""459""> <p>In case of deduction up to Rs. 50000/- in respect of interest income from deposits held by Senior Citizens u/s 80TTB of Income Tax Act. Applicable from FY 2018-19 onwards and for Section 194A.</p> </td> </tr>" &
                        "<tr> <td width=""86""> <p>S</p> </td> <td width=""92""> <p>Yes</p> </td> <td width=""459""> <p>For software acquired under section 194J (Notification 21/2012). Applicable from FY 2012-13 onwards.</p> </td> </tr>" &
                        "<tr> <td width=""86""> <p>T</p> </td> <td width=""92""> <p>Yes</p> </td> <td width=""459""> <p>In case of Transporter transaction and valid PAN is provided</p> </td> </tr>" &
                        "<tr> <td width=""86""> <p>Y</p> </td> <td width=""92""> <p>Yes</p> </td> <td width=""459""> <p>Transaction where tax not been deducted as amount paid/credited to the vendor/party has not exceeded the threshold limit (as per the provisions of income tax act). Applicable for sections 193, 194, 194A, 194B, 194BP, 194BB, 194C, 194D, 194EE, 194G, 194H, 194I, 194J, 194LA, 194K, 194R, 194RP, 194S, 194SP</p> </td> </tr>" &
                        "<tr> <td width=""86""> <p>Z</p> </td> <td width=""92""> <p>Yes</p> </td> <td width=""459""> <p>In case of no deduction on account of payment under section 197A (1F). Applicable from FY 2013-14 onwards.<br/>Remark value ‘Z’ will be applicable to Section 194A, only when ‘Date on which Amount paid / Credited’ to deductee is on or after 17th September, 2021.</p> </td> </tr>" &
                        "</tbody></table>"
                ElseIf gCurrentFormCode = "27Q" Then
                    ' The 27Q table has two columns, code and particulars, with no PAN column, and
                    ' its pieces are joined with + rather than &. While every operand is a String,
                    ' + concatenates just as & does. If a non-String value were ever spliced in, +
                    ' could attempt numeric addition, which & never does. After the header come 10
                    ' rows: A, B, C, G, H, I, M, N, O and S. The string ends with an empty
                    ' paragraph after the table.
                    Dialog1.WebBrowser1.DocumentText = "<style>table, th, td { border: 1px solid black; vertical-align: top;}</style><table cellpadding='5' cellspacing='0'><tbody>" +
                                                        "<tr>" +
                                                        "<td width=""105"">" +
                                                        "<p><strong><b>Code</b></strong></p>" +
                                                        "</td><td width=""473"">" +
                                                        "<p><strong><b>Particulars</b></strong></p>" +
                                                        "</td>" +
                                                        "</tr>" +
                                                        "<tr>" +
                                                        "<td width=""105"">" +
                                                        "<p>A</p>" +
                                                        "</td>" +
                                                        "<td width=""473"">" +
                                                        "<p>In case of lower deduction or no deduction on account of certificate under section 197</p>" +
                                                        "</td>" +
                                                        "</tr>" +
                                                        "<tr>" +
                                                        "<td width=""105"">" +
                                                        "<p>B</p>" +
                                                        "</td>" +
                                                        "<td width=""473"">" +
                                                        "<p>In case of no deduction on account of declaration under section 197A</p>" +
                                                        "</td>" +
                                                        "</tr> " +
                                                        "<tr>" +
                                                        "<td width=""105"">" +
                                                        "<p>C</p>" +
                                                        "</td>" +
                                                        "<td width=""473"">" +
                                                        "<p>In case of deduction of tax at higher rate due to non-availability of PAN" + "<br />" + "&lsquo;C&rsquo; remark is allowed only if Deductee PAN quoted is structurally invalid. (i.e. ""PANAPPLIED"", ""PANINVALID"" or ""PANNOTAVBL""). If the section code in the Deductee details is 194LC then ""1071"" remark is not applicable i.e., deduction of tax at higher rate is not applicable due to non-availability of Deductee PAN.</p>" +
                                                        "</td>" +
                                                        "</tr>" +
                                                        "<tr>" +
                                                        "<td width=""105"">" +
                                                        "<p>G</p>" +
                                                        "</td>" +
                                                        "<td width=""473"">" +
                                                        "<p>In case of No deduction is in view of clause (a) or clause (b) of sub-section (1D) of section 197A</p>" +
                                                        "</td>" +
                                                        "</tr>" +
                                                        "<tr>" +
                                                        "<td width=""105"">" +
                                                        "<p>H</p>" +
                                                        "</td>" +
                                                        "<td width=""473"">" +
                                                        "<p>If no deduction is in view of proviso to sub-section (1A) of section 196D in respect of an income paid to a specified fund which is exempt under clause (4D) of section 10</p>" +
                                                        "</td>" +
                                                        "</tr>" +
                                                        "<tr>" +
                                                        "<td width=""105"">" +
                                                        "<p>I</p>" +
                                                        "</td>" +
                                                        "<td width=""473"">" +
                                                        "<p>In case of no deduction is in view of sub-section (2) of section 196D in respect of income of the nature of capital gains on transfer of securities referred to in section 115AD paid or payable to a Foreign Institutional Investor</p>" +
                                                        "</td>" +
                                                        "</tr>" +
                                                        "<tr>" +
                                                        "<td width=""105"">" +
                                                        "<p>M</p>" +
                                                        "</td>" +
                                                        "<td width=""473"">" +
                                                        "<p>In case of no deduction or lower deduction is on account of notification issued under second provision to section 194N</p>" +
                                                        "</td>" +
                                                        "</tr>" +
                                                        "<tr>" +
                                                        "<td width=""105"">" +
                                                        "<p>N</p>" +
                                                        "</td>" +
                                                        "<td width=""473"">" +
                                                        "<p>In case of no deduction on account of payment made to a person referred to in clause (iii) or clause (iv) of the provision to section 194N or on account of notification issued under clause (v) of the provision to section 194N&rdquo; should get displayed upon hovering on this newly added remark value in RPU</p>" +
                                                        "</td>" +
                                                        "</tr>" +
                                                        "<tr>" +
                                                        "<td width=""105"">" +
                                                        "<p>O</p>" +
                                                        "</td>" +
                                                        "<td width=""473"">" +
                                                        "<p>In case of no deduction is as per the provisions of sub-section (2A) of section 194LBA</p>" +
                                                        "</td>" +
                                                        "</tr>" +
                                                        "<tr>" +
                                                        "<td width=""105"">" +
                                                        "<p>S</p>" +
                                                        "</td>" +
                                                        "<td width=""473"">" +
                                                        "<p>For software acquired under section 195 (Notification 21/2012). Applicable from FY 2012-13 onwards.</p>" +
                                                        "</td>" +
                                                        "</tr>" +
                                                        "</tbody></table><p></p>"
                ElseIf gCurrentFormCode = "27EQ" Then
                    Dialog1.WebBrowser1.DocumentText = "<style>table, th, td { border: 1px solid black; vertical-align: top;}</style><table cellpadding='5' cellspacing='0'><tbody>" +
                                                        "<tr>" +
                                                        "<td width=""67"">" +
                                                        "<p>A</p>" +
                                                        "</td>" +
                                                        "<td width=""558"">" +
                                                        "<p>""1068"" if ""lower collection"" is on account of a certificate under sub-section (9) of section 206C.</p>" +
                                                        "</td>" +
                                                        "</tr>" +
                                                        "<tr>" +
                                                        "<td width=""67"">" +
                                                        "<p>B</p>" +
                                                        "</td>" +
                                                        "<td width=""558"">" +
                                                        "<p>""1070"" if ""non-collection"" is on account of furnishing of declaration under sub-section (1A) of section 206C.</p>" +
                                                        "</td>" +
                                                        "</tr>" +
                                                        "<tr>" +
                                                        "<td width=""67"">" +
                                                        "<p>C</p>" +
                                                        "</td>" +
                                                        "<td width=""558"">" +
                                                        "<p>&ldquo;C&rdquo; if collection is at higher rate on account of non-furnishing of PAN/Aadhar by the collectee.</p>" +
                                                        "</td>" +
                                                        "</tr>" +
                                                        "<tr>" +
                                                        "<td width=""67"">" +
                                                        "<p>D</p>" +
                                                        "</td>" +
                                                        "<td width=""558"">" +
                                                        "<p>&ldquo;D&rdquo; if no collection is on account of the first proviso to sub-section (1G) of section 206C.</p>" +
                                                        "</td>" +
                                                        "</tr>" +
                                                        "<tr>" +
                                                        "<td width=""67"">" +
                                                        "<p>E</p>" +
                                                        "</td>" +
                                                        "<td width=""558"">" +
                                                        "<p>&ldquo;E&rdquo; if no collection is on account of the fourth proviso to sub-section (1G) of section 206C.</p>" +
                                                        "</td>" +
                                                        "</tr>" +
                                                        "<tr>" +
                                                        "<td width=""67"">" +
                                                        "<p>F</p>" +
                                                        "</td>" +
                                                        "<td width=""558"">" +
                                                        "<p>&ldquo;F&rdquo; if no collection is on account clause (i) or clause (ii) of the fifth proviso to sub-section (1G) or in view of notification issued under the clause (ii).</p>" +
                                                        "</td>" +
                                                        "</tr>" +
                                                        "<tr>" +
                                                        "<td width=""67"">" +
                                                        "<p>G</p>" +
                                                        "</td>" +
                                                        "<td width=""558"">" +
                                                        "<p>&ldquo;G&rdquo; if no collection is on account of the second proviso to sub-section (IH) of section 206C.</p>" +
                                                        "</td>" +
                                                        "</tr>" +
                                                        "<tr>" +
                                                        "<td width=""67"">" +
                                                        "<p>H</p>" +
                                                        "</td>" +
                                                        "<td width=""558"">" +
                                                        "<p>&ldquo;H&rdquo; if no collection is on account of sub-clause (A) or sub-clause (B) or sub-clause (C), or in view of notification issued under sub-clause (c), of clause (a) of the Explanation.</p>" +
                                                        "</td>" +
                                                        "</tr>" +
                                                        "<tr>" +
                                                        "<td width=""67"">" +
                                                        "<p>J</p>" +
                                                        "</td>" +
                                                        "<td width=""558"">" +
                                                        "<p>&ldquo;J&rdquo; If no collection or lower collection is in view of notification issued under sub-section (12) of section 206C from 1st July 2021 to 31st March 2025.</p>" +
                                                        "</td>" +
                                                        "</tr>" +
                                                        "</tbody></table>"
                End If
            ' The two Cases above already take 2025 and later, so this Case covers 2010 through
            ' 2024. Tracing 2018: it fails >= 2026 and >= 2025, then 2018 >= 2010 matches. Tracing
            ' 2009: every bound fails, and Case Else fills TextBox1 with plain text. As in the
            ' 2025 band, no file is read and no width is set, and an unrecognised form code leaves
            ' DocumentText unassigned.
            Case Is >= 2010
                ' The four form-code tests repeat the order of the 2025 band: 24Q, 26Q, 27Q, then
                ' 27EQ. Each is an equality test on the same value, so at most one can match, and
                ' their order does not change the result. A new form code needs its own ElseIf in
                ' each HTML band as well as a file for the 2026 band.
                If gCurrentFormCode = "24Q" Then
                    ' This 24Q table is the same as the one in the 2025 band: a three-column table
                    ' with a header and rows A, B and C, each row given a fixed pixel height
                    ' through inline style. DocumentText gives the page no base folder to resolve
                    ' links against. This markup uses only inline styles and no external links, so
                    ' nothing in it depends on one.
                    Dialog1.WebBrowser1.DocumentText = "<style>table, th, td { border: 1px solid black; vertical-align: top;}</style>" &
                                                       "<table cellpadding='5' cellspacing='0' style=""height: 364px;"">" &
                                                       "<tbody>" &
                                                            "<tr style=""height: 82px;"">" &
                                                                "<td style=""width: 75px; height: 82px;""> <p><strong><b>Code</b></strong></p> </td> " &
                                                                "<td style=""width: 89px; height: 82px;""> <p><strong><b>Whether PAN mandatory</b></strong></p> </td> " &
                                                                "<td style=""width: 445px; height: 82px;""> <p><strong><b>Particulars</b></strong></p> </td> " &
                                                            "</tr> " &
                                                            "<tr style=""height: 64px;""> " &
                                                                "<td style=""width: 75px; height: 64px;""> <p>A</p> </td> " &
                                                                "<td style=""width: 89px; height: 64px;""> <p>Yes</p> </td> " &
                                                                "<td style=""width: 445px; height: 64px;""> <p>In case of lower deduction on account of certificate under section 197</p> </td> " &
                                                            "</tr> " &
                                                            "<tr style=""height: 64px;""> " &
                                                                "<td style=""width: 75px; height: 64px;""> <p>B</p> </td> " &
                                                                "<td style=""width: 89px; height: 64px;""> <p>Yes</p> </td> " &
                                                                "<td style=""width: 445px; height: 64px;""> <p>In case of no deduction on account of certificate under section 197</p> </td> " &
                                                            "</tr> " &
                                                            "<tr style=""height: 154px;""> " &
                                                                "<td style=""width: 75px; height: 154px;""> <p>C</p> </td> " &
                                                                "<td style=""width: 89px; height: 154px;""> <p>No</p> </td> " &
                                                                "<td style=""width: 445px; height: 154px;""> <p>In case of deduction of tax at higher rate due to non-availability of PAN.<br />" &
                                                                    "TDS deducted amount in deductee details should not be less than 20% of Amount paid/ credited.<br />" &
                                                                    "&lsquo;C&rsquo; remark is allowed only if deductee PAN quoted is structurally invalid " &
                                                                    "(i.e. ""PANAPPLIED"", ""PANINVALID"" or ""PANNOTAVBL"").</p> </td> " &
                                                            "</tr> " &
                                                        "</tbody> " &
                                                    "</table>"
                ElseIf gCurrentFormCode = "26Q" Then
                    ' Apart from a U row between T and Y, this 26Q table matches the 2025 one,
                    ' giving 16 remark rows after the header. HTML entities carry the special
                    ' characters: &amp; for the ampersand in the B row, &nbsp; in the M row, and
                    ' &lsquo; with &rsquo; around C. The Z row instead holds curly quote
                    ' characters typed directly into the literal, so they reach the page only if
                    ' the source file's encoding keeps them.
                    Dialog1.WebBrowser1.DocumentText = "<style>table, th, td { border: 1px solid black; vertical-align: top;}</style><table cellpadding='5' cellspacing='0'> <tbody> " &
                        "<tr><td width=""86""> <p><strong><b>Code</b></strong></p> </td> <td width=""92""> <p><strong><b>Whether PAN mandatory</b></strong></p> </td> <td width=""459""> <p><strong><b>Particulars</b></strong></p> </td> </tr> " &
                        "<tr> <td width=""86""> <p>A</p> </td> <td width=""92""> <p>Yes</p> </td> <td width=""459""> <p>In case of lower deduction/no deduction on account of certificate under section 197</p> </td> </tr> " &
                        "<tr> <td width=""86""> <p>B</p> </td> <td width=""92""> <p>Yes</p> </td> <td width=""459""> <p>In case of no deduction on account of declaration under section 197A. Allowed only for section 194, 194A, 194EE, 193, 194DA, 192A, 194I (a), 194I (b) &amp; 194D (no deduction/lower deduction). <br />Also, in case of Lower/No deduction on account of business of operation of call center. Allow only for section 194J and for statements pertains to FY 2017-18 onwards.</p> </td> </tr> " &
                        "<tr> <td width=""86""> <p>C</p> </td> <td width=""92""> <p>No</p> </td> <td width=""459""> <p>In case of deduction of tax at higher rate due to non-availability of PAN<br />&lsquo;C&rsquo; remark is allowed only if Deductee PAN quoted is structurally invalid. (i.e. ""PANAPPLIED"", ""PANINVALID"" or ""PANNOTAVBL"").</p> </td> </tr> " &
                        "<tr> <td width=""86""> <p>D</p> </td> <td width=""92""> <p>Yes</p> </td> <td width=""459""> <p>In case of no deduction or lower deduction is on account of payment made to a person or class of person on account of notification issued under sub-section (5) of section 194A</p> </td> </tr> " &
                        "<tr> <td width=""86""> <p>E</p> </td> <td width=""92""> <p>Yes</p> </td> <td width=""459""> <p>In case of No deduction is on account of payment being made to a person referred to in Board Circular no. 3 of 2002 dated 28th June, 2002 or Board Circular no. 11 of 2002 dated 22nd November, 2002 or Board Circular no. 18 of 2017 dated 28th May, 2017</p> </td> </tr> " &
                        "<tr> <td width=""86""> <p>M</p> </td> <td width=""92""> <p>Yes</p> </td> <td width=""459""> <p>In case of &nbsp;no deduction or lower deduction is on account of notification issued under second provision to section 194N</p> </td> </tr> " &
                        "<tr> <td width=""86""> <p>N</p> </td> <td width=""92""> <p>Yes</p> </td> <td width=""459""> <p>In case of no deduction on account of payment made to a person referred to in clause (iii) or clause (iv) of the provision to section 194N or on account of notification issued under clause (v) of the provision to section 194N&rdquo; should get displayed upon hovering on this newly added remark value in RPU</p> </td> </tr>" &
                        "<tr> <td width=""86""> <p>O</p> </td> <td width=""92""> <p>Yes</p> </td> <td width=""459""> <p>In case of no deduction is as per the provisions of sub-section (2A) of section 194LBA</p> </td> </tr>" &
                        "<tr> <td width=""86""> <p>P</p> </td> <td width=""92""> <p>Yes</p> </td> <td width=""459""> <p>In case of No deduction is on account of payment of dividend made to a business trust referred to in ""clause (d) of second proviso to section 194"" or in view of any notification issued under clause (e) of the second proviso to section 194 </p> </td> </tr>" &
                        "<tr> <td width=""86""> <p>Q</p> </td> <td width=""92""> <p>Yes</p> </td> <td width=""459""> <p>In case of No deduction in view of payment made to an entity referred to in clause (x) of sub-section (3) of section 194A </p> </td> </tr>" &
                        "<tr> <td width=""86""> <p>R</p> </td> <td width=""92""> <p>Yes</p> </td> <td width=""459""> <p>In case of deduction up to Rs. 50000/- in respect of interest income from deposits held by Senior Citizens u/s 80TTB of Income Tax Act. Applicable from FY 2018-19 onwards and for Section 194A.</p> </td> </tr>" &
                        "<tr> <td width=""86""> <p>S</p> </td> <td width=""92""> <p>Yes</p> </td> <td width=""459""> <p>For software acquired under section 194J (Notification 21/2012). Applicable from FY 2012-13 onwards.</p> </td> </tr>" &
                        "<tr> <td width=""86""> <p>T</p> </td> <td width=""92""> <p>Yes</p> </td> <td width=""459""> <p>In case of Transporter transaction and valid PAN is provided</p> </td> </tr>" &
                        "<tr> <td width=""86""> <p>U</p> </td> <td width=""92""> <p>Yes</p> </td> <td width=""459""> <p>If the deduction is on higher rate in view of section 206AB for non-filing of return of income - Applicable to all section codes except 192A, 194B, 194BP, 194BB, 194LBC, 194R, 194RP, 194S, 194SP, 194N and 194NF from FY 2021-22 and Q2 onwards </p> </td> </tr>" &
                        "<tr> <td width=""86""> <p>Y</p> </td> <td width=""92""> <p>Yes</p> </td> <td width=""459""> <p>Transaction where tax not been deducted as amount paid/credited to the vendor/party has not exceeded the threshold limit (as per the provisions of income tax act). Applicable for sections 193, 194, 194A, 194B, 194BP, 194BB, 194C, 194D, 194EE, 194G, 194H, 194I, 194J, 194LA, 194K, 194R, 194RP, 194S, 194SP</p> </td> </tr>" &
                        "<tr> <td width=""86""> <p>Z</p> </td> <td width=""92""> <p>Yes</p> </td> <td width=""459""> <p>In case of no deduction on account of payment under section 197A (1F). Applicable from FY 2013-14 onwards.<br/>Remark value ‘Z’ will be applicable to Section 194A, only when ‘Date on which Amount paid / Credited’ to deductee is on or after 17th September, 2021.</p> </td> </tr>" &
                        "</tbody></table>"
                ElseIf gCurrentFormCode = "27Q" Then
                    Dialog1.WebBrowser1.DocumentText = "<style>table, th, td { border: 1px solid black; vertical-align: top;}</style><table cellpadding='5' cellspacing='0'><tbody>" +
                                                        "<tr>" +
                                                        "<td width=""105"">" +
                                                        "<p><strong><b>Code</b></strong></p>" +
                                                        "</td><td width=""473"">" +
                                                        "<p><strong><b>Particulars</b></strong></p>" +
                                                        "</td>" +
                                                        "</tr>" +
                                                        "<tr>" +
                                                        "<td width=""105"">" +
                                                        "<p>A</p>" +
                                                        "</td>" +
                                                        "<td width=""473"">" +
                                                        "<p>In case of lower deduction or no deduction on account of certificate under section 197</p>" +
                                                        "</td>" +
                                                        "</tr>" +
                                                        "<tr>" +
                                                        "<td width=""105"">" +
                                                        "<p>B</p>" +
                                                        "</td>" +
                                                        "<td width=""473"">" +
                                                        "<p>In case of no deduction on account of declaration under section 197A</p>" +
                                                        "</td>" +
                                                        "</tr> " +
                                                        "<tr>" +
                                                        "<td width=""105"">" +
                                                        "<p>C</p>" +
                                                        "</td>" +
                                                        "<td width=""473"">" +
                                                        "<p>In case of deduction of tax at higher rate due to non-availability of PAN" + "<br />" + "&lsquo;C&rsquo; remark is allowed only if Deductee PAN quoted is structurally invalid. (i.e. ""PANAPPLIED"", ""PANINVALID"" or ""PANNOTAVBL""). If the section code in the Deductee details is 194LC then ""1071"" remark is not applicable i.e., deduction of tax at higher rate is not applicable due to non-availability of Deductee PAN.</p>" +
                                                        "</td>" +
                                                        "</tr>" +
                                                        "<tr>" +
                                                        "<td width=""105"">" +
                                                        "<p>G</p>" +
                                                        "</td>" +
                                                        "<td width=""473"">" +
                                                        "<p>In case of No deduction is in view of clause (a) or clause (b) of sub-section (1D) of section 197A</p>" +
                                                        "</td>" +
                                                        "</tr>" +
                                                        "<tr>" +
                                                        "<td width=""105"">" +
                                                        "<p>H</p>" +
                                                        "</td>" +
                                                        "<td width=""473"">" +
                                                        "<p>If no deduction is in view of proviso to sub-section (1A) of section 196D in respect of an income paid to a specified fund which is exempt under clause (4D) of section 10</p>" +
                                                        "</td>" +
                                                        "</tr>" +
                                                        "<tr>" +
                                                        "<td width=""105"">" +
                                                        "<p>I</p>" +
                                                        "</td>" +
                                                        "<td width=""473"">" +
                                                        "<p>In case of no deduction is in view of sub-section (2) of section 196D in respect of income of the nature of capital gains on transfer of securities referred to in section 115AD paid or payable to a Foreign Institutional Investor</p>" +
                                                        "</td>" +
                                                        "</tr>" +
                                                    "<tr> " +
                                                    "<td width=""86""> " +
                                                    "<p>J</p> " +
                                                    "</td> " +
                                                    "<td width=""459""> " +
                                                    "<p>If deduction is at higher rate in view of section 206AB for non-filing of return of income by the non-resident having a permanent establishment in India </p> " +
                                                    "</td> " +
                                                    "</tr>" +
                                                        "<tr>" +
                                                        "<td width=""105"">" +
                                                        "<p>M</p>" +
                                                        "</td>" +
                                                        "<td width=""473"">" +
                                                        "<p>In case of no deduction or lower deduction is on account of notification issued under second provision to section 194N</p>" +
                                                        "</td>" +
                                                        "</tr>" +
                                                        "<tr>" +
                                                        "<td width=""105"">" +
                                                        "<p>N</p>" +
                                                        "</td>" +
                                                        "<td width=""473"">" +
                                                        "<p>In case of no deduction on account of payment made to a person referred to in clause (iii) or clause (iv) of the provision to section 194N or on account of notification issued under clause (v) of the provision to section 194N&rdquo; should get displayed upon hovering on this newly added remark value in RPU</p>" +
                                                        "</td>" +
                                                        "</tr>" +
                                                        "<tr>" +
                                                        "<td width=""105"">" +
                                                        "<p>O</p>" +
                                                        "</td>" +
                                                        "<td width=""473"">" +
                                                        "<p>In case of no deduction is as per the provisions of sub-section (2A) of section 194LBA</p>" +
                                                        "</td>" +
                                                        "</tr>" +
                                                        "<tr>" +
                                                        "<td width=""105"">" +
                                                        "<p>S</p>" +
                                                        "</td>" +
                                                        "<td width=""473"">" +
                                                        "<p>For software acquired under section 195 (Notification 21/2012). Applicable from FY 2012-13 onwards.</p>" +
                                                        "</td>" +
                                                        "</tr>" +
                                                        "</tbody></table><p></p>"
                ElseIf gCurrentFormCode = "27EQ" Then
                    Dialog1.WebBrowser1.DocumentText = "<style>table, th, td { border: 1px solid black; vertical-align: top;}</style><table cellpadding='5' cellspacing='0'><tbody>" +
                                                        "<tr>" +
                                                        "<td width=""67"">" +
                                                        "<p>A</p>" +
                                                        "</td>" +
                                                        "<td width=""558"">" +
                                                        "<p>""1068"" if ""lower collection"" is on account of a certificate under sub-section (9) of section 206C.</p>" +
                                                        "</td>" +
                                                        "</tr>" +
                                                        "<tr>" +
                                                        "<td width=""67"">" +
                                                        "<p>B</p>" +
                                                        "</td>" +
                                                        "<td width=""558"">" +
                                                        "<p>""1070"" if ""non-collection"" is on account of furnishing of declaration under sub-section (1A) of section 206C.</p>" +
                                                        "</td>" +
                                                        "</tr>" +
                                                        "<tr>" +
                                                        "<td width=""67"">" +
                                                        "<p>C</p>" +
                                                        "</td>" +
                                                        "<td width=""558"">" +
                                                        "<p>&ldquo;C&rdquo; if collection is at higher rate on account of non-furnishing of PAN/Aadhar by the collectee.</p>" +
                                                        "</td>" +
                                                        "</tr>" +
                                                        "<tr>" +
                                                        "<td width=""67"">" +
                                                        "<p>D</p>" +
                                                        "</td>" +
                                                        "<td width=""558"">" +
                                                        "<p>&ldquo;D&rdquo; if no collection is on account of the first proviso to sub-section (1G) of section 206C.</p>" +
                                                        "</td>" +
                                                        "</tr>" +
                                                        "<tr>" +
                                                        "<td width=""67"">" +
                                                        "<p>E</p>" +
                                                        "</td>" +
                                                        "<td width=""558"">" +
                                                        "<p>&ldquo;E&rdquo; if no collection is on account of the fourth proviso to sub-section (1G) of section 206C.</p>" +
                                                        "</td>" +
                                                        "</tr>" +
                                                        "<tr>" +
                                                        "<td width=""67"">" +
                                                        "<p>F</p>" +
                                                        "</td>" +
                                                        "<td width=""558"">" +
                                                        "<p>&ldquo;F&rdquo; if no collection is on account clause (i) or clause (ii) of the fifth proviso to sub-section (1G) or in view of notification issued under the clause (ii).</p>" +
                                                        "</td>" +
                                                        "</tr>" +
                                                        "<tr>" +
                                                        "<td width=""67"">" +
                                                        "<p>G</p>" +
                                                        "</td>" +
                                                        "<td width=""558"">" +
                                                        "<p>&ldquo;G&rdquo; if no collection is on account of the second proviso to sub-section (IH) of section 206C.</p>" +
                                                        "</td>" +
                                                        "</tr>" +
                                                        "<tr>" +
                                                        "<td width=""67"">" +
                                                        "<p>H</p>" +
                                                        "</td>" +
                                                        "<td width=""558"">" +
                                                        "<p>&ldquo;H&rdquo; if no collection is on account of sub-clause (A) or sub-clause (B) or sub-clause (C), or in view of notification issued under sub-clause (c), of clause (a) of the Explanation.</p>" +
                                                        "</td>" +
                                                        "</tr>" +
                                                        "<tr>" +
                                                        "<td width=""67"">" +
                                                        "<p>I</p>" +
                                                        "</td>" +
                                                        "<td width=""558"">" +
                                                        "<p>&ldquo;I&rdquo; If collection is at a higher rate in view of section 206CCA</p>" +
                                                        "</td>" +
                                                        "</tr>" +
                                                        "<tr>" +
                                                        "<td width=""67"">" +
                                                        "<p>J</p>" +
                                                        "</td>" +
                                                        "<td width=""558"">" +
                                                        "<p>&ldquo;J&rdquo; If no collection or lower collection is in view of notification issued under sub-section (12) of section 206C</p>" +
                                                        "</td>" +
                                                        "</tr>" +
                                                        "</tbody></table>"
                End If
            ' A year that reaches this Case matches none of the bounds above. It gets plain text
            ' in TextBox1 instead of HTML in WebBrowser1.
            Case Else
                ' The text is broken by hand with vbCrLf, and continuation lines are indented with
                ' spaces under each option letter. Because TextBox1 has no scrollbars (set at the
                ' top of this method), keep each line short enough for the 601-pixel width when
                ' editing. Blank lines come from the doubled vbCrLf between options.
                Dialog1.TextBox1.Text = "� A - If you had deducted the tax at lower than the prescribed rate of TDS, select option A" & vbCrLf & vbCrLf &
                    "� B - If no tax has been deducted, select option B." & vbCrLf & vbCrLf &
                    "� C - As per Section 206AA of tax deduction at source (TDS) under the Income Tax Act 1961" & vbCrLf &
                    "        effective from April 1, 2010, TDS at higher of the prescribed rate or 20% will be deducted" & vbCrLf &
                    "        on all transactions liable to TDS, where the Permanent Account Number (PAN) of the" & vbCrLf &
                    "        deductee is not available. In this case select option C" & vbCrLf & vbCrLf &
                    "� T - If recipient is a transport contractor and he furnishes his PAN to the deductor, no tax is" & vbCrLf &
                    "        deductible with effect from 1.10.2009. Therefore if any payment is made to a transport" & vbCrLf &
                    "        contractor where no tax has been deducted, select option T" & vbCrLf & vbCrLf &
                    "� Y - It should be selected to highlight those transactions ( Under section 194, 194A, 194B," & vbCrLf &
                    "        194BB, 194C, 194D, 194EE, 194G, 194H, 194I, 194J, 194LA) where TDS is not deducted" & vbCrLf &
                    "        as the threshold limit for deducting tax has not exceeded."
        End Select

        ' Opens Dialog1 modally with this form as owner, so this handler does not return until the
        ' dialog is closed. This runs for every Case, including when helpContent was empty.
        Dialog1.ShowDialog(Me)
    End Sub
End Class
