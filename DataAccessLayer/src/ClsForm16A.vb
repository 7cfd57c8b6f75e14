' Builds SQL text for Form 16A style certificates and runs it through ClsDLDataManager, returning
' OleDbDataReaders, DataTables or scalar totals. Lookups read the organisation and deductee
' masters, and the transactions with their challans. When the financial year is 2013 or later they
' use the tables with the 2013 suffix, and otherwise the plain tables. A print run works through
' scratch tables: CreateTempTable_16A or createtemp_16A prepares them, FillTempMain,
' FillTempDetail and FillTemp_16A insert prepared rows, get16Adata reads Main16A matched to
' detail16A, and the drop methods remove the tables again. Most methods write their SQL into the
' shared field qs just before running it, and most failures go to clsloggerDAL.getErrorMsg instead
' of being thrown.
Imports System.Data.OleDb

Public Class clsForm16A
    ''' <summary>
    ''' Shared by every method of the instance: each method overwrites it with the statement it is
    ''' about to run, so its value only means something during one call.
    ''' </summary>
    Dim qs As String

    ''' <summary>
    ''' Returns one organisation row plus its PAN, TAN and TDSCircle from orgtdsdetail, and the
    ''' pickcode text for its State code, exposed as the column [text].
    ''' </summary>
    Function getOrganizationInfo(ByVal orgid As String) As OleDbDataReader
        Try
            ' Both joins are left outer joins, so the organisation row still comes back when it
            ' has no orgtdsdetail or pickcode match. In that case pan, tan, TDSCircle and text are
            ' null.
            qs = "select a.* ,b.text as [text],d.pan,d.tan,d.TDSCircle from ((organizationmaster a left outer join orgtdsdetail d on a.orgid=d.orgid  ) left outer join  pickcode b on b.SysCode=a.State ) " & _
                 " where a.orgid='" & orgid & "' "

            Return ClsDLDataManager.getDataReader(qs)
        Catch ex As Exception
            ' On any failure the exception goes to the logger and the function returns Nothing, so
            ' a caller has to test the reader for Nothing before reading from it.
            clsloggerDAL.getErrorMsg(ex)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Returns one row per matching transaction, with the DateAmountPaid column formatted by the
    ''' SQL Format call under the alias DateAmountPaid1. It filters by organisation, deductee,
    ''' section and year, and by challan quarter and form code when those are given.
    ''' </summary>
    Function getMonthDetail(ByVal orgid As String, ByVal deducteeId As String, ByVal finyear As Integer, ByVal section As String, Optional ByVal quarter As String = "", Optional ByVal iFormCode As String = "") As OleDbDataReader
        Try
            Dim mnt As String = ""
            If finyear > 2009 Then
                If quarter = "0" Then
                    mnt = "(1,2,3)"
                ElseIf quarter = "1" Then
                    mnt = "(1,2,3)"
                ElseIf quarter = "2" Then
                    mnt = "(4,5,6)"
                ElseIf quarter = "3" Then
                    mnt = "(7,8,9)"
                ElseIf quarter = "4" Then
                    mnt = "(10,11,12)"
                End If
            Else
                If quarter = "1" Then
                    mnt = "(1,2,3)"
                ElseIf quarter = "2" Then
                    mnt = "(4,5,6)"
                ElseIf quarter = "3" Then
                    mnt = "(7,8,9)"
                ElseIf quarter = "4" Then
                    mnt = "(10,11,12)"
                End If
            End If

            ' The quarter text goes straight into the SQL. An empty quarter adds no CH_Qtr
            ' condition, so every quarter of the year is returned.
            Dim Q = quarter

            ' Years from 2013 read DeducteeTransactions2013 joined to headentrytaxdeposit2013, and
            ' earlier years read the plain tables. The filters are the same in both branches.
            Select Case finyear
                Case Is >= 2013
                    ' The two IIf parts add optional filters. For example, with quarter "2" and
                    ' iFormCode "26Q" the tail becomes " and hd.CH_Qtr = 2 AND dt.FormCode =
                    ' '26Q'". Single quotes are stripped from the form code, and iFormCode.Trim()
                    ' means a Nothing form code fails and is logged.
                    qs = "select  Format( DateAmountPaid,'mmmm') as [DateAmountPaid1] from DeducteeTransactions2013 dt inner join headentrytaxdeposit2013 hd on hd.challanid = dt.challanid where dt.Orgid = '" & orgid & "' and dt.DeducteeId = '" & deducteeId & "' and dt.SectionCode = '" & section & "' and dt.Finyear =" & finyear & IIf(Q = "", "", " and hd.CH_Qtr = " & Q) & "" & IIf(iFormCode.Trim().Length = 0, "", " AND dt.FormCode = '" & iFormCode.Replace("'", "") & "'")
                Case Else
                    qs = "select  Format( DateAmountPaid,'mmmm') as [DateAmountPaid1] from DeducteeTransactions dt inner join headentrytaxdeposit hd on hd.challanid = dt.challanid where dt.Orgid = '" & orgid & "' and dt.DeducteeId = '" & deducteeId & "' and dt.SectionCode = '" & section & "' and dt.Finyear =" & finyear & IIf(Q = "", "", " and hd.CH_Qtr = " & Q) & "" & IIf(iFormCode.Trim().Length = 0, "", " AND dt.FormCode = '" & iFormCode.Replace("'", "") & "'")
            End Select

            Return ClsDLDataManager.getDataReader(qs)
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            Return Nothing
        End Try
    End Function



    ''' <summary>
    ''' Returns the distinct month numbers (1 to 12) of DateAmountPaid on which an organisation has
    ''' transactions in a year, limited to the section codes that belong to the requested form.
    ''' </summary>
    Function getMonthDetail(ByVal orgid As String, ByVal finyear As Integer, ByVal formcode As String) As OleDbDataReader
        Try
            Select Case finyear
                ' From 2026 the form code is not used at all, so months of every section come
                ' back.
                Case Is >= 2026
                    qs = "SELECT DISTINCT  DATEPART(""m"", DateAmountPaid) AS [DateAmountPaid] FROM DeducteeTransactions2013 WHERE Orgid = '" & orgid & "' AND Finyear =" & finyear & ""
                Case Is >= 2013
                    ' "16A" selects the numeric section list and "27D" selects the lettered list A
                    ' to L. Any other form code leaves qs as it was before this branch.
                    If formcode = "16A" Then
                        qs = "select distinct  datepart(""m"", DateAmountPaid) as [DateAmountPaid] from DeducteeTransactions2013 where Orgid = '" & orgid & "' and Finyear =" & finyear & " and sectioncode  in ('193', '94A', '94B', '4BB', '94C', '94D', '4EE', '94F', '94G', '94H', '94I', '94J', '94LA', '94E', '195', '194', '96B', '96C', '96D') "
                    ElseIf formcode = "27D" Then

                        qs = "select distinct datepart(""m"", DateAmountPaid) as [DateAmountPaid] from DeducteeTransactions2013 where Orgid = '" & orgid & "' and Finyear =" & finyear & " and sectioncode  in ('A', 'B', 'C', 'D', 'E', 'F', 'G', 'H','I','J','K','L') "
                    End If
                Case Else
                    If formcode = "16A" Then
                        qs = "select distinct  datepart(""m"", DateAmountPaid) as [DateAmountPaid] from DeducteeTransactions where Orgid = '" & orgid & "' and Finyear =" & finyear & " and sectioncode  in ('193', '94A', '94B', '4BB', '94C', '94D', '4EE', '94F', '94G', '94H', '94I', '94J', '94LA', '94E', '195', '194', '96B', '96C', '96D') "
                    ElseIf formcode = "27D" Then

                        qs = "select distinct datepart(""m"", DateAmountPaid) as [DateAmountPaid] from DeducteeTransactions where Orgid = '" & orgid & "' and Finyear =" & finyear & " and sectioncode  in ('A', 'B', 'C', 'D', 'E', 'F', 'G', 'H','I','J','K','L') "
                    End If
            End Select


            Return ClsDLDataManager.getDataReader(qs)
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            Return Nothing
        End Try
    End Function

    Function getDeducteeInfo(ByVal deductee As String) As OleDbDataReader
        Try
            qs = "select a.*,b.text from deducteeMaster a left outer join pickcode b on a.state=b.SysCode where  a.deducteeid='" & deductee & "'"
            Return ClsDLDataManager.getDataReader(qs)
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Returns the distinct section codes an organisation used in a year for one form. The allowed
    ''' codes depend on the form code and on the year band.
    ''' </summary>
    Function getSections(ByVal orgid As String, ByVal finyear As String, ByVal formcode As String) As OleDbDataReader
        Try
            ' finyear arrives as text and is converted with CInt. Non-numeric text throws, and
            ' that failure is logged and Nothing is returned.
            Select Case CInt(finyear)
                Case Is >= 2026
                    ' From 2026, "16A" returns every section of the year, and any other form code
                    ' filters on the Formcode column rather than on a fixed code list.
                    If formcode = "16A" Then
                        qs = "Select distinct SectionCode from DeducteeTransactions2013 where orgid='" & orgid & "'  and finyear=" & finyear & ""

                    Else
                        qs = "Select distinct SectionCode from DeducteeTransactions2013 where orgid='" & orgid & "'  and finyear=" & finyear & " and Formcode='" & formcode & "' "
                    End If
                Case Is >= 2013
                    If formcode = "16A" Then
                        qs = "Select distinct SectionCode from DeducteeTransactions2013 where orgid='" & orgid & "'  and finyear=" & finyear & " and sectioncode  in ('193', '94A', '94B', '4BB', '94C', '94D', '4EE', '94F', '94G', '94H', '94I', '94J', '94LA', '94E', '195', '194', '96B', '96C', '96D')"
                    ElseIf formcode = "27EQ" Then
                        qs = "Select distinct SectionCode from DeducteeTransactions2013 where orgid='" & orgid & "'  and finyear=" & finyear & " and sectioncode  in ('A', 'B', 'C', 'D', 'E', 'F', 'G', 'H','I','J','K', 'L', 'M', 'N', 'O', 'P', 'Q', 'R')"
                    ElseIf formcode = "27Q" Then
                        ' From 2020 the 27Q list adds 94N, 4NF, BA1, BA2 and BA3 to the earlier
                        ' codes, and both lists also require the Formcode column to equal 27Q.
                        If CDbl(finyear) >= 2020 Then
                            qs = "Select distinct SectionCode from DeducteeTransactions2013 where orgid='" & orgid & "'  and finyear=" & finyear & " and sectioncode  in ('94E', '195', '96B', '96C', '96D','4LB','4LC','4LD','4BA','4BA3','2AA','LBB','LBC','94N','4NF','BA1','BA2','BA3') and Formcode='" & formcode & "' "
                        Else
                            qs = "Select distinct SectionCode from DeducteeTransactions2013 where orgid='" & orgid & "'  and finyear=" & finyear & " and sectioncode  in ('94E', '195', '96B', '96C', '96D','4LB','4LC','4LD','4BA','4BA3','2AA','LBB','LBC') and Formcode='" & formcode & "' "
                        End If
                    ElseIf formcode = "26Q" Then
                        ' A 26Q year of 2020 or later uses the longest list, which adds 94N, 4NF,
                        ' BA1, BA2, 94Q and the other codes at the end. Years 2013 to 2019 fall to
                        ' the final Else, which has no 4JA or 4JB.
                        If CDbl(finyear) >= 2020 Then
                            qs = "Select distinct SectionCode from DeducteeTransactions2013 where orgid='" & orgid & "'  and finyear=" & finyear & " and sectioncode  in ('193', '194', '94A', '94B', '4BB', '94C', '94D', '4EE','94F','94G','94H','94I','94J','94LA','4IA','4BA','4DA','4JA','4JB','2AA','LBB','LBC','94N','4NF','BA1','BA2','94Q', '4BP', '94R', '4RP', '94S', '4SP') and Formcode='" & formcode & "' "
                        ElseIf CDbl(finyear) > 2019 Then
                            qs = "Select distinct SectionCode from DeducteeTransactions2013 where orgid='" & orgid & "'  and finyear=" & finyear & " and sectioncode  in ('193', '194', '94A', '94B', '4BB', '94C', '94D', '4EE','94F','94G','94H','94I','94J','94LA','4IA','4BA','4DA','4JA','4JB','2AA','LBB','LBC') and Formcode='" & formcode & "' "
                        Else
                            qs = "Select distinct SectionCode from DeducteeTransactions2013 where orgid='" & orgid & "'  and finyear=" & finyear & " and sectioncode  in ('193', '194', '94A', '94B', '4BB', '94C', '94D', '4EE','94F','94G','94H','94I','94J','94LA','4IA','4BA','4DA','2AA','LBB','LBC') and Formcode='" & formcode & "' "
                        End If
                    End If
                ' Before 2013 the lists are shorter, and only the plain DeducteeTransactions table
                ' is read, without a Formcode filter.
                Case Else
                    If formcode = "16A" Then
                        qs = "Select distinct SectionCode from DeducteeTransactions where orgid='" & orgid & "'  and finyear=" & finyear & " and sectioncode  in ('193', '94A', '94B', '4BB', '94C', '94D', '4EE', '94F', '94G', '94H', '94I', '94J', '94LA', '94E', '195', '194', '96B', '96C', '96D')"
                    ElseIf formcode = "27EQ" Then
                        qs = "Select distinct SectionCode from DeducteeTransactions where orgid='" & orgid & "'  and finyear=" & finyear & " and sectioncode  in ('A', 'B', 'C', 'D', 'E', 'F', 'G', 'H','I','J','K')"
                    ElseIf formcode = "27Q" Then
                        qs = "Select distinct SectionCode from DeducteeTransactions where orgid='" & orgid & "'  and finyear=" & finyear & " and sectioncode  in ('94E', '195', '96B', '96C', '96D','4LB','4LC','4LD')"
                    ElseIf formcode = "26Q" Then
                        qs = "Select distinct SectionCode from DeducteeTransactions where orgid='" & orgid & "'  and finyear=" & finyear & " and sectioncode  in ('193', '194', '94A', '94B', '4BB', '94C', '94D', '4EE','94F','94G','94H','94I','94J','94LA','4IA')"
                    End If
            End Select
            Return ClsDLDataManager.getDataReader(qs)
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Prepares the two print work tables for a run: it drops detail16A and Main16A when the schema
    ''' list shows them, recreates them with the column set for the year, then deletes any rows
    ''' left.
    ''' </summary>
    Sub CreateTempTable_16A(Optional ByVal finyear As String = "")
        Try
            Dim tblSchema As New DataTable
            Dim BlnflagDet As Boolean = True
            Dim BlnflagMain As Boolean = True

            ' GetDataBaseTable supplies a table list with a TABLE_NAME column. Select with a
            ' filter expression returns the matching rows, so a length above zero means the table
            ' exists.
            tblSchema = ClsDLDataManager.GetDataBaseTable
            ' The flag goes False before the drop and back to True after it. If the drop throws,
            ' control leaves this Try at once, and neither table is created in this block.
            If tblSchema.Select("TABLE_NAME='detail16A'").Length > 0 Then
                BlnflagDet = False
                qs = "Drop table detail16A"
                ClsDLDataManager.executequery(qs, True)
                BlnflagDet = True
            End If
            If BlnflagDet = True Then
                ' Val turns the optional text into a number. The default "" gives 0, so a call
                ' without a year builds the older and narrower layout. Years after 2009 add
                ' Recpt24G and DDoseq to detail16A.
                If Val(finyear) > 2009 Then
                    qs = "CREATE TABLE detail16A(TID varchar(50), amountpaid numeric(18,2), date_payment varchar(50), tdsamount numeric(18,2), surcharge numeric(18,2), educationcess numeric(18,2), totaltaxdeposited numeric(18,2), chequeno varchar(50), bsrcode varchar(50), datetaxdeposited varchar(50), transfervoucher varchar(50), Recpt24G varchar(10), DDoseq varchar(10), bookentry bit) "
                Else
                    qs = "CREATE TABLE detail16A(TID  varchar(50), amountpaid numeric(18,2), date_payment varchar(50), tdsamount numeric(18,2), surcharge numeric(18,2), educationcess numeric(18,2), totaltaxdeposited numeric(18,2), chequeno varchar(50), bsrcode varchar(50), datetaxdeposited varchar(50), transfervoucher varchar(50), bookentry bit) "
                End If
                ClsDLDataManager.executequery(qs, True)
            End If
            If tblSchema.Select("TABLE_NAME='Main16A'").Length > 0 Then
                BlnflagMain = False
                qs = "Drop table Main16A"
                ClsDLDataManager.executequery(qs, True)
                BlnflagMain = True
            End If
            If BlnflagMain = True Then
                ' Years after 2009 add OrgID, DeducteeID, FinYear, SectionCode, TotalDeposit, ptid
                ' and formcode to Main16A. FillTempMain and get16Adata have to be called with the
                ' same year band so their column lists match.
                If Val(finyear) > 2009 Then
                    qs = "CREATE TABLE Main16A(TID varchar(200), name varchar(200), address varchar(200), tdscircle varchar(200), namedeductee  varchar(200), addressdeductee varchar(200), tax_acnumber varchar(50), nature varchar(200), panpayee varchar(50), pan_deductee varchar(50), startdate varchar(50), enddate varchar(50), fullname varchar(200), designation varchar(200), Q1AcknowledgementNo varchar(100), Q2AcknowledgementNo varchar(100), Q3AcknowledgementNo varchar(100), Q4AcknowledgementNo varchar(100), cdate varchar(50), place varchar(50), AmtinWords varchar(250), OrgID varchar(100), DeducteeID varchar(100), FinYear varchar(4), SectionCode varchar(6), TotalDeposit int, ptid varchar(200), formcode varchar(6)) "
                Else
                    qs = "CREATE TABLE Main16A(TID varchar(200), name varchar(200), address varchar(200), tdscircle varchar(200), namedeductee  varchar(200), addressdeductee varchar(200), tax_acnumber varchar(50), nature varchar(200), panpayee varchar(50), pan_deductee varchar(50), startdate varchar(50), enddate varchar(50), fullname varchar(200), designation varchar(200), Q1AcknowledgementNo varchar(100), Q2AcknowledgementNo varchar(100), Q3AcknowledgementNo varchar(100), Q4AcknowledgementNo varchar(100), cdate varchar(50), place varchar(50), AmtinWords varchar(250) ) "
                End If
                ClsDLDataManager.executequery(qs, True)
            End If
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
        End Try

        ' Runs separately from the block above, so the tables are still emptied when creating them
        ' failed, for example when they already exist and could not be dropped.
        Try
            qs = "delete from detail16A"
            ClsDLDataManager.executequery(qs, True)
            qs = "delete from Main16A"
            ClsDLDataManager.executequery(qs, True)
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Drops detail16A and Main16A if the schema list shows them. Each table has its own Try, so a
    ''' failure on the first still lets the second be dropped.
    ''' </summary>
    Sub dropTempTable_16A()
        Try
            Dim tbl As DataTable
            Dim BlnflagDet As Boolean = True

            tbl = ClsDLDataManager.GetDataBaseTable
            If tbl.Select("TABLE_NAME='detail16A'").Length > 0 Then BlnflagDet = False
            If BlnflagDet = False Then
                qs = "drop table detail16A"
                ClsDLDataManager.executequery(qs, True)
            End If
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
        End Try

        Try
            Dim tbl2 As DataTable
            Dim BlnflagMain As Boolean = True

            tbl2 = ClsDLDataManager.GetDataBaseTable
            If tbl2.Select("TABLE_NAME='Main16A'").Length > 0 Then BlnflagMain = False
            If BlnflagMain = False Then
                qs = "drop table Main16A"
                ClsDLDataManager.executequery(qs, True)
            End If
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
        End Try

    End Sub
    'Fetching each value to put into the main16A and details 

    Function getTranctionInfo(ByVal dedId As String, ByVal finyear As String) As OleDbDataReader
        Try
            Select Case CInt(finyear)
                Case Is >= 2013

                    qs = "select * from DeducteeTransactions2013 where  DeducteeId = '" & dedId & "' and finyear =" & finyear & ""
                Case Else

                    qs = "select * from DeducteeTransactions where  DeducteeId = '" & dedId & "' and finyear =" & finyear & ""
            End Select
            Return ClsDLDataManager.getDataReader(qs)
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            Return Nothing

        End Try
    End Function

    ''' <summary>
    ''' Returns one deductee's transactions whose challan falls in the chosen quarter's challan
    ''' months, ordered by DateAmountPaid. When AllQuarter is True, all twelve months are used.
    ''' </summary>
    Function getTranctionInfo1(ByVal dedId As String, ByVal finyear As String, ByVal section As String, ByVal Quarter As String, ByVal AllQuarter As Boolean, Optional ByVal orgID As String = "", Optional ByVal iFormCode As String = "") As OleDbDataReader
        Try
            Dim str As String = ""
            Dim Q As String = ""
            If Not AllQuarter Then
                ' Quarter sets the ChallanMonth filter: "1" gives in(1,2,3), "2" gives in(4,5,6),
                ' "3" gives in(7,8,9) and "4" gives in(10,11,12). For example, Quarter "3" keeps
                ' challans of months 7 to 9.
                If Quarter = "1" Then
                    str = "(4,5,6)"
                    Q = " in(1,2,3)"
                ElseIf Quarter = "2" Then
                    str = "(7,8,9)"
                    Q = " in(4,5,6)"
                ElseIf Quarter = "3" Then
                    str = "(10,11,12)"
                    Q = " in(7,8,9)"
                ElseIf Quarter = "4" Then
                    str = "(1,2,3)"
                    Q = " in(10,11,12)"
                End If
            Else
                str = "(4,5,6,7,8,9,10,11,12,1,2,3)"
                Q = " in(4,5,6,7,8,9,10,11,12,1,2,3)"
            End If
            ' With an organisation, the 2013 and 2026 bands filter by FormCode and do not filter
            ' by section, while earlier years filter by section. Both the transactions and the
            ' challan subquery are limited to that organisation.
            If orgID <> "" Then
                Select Case CInt(finyear)
                    Case Is >= 2026
                        qs = " select * from DeducteeTransactions2013 where orgid = '" & orgID & "' and  DeducteeId = '" & dedId & "' "
                        ' Quote characters are removed from the form code, and an empty iFormCode
                        ' still adds FormCode = '' here, which matches only rows whose form code
                        ' is empty.
                        qs = qs & " and finyear =" & finyear & " AND FormCode = '" & iFormCode.Replace("'", "") & "' "
                        qs = qs & " and challanid in (Select challanid from HeadentryTaxdeposit2013 where orgid = '" & orgID & "' and finyear =" & finyear & " and ChallanMonth " & Q & " ) order by DateAmountPaid"
                    Case Is >= 2013
                        qs = " select * from DeducteeTransactions2013 where orgid = '" & orgID & "' and  DeducteeId = '" & dedId & "' "
                        qs = qs & " and finyear =" & finyear & " AND FormCode = '" & iFormCode.Replace("'", "") & "' "
                        qs = qs & " and challanid in (Select challanid from HeadentryTaxdeposit2013 where orgid = '" & orgID & "' and finyear =" & finyear & " and ChallanMonth " & Q & " ) order by DateAmountPaid"
                    Case Else
                        qs = " select * from DeducteeTransactions where orgid = '" & orgID & "' and  DeducteeId = '" & dedId & "' "
                        qs = qs & " and finyear =" & finyear & " and SectionCode= '" & section & "' "
                        qs = qs & " and challanid in (Select challanid from HeadentryTaxdeposit where orgid = '" & orgID & "' and finyear =" & finyear & " and ChallanMonth " & Q & " ) order by DateAmountPaid"
                End Select
            Else
                ' Without an organisation, every organisation's rows for the deductee are
                ' searched. From 2013 the form code filter is added only when iFormCode is not
                ' blank.
                Select Case CInt(finyear)
                    Case Is >= 2013

                        qs = "select * from DeducteeTransactions2013 where  DeducteeId = '" & dedId & "' "
                        qs = qs & " and finyear =" & finyear & " and SectionCode= '" & section & "' " & IIf(iFormCode.Trim().Length = 0, "", " AND FormCode = '" & iFormCode.Replace("'", "") & "' ")

                        qs = qs & " and challanid in (Select challanid from HeadentryTaxdeposit2013 where finyear =" & finyear & " and ChallanMonth " & Q & " ) order by DateAmountPaid"
                    Case Else
                        qs = "select * from DeducteeTransactions where  DeducteeId = '" & dedId & "' "
                        qs = qs & " and finyear =" & finyear & " and SectionCode= '" & section & "' "
                        qs = qs & " and challanid in (Select challanid from HeadentryTaxdeposit where finyear =" & finyear & " and ChallanMonth " & Q & " ) order by DateAmountPaid"
                End Select

            End If
            Return ClsDLDataManager.getDataReader(qs)



        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            Return Nothing

        End Try
    End Function
    ''' <summary>
    ''' Same result shape as getTranctionInfo1, but it always reads DeducteeTransactions and
    ''' HeadentryTaxdeposit, whatever the year. It also treats Quarter "0" like "1", so both give
    ''' challan months 1 to 3.
    ''' </summary>
    Function getTranctionInfo(ByVal dedId As String, ByVal section As String, ByVal month As String, ByVal finyear As String, ByVal Quarter As String, ByVal AllQuarter As Boolean, Optional ByVal orgid As String = "") As OleDbDataReader
        Try
            Dim str As String = ""
            Dim Q As String = ""
            If Not AllQuarter Then
                If Quarter = "0" Then
                    str = "(4,5,6)"
                    Q = " in(1,2,3)"
                ElseIf Quarter = "1" Then
                    str = "(4,5,6)"
                    Q = " in(1,2,3)"
                ElseIf Quarter = "2" Then
                    str = "(7,8,9)"
                    Q = " in(4,5,6)"
                ElseIf Quarter = "3" Then
                    str = "(10,11,12)"
                    Q = " in(7,8,9)"
                ElseIf Quarter = "4" Then
                    str = "(1,2,3)"
                    Q = " in(10,11,12)"
                End If
            Else
                str = "(4,5,6,7,8,9,10,11,12,1,2,3)"
                Q = " in(4,5,6,7,8,9,10,11,12,1,2,3)"
            End If
            ' A non-empty orgid limits both the transactions and the challan subquery to that
            ' organisation. Otherwise challans of any organisation in the year qualify.
            If orgid <> "" Then
                qs = " select * from DeducteeTransactions where orgid = '" & orgid & "' and  DeducteeId = '" & dedId & "' "
                qs = qs & " and finyear =" & finyear & " and SectionCode= '" & section & "' "

                qs = qs & " and challanid in (Select challanid from HeadentryTaxdeposit where orgid = '" & orgid & "' and finyear =" & finyear & " and ChallanMonth " & Q & " ) order by DateAmountPaid"
            Else
                qs = "select * from DeducteeTransactions where  DeducteeId = '" & dedId & "' "
                qs = qs & " and finyear =" & finyear & " and SectionCode= '" & section & "' "

                qs = qs & " and challanid in (Select challanid from HeadentryTaxdeposit where finyear =" & finyear & " and ChallanMonth " & Q & " ) order by DateAmountPaid"

            End If
            Return ClsDLDataManager.getDataReader(qs)

        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            Return Nothing

        End Try
    End Function
    'Fetching each value to put into the main16A and details 
    Function getTranctionInfo2010(ByVal dedId As String, ByVal section As String, ByVal month As String, ByVal finyear As String, ByVal Quarter As String, ByVal AllQuarter As Boolean, Optional ByVal orgid As String = "") As OleDbDataReader
        Try
            Dim str As String = ""
            Dim Q As String = ""
            If Quarter = "0" Then
                str = "(4,5,6)"
                Q = " in(1,2,3)"
            ElseIf Quarter = "1" Then
                str = "(4,5,6)"
                Q = " in(1,2,3)"
            ElseIf Quarter = "2" Then
                str = "(7,8,9)"
                Q = " in(4,5,6)"
            ElseIf Quarter = "3" Then
                str = "(10,11,12)"
                Q = " in(7,8,9)"
            ElseIf Quarter = "4" Then
                str = "(1,2,3)"
                Q = " in(10,11,12)"
            End If
            If orgid <> "" Then
                qs = " select * from DeducteeTransactions where orgid = '" & orgid & "' and  DeducteeId = '" & dedId & "' "
                qs = qs & " and finyear =" & finyear & " and SectionCode= '" & section & "' "
                qs = qs & " and challanid in (Select challanid from HeadentryTaxdeposit where orgid = '" & orgid & "' and finyear =" & finyear & " and ChallanMonth " & Q & " ) order by DateAmountPaid"
            Else
                qs = "select * from DeducteeTransactions where  DeducteeId = '" & dedId & "' "
                qs = qs & " and finyear =" & finyear & " and SectionCode= '" & section & "' "
                qs = qs & " and challanid in (Select challanid from HeadentryTaxdeposit where finyear =" & finyear & " "
                qs = qs & " and ChallanMonth " & Q & " ) order by DateAmountPaid"
            End If
            Return ClsDLDataManager.getDataReader(qs)

        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            Return Nothing

        End Try
    End Function
    ''' <summary>
    ''' Inserts one detail16A row. detail must already be the comma-separated SQL value list, with
    ''' strings quoted, in the column order written below: 14 values for years after 2009 and 12
    ''' otherwise.
    ''' </summary>
    Sub FillTempDetail(ByVal detail As String, Optional ByVal finyear As String = "")
        Try
            If Val(finyear) > 2009 Then
                ' The value count has to match the layout CreateTempTable_16A built for the same
                ' year band, or the insert fails and is only logged.
                qs = "Insert into Detail16A(Tid, amountpaid, date_payment, tdsamount, surcharge, educationcess, totaltaxdeposited, ChequeNo, BSRCode, DateTaxDeposited, TransferVoucher, Recpt24G, DDoseq, bookentry) values(" & detail & ")"
            Else
                qs = "Insert into Detail16A(Tid, amountpaid, date_payment, tdsamount, surcharge, educationcess, totaltaxdeposited, ChequeNo, BSRCode, DateTaxDeposited, TransferVoucher, bookentry) values(" & detail & ")"
            End If
            ClsDLDataManager.executequery(qs, True)
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Inserts one Main16A row from a prepared value list. First it widens nature to 500 characters
    ''' and makes it NOT NULL, so a null nature value is rejected.
    ''' </summary>
    Sub FillTempMain(ByVal main As String, Optional ByVal finyear As String = "")
        Try
            ' The ALTER runs on every call. If it throws, the Catch is reached before the insert,
            ' so no row is added.
            ClsDLDataManager.executequery("ALTER TABLE dbo.Main16A ALTER COLUMN Nature VARCHAR(500) NOT NULL;", True)
            If Val(finyear) > 2009 Then
                ' The value order follows this column list, not the table's creation order:
                ' pan_deductee comes before panpayee, and Q4AcknowledgementNo comes after place.
                ' There are 28 values after 2009 and 21 otherwise.
                qs = "Insert into Main16A (Tid,name,Address,tdscircle,namedeductee,addressdeductee, tax_acnumber,nature,pan_deductee ,panpayee,fullname,designation,startdate,enddate,Q1AcknowledgementNo, Q2AcknowledgementNo,Q3AcknowledgementNo,cdate, place,Q4AcknowledgementNo,AmtinWords,OrgID,DeducteeID,FinYear,sectioncode,TotalDeposit,PTID, formcode) values(" & main & ")"
            Else
                qs = "Insert into Main16A (Tid,name,Address,tdscircle,namedeductee,addressdeductee, tax_acnumber,nature,pan_deductee ,panpayee,fullname,designation,startdate,enddate,Q1AcknowledgementNo, Q2AcknowledgementNo,Q3AcknowledgementNo,cdate, place,Q4AcknowledgementNo,AmtinWords) values(" & main & ")"
            End If
            ClsDLDataManager.executequery(qs, True)
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Marks all of a deductee's transactions for one section and year as reported by setting
    ''' ReportStatus to 1. Queries called with chk True then leave them out, because they require
    ''' ReportStatus = 0.
    ''' </summary>
    Sub UpdateStatus(ByVal orgid As String, ByVal dedid As String, ByVal SectionCode As String, ByVal finyear As String)
        Try
            Select Case CInt(finyear)

                Case Is >= 2013
                    qs = "Update DeducteeTransactions2013 Set ReportStatus = 1 where Orgid = '" & orgid & "' and DeducteeId = '" & dedid & "' and SectionCode = '" & SectionCode & "' and finyear =" & finyear & ""
                Case Else
                    qs = "Update DeducteeTransactions Set ReportStatus = 1 where Orgid = '" & orgid & "' and DeducteeId = '" & dedid & "' and SectionCode = '" & SectionCode & "' and finyear =" & finyear & ""
            End Select
            ClsDLDataManager.executequery(qs, True)

        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Runs caller-supplied SQL through the same executor and logs instead of throwing, so the
    ''' caller gets no sign that it failed.
    ''' </summary>
    Sub ExecuteQuery(ByVal qry As String)
        Try
            ClsDLDataManager.executequery(qry, True)
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Stores the printed counter for one named 16A series of an organisation. getSeries16A reads
    ''' the same OrgSeriesDetail row back.
    ''' </summary>
    Sub UpdateSeries16A(ByVal series As Integer, ByVal Orgid As String, ByVal Seriestext As String)
        Try
            qs = "update OrgSeriesDetail set Printed16A=" & series & " where  Series16A='" & Seriestext & "' and orgid='" & Orgid & "'"
            ClsDLDataManager.executequery(qs, True)

        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Returns the joined print data from the work tables filled by FillTempMain and
    ''' FillTempDetail, with a column set matching the year band those tables were built with.
    ''' </summary>
    Function get16Adata(Optional ByVal finyear As String = "") As DataTable
        Try
            Dim dt16A As New DataTable

            If Val(finyear) > 2009 Then
                ' Rows are matched on TID, so a detail16A row appears only when a Main16A row has
                ' the same TID, and one Main16A row with three details gives three result rows.
                qs = "SELECT d.amountpaid, d.date_payment, d.tdsamount, d.surcharge, d.educationcess, d.totaltaxdeposited, d.chequeno, d.bsrcode, d.datetaxdeposited, " & _
              "d.transfervoucher, m.name, m.[address], m.namedeductee, m.addressdeductee, m.tax_acnumber, m.nature, m.panpayee, m.pan_deductee, m.startdate, " & _
              "m.enddate, m.place, m.cdate, m.fullname, m.designation, m.Q1AcknowledgementNo, m.Q2AcknowledgementNo, m.Q3AcknowledgementNo, m.Q4AcknowledgementNo, " & _
              "m.AmtinWords, m.OrgID, m.DeducteeID, m.FinYear, m.SectionCode, d.Recpt24G, d.DDoseq, m.ptid, d.bookentry, m.FormCode " & _
              "FROM Main16A m INNER JOIN detail16A d ON m.TID=d.TID"
            Else
                ' The older query lists both tables with no join condition, so each Main16A row is
                ' paired with each detail16A row. The result has one row per detail only when
                ' Main16A holds a single row.
                qs = "SELECT detail16A.amountpaid, detail16A.date_payment, detail16A.tdsamount, detail16A.surcharge, detail16A.educationcess, " & _
                 "detail16A.totaltaxdeposited, detail16A.chequeno, detail16A.bsrcode, detail16A.datetaxdeposited, detail16A.transfervoucher, Main16A.name, " & _
                 "Main16A.address, Main16A.namedeductee, Main16A.addressdeductee, Main16A.tax_acnumber, Main16A.nature, Main16A.panpayee, " & _
                 "Main16A.pan_deductee, Main16A.startdate, Main16A.enddate, Main16A.place, Main16A.cdate, Main16A.fullname, Main16A.designation, " & _
                 "Main16A.Q1AcknowledgementNo, Main16A.Q2AcknowledgementNo, Main16A.Q3AcknowledgementNo, Main16A.Q4AcknowledgementNo, " & _
                 "Main16A.AmtinWords FROM Main16A Main16A , detail16A detail16A"
            End If
            dt16A = ClsDLDataManager.getTable(qs, True, False)
            Return dt16A
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Finds deductee ids in one organisation by PAN. findText is appended as-is after the orgid
    ''' test, so it must be empty or a further SQL condition that starts with "and".
    ''' </summary>
    Function get_Recipent_pan_detail(ByVal orgid As String, ByVal pan As String, Optional ByVal findText As String = "") As OleDbDataReader
        Try
            ' Only the PAN has its single quotes doubled. For example, a PAN typed as O'X becomes
            ' 'O''X' inside the statement.
            qs = "select DeducteeId from DeducteeMaster where pan='" & pan.Replace("'", "''") & "' and orgid='" & orgid & "' " & findText & ""
            Return ClsDLDataManager.getDataReader(qs)
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the deductee id when that deductee has transactions for the section and year,
    ''' optionally in a given month and, when chk is True, only among rows not yet marked by
    ''' UpdateStatus.
    ''' </summary>
    Function get_Pan_Recepient(ByVal orgid As String, ByVal deducteeid As String, ByVal finyear As String, ByVal section As String, ByVal month As String, ByVal chk As Boolean) As OleDbDataReader
        Try
            Select Case CInt(finyear)

                Case Is >= 2013
                    If chk Then
                        ' In the 2013 band, chk True checks ReportStatus only and does not apply
                        ' the month. chk False checks the month only.
                        qs = "select distinct Deducteeid from DeducteeTransactions2013 where Orgid = '" & orgid & "' and DeducteeId = '" & deducteeid & "' and finyear =" & finyear & " and SectionCode = '" & section & "' and ReportStatus = 0 "
                    Else
                        ' The month name becomes a number by parsing "01 <month> 08" as a date.
                        ' For example, "April" gives 1 April 2008 and DatePart returns 4. A name
                        ' that does not parse throws, and the method logs it and returns Nothing.
                        qs = "select distinct Deducteeid from DeducteeTransactions2013 where Orgid = '" & orgid & "' and DeducteeId = '" & deducteeid & "' and finyear =" & finyear & " and SectionCode = '" & section & "'  and datepart(""m"", DateAmountPaid)=" & DatePart(DateInterval.Month, Convert.ToDateTime("01 " & month & " 08")) & "  "
                    End If
                Case Else

                    If chk Then
                        ' Before 2013, chk True applies both the month and ReportStatus = 0.
                        qs = "select distinct Deducteeid from DeducteeTransactions where Orgid = '" & orgid & "' and DeducteeId = '" & deducteeid & "' and finyear =" & finyear & " and SectionCode = '" & section & "' and datepart(""m"", DateAmountPaid)=" & DatePart(DateInterval.Month, Convert.ToDateTime("01 " & month & " 08")) & "  and ReportStatus = 0"

                    Else
                        qs = "select distinct Deducteeid from DeducteeTransactions where Orgid = '" & orgid & "' and DeducteeId = '" & deducteeid & "' and finyear =" & finyear & " and SectionCode = '" & section & "' and datepart(""m"", DateAmountPaid)=" & DatePart(DateInterval.Month, Convert.ToDateTime("01 " & month & " 08")) & "  "
                    End If
            End Select


            Return ClsDLDataManager.getDataReader(qs)
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            Return Nothing

        End Try
    End Function
    ''' <summary>
    ''' Same check as the overload above, without any month condition. chk True again keeps only
    ''' rows whose ReportStatus is still 0.
    ''' </summary>
    Function get_Pan_Recepient(ByVal orgid As String, ByVal deducteeid As String, ByVal finyear As String, ByVal section As String, ByVal chk As Boolean) As OleDbDataReader
        Try
            Select Case CInt(finyear)

                Case Is >= 2013
                    If chk Then
                        qs = "select distinct DeducteeId from DeducteeTransactions2013 where Orgid = '" & orgid & "' and DeducteeId = '" & deducteeid & "' and finyear =" & finyear & " and SectionCode = '" & section & "'  and ReportStatus = 0"

                    Else
                        qs = "select distinct DeducteeId from DeducteeTransactions2013 where Orgid = '" & orgid & "' and DeducteeId = '" & deducteeid & "' and finyear =" & finyear & " and SectionCode = '" & section & "'"
                    End If
                Case Else
                    If chk Then
                        qs = "select distinct DeducteeId from DeducteeTransactions where Orgid = '" & orgid & "' and DeducteeId = '" & deducteeid & "' and finyear =" & finyear & " and SectionCode = '" & section & "'  and ReportStatus = 0"

                    Else
                        qs = "select distinct DeducteeId from DeducteeTransactions where Orgid = '" & orgid & "' and DeducteeId = '" & deducteeid & "' and finyear =" & finyear & " and SectionCode = '" & section & "'"
                    End If
            End Select


            Return ClsDLDataManager.getDataReader(qs)
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            Return Nothing

        End Try
    End Function

    ''' <summary>
    ''' Returns the OrgSeriesDetail row for one organisation and series name, including the
    ''' Printed16A counter that UpdateSeries16A writes.
    ''' </summary>
    Function getSeries16A(ByVal orgid As String, ByVal series As String) As DataTable
        Try
            Dim dt As New DataTable

            qs = "Select orgid, Series16A, Printed16A from OrgSeriesDetail where orgid='" & orgid & "' and Series16A='" & series & "'"
            dt = ClsDLDataManager.getTable(qs, True, False)

            Return dt
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            Return Nothing

        End Try
    End Function

    ''' <summary>
    ''' Returns the deductees that have transactions for the given section in the quarter that
    ''' contains month, as Deductee Name, empname, empcode and PAN columns ordered by first name,
    ''' optionally narrowed by findText.
    ''' </summary>
    Function getRecipient(ByVal orgid As String, ByVal finyear As Integer, ByVal section As String, ByVal month As String, ByVal chk As Boolean, ByVal findText As String, Optional ByVal iFormCode As String = "") As OleDbDataReader
        Try
            Select Case finyear
                Case Is >= 2013

                    ' From 2013 the month name picks the quarter number q used against CH_Qtr and
                    ' DDqtr: April to June gives 1, July to September 2, October to December 3 and
                    ' January to March 4. An unknown name leaves q at 0.
                    Dim str As String = "(1,2,3)"
                    Dim st As String = "in(10,11,12)"
                    Dim q As New Short
                    q = 0
                    If (month = "January" Or month = "February" Or month = "March") Then
                        str = "(1,2,3)"
                        st = "in(10,11,12)"
                        q = 4
                    ElseIf (month = "April" Or month = "May" Or month = "June") Then
                        str = "(4,5,6)"
                        st = " in(1,2,3)"
                        q = 1
                    ElseIf (month = "July" Or month = "August" Or month = "September") Then
                        str = "(7,8,9)"
                        st = " in(4,5,6)"
                        q = 2
                    ElseIf (month = "October" Or month = "November" Or month = "December") Then
                        str = "(10,11,12)"
                        st = " in(7,8,9)"
                        q = 3
                    End If
                    If chk Then
                        ' The statement drops any existing #TempDataTable first, so it can be run
                        ' again on the same connection without the SELECT INTO failing on an
                        ' existing table.
                        qs = "IF OBJECT_ID (N'tempdb..#TempDataTable', N'U') IS NOT NULL DROP TABLE #TempDataTable "
                        ' section sits inside in ('...'), so a caller can pass several codes
                        ' joined by "','". For example, "193','94A" becomes in ('193','94A').
                        qs += "SELECT distinct DeducteeID INTO #TempDataTable from DeducteeTransactions2013 where orgid='" & orgid & "' and finyear=" & finyear & " and SectionCode in ('" & section & "')  " & IIf(iFormCode.Trim().Length = 0, "", " and FormCode = '" & iFormCode.Replace("'", "") & "' ")
                        qs += "and challanid in (select challanid from HeadentryTaxdeposit2013 where orgid='" & orgid & "' and finyear=" & finyear & " "
                        qs += "and CH_Qtr=" & q & ") and ReportStatus = 0 "
                        ' The second SELECT adds option1 from the joined transactions. Because
                        ' DISTINCT covers option1, a deductee with two different option1 values
                        ' appears twice.
                        qs += "SELECT DISTINCT DM.DeducteeCode as [Deductee Name], FirstName as empname,DM.DeducteeID as empcode,DM.pan as [PAN], DT.option1 from DeducteeMaster DM LEFT OUTER JOIN DeducteeTransactions2013 DT ON DT.DeducteeID=DM.DeducteeID "
                        ' findText is placed after the temp-table test and before ORDER BY, so it
                        ' has to be an SQL condition starting with "and".
                        qs += "where DM.orgid='" & orgid & "' and SectionCode in ('" & section & "') " & IIf(iFormCode.Trim().Length = 0, "", " and FormCode = '" & iFormCode.Replace("'", "") & "' ") & " AND DDqtr = " & q & " and DM.DeducteeID in(SELECT DeducteeID FROM #TempDataTable) " & findText & " order by FirstName "

                    Else

                        qs = "IF OBJECT_ID (N'tempdb..#TempDataTable', N'U') IS NOT NULL DROP TABLE #TempDataTable "
                        qs += "SELECT distinct DeducteeID INTO #TempDataTable from DeducteeTransactions2013 where orgid='" & orgid & "' and finyear=" & finyear & " and SectionCode in ('" & section & "')  " & IIf(iFormCode.Trim().Length = 0, "", " and FormCode = '" & iFormCode.Replace("'", "") & "' ")
                        qs += "and challanid in (select challanid from HeadentryTaxdeposit2013 where orgid='" & orgid & "' and finyear=" & finyear & " "
                        qs += "and CH_Qtr=" & q & ") "
                        qs += "SELECT DISTINCT DM.DeducteeCode as [Deductee Name], FirstName as empname,DM.DeducteeID as empcode,DM.pan as [PAN], DT.option1 from DeducteeMaster DM LEFT OUTER JOIN DeducteeTransactions2013 DT ON DT.DeducteeID=DM.DeducteeID "
                        qs += "where DM.orgid='" & orgid & "' and SectionCode in ('" & section & "') " & IIf(iFormCode.Trim().Length = 0, "", " and FormCode = '" & iFormCode.Replace("'", "") & "' ") & " AND DDqtr = " & q & " and DM.DeducteeID in(SELECT DeducteeID FROM #TempDataTable) " & findText & " order by FirstName "

                    End If
                ' From 2010 to 2012 the month name chooses challan months instead of a quarter
                ' number. For example, "October" gives challanMonth in(7,8,9).
                Case Is > 2009
                    ' For getting Q2 deductee in Q3 withing same Financial year. i.e. Form 16 of Q2 generated in Q3
                    Dim str As String = "(1,2,3)"
                    Dim st As String = ""
                    If (month = "January" Or month = "February" Or month = "March") Then
                        str = "(1,2,3)"
                        st = "in(10,11,12)"
                    ElseIf (month = "April" Or month = "May" Or month = "June") Then
                        str = "(4,5,6)"
                        st = " in(1,2,3)"
                    ElseIf (month = "July" Or month = "August" Or month = "September") Then
                        str = "(7,8,9)"
                        st = " in(4,5,6)"
                    ElseIf (month = "October" Or month = "November" Or month = "December") Then
                        str = "(10,11,12)"
                        st = " in(7,8,9)"
                    End If

                    If chk Then
                        qs = "select DeducteeCode as [Deductee Name], FirstName as empname,DeducteeID as empcode,pan as [PAN] from DeducteeMaster "
                        qs += " where DeducteeID in(Select distinct DeducteeID from DeducteeTransactions "
                        qs += " where orgid='" & orgid & "' and finyear=" & finyear & " and SectionCode  in ('" & section & "') " & IIf(iFormCode.Trim().Length = 0, "", " and FormCode = '" & iFormCode.Replace("'", "") & "' ")
                        ' With chk True, only deductees that still have ReportStatus = 0 rows in
                        ' those challans are listed.
                        qs += " and challanid in (select challanid from HeadentryTaxdeposit where orgid='" & orgid & "' and finyear=" & finyear & " and challanMonth " & st & " ) and ReportStatus = 0 ) " & findText & " "

                        qs += " and orgid='" & orgid & "' order by FirstName "
                    Else
                        qs = "select DeducteeCode as [Deductee Name], FirstName as empname,DeducteeID as empcode,pan as [PAN] from DeducteeMaster "
                        qs += " where DeducteeID in(Select distinct DeducteeID from DeducteeTransactions "
                        qs += " where orgid='" & orgid & "' and finyear=" & finyear & " and SectionCode  in ('" & section & "') " & IIf(iFormCode.Trim().Length = 0, "", " and FormCode = '" & iFormCode.Replace("'", "") & "' ")
                        qs += " and challanid in (select challanid from HeadentryTaxdeposit where orgid='" & orgid & "' and finyear=" & finyear & " "
                        qs += " and challanMonth " & st & " )) " & findText & " "
                        qs += " and orgid='" & orgid & "'  order by FirstName "
                    End If
                ' Years up to 2009 match the single month of DateAmountPaid, parsed from the month
                ' name as in get_Pan_Recepient, instead of challan months.
                Case Else
                    If chk Then
                        qs = "select DeducteeCode as [Deductee Name], FirstName as empname,DeducteeID as empcode,pan as [PAN] from DeducteeMaster "
                        qs += " where DeducteeID in(Select distinct DeducteeID from DeducteeTransactions "
                        qs += " where orgid='" & orgid & "' and finyear=" & finyear & " and SectionCode  in ('" & section & "') " & IIf(iFormCode.Trim().Length = 0, "", " and FormCode = '" & iFormCode.Replace("'", "") & "' ")
                        qs += " and datepart(""m"", DateAmountPaid)=" & DatePart(DateInterval.Month, Convert.ToDateTime("01 " & month & " 08")) & " "
                        qs += " and ReportStatus = 0 ) " & findText & "  "

                        qs += " and orgid='" & orgid & "' order by FirstName "
                    Else
                        qs = "select DeducteeCode as [Deductee Name], FirstName as empname,DeducteeID as empcode,pan as [PAN] from DeducteeMaster "
                        qs += " where DeducteeID in(Select distinct DeducteeID from DeducteeTransactions "
                        qs += " where orgid='" & orgid & "' and finyear=" & finyear & " and SectionCode  in ('" & section & "') " & IIf(iFormCode.Trim().Length = 0, "", " and FormCode = '" & iFormCode.Replace("'", "") & "' ")
                        qs += " and  datepart(""m"", DateAmountPaid)=" & DatePart(DateInterval.Month, Convert.ToDateTime("01 " & month & " 08")) & ") "
                        qs += "" & findText & "  "

                        qs += " and orgid='" & orgid & "' order by FirstName "
                    End If

            End Select



            Return ClsDLDataManager.getDataReader(qs)
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            Return Nothing

        End Try
    End Function
    ''' <summary>
    ''' Returns the same columns as getRecipient for one named deductee, matched on section and on
    ''' the month of DateAmountPaid, with chk True adding ReportStatus = 0.
    ''' </summary>
    Function getRecipient_deductee(ByVal orgid As String, ByVal deducteeid As String, ByVal finyear As Integer, ByVal section As String, ByVal month As String, ByVal chk As Boolean) As OleDbDataReader
        Try
            Select Case finyear
                Case Is >= 2013
                    If chk Then
                        qs = "select DeducteeCode as [Deductee Name], FirstName as empname,DeducteeID as empcode,pan as [PAN] from DeducteeMaster " & _
                        "where DeducteeID in(Select distinct DeducteeID from DeducteeTransactions2013 " & _
                        "where orgid='" & orgid & "' and DeducteeID='" & deducteeid & "' and finyear=" & finyear & " and SectionCode  in ('" & section & "') and datepart(""m"", DateAmountPaid)=" & DatePart(DateInterval.Month, Convert.ToDateTime("01 " & month & " 08")) & " and ReportStatus = 0 )" & _
                        "order by FirstName "
                    Else
                        qs = "select DeducteeCode as [Deductee Name], FirstName as empname,DeducteeID as empcode,pan as [PAN] from DeducteeMaster " & _
                        "where DeducteeID in(Select distinct DeducteeID from DeducteeTransactions2013 " & _
                        "where orgid='" & orgid & "' and DeducteeID='" & deducteeid & "' and finyear=" & finyear & " and SectionCode  in ('" & section & "') and  datepart(""m"", DateAmountPaid)=" & DatePart(DateInterval.Month, Convert.ToDateTime("01 " & month & " 08")) & ") " & _
                        "order by FirstName "


                    End If
                Case Else
                    If chk Then
                        qs = "select DeducteeCode as [Deductee Name], FirstName as empname,DeducteeID as empcode,pan as [PAN] from DeducteeMaster " & _
                        "where DeducteeID in(Select distinct DeducteeID from DeducteeTransactions " & _
                        "where orgid='" & orgid & "' and DeducteeID='" & deducteeid & "' and finyear=" & finyear & " and SectionCode  in ('" & section & "') and datepart(""m"", DateAmountPaid)=" & DatePart(DateInterval.Month, Convert.ToDateTime("01 " & month & " 08")) & " and ReportStatus = 0 )" & _
                        "order by FirstName "
                    Else
                        qs = "select DeducteeCode as [Deductee Name], FirstName as empname,DeducteeID as empcode,pan as [PAN] from DeducteeMaster " & _
                        "where DeducteeID in(Select distinct DeducteeID from DeducteeTransactions " & _
                        "where orgid='" & orgid & "' and DeducteeID='" & deducteeid & "' and finyear=" & finyear & " and SectionCode  in ('" & section & "') and  datepart(""m"", DateAmountPaid)=" & DatePart(DateInterval.Month, Convert.ToDateTime("01 " & month & " 08")) & ") " & _
                        "order by FirstName "


                    End If
            End Select

            Return ClsDLDataManager.getDataReader(qs)
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            Return Nothing

        End Try
    End Function
    ''' <summary>
    ''' Returns the deductees with any transaction for one section in a year, with no month filter.
    ''' Unlike the month overload, section is compared with = and so takes a single code.
    ''' </summary>
    Function getRecipient(ByVal orgid As String, ByVal finyear As Integer, ByVal section As String, ByVal chk As Boolean, ByVal findText As String) As OleDbDataReader
        Try
            Select Case finyear
                Case Is >= 2013
                    If chk Then
                        qs = "select DeducteeCode as [Deductee Name], FirstName as empname,DeducteeID as empcode,pan as [PAN] from DeducteeMaster " & _
                    "where DeducteeID in(Select distinct DeducteeID from DeducteeTransactions2013 " & _
                    "where orgid='" & orgid & "' and finyear=" & finyear & " and SectionCode  ='" & section & "' and ReportStatus = 0 ) " & findText & " " & _
                    "order by FirstName "

                    Else
                        qs = "select DeducteeCode as [Deductee Name],FirstName as empname,DeducteeID as empcode,pan as [PAN] from DeducteeMaster " & _
                        "where DeducteeID in(Select distinct DeducteeID from DeducteeTransactions2013 " & _
                        "where orgid='" & orgid & "' and finyear=" & finyear & " and SectionCode  ='" & section & "') " & findText & " " & _
                        "order by FirstName "
                    End If
                Case Else

                    If chk Then
                        qs = "select DeducteeCode as [Deductee Name], FirstName as empname,DeducteeID as empcode,pan as [PAN] from DeducteeMaster " & _
                    "where DeducteeID in(Select distinct DeducteeID from DeducteeTransactions " & _
                    "where orgid='" & orgid & "' and finyear=" & finyear & " and SectionCode  ='" & section & "' and ReportStatus = 0 ) " & findText & " " & _
                    "order by FirstName "

                    Else
                        qs = "select DeducteeCode as [Deductee Name],FirstName as empname,DeducteeID as empcode,pan as [PAN] from DeducteeMaster " & _
                        "where DeducteeID in(Select distinct DeducteeID from DeducteeTransactions " & _
                        "where orgid='" & orgid & "' and finyear=" & finyear & " and SectionCode  ='" & section & "') " & findText & " " & _
                        "order by FirstName "
                    End If
            End Select

            Return ClsDLDataManager.getDataReader(qs)
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            Return Nothing

        End Try
    End Function
    ''' <summary>
    ''' Single-deductee form of the section and year lookup. It returns the master row only when
    ''' that deductee has a matching transaction, and with chk True only when one is still
    ''' unreported.
    ''' </summary>
    Function getRecipient_deductee(ByVal orgid As String, ByVal deducteeid As String, ByVal finyear As Integer, ByVal section As String, ByVal chk As Boolean) As OleDbDataReader
        Try
            Select Case finyear
                Case Is >= 2013
                    If chk Then
                        qs = "select DeducteeCode as [Deductee Name], FirstName as empname,DeducteeID as empcode,pan as [PAN] from DeducteeMaster " & _
                      "where DeducteeID in(Select distinct DeducteeID from DeducteeTransactions2013 " & _
                        "where orgid='" & orgid & "'  and DeducteeID='" & deducteeid & "' and finyear=" & finyear & " and SectionCode  ='" & section & "' and ReportStatus = 0 )" & _
                        "order by FirstName "

                    Else
                        qs = "select DeducteeCode as [Deductee Name], FirstName as empname,DeducteeID as empcode,pan as [PAN] from DeducteeMaster " & _
                       "where DeducteeID in(Select distinct DeducteeID from DeducteeTransactions2013 " & _
                       "where orgid='" & orgid & "'  and DeducteeID='" & deducteeid & "' and finyear=" & finyear & " and SectionCode  ='" & section & "')" & _
                       "order by FirstName "
                    End If
                Case Else
                    If chk Then
                        qs = "select DeducteeCode as [Deductee Name], FirstName as empname,DeducteeID as empcode,pan as [PAN] from DeducteeMaster " & _
                      "where DeducteeID in(Select distinct DeducteeID from DeducteeTransactions " & _
                        "where orgid='" & orgid & "'  and DeducteeID='" & deducteeid & "' and finyear=" & finyear & " and SectionCode  ='" & section & "' and ReportStatus = 0 )" & _
                        "order by FirstName "

                    Else
                        qs = "select DeducteeCode as [Deductee Name], FirstName as empname,DeducteeID as empcode,pan as [PAN] from DeducteeMaster " & _
                       "where DeducteeID in(Select distinct DeducteeID from DeducteeTransactions " & _
                       "where orgid='" & orgid & "'  and DeducteeID='" & deducteeid & "' and finyear=" & finyear & " and SectionCode  ='" & section & "')" & _
                       "order by FirstName "
                    End If
            End Select

            Return ClsDLDataManager.getDataReader(qs)
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            Return Nothing

        End Try
    End Function

    ''' <summary>
    ''' Same selection as the section-only getRecipient, but returned as a DataTable from getTable
    ''' instead of a reader.
    ''' </summary>
    Function getRecipient_dt(ByVal orgid As String, ByVal finyear As Integer, ByVal section As String, ByVal chk As Boolean, ByVal findText As String) As DataTable
        Try
            Select Case finyear
                Case Is >= 2013
                    If chk Then
                        qs = "select DeducteeCode as [Deductee Name], FirstName as empname,DeducteeID as empcode,pan as [PAN] from DeducteeMaster " & _
                    "where DeducteeID in(Select distinct DeducteeID from DeducteeTransactions2013 " & _
                    "where orgid='" & orgid & "' and finyear=" & finyear & " and SectionCode  ='" & section & "' and ReportStatus = 0 ) " & findText & " " & _
                    "order by FirstName "

                    Else
                        qs = "select DeducteeCode as [Deductee Name], FirstName as empname,DeducteeID as empcode,pan as [PAN] from DeducteeMaster " & _
                        "where DeducteeID in(Select distinct DeducteeID from DeducteeTransactions2013 " & _
                        "where orgid='" & orgid & "' and finyear=" & finyear & " and SectionCode  ='" & section & "') " & findText & " " & _
                        "order by FirstName "
                    End If
                Case Else
                    If chk Then
                        qs = "select DeducteeCode as [Deductee Name], FirstName as empname,DeducteeID as empcode,pan as [PAN] from DeducteeMaster " & _
                    "where DeducteeID in(Select distinct DeducteeID from DeducteeTransactions " & _
                    "where orgid='" & orgid & "' and finyear=" & finyear & " and SectionCode  ='" & section & "' and ReportStatus = 0 ) " & findText & " " & _
                    "order by FirstName "

                    Else
                        qs = "select DeducteeCode as [Deductee Name], FirstName as empname,DeducteeID as empcode,pan as [PAN] from DeducteeMaster " & _
                        "where DeducteeID in(Select distinct DeducteeID from DeducteeTransactions " & _
                        "where orgid='" & orgid & "' and finyear=" & finyear & " and SectionCode  ='" & section & "') " & findText & " " & _
                        "order by FirstName "
                    End If
            End Select

            Return ClsDLDataManager.getTable(qs, True, False)
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            Return Nothing

        End Try
    End Function

    ''' <summary>
    ''' Compares the SQL monthname of each payment month with the month text, so month must be
    ''' spelled exactly as that function returns it. The result comes from ReturnDT instead of
    ''' getTable.
    ''' </summary>
    Function getRecipient_dt(ByVal orgid As String, ByVal finyear As Integer, ByVal section As String, ByVal month As String, ByVal chk As Boolean, ByVal findText As String) As DataTable
        Try
            Select Case finyear
                Case Is >= 2013
                    If chk Then
                        qs = "select DeducteeCode as [Deductee Name], FirstName as empname,DeducteeID as empcode,pan as [PAN] from DeducteeMaster " & _
                    "where DeducteeID in(Select distinct DeducteeID from DeducteeTransactions2013 " & _
                    "where orgid='" & orgid & "' and finyear=" & finyear & " and SectionCode  in ('" & section & "') and monthname( datepart(""m"", DateAmountPaid))='" & month & "' and ReportStatus = 0 ) " & findText & " " & _
                    "order by FirstName "

                    Else
                        qs = "select DeducteeCode as [Deductee Name], FirstName as empname,DeducteeID as empcode,pan as [PAN] from DeducteeMaster " & _
                        "where DeducteeID in(Select distinct DeducteeID from DeducteeTransactions2013 " & _
                        "where orgid='" & orgid & "' and finyear=" & finyear & " and SectionCode  in ('" & section & "') and monthname( datepart(""m"", DateAmountPaid))='" & month & "') " & findText & " " & _
                         " order by FirstName "

                    End If
                Case Else

                    If chk Then
                        qs = "select DeducteeCode as [Deductee Name], FirstName as empname,DeducteeID as empcode,pan as [PAN] from DeducteeMaster " & _
                        "where DeducteeID in(Select distinct DeducteeID from DeducteeTransactions " & _
                        "where orgid='" & orgid & "' and finyear=" & finyear & " and SectionCode  in ('" & section & "') and monthname( datepart(""m"", DateAmountPaid))='" & month & "' and ReportStatus = 0 ) " & findText & " " & _
                        "order by FirstName "
                    Else
                        qs = "select DeducteeCode as [Deductee Name], FirstName as empname,DeducteeID as empcode,pan as [PAN] from DeducteeMaster " & _
                        "where DeducteeID in(Select distinct DeducteeID from DeducteeTransactions " & _
                        "where orgid='" & orgid & "' and finyear=" & finyear & " and SectionCode  in ('" & section & "') and monthname( datepart(""m"", DateAmountPaid))='" & month & "') " & findText & " " & _
                         " order by FirstName "
                    End If
            End Select

            Return ClsDLDataManager.ReturnDT(qs)
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            Return Nothing

        End Try
    End Function
    ''' <summary>
    ''' Adds one row to temp_16A. The values are positional in the column order createtemp_16A
    ''' builds, with option1 as the twelfth column.
    ''' </summary>
    Sub FillTemp_16A(ByVal orgid As String, ByVal Authorgid As String, ByVal deducteeID As String, ByVal finyear As Integer, ByVal month As String, ByVal sectionCode As String, ByVal formCode As String, ByVal section_text As String, ByVal totalPaid As Double, ByVal series As String, Optional ByVal total_str As String = "", Optional ByVal option1 As String = "")
        Try
            Dim temp As String = ""
            temp = section_text
            ' For section code 4BA on 27Q or 26Q, both 194LBA(1) and 194LBA(2) in the section text
            ' are shortened to 194LBA. For example, "194LBA(1)" is stored as "194LBA".
            If formCode = "27Q" And sectionCode = "4BA" Then
                temp = temp.Replace("194LBA(1)", "194LBA").Replace("194LBA(2)", "194LBA")
            ElseIf formCode = "26Q" And sectionCode = "4BA" Then
                temp = temp.Replace("194LBA(1)", "194LBA").Replace("194LBA(2)", "194LBA")
            End If
            ' month is written without quotes and goes into a numeric column, so it must be
            ' numeric text such as "4". totalPaid is written in quotes, using the current
            ' culture's number format.
            qs = "insert into temp_16A values('" & orgid & "','" & Authorgid & "','" & deducteeID & "'," & finyear & "," & month & ",'" & sectionCode & "','" & formCode & "','" & temp & "','" & totalPaid & "','" & series & "','" & total_str & "','" & option1 & "')"
            ClsDLDataManager.executequery(qs, True)
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)

        End Try
    End Sub
    ''' <summary>
    ''' Same insert as FillTemp_16A, but the twelfth value is qtr written as a bare number. For
    ''' example, qtr 2 ends the list with ,2) into the option1 column.
    ''' </summary>
    Sub FillTemp_16ANew(ByVal orgid As String, ByVal Authorgid As String, ByVal deducteeID As String, ByVal finyear As Integer, ByVal month As String, ByVal sectionCode As String, ByVal formCode As String, ByVal section_text As String, ByVal totalPaid As Double, ByVal series As String, Optional ByVal total_str As String = "", Optional ByVal qtr As Integer = 0)
        Try
            Dim temp As String = ""
            temp = section_text
            If formCode = "27Q" And sectionCode = "4BA" Then
                temp = temp.Replace("194LBA(1)", "194LBA").Replace("194LBA(2)", "194LBA")
            ElseIf formCode = "26Q" And sectionCode = "4BA" Then
                temp = temp.Replace("194LBA(1)", "194LBA").Replace("194LBA(2)", "194LBA")
            End If
            qs = "insert into temp_16A values('" & orgid & "','" & Authorgid & "','" & deducteeID & "'," & finyear & "," & month & ",'" & sectionCode & "','" & formCode & "','" & temp & "','" & totalPaid & "','" & series & "','" & total_str & "'," & qtr & ")"
            ClsDLDataManager.executequery(qs, True)
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)

        End Try
    End Sub
    ''' <summary>
    ''' Returns the sum of the eight TDS, surcharge and cess amount columns for one deductee,
    ''' section and year, optionally limited to one payment month.
    ''' </summary>
    Function totalPaid(ByVal deducteeID As String, ByVal finyear As String, ByVal section As String, Optional ByVal month As Integer = 0, Optional ByVal Chmnt As String = "") As Double
        Try
            ' After 2009 the month is always applied through IN, so the default month 0 becomes in
            ' (0) and no payment month matches.
            If CInt(finyear) > 2009 Then
                qs = "select sum(TDSAmtUser + TDSAmtUserLessPres + SurchargeAmtUser + SurAmtUserLessPres + ECAmtUser + SHECAmtUser + SHECAmtUserLessPres + EcessAmtUserLessPres) as total from DeducteeTransactions where DeducteeId='" & deducteeID & "' and sectioncode ='" & section & "' and finyear=" & finyear & " and datepart(""m"", DateAmountPaid) in (" & month & ")"
            Else
                If month <> 0 Then
                    qs = "select sum(TDSAmtUser + TDSAmtUserLessPres + SurchargeAmtUser + SurAmtUserLessPres + ECAmtUser + SHECAmtUser + SHECAmtUserLessPres + EcessAmtUserLessPres) as total from DeducteeTransactions where DeducteeId='" & deducteeID & "' and sectioncode ='" & section & "' and finyear=" & finyear & " and datepart(""m"", DateAmountPaid)=" & month & ""
                Else
                    qs = "select sum(TDSAmtUser + TDSAmtUserLessPres + SurchargeAmtUser + SurAmtUserLessPres + ECAmtUser + SHECAmtUser + SHECAmtUserLessPres + EcessAmtUserLessPres) as total from DeducteeTransactions where DeducteeId='" & deducteeID & "' and sectioncode ='" & section & "' and finyear=" & finyear & ""

                End If

            End If

            ' If the query or the conversion throws, the error is logged and the function ends
            ' without a Return, so it yields 0 as Double's default.
            Return ClsDLDataManager.GetScalarValue(qs)
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)

        End Try
    End Function
    ''' <summary>
    ''' Returns the sum of TotalTaxdeposited for one deductee, section and year, counting only
    ''' transactions whose challans fall in the months given by Chmnt.
    ''' </summary>
    Function totalPaid2010(ByVal deducteeID As String, ByVal finyear As String, ByVal section As String, ByVal month As String, Optional ByVal orgid As String = "", Optional ByVal Chmnt As String = "", Optional ByVal iformcode As String = "") As Double
        Try
            Select Case CInt(finyear)

                Case Is >= 2013
                    qs = "select sum(TotalTaxdeposited) as total from DeducteeTransactions2013 where orgid = '" & orgid & "' and DeducteeId='" & deducteeID & "' and sectioncode ='" & section & "' and finyear=" & finyear & " " & IIf(iformcode.Trim().Length = 0, "", " and FormCode = '" & iformcode.Replace("'", "") & "' ")
                    qs += " and challanid in (select challanid from HeadentryTaxdeposit2013 where orgid='" & orgid & "' and finyear=" & finyear & " "
                    ' Chmnt is pasted directly after challanMonth, so it must be a complete IN
                    ' fragment such as " in(4,5,6)", in the same form the quarter mappings in this
                    ' class build.
                    qs += " and challanMonth " & Chmnt & " ) "
                Case Is > 2009
                    qs = "select sum(TotalTaxdeposited) as total from DeducteeTransactions where orgid = '" & orgid & "' and DeducteeId='" & deducteeID & "' and sectioncode ='" & section & "' and finyear=" & finyear & " "
                    qs += " and challanid in (select challanid from HeadentryTaxdeposit where orgid='" & orgid & "' and finyear=" & finyear & " "
                    qs += " and challanMonth " & Chmnt & " ) "

                Case Else


            End Select

            ' Val turns the scalar's text into a number. As in totalPaid, a thrown error ends the
            ' function without a Return, which yields 0.
            Return Val(ClsDLDataManager.GetScalarValue(qs))
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)

        End Try
    End Function
    ''' <summary>
    ''' Makes sure temp_16A exists with the option1 column and a 1000-character Section_Text, then
    ''' empties it. Unlike CreateTempTable_16A, an existing table is kept rather than dropped.
    ''' </summary>
    Sub createtemp_16A()
        Try
            Dim tblSchema As DataTable
            Dim BlnflagDet As Boolean = True
            tblSchema = ClsDLDataManager.GetDataBaseTable

            ' The table is created only when the schema list does not show it, so an existing
            ' temp_16A keeps its columns and is brought up to date by the later blocks.
            If tblSchema.Select("TABLE_NAME='temp_16A'").Length > 0 Then BlnflagDet = False
            If BlnflagDet = True Then
                qs = "CREATE TABLE temp_16A( OrgId varchar(50),AuthOrgId varchar(50), DeducteeId varchar(50),Finyear numeric(18,2) ,[month] numeric(18,2),[SectionCode]  varchar(20),FormCode varchar(20),Section_Text varchar(150), TotalPaid numeric(18,2) ,Series varchar(50), AmtinWords varchar(250))"
                ClsDLDataManager.executequery(qs, True)
            End If
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)

        End Try

        Try
            Dim dt As New DataTable
            qs = "SELECT * FROM temp_16A"
            ' Reading SELECT * gives the current column set, and the check adds option1 only when
            ' it is missing, so repeated runs do not try to add the column twice.
            dt = ClsDLDataManager.getTable(qs, True, False)
            If Not dt.Columns.Contains("option1") Then
                qs = "ALTER TABLE temp_16A ADD option1 varchar(25)"
                ClsDLDataManager.executequery(qs, True)

            End If
        Catch ex As Exception

        End Try
        ' Each step has its own Try, so a failure in adding the column or in the delete does not
        ' stop the later steps. The column-add and widen blocks discard their errors without
        ' logging.
        Try
            qs = "delete from temp_16A"
            ClsDLDataManager.executequery(qs, True)
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)

        End Try
        Try
            ' Widens Section_Text from the created 150 characters to 1000 on every call. Section
            ' texts from FillTemp_16A need this, because longer text would otherwise be rejected.
            ClsDLDataManager.executequery("ALTER TABLE temp_16A ALTER COLUMN Section_Text VARCHAR(1000)", True)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Removes temp_16A when the schema list shows it. A failed drop is logged and otherwise
    ''' ignored.
    ''' </summary>
    Sub droptemp_16A()
        Try
            Dim tbl As DataTable
            Dim BlnflagDet As Boolean = True
            tbl = ClsDLDataManager.GetDataBaseTable

            If tbl.Select("TABLE_NAME='temp_16A'").Length > 0 Then BlnflagDet = False
            If BlnflagDet = False Then
                qs = "drop table temp_16A"
                ClsDLDataManager.executequery(qs, True)
            End If
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)

        End Try
    End Sub

    ''' <summary>
    ''' Returns the distinct section codes a deductee has in a year for the given forms, counting
    ''' only transactions whose challan, in the same organisation and forms, falls in the chosen
    ''' quarter's challan months.
    ''' </summary>
    Function getDepositedSections(ByVal dedId As String, ByVal finyear As Integer, ByVal FormCode As String, ByVal Quarter As String, ByVal AllQuarter As Boolean, Optional ByVal ActualFormCode As String = "", Optional ByVal orgid As String = "") As OleDbDataReader
        Try
            Dim str As String = ""
            Dim Q As String = ""
            ' After 2009 the challan months come from Quarter alone, with "0" and "1" both giving
            ' months 1 to 3. AllQuarter widens the filter to all twelve months only in years up to
            ' 2009.
            If finyear > 2009 Then
                If Quarter = "0" Then
                    str = "(4,5,6)"
                    Q = " in(1,2,3)"
                ElseIf Quarter = "1" Then
                    str = "(4,5,6)"
                    Q = " in(1,2,3)"
                ElseIf Quarter = "2" Then
                    str = "(7,8,9)"
                    Q = " in(4,5,6)"
                ElseIf Quarter = "3" Then
                    str = "(10,11,12)"
                    Q = " in(7,8,9)"
                ElseIf Quarter = "4" Then
                    str = "(1,2,3)"
                    Q = " in(10,11,12)"
                End If
            Else
                If Not AllQuarter Then
                    If Quarter = "1" Then
                        str = "(4,5,6)"
                        Q = " in(1,2,3)"
                    ElseIf Quarter = "2" Then
                        str = "(7,8,9)"
                        Q = " in(4,5,6)"
                    ElseIf Quarter = "3" Then
                        str = "(10,11,12)"
                        Q = " in(7,8,9)"
                    ElseIf Quarter = "4" Then
                        str = "(1,2,3)"
                        Q = " in(10,11,12)"
                    End If
                Else
                    str = "(4,5,6,7,8,9,10,11,12,1,2,3)"
                    Q = " in(4,5,6,7,8,9,10,11,12,1,2,3)"
                End If
            End If
            ' FormCode ends up inside IN (...), so it must already be a quoted list such as
            ' "'26Q','27Q'". "16A" is replaced by ActualFormCode, which must be quoted the same
            ' way, and "27D" becomes "'27EQ'".
            If FormCode = "16A" Then
                FormCode = ActualFormCode
            ElseIf FormCode = "27D" Then
                FormCode = "'27EQ'"
            End If
            Select Case finyear
                Case Is >= 2013

                    qs = "select distinct SectionCode from DeducteeTransactions2013 where  DeducteeId = '" & dedId & "' "
                    qs = qs & " and finyear =" & finyear & " and FormCode in (" & FormCode & ") "

                    ' The form filter is applied twice, to the transactions and to their challan
                    ' headers. A section is listed only when both match, and the orgid filter
                    ' applies only to the challan subquery.
                    qs = qs & " and challanid in (Select Challanid from HeadEntryTaxDeposit2013 where orgid='" & orgid & "' and finyear=" & finyear & " "
                    qs = qs & " and Challanmonth " & Q & " and FormCode in (" & FormCode & ") )"
                Case Else
                    qs = "select distinct SectionCode from DeducteeTransactions where  DeducteeId = '" & dedId & "' "
                    qs = qs & " and finyear =" & finyear & " and FormCode in (" & FormCode & ") "

                    qs = qs & " and challanid in (Select Challanid from HeadEntryTaxDeposit where orgid='" & orgid & "' and finyear=" & finyear & " "
                    qs = qs & " and Challanmonth " & Q & " and FormCode in (" & FormCode & ") )"

            End Select


            Return ClsDLDataManager.getDataReader(qs)
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            Return Nothing

        End Try
    End Function

End Class
