' Supports the revised-return screens by building the form, quarter, financial year and
' acknowledgement caption from shared module state, stripping characters from names, deleting
' earlier generated output files, replacing table rows inside a caller's transaction, formatting
' amount boxes, sizing child forms against frmTabParent, and counting deductee and challan rows by
' flag or status. Most queries filter on My.Settings.gCurrentOrgID, StrCmbFormCode,
' gCurrentFinyear and RevisedQtr. Both caption routines copy gCurrentQuarter into RevisedQtr
' first, while the challan counters read RevisedQtr as it stands. Option Compare Text makes
' comparisons such as tabname = "" and the Select Case on control names case-insensitive.
Option Compare Text
Imports DataAccessLayer
Imports System.IO
Imports System.Data.OleDb
Imports Telerik.WinControls.UI
Partial Module GlobalRevisedFunction

    ''' <summary>
    ''' Produces the same values as Getlabelvalue, but returns them separately through the ByRef
    ''' parameters. It also overwrites the shared RevisedQtr with gCurrentQuarter.
    ''' </summary>
    Sub GetlabelvalueProp(ByRef FormName As String, ByRef Qtr As String, ByRef FinYer As String, ByRef AckNo As String)
        RevisedQtr = gCurrentQuarter
        ' String values have their single quotes doubled, while Finyear is spliced in unquoted as
        ' a number. The quarter is matched as the text "Q" followed by RevisedQtr.
        Dim strAckNo As String = ClsDLDataManager.GetScalarValue("SELECT RegularAcknowNo FROM TDSRevisedDataFile where  orgid='" + Replace(My.Settings.gCurrentOrgID, "'", "''") + "' and formcode='" & Replace(StrCmbFormCode, "'", "''") & "' and Finyear=" & gCurrentFinyear & " and Quarter='Q" & RevisedQtr & "'")
        ' Takes up to four characters of gCurrentFinyear starting at the third, adds one, and pads
        ' a single digit with a leading zero. For example, 2008 gives "08", then 8, then 9, then
        ' "09", so FinYer becomes "2008-09".
        Dim strToFinyear As String = IIf(CStr(CInt(Mid(gCurrentFinyear, 3, 4)) + 1).Length = 1, "0" & CStr(CInt(Mid(gCurrentFinyear, 3, 4)) + 1), CStr(CInt(Mid(gCurrentFinyear, 3, 4)) + 1))
        FormName = ""
        Qtr = ""
        FinYer = ""
        AckNo = ""
        FormName = StrCmbFormCode
        Qtr = RevisedQtr
        FinYer = gCurrentFinyear & "-" & strToFinyear
        ' When the scalar query finds no acknowledgement, the value Nothing becomes an empty
        ' string, so callers never receive Nothing.
        AckNo = IIf(strAckNo Is Nothing, "", strAckNo)
    End Sub
    Function Getlabelvalue() As String
        RevisedQtr = gCurrentQuarter
        Dim strAckNo As String = ClsDLDataManager.GetScalarValue("SELECT RegularAcknowNo FROM TDSRevisedDataFile where  orgid='" + Replace(My.Settings.gCurrentOrgID, "'", "''") + "' and formcode='" & Replace(StrCmbFormCode, "'", "''") & "' and Finyear=" & gCurrentFinyear & " and Quarter='Q" & RevisedQtr & "'")
        Dim strToFinyear As String = IIf(CStr(CInt(Mid(gCurrentFinyear, 3, 4)) + 1).Length = 1, "0" & CStr(CInt(Mid(gCurrentFinyear, 3, 4)) + 1), CStr(CInt(Mid(gCurrentFinyear, 3, 4)) + 1))
        ' The four labelled parts are separated by ten spaces each, giving one caption line.
        Dim strlablevalue As String = "Form - " & StrCmbFormCode & Space(10) & "Quarter - " & RevisedQtr & Space(10) & "Financial Year - " & gCurrentFinyear & "-" & strToFinyear & Space(10) & "Acknowledgement No - " & IIf(strAckNo Is Nothing, "", strAckNo)
        Getlabelvalue = strlablevalue
        Return Getlabelvalue
    End Function
    ''' <summary>
    ''' Removes the nine characters \ / : * ? " &lt; &gt; | and also the single quote, keeping the
    ''' other characters in their original order.
    ''' </summary>
    Function TrimSpecialChars(ByVal orgname As String) As String
        Dim returnstring As String = ""
        Try
            orgname = orgname.Replace("\", "")
            orgname = orgname.Replace("/", "")
            orgname = orgname.Replace(":", "")
            orgname = orgname.Replace("*", "")
            orgname = orgname.Replace("?", "")
            orgname = orgname.Replace("""", "")
            orgname = orgname.Replace("<", "")
            orgname = orgname.Replace(">", "")
            orgname = orgname.Replace("|", "")
            orgname = orgname.Replace("'", "")
            returnstring = orgname
        Catch ex As Exception
            Clslogger.LogInfo("Error while removing special chars from: " & orgname & " - ClsDLFilling")
        End Try
        Return returnstring

    End Function
    ''' <summary>
    ''' Deletes up to seven outputs named after filename inside the folder screatedtextfile, and
    ''' skips any file that does not exist.
    ''' </summary>
    Friend Function RemoveExistingFile(ByVal screatedtextfile As String, ByVal filename As String) As Boolean
        Dim bvalidate As Boolean = False
        Try
            If File.Exists(screatedtextfile & "\" & filename & ".fvu.log") Then File.Delete(screatedtextfile & "\" & filename & ".fvu.log")
            If File.Exists(screatedtextfile & "\" & filename & ".err") Then File.Delete(screatedtextfile & "\" & filename & ".err")
            ' The suffixes "err.txt" and "err.html" are appended with no dot, so they match names
            ' like "Qterr.txt" rather than "Qt.err.txt".
            If File.Exists(screatedtextfile & "\" & filename & "err.txt") Then File.Delete(screatedtextfile & "\" & filename & "err.txt")
            If File.Exists(screatedtextfile & "\" & filename & "err.html") Then File.Delete(screatedtextfile & "\" & filename & "err.html")
            If File.Exists(screatedtextfile & "\" & filename & ".fvu") Then File.Delete(screatedtextfile & "\" & filename & ".fvu")
            If File.Exists(screatedtextfile & "\" & filename & ".html") Then File.Delete(screatedtextfile & "\" & filename & ".html")
            If File.Exists(screatedtextfile & "\" & filename & ".zip") Then File.Delete(screatedtextfile & "\" & filename & ".zip")
            ' This line is reached only when every check and delete finished. The first failing
            ' delete skips the remaining deletes.
            bvalidate = True
        Catch ex As Exception
            bvalidate = False
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
        Return bvalidate
    End Function
    ''' <summary>
    ''' Replaces rows by primary key on the caller's open transaction. It neither commits nor rolls
    ''' back, so the caller must do either based on the Boolean result.
    ''' </summary>
    Function insertTableRevised(ByVal dtinsert As DataTable, ByVal pk As String, ByVal currentuser As String, ByVal trdb As OleDbTransaction, Optional ByVal tabname As String = "") As Boolean
        insertTableRevised = False
        Try
            If tabname = "" Then tabname = dtinsert.TableName
            Dim i As Integer
            ' All deletes run before any save. Because of this, when two rows share a key value, a
            ' later delete cannot remove a row that this call already inserted.
            For i = 0 To dtinsert.Rows.Count - 1
                ' The table name and key column are concatenated in as they are, and only the key
                ' value is quoted.
                ClsDLDataManager.executequery("Delete from " & tabname & " WHERE " & pk & " = '" & Replace(dtinsert.Rows(i)(pk).ToString(), "'", "''") & "'", trdb)
            Next i
            For i = 0 To dtinsert.Rows.Count - 1
                ' SaveObjectRevised is passed the whole table plus the row index i. The first
                ' failed save stops the loop and returns False.
                If Not ClsDLDataManager.SaveObjectRevised(dtinsert, currentuser, i, trdb, tabname) Then
                    insertTableRevised = False
                    GoTo fun_exit
                End If
            Next i
            ' An empty table issues no queries and still returns True. An exception returns False,
            ' the value set at the top.
            insertTableRevised = True
fun_exit:
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
        End Try
    End Function
    ''' <summary>
    ''' Reformats amounts in the direct child TextBox controls of the group box. Val reads only the
    ''' leading number, so "12abc" becomes "12.00" and an empty box becomes "0.00".
    ''' </summary>
    Public Sub IntegerWithTwoDecimal(ByVal cr As RadGroupBox)
        For Each ctrl As Control In cr.Controls
            If TypeOf ctrl Is TextBox Then
                Select Case ctrl.Name
                    Case "txtAmtpayment", "txtTdsamt", "txtSurcharge", "txtEcessShec", "txtTotaltax", "txtTotaltaxDeposited", "txtfees", "txtAmtpaymentA"
                        ctrl.Text = Format(Val(ctrl.Text), "0.00")
                    Case "txtAmtpaymentB"
                        ctrl.Text = Format(Val(ctrl.Text), "0.00")
                End Select
            End If
        Next
    End Sub
    ''' <summary>
    ''' Places the form to the right of the left menu panel and fills the rest of the parent. For
    ''' example, with a parent width of 1200 and a panel width of 200, the form is 200 - 10 = 990
    ''' wide.
    ''' </summary>
    Sub FormSizeSet(ByRef obj As Form)
        obj.Top = frmTabParent.PnlLeftMenu.Top + 50
        obj.Left = frmTabParent.PnlLeftMenu.Width
        obj.Width = frmTabParent.Width - (frmTabParent.PnlLeftMenu.Width + 10)
        obj.Height = frmTabParent.Height - (frmTabParent.StatusStrip.Height + 58)
    End Sub
    ''' <summary>
    ''' Counts the deductee rows under one challan for the current organisation that carry flag 'A'.
    ''' The 'U' and 'D' counters below differ only in the flag, and none of the three filters on
    ''' form, quarter or year.
    ''' </summary>
    Friend Function iTAddDeductee(ByVal sChallanid As String) As Integer
        iTAddDeductee = 0
        Dim i As Integer = 0
        i = Val(ClsDLDataManager.GetScalarValue("Select Count(*) from DeducteeTransactionsRevised where Orgid='" + Replace(My.Settings.gCurrentOrgID, "'", "''") + "' and Challanid='" & Replace(sChallanid, "'", "''") & "' and recordflag ='A' "))
        iTAddDeductee = i
    End Function
    Friend Function iTUpdateDeductee(ByVal sChallanid As String) As Integer

        iTUpdateDeductee = 0
        Dim i As Integer = 0

        i = Val(ClsDLDataManager.GetScalarValue("Select Count(*) from DeducteeTransactionsRevised where Orgid='" + Replace(My.Settings.gCurrentOrgID, "'", "''") + "' and Challanid='" & Replace(sChallanid, "'", "''") & "' and recordflag ='U' "))
        iTUpdateDeductee = i
    End Function
    Friend Function iTDeleteDeductee(ByVal sChallanid As String) As Integer
        iTDeleteDeductee = 0
        Dim i As Integer = 0
        i = Val(ClsDLDataManager.GetScalarValue("Select Count(*) from DeducteeTransactionsRevised where Orgid='" + Replace(My.Settings.gCurrentOrgID, "'", "''") + "' and Challanid='" & Replace(sChallanid, "'", "''") & "' and recordflag ='D' "))
        iTDeleteDeductee = i
    End Function
    Friend Function iTAddNewChallan() As Integer
        iTAddNewChallan = 0
        Dim i As Integer = 0
        ' Filters on RevisedQtr as it currently stands. ch_qtr and FinYear are compared unquoted,
        ' as numbers.
        i = Val(ClsDLDataManager.GetScalarValue("Select Count(*) from headentrytaxdepositRevised where Orgid='" + Replace(My.Settings.gCurrentOrgID, "'", "''") + "' and FormCode = '" + Replace(StrCmbFormCode, "'", "''") + "' and ch_qtr = " & RevisedQtr & " and FinYear = " & gCurrentFinyear & " and RecordFlag ='A' "))
        iTAddNewChallan = i
    End Function
    Friend Function iTMatchChallan() As Integer
        iTMatchChallan = 0
        Dim i As Integer = 0
        ' The status counters exclude rows flagged 'A', so newly added challans appear only in
        ' iTAddNewChallan.
        i = Val(ClsDLDataManager.GetScalarValue("Select Count(*) from headentrytaxdepositRevised where Orgid='" + Replace(My.Settings.gCurrentOrgID, "'", "''") + "' and FormCode = '" + Replace(StrCmbFormCode, "'", "''") + "' and ch_qtr = " & RevisedQtr & " and FinYear = " & gCurrentFinyear & " and challan_status_indic =1 and RecordFlag not in ('A') "))
        iTMatchChallan = i
    End Function

    Friend Function iTUNMatchChallan() As Integer
        iTUNMatchChallan = 0
        Dim i As Integer = 0
        ' The status counters differ only in challan_status_indic: 1, 0, 2 and, in
        ' iTOverbookedChallan, 4.
        i = Val(ClsDLDataManager.GetScalarValue("Select Count(*) from headentrytaxdepositRevised where Orgid='" + Replace(My.Settings.gCurrentOrgID, "'", "''") + "' and FormCode = '" + Replace(StrCmbFormCode, "'", "''") + "' and ch_qtr = " & RevisedQtr & " and FinYear = " & gCurrentFinyear & " and challan_status_indic =0 and RecordFlag not in ('A') "))
        iTUNMatchChallan = i
    End Function
    Friend Function iTPartialMatchChallan() As Integer
        iTPartialMatchChallan = 0
        Dim i As Integer = 0
        i = Val(ClsDLDataManager.GetScalarValue("Select Count(*) from headentrytaxdepositRevised where Orgid='" + Replace(My.Settings.gCurrentOrgID, "'", "''") + "' and FormCode = '" + Replace(StrCmbFormCode, "'", "''") + "' and ch_qtr = " & RevisedQtr & " and FinYear = " & gCurrentFinyear & " and challan_status_indic =2 and RecordFlag not in ('A') "))
        iTPartialMatchChallan = i
    End Function
    Friend Function iTUpdateChallan() As Integer
        iTUpdateChallan = 0
        Dim i As Integer = 0
        ' Rows flagged 'U' are not excluded by the status counters, so an updated challan is
        ' counted here and also under its status.
        i = Val(ClsDLDataManager.GetScalarValue("Select Count(*) from headentrytaxdepositRevised where Orgid='" + Replace(My.Settings.gCurrentOrgID, "'", "''") + "' and FormCode = '" + Replace(StrCmbFormCode, "'", "''") + "' and ch_qtr = " & RevisedQtr & " and FinYear = " & gCurrentFinyear & " and RecordFlag ='U' "))
        iTUpdateChallan = i
    End Function
    Friend Function iTOverbookedChallan() As Integer
        iTOverbookedChallan = 0
        Dim i As Integer = 0
        i = Val(ClsDLDataManager.GetScalarValue("Select Count(*) from headentrytaxdepositRevised where Orgid='" + Replace(My.Settings.gCurrentOrgID, "'", "''") + "' and FormCode = '" + Replace(StrCmbFormCode, "'", "''") + "' and ch_qtr = " & RevisedQtr & " and FinYear = " & gCurrentFinyear & " and challan_status_indic =4 and RecordFlag not in ('A') "))
        iTOverbookedChallan = i
    End Function
End Module
