' Builds and runs two SQL INSERT statements from a SortedList of column names and values. The
' first adds the transaction row, and the second links it to its challan and serial number. Any
' exception is logged and turned into a False result, so callers see only success or failure.
Imports DataAccessLayer.Constants
Imports Microsoft.VisualBasic.Logging
Imports GenricClass
Imports DataAccessLayer.Utility
Imports System.Globalization

Partial Public Class ClsDLTransaction
    ''' <summary>
    ''' Inserts a row into DeducteeTransactions and links it to its challan in ChallanTranSerial
    ''' </summary>
    ''' <returns>True or false</returns>
    Public Function UpdateDataTableOfTransaction(ByVal Sortlist As SortedList, ByVal SerialNumber As String, Optional ByVal currentuser As String = "") As Boolean
        ' If the second insert throws, the first has already been executed, and the method still
        ' returns False.
        Try
            Dim query As String
            Dim columnList As String = ""
            Dim valueList As String = ""
            ' SortedList iterates in key order, so columns appear sorted by key; only the final
            ' entry omits the trailing comma.
            For i = 0 To Sortlist.Count - 1
                If i = Sortlist.Count - 1 Then
                    ' Strings and dates are quoted, with dates written as dd-MMM-yyyy and embedded
                    ' quotes doubled, so O'Neil becomes 'O''Neil'. A Nothing value throws here and
                    ' ends in False.
                    If Sortlist(Sortlist.GetKey(i)).GetType().Name.ToString.ToLower() = "String".ToLower() Or Sortlist(Sortlist.GetKey(i)).GetType().Name.ToString.ToLower() = "dateTime".ToLower() Then
                        columnList += CStr(Sortlist.GetKey(i))
                        valueList += "'" & If(TypeOf Sortlist(Sortlist.GetKey(i)) Is Date, Format(Sortlist(Sortlist.GetKey(i)), "dd-MMM-yyyy"), Sortlist(Sortlist.GetKey(i)).ToString()).Replace("'", "''") & "'"
                    End If
                    ' Numbers and booleans use invariant culture, so 1234.5 stays 1234.5 on any
                    ' locale. Values whose type matches neither branch are dropped with their
                    ' column, keeping both lists aligned.
                    If Sortlist(Sortlist.GetKey(i)).GetType().Name.ToString.ToLower() = "Double".ToLower() Or Sortlist(Sortlist.GetKey(i)).GetType().Name.ToString.ToLower() = "Integer".ToLower() Or Sortlist(Sortlist.GetKey(i)).GetType().Name.ToString.ToLower() = "Int".ToLower() Or Sortlist(Sortlist.GetKey(i)).GetType().Name.ToString.ToLower() = "Int16".ToLower() Or Sortlist(Sortlist.GetKey(i)).GetType().Name.ToString.ToLower() = "Int32".ToLower() Or Sortlist(Sortlist.GetKey(i)).GetType().Name.ToString.ToLower() = "Int64".ToLower() Or Sortlist(Sortlist.GetKey(i)).GetType().Name.ToString.ToLower() = "boolean".ToLower() Then
                        columnList += CStr(Sortlist.GetKey(i))
                        valueList += Convert.ToString(Sortlist(Sortlist.GetKey(i)), CultureInfo.InvariantCulture)

                    End If

                Else
                    If Sortlist(Sortlist.GetKey(i)).GetType().Name.ToString.ToLower() = "String".ToLower() Or Sortlist(Sortlist.GetKey(i)).GetType().Name.ToString.ToLower() = "dateTime".ToLower() Then
                        columnList += CStr(Sortlist.GetKey(i)) & ","
                        valueList += "'" & If(TypeOf Sortlist(Sortlist.GetKey(i)) Is Date, Format(Sortlist(Sortlist.GetKey(i)), "dd-MMM-yyyy"), Sortlist(Sortlist.GetKey(i)).ToString()).Replace("'", "''") & "'" & ","
                    End If
                    If Sortlist(Sortlist.GetKey(i)).GetType().Name.ToString.ToLower() = "Double".ToLower() Or Sortlist(Sortlist.GetKey(i)).GetType().Name.ToString.ToLower() = "Integer".ToLower() Or Sortlist(Sortlist.GetKey(i)).GetType().Name.ToString.ToLower() = "Int".ToLower() Or Sortlist(Sortlist.GetKey(i)).GetType().Name.ToString.ToLower() = "Int16".ToLower() Or Sortlist(Sortlist.GetKey(i)).GetType().Name.ToString.ToLower() = "Int32".ToLower() Or Sortlist(Sortlist.GetKey(i)).GetType().Name.ToString.ToLower() = "Int64".ToLower() Or Sortlist(Sortlist.GetKey(i)).GetType().Name.ToString.ToLower() = "boolean".ToLower() Then
                        columnList += CStr(Sortlist.GetKey(i)) & ","
                        valueList += Convert.ToString(Sortlist(Sortlist.GetKey(i)), CultureInfo.InvariantCulture) & ","
                    End If
                End If

            Next
            ' Covers a skipped last entry: keys a, b, then a Decimal leave "a,b," and "1,2,",
            ' which are trimmed.
            columnList = columnList.TrimEnd(","c)
            valueList = valueList.TrimEnd(","c)
            query = "insert into DeducteeTransactions(" & columnList & ")Values(" & valueList & ")"
            ClsDLDataManager.executequery(query, True)
            ' NumberStyles.Number accepts thousands separators and padding, so " 1,234 " becomes
            ' 1234 and "007" becomes 7. Non-numeric text throws and yields False.
            Dim serialValue As String = Decimal.Parse(SerialNumber, NumberStyles.Number, CultureInfo.InvariantCulture).ToString(CultureInfo.InvariantCulture)
            ' A missing Challanid or Transactionid key gives Nothing from the indexer. Its
            ' ToString call then throws, so the method returns False.
            query = "insert into ChallanTranSerial(ChallanID,ChallanSerial,TransactionID)values('" & Sortlist("Challanid").ToString().Replace("'", "''") & "'," & serialValue & ",'" & Sortlist("Transactionid").ToString().Replace("'", "''") & "')"
            ClsDLDataManager.executequery(query, True)

            Return True
        Catch ex As Exception
            ' The caller gets no exception detail; it exists only in the log.
            clsloggerDAL.Clslogger.LogInfo(ex)
            Return False
        End Try

    End Function


End Class
