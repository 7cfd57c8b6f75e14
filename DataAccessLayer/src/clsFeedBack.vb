''' <summary>
''' Reads and writes feedback records through ClsDLDataManager, and also reads the
''' UserRegistrationInfo table. Query methods return a data reader or a DataSet. Update, delete and
''' insert methods build SQL by string concatenation and run it with executequery. Every method that
''' touches the database catches exceptions and passes them to clsloggerDAL, then returns Nothing or
''' simply ends. setFeedBack imports only the first row of a supplied DataSet, and skips it when
''' that FeedbackID is already stored.
''' </summary>
Public Class clsFeedBack
    ''' <summary>
    ''' Holds the SQL text for the reader, update, delete and insert methods, and is overwritten on
    ''' each of those calls.
    ''' </summary>
    Private qs As String
    Public Sub New()

    End Sub
    Public Function getUserRegistrationInfo() As OleDb.OleDbDataReader
        Try
            qs = "SELECT * FROM UserRegistrationInfo"
            Return ClsDLDataManager.getDataReader(qs)
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            ' Callers get Nothing instead of an exception, so they must check the result before
            ' reading from it.
            Return Nothing
        End Try
    End Function
    Public Function getReferenceNo() As DataSet
        Try
            ' This local array shadows the qs field because getDataSet takes an array of query
            ' strings, here just one.
            Dim qs(0) As String
            qs(0) = "Select ReferenceNo from FeedBack"
            Return ClsDLDataManager.getDataSet(qs)
        Catch ex As Exception

            clsloggerDAL.getErrorMsg(ex)
            Return Nothing
        End Try
    End Function
    Public Function getFeedBack(GlobalFeedBackId As String) As OleDb.OleDbDataReader
        Try
            ' Val keeps only the leading number, so "12abc" gives srno=12 and a non-numeric id
            ' gives srno=0.
            qs = "SELECT * FROM FEEDBACK WHERE srno=" & Val(GlobalFeedBackId) & ""

            Return ClsDLDataManager.getDataReader(qs)
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            Return Nothing
        End Try
    End Function
    Public Function getFeedBack() As DataSet
        Try
            Dim qs(0) As String
            ' The aliases become the DataSet's column headings, and the rows come newest first by
            ' SrNo.
            qs(0) = "SELECT SrNo as [Sl No],DATESENT as [Date Sent],SUBJECT,MESSAGE, REPLIEDON as [Replied On],STATUS ,READSTATUS as [Read Status] FROM FEEDBACK ORDER BY SRNO DESC"
            Return ClsDLDataManager.getDataSet(qs)
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            Return Nothing
        End Try
    End Function
    Public Function getAllFeedBack() As DataSet
        Try
            Dim qs(0) As String
            qs(0) = "SELECT * FROM FEEDBACK "
            Return ClsDLDataManager.getDataSet(qs)
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
            Return Nothing
        End Try
    End Function
    Public Sub UpdateFeedBack(ByVal value As Double)
        Try

            ' Sets READSTATUS to 0 for the given row, so a value of 7 produces "srno = 7".
            qs = "Update FEEDBACK  set READSTATUS = 0 WHERE  srno = " & value & ""
            ClsDLDataManager.executequery(qs, True)

        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
        End Try
    End Sub
    Public Sub DeleteFeedBack(ByVal value As Double)
        Try
            qs = "DELETE FROM FEEDBACK WHERE srno=" & value & ""

            ClsDLDataManager.executequery(qs, True)
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
        End Try
    End Sub
    Public Sub setFeedBack(ByVal ds As DataSet)
        Try
            ' Only row 0 of table 0 is imported, and an empty table leaves the database untouched.
            If ds.Tables(0).Rows.Count > 0 Then
                ' Single quotes are doubled so each value fits inside a SQL literal, for example
                ' O'Brien becomes O''Brien.
                qs = "SELECT COUNT(FEEDBACKID) FROM FEEDBACK WHERE FEEDBACKID = '" & Replace(ds.Tables(0).Rows(0).Item("FeedbackID").ToString(), "'", "''") & "'"
                Dim _count As Integer = CType(ClsDLDataManager.GetScalarValue(qs), Integer)
                ' The insert runs only when no stored row has this FeedbackID, so importing the
                ' same feedback twice adds no duplicate.
                If _count = 0 Then
                    qs = "Insert into Feedback(CdKeyNo,MachineID,Name,FeedbackID,FeedbackParentId,ReadStatus,Subject,MESSAGE,DateSent,Type,Status,RepliedOn,ReferenceNo) values("
                    qs += "'" & Replace(ds.Tables(0).Rows(0).Item("CdKeyNo").ToString(), "'", "''") & "',"
                    qs += "'" & Replace(ds.Tables(0).Rows(0).Item("MachineID").ToString(), "'", "''") & "',"
                    qs += "'" & Replace(ds.Tables(0).Rows(0).Item("Name").ToString(), "'", "''") & "',"
                    qs += "'" & Replace(ds.Tables(0).Rows(0).Item("FeedbackID").ToString(), "'", "''") & "',"
                    qs += "'" & Replace(ds.Tables(0).Rows(0).Item("FeedbackParentId").ToString(), "'", "''") & "',"
                    ' ReadStatus goes in unquoted as an integer formatted with the invariant
                    ' culture.
                    qs += "" & CInt(ds.Tables(0).Rows(0).Item("ReadStatus")).ToString(Globalization.CultureInfo.InvariantCulture) & ","
                    qs += "'" & Replace(ds.Tables(0).Rows(0).Item("Subject").ToString(), "'", "''") & "',"
                    qs += "'" & Replace(ds.Tables(0).Rows(0).Item("MESSAGE").ToString(), "'", "''") & "',"
                    qs += "'" & Replace(ds.Tables(0).Rows(0).Item("DateSent").ToString(), "'", "''") & "',"
                    qs += "'" & Replace(ds.Tables(0).Rows(0).Item("Type").ToString(), "'", "''") & "',"
                    ' Status is always set to "Received", whatever the incoming row holds.
                    qs += "'" & "Received" & "',"
                    qs += "'" & Replace(ds.Tables(0).Rows(0).Item("RepliedOn").ToString(), "'", "''") & "',"
                    ' The ReferenceNo column is filled from the source column named
                    ' ReferenceNumber.
                    qs += "'" & Replace(ds.Tables(0).Rows(0).Item("ReferenceNumber").ToString(), "'", "''") & "')"
                    ClsDLDataManager.executequery(qs, True)

                End If
            End If

        Catch ex As Exception
            ' A missing source column or a failed insert ends here, so the caller is not told that
            ' nothing was stored.
            clsloggerDAL.getErrorMsg(ex)
        End Try
    End Sub
End Class
