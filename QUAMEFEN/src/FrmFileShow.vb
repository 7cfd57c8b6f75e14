' Shows the HTML report produced for a revised return. On load, the form builds a folder path from
' the global year, quarter, organisation and form code. It then picks a base file name and hands
' it to ShowFile. ShowFile loads a success report, or else an error report, into the first tab,
' and enables the matching menu items on frmRevisedM. A warning report, if present, loads into a
' second tab that is otherwise hidden.
Option Compare Text

Imports System.IO
Imports Telerik.WinControls

Public Class FrmFileShow
    Dim sCreatedtextfile As String = ""
    ''' <summary>
    ''' Only the first character of the startup path is kept, so the built path assumes a lettered
    ''' drive.
    ''' </summary>
    Dim drive As String = System.Windows.Forms.Application.StartupPath.Substring(0, 1)

    Private Sub FrmFileShow_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub




    Private Sub FrmFileShow_Load(sender As Object, e As EventArgs) Handles Me.Load
        GlobalRevisedFunction.ChangeBackGroundImage(Me)

        LblValidIndicator.Text = ""


        Dim sform As String = ""

        ' Unmatched form codes leave sform empty, which only affects the file name for years from
        ' 2026 on.
        Select Case gCurrentFormCode
            Case "24Q"
                sform = "138"
            Case "26Q"
                sform = "140"
            Case "27Q"
                sform = "144"
            Case "27EQ"
                sform = "143"
        End Select

        ' Example: startup on drive D, year 2025, quarter 3 and form 24Q give
        ' D:\Return\Revised\2025\Q3\<trimmed org>_<OrgTanrrr>\24Q.
        sCreatedtextfile = drive & ":\Return\Revised\" & gCurrentFinyear & "\Q" & gCurrentQuarter & "\" & GlobalRevisedFunction.TrimSpecialChars(gCurrentOrgName) & "_" & OrgTanrrr & "\" & gCurrentFormCode


        ' The warning tab starts hidden; ShowFile adds it back only when a warning file exists.
        If TabControl1.Pages.Contains(TabPage2) = True Then
            TabControl1.Pages.Remove(TabPage2)
        End If

        Dim strcode As String = ""

        ' Flag "Y" selects the "YQ" suffix, otherwise "CQ". Example: 26Q in 2026, quarter 2, flag
        ' not "Y" gives ...\26Q\140CQ2.
        If GlobalRevisedFunction.CancelFlagRevised = "Y" Then


            strcode = sCreatedtextfile & "\" & IIf(gCurrentFinyear < 2026, gCurrentFormCode, sform) & "YQ" & gCurrentQuarter

            ShowFile(strcode)
        Else

            strcode = sCreatedtextfile & "\" & IIf(gCurrentFinyear < 2026, gCurrentFormCode, sform) & "CQ" & gCurrentQuarter


            ShowFile(strcode)

        End If
    End Sub

    Private Sub ShowFile(sFilePath As String)
        ' The path has no extension. The success report wins over the error report, and if neither
        ' exists the label stays empty and no menu item is enabled.
        If File.Exists(sFilePath & ".html") = True Then

            LblValidIndicator.ForeColor = Color.Black

            LblValidIndicator.Text = "Valid File Generated"

            WebBrowser1.Visible = True

            WebBrowser1.Navigate(sFilePath & ".html")
            TabControl1.SelectedPage = TabPage1


            frmRevisedM.MnuPrintFVUFile.Enabled = True
            frmRevisedM.GetFileToolStripMenuItem.Enabled = True
            frmRevisedM.AToolStripMenuItem1.Enabled = True

            ' DoEvents lets the browser process the navigation and repaint before layout is
            ' resumed.
            Application.DoEvents()
            WebBrowser1.PerformLayout()

            WebBrowser1.BringToFront()
            WebBrowser1.ResumeLayout()
            Application.DoEvents()
            TabControl1.SelectedPage.ResumeLayout(True)
            Application.DoEvents()

        ElseIf File.Exists(sFilePath & "err.html") = True Then

            LblValidIndicator.ForeColor = Color.Red

            LblValidIndicator.Text = "File not validated"

            WebBrowser1.Visible = True
            WebBrowser1.Navigate(sFilePath & "err.html")
            TabControl1.SelectedPage = TabPage1


            frmRevisedM.MnuPrintWarningFile.Enabled = True
            Application.DoEvents()
            WebBrowser1.PerformLayout()

            WebBrowser1.BringToFront()
            WebBrowser1.ResumeLayout()
            Application.DoEvents()
            ' Any exception from resuming layout is ignored in this branch.
            Try
                TabControl1.SelectedPage.ResumeLayout(True)
            Catch ex As Exception

            End Try
            Application.DoEvents()
        End If


        ' This check is independent of the two above, so warnings can appear alongside either
        ' report, while the first tab stays selected.
        If File.Exists(sFilePath & "_" & "Electronic_Statement_Warning_File.html") = True Then
            If TabControl1.Pages.Contains(TabPage2) = False Then
                TabControl1.Pages.Add(TabPage2)
            End If


            WebBrowser1.Visible = True
            WBWarning.Navigate(sFilePath & "_" & "Electronic_Statement_Warning_File.html")
            TabControl1.SelectedPage = TabPage1
            Application.DoEvents()
            WebBrowser1.PerformLayout()

            WebBrowser1.BringToFront()
            WebBrowser1.ResumeLayout()
            Application.DoEvents()
            TabControl1.SelectedPage.ResumeLayout(True)
            Application.DoEvents()

        End If
    End Sub


    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Dim exStyle As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        exStyle = (exStyle Or NativeWinAPI.WS_EX_COMPOSITED)
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, exStyle)
    End Sub

End Class
