' Prepares the import form on load and starts an import when the user picks a file. On load, it
' resets both progress bars, pins the form to the top-left corner, wraps the grid headers, keeps a
' reference to the PageSal tab, shows the organization tab and disables Button1. Browse clears the
' organization grid and removes the PageSal tab. It then sets the shared TXT-import flag from the
' file extension and passes the path to BtnFileBrowseImportProcess.
Option Compare Text
Imports DataAccessLayer
Imports System.Windows.Forms
Imports Telerik.WinControls.UI
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Partial Public Class FrmFVUImport
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub FrmFVUImport_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed

    End Sub

    Private Sub FVUImport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GlobalRevisedFunction.ChangeBackGroundImage(Me)
        pbr.Value = 0
        Dialog2.prsbr.Value = 0
        Application.DoEvents()
        Me.Top = 1
        Me.Left = 1
        Try

            ' Grid setup errors are swallowed so that they cannot abort the form load.
            DGVChallan.MasterView.TableHeaderRow.Height = 54
            For k = 0 To DGVChallan.ColumnCount - 1
                DGVChallan.Columns(k).WrapText = True
            Next
        Catch ex As Exception

        End Try

        ' The page is captured here while it is still in the view, because browse later removes it
        ' from the page collection.
        PageSal = RadPageView1.Pages("PageSal")

        Try
            RadPageView1.SelectedPage = PageOrg
        Catch ex As Exception

        End Try

        Button1.Enabled = False
    End Sub
    Private Sub BtnFileBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnFileBrowse.Click
        Clslogger.LogInfo("Browse Start For Import " & Now)
        DGVOrganization.Rows.Clear()

        ' Close stays disabled through the import and is re-enabled here on Cancel or a failed import.
        BtnClose.Enabled = False
        Dim strFileName As String = ""

        Try
            If RadPageView1.Pages.Contains(PageSal) Then
                RadPageView1.Pages.Remove(PageSal)
            End If
            OpenFileDialog1.Filter = "*.tds|*.TDS|*.Txt|*.txt"
            If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.Cancel Then
                BtnClose.Enabled = True
                Exit Try
            Else
                strFileName = OpenFileDialog1.FileName.ToString
            End If


            ' The flag is reset on each browse so that an earlier .txt choice does not carry over
            ' to a .tds file.
            ClsDLImportFvu.IsFVUImportFromTXT = False
            ' A ".txt" file extension sets the flag, whatever the case.
            If strFileName.ToLower.EndsWith(".txt") Then
                ClsDLImportFvu.IsFVUImportFromTXT = True
            End If

            TextBox1.Text = strFileName
            If TextBox1.Text = "" Then
                Exit Try
            End If
            ' If the form has no parent, this throws and the catch path runs.
            Me.Parent.Refresh()
            BtnFileBrowseImportProcess(strFileName)
        Catch ex As Exception
            ' Any failure here or in the import process disables Button1 and gives back Close.
            getErrorMsg()
            Clslogger.LogInfo(ex)
            Button1.Enabled = False
            BtnClose.Enabled = True
        End Try

    End Sub

End Class
