' Collects a challan period and the challan rows shown on the owner form, and starts an external
' GetCsiApp helper with them as quoted command-line arguments. It then keeps a progress bar
' cycling until no GetCsiApp process remains, and finally closes the parent form. The public
' control and form fields must all be assigned before RunViewBin is called. The timer tick and the
' polling loop both advance the bar through AdvanceProgress-style wrap logic.
Option Compare Text

#Region "IMPORTS"
Imports System.Xml
Imports System.Xml.XPath
Imports System.IO
Imports DataAccessLayer.ClsDLDataManager
Imports System.Drawing
Imports FldRight.Rights
Imports System.Data
Imports System.Data.SqlClient
Imports GenricClass.ClsGeneric
Imports System.ServiceProcess
Imports QUAMEFEN.modCommon
Imports Telerik
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports QUAMEFEN.ClsCommon
Imports System.Data.OleDb
Imports DataAccessLayer
Imports LicenseModule
Imports Telerik.WinControls.UI.Localization
Imports System.Threading
Imports System.Management
Imports System.Math
Imports System.Text.RegularExpressions.Regex
Imports System.Text.RegularExpressions.Match
Imports System.Text.RegularExpressions.MatchCollection
Imports System.Security.Cryptography
Imports System.Windows.Forms

#End Region

Partial Public Class FrmChallanParameter
    Inherits Telerik.WinControls.UI.RadForm


    Partial Friend NotInheritable Class ChallanViewBinState
        Public progressBar As Telerik.WinControls.UI.RadProgressBar
        Public viewButton As Telerik.WinControls.UI.RadButton
        Public progressTimer As System.Windows.Forms.Timer
        Public strTaskHideWNDPath As String
        Public txtTan As Telerik.WinControls.UI.RadTextBox
        Public formTypeControl As Object
        Public txtAin As Telerik.WinControls.UI.RadTextBox
        Public ddlFromMonth As Telerik.WinControls.UI.RadDropDownList
        Public ddlFromYear As Telerik.WinControls.UI.RadDropDownList
        Public ddlToMonth As Telerik.WinControls.UI.RadDropDownList
        Public ddlToYear As Telerik.WinControls.UI.RadDropDownList
        Public parentForm As Telerik.WinControls.UI.RadForm
        Public ownerForm As FrmChallanParameter

        Friend Sub RunViewBin()
            progressBar.Visible = True
            viewButton.Enabled = False : progressTimer.Start()
            ' This summary string is later split on commas, and positions 3 to 6 are read as the
            ' period values. Those positions hold only while the segment order stays fixed and the
            ' TAN, form type and AIN texts contain no comma.
            strTaskHideWNDPath = "TAN: " & txtTan.Text & ",FormType: " & formTypeControl.Text & "," & "AIN: " & txtAin.Text & "," & "FromMonth: " & ddlFromMonth.Text & ", " & "FromYear:" & ddlFromYear.Text & "," & "ToMonth:" & ddlToMonth.Text & ", " & "ToYear:" & ddlToYear.Text
            ' A blank selector aborts the run and undoes the UI changes made above: the timer
            ' stops, the bar is hidden and the button is re-enabled.
            If ddlFromMonth.Text = "" Or ddlFromYear.Text = "" Or ddlToMonth.Text = "" Or ddlToYear.Text = "" Then
                ShowMessage("Please select the appropriate ‘From’ and ‘To’ period.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                progressTimer.Stop()
                progressBar.Visible = False
                viewButton.Enabled = True
                Exit Sub
            End If

            Dim orgOpr As String = strTaskHideWNDPath
            Dim challanDetail As String = "<xml>"

            Dim dt As DataTable = New DataTable()
            ' The grid's DataSource is cast to a DataTable, but the rows are read from the first
            ' table of its owning DataSet.
            dt = ownerForm.DgvOrgList.DataSource
            Dim dv As DataView = New DataView

            For Each row As DataRow In dt.DataSet.Tables(0).Rows
                ' For example, Challan No 101 with TotalAmount 500 becomes <ChallanNo ID="101"
                ' Value="500"/>.
                challanDetail = challanDetail + ("<ChallanNo ID=""" & row("Challan No") & """ Value=""" & row("TotalAmount") & """/>")
            Next
            challanDetail = challanDetail + "</xml>"

            ' The helper runs only when its executable sits in the startup folder. Otherwise the
            ' wait below still runs and the form still closes.
            If System.IO.File.Exists(System.Windows.Forms.Application.StartupPath & "\GetCsiApp.exe") Then
                Dim arr() As String = orgOpr.Split(New Char() {","c})
                Dim startInfo As New ProcessStartInfo
                startInfo.FileName = System.Windows.Forms.Application.StartupPath & "\GetCsiApp.exe"
                Dim uploadViewBinParam As New uploadViewBinParam
                uploadViewBinParam.TAN = gCurrentTaNNo
                uploadViewBinParam.FormCode = gCurrentFormCode
                ' The AIN is read from OrganizationMaster rather than from the text box, and
                ' single quotes in the org id are doubled.
                uploadViewBinParam.AINNum = ClsDLDataManager.GetScalarValue("SELECT AinCode FROM OrganizationMaster WHERE OrgId = '" & Replace(CStr(My.Settings.gCurrentOrgID), "'", "''") & "'")
                uploadViewBinParam.challanDetails = challanDetail
                ' This takes the text after the first colon, trimmed. For example, "
                ' FromYear:2020" gives "2020".
                uploadViewBinParam.FromMonth = arr(3).Substring(arr(3).IndexOf(":") + 1).Trim
                uploadViewBinParam.FromYear = arr(4).Substring(arr(4).IndexOf(":") + 1).Trim
                uploadViewBinParam.ToMonth = arr(5).Substring(arr(5).IndexOf(":") + 1).Trim
                uploadViewBinParam.ToYear = arr(6).Substring(arr(6).IndexOf(":") + 1).Trim

                ' Ten quoted arguments are passed in a fixed order: request type, TAN, form code,
                ' AIN, the four period values, the challan XML with its double quotes
                ' backslash-escaped, and the literal viewBin.
                Dim ProcessArguments = """" & My.Settings.RequestType & """" & " " & """" & uploadViewBinParam.TAN & """" & " " & """" & uploadViewBinParam.FormCode & """" & " " & """" & uploadViewBinParam.AINNum & """" & " " & """" & uploadViewBinParam.FromMonth & """" & " " & """" & uploadViewBinParam.FromYear & """" & " " & """" & uploadViewBinParam.ToMonth & """" & " " & """" & uploadViewBinParam.ToYear & """" & " " & """" & CStr(uploadViewBinParam.challanDetails).Replace("""", "\""") & """" & " " & """" & "viewBin" & """"
                startInfo.Arguments = ProcessArguments
                ' Using only releases the Process object. It does not wait for exit, so completion
                ' is detected by polling below.
                Using conversion As Process = Process.Start(startInfo)
                End Using

            End If
            Dim procName As String
            Dim csiProcesses() As Process
            ' The pause gives the newly started process time to appear in the process list before
            ' it is looked up by name.
            System.Threading.Thread.Sleep(600)
            procName = "GetCsiApp"
            csiProcesses = Process.GetProcessesByName("GetCsiApp")

            If csiProcesses.Length < 0 Then
            Else
                Try

                    ' Any GetCsiApp process, not just the one started here, keeps the loop going.
                    ' DoEvents every 500 ms keeps the form repainting and lets timer ticks run.
                    While Process.GetProcessesByName(procName).Length > 0
                        progressBar.Visible = True
                        progressBar.BringToFront()
                        progressTimer.Enabled = True
                        ' Once the bar reaches Maximum it wraps back to 0, so it keeps cycling for
                        ' as long as the wait lasts.
                        If progressBar.Value1 < progressBar.Maximum Then
                            progressBar.Value1 += 1
                        Else
                            progressBar.Value1 = 0
                        End If
                        Application.DoEvents()
                        System.Threading.Thread.Sleep(500)
                    End While

                Catch ex As Exception
                End Try
            End If

            ' The parent form closes whether or not the helper was found or launched.
            parentForm.Close()
        End Sub

        ''' <summary>
        ''' The tick handler shares its wrap logic with the polling loop by calling AdvanceProgress.
        ''' </summary>
        Friend Sub ProgressTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs)
            AdvanceProgress()
        End Sub

        Friend Sub AdvanceProgress()
            If progressBar.Value1 < progressBar.Maximum Then
                progressBar.Value1 += 1
            Else
                progressBar.Value1 = 0
            End If

        End Sub

    End Class
End Class
