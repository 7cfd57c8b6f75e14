' Adds columns to three database tables: HeadentryTaxdeposit2013, DeducteeTransactions2013 and
' OrganizationMaster. Each batch is a pair of string arrays, one of column names and one of SQL
' type text, matched by index and passed to AlterTable with the table name, a key column name and
' the verb "Add". The batches run in three separate Try blocks, so an exception logged in one
' block does not stop the next block from running.
Imports System
Imports System.Data.SqlClient
Imports System.Data.DataTable
Imports DataAccessLayer.clsDBHelper
Imports System.Net.Mail
Imports GenricClass
Imports System.Management
Imports System.IO.File
Imports System.IO.Compression
Imports itextsharp.text
Imports itextsharp.text.pdf
Imports System.Security.Cryptography
Imports System.Security.Cryptography.SHA256

Partial Module modCommon

    Sub Add_datafields2013()
        Dim colnames As String()
        Dim datatype As String()

        ' ReDim to upper bound 6 gives seven slots, indexes 0 to 6, one for each name below; the
        ' type at datatype(i) belongs to colnames(i).
        ReDim colnames(6)
        ReDim datatype(6)

        colnames(0) = "MinorHead"
        colnames(1) = "ChSrno"
        colnames(2) = "Fvu_lineno"
        colnames(3) = "FVu_ch_sequenceno"
        colnames(4) = "challan_status_indic"
        colnames(5) = "FeeDep"
        colnames(6) = "CHBulkUpdFlag"

        datatype(0) = "float DEFAULT 200"
        datatype(1) = "float DEFAULT 0"
        datatype(2) = "float DEFAULT 0"
        datatype(3) = "float DEFAULT 0"
        datatype(4) = "float DEFAULT 0"
        datatype(5) = "float DEFAULT 0 "
        datatype(6) = "float DEFAULT 0 "

        ' An upper bound of 13 gives fourteen slots, so both arrays must be filled at indexes 0 to
        ' 13 to stay matched.
        Dim ddColnames(13) As String
        Dim ddDatatype(13) As String

        ddColnames(0) = "CertificateNo"
        ddColnames(1) = "TDSDTAARate"
        ddColnames(2) = "Natureofremittance"
        ddColnames(3) = "UNIACKNO"
        ddColnames(4) = "CountryMade"
        ddColnames(5) = "DD_Fvu_lineno"
        ddColnames(6) = "DD_FVU_ch_sequenceno"
        ddColnames(7) = "DD_FVU_dd_sequenceno"
        ddColnames(8) = "BulkUpdFlag"
        ddColnames(9) = "FVUMode"
        ddColnames(10) = "PermanentEstablishment"
        ddColnames(11) = "IsDeducteeResident"
        ddColnames(12) = "AmtPaidExeedOneCrore"
        ddColnames(13) = "AmtPaidExeedTwentyLakh"

        ddDatatype(0) = "VARCHAR(20)"
        ddDatatype(1) = "VARCHAR(1)"
        ddDatatype(2) = "VARCHAR(3)"
        ddDatatype(3) = "VARCHAR(15)"
        ddDatatype(4) = "VARCHAR(3)"
        ddDatatype(5) = "float DEFAULT 0"
        ddDatatype(6) = "float DEFAULT 0"
        ddDatatype(7) = "float DEFAULT 0"
        ddDatatype(8) = "float DEFAULT 0"
        ddDatatype(9) = "varchar(2)"
        ddDatatype(10) = "varchar(2)"
        ddDatatype(11) = "varchar(2)"
        ddDatatype(12) = "float DEFAULT 0"
        ddDatatype(13) = "float DEFAULT 0"

        ' With an upper bound of 1 these arrays hold two entries: GroupName with VARCHAR(50) and
        ' GstinNo with VARCHAR(15).
        Dim Cols(1) As String
        Dim Dtaypes(1) As String

        Cols(0) = "GroupName"
        Cols(1) = "GstinNo"

        Dtaypes(0) = "VARCHAR(50)"
        Dtaypes(1) = "VARCHAR(15)"

        ' All three calls share this Try. If the first call throws, the other two tables get no
        ' columns from this block; the error is only logged.
        Try
            AlterTable("HeadentryTaxdeposit2013", colnames, datatype, "Challanid", "Add")
            AlterTable("DeducteeTransactions2013", ddColnames, ddDatatype, "Transactionid", "Add")
            AlterTable("OrganizationMaster", Cols, Dtaypes, "OrgId", "Add")
        Catch ex As Exception
            Clslogger.LogInfo("Error in Add_datafields2013 function in form load TabParent form")
            Clslogger.LogInfo(ex)
            Clslogger.LogInfo(ex.StackTrace)
        End Try

        Try
            ' ReDim without Preserve clears the old values and resizes both arrays to six slots,
            ' so the earlier names cannot leak into this batch.
            ReDim colnames(5)
            ReDim datatype(5)

            colnames(0) = "EmailId"
            colnames(1) = "DedAddress"
            colnames(2) = "DedContact"
            colnames(3) = "DedTIN"
            colnames(4) = "PermanentEstablishment"
            colnames(5) = "IsDeducteeResident"

            datatype(0) = "varchar(100)"
            datatype(1) = "varchar(150)"
            datatype(2) = "varchar(15)"
            datatype(3) = "varchar(25)"
            datatype(4) = "varchar(2)"
            datatype(5) = "varchar(2)"
            ' This batch targets the same table as the second call above, but passes DeducteeID
            ' rather than Transactionid as the fourth argument.
            AlterTable("DeducteeTransactions2013", colnames, datatype, "DeducteeID", "Add")
        Catch ex As Exception
            Clslogger.LogInfo("Error in Add_datafields2013 function in form load TabParent form")
            Clslogger.LogInfo(ex)
            Clslogger.LogInfo(ex.StackTrace)
        End Try

        Try
            ' Both arrays are resized to three slots, and each of the three columns gets the type
            ' text "Bit NULL".
            ReDim colnames(2)
            ReDim datatype(2)

            colnames(0) = "TaxCollectible206C"
            colnames(1) = "TaxDeductible206C"
            colnames(2) = "NonFiler206AB_CCA"

            datatype(0) = "Bit NULL"
            datatype(1) = "Bit NULL"
            datatype(2) = "Bit NULL"


            AlterTable("DeducteeTransactions2013", colnames, datatype, "DeducteeID", "Add")
        Catch ex As Exception
            Clslogger.LogInfo("Error in Add_datafields2013 function in form load TabParent form")
            Clslogger.LogInfo(ex)
            Clslogger.LogInfo(ex.StackTrace)
        End Try
        ' Runs after all three blocks, whether or not they succeeded, and lets the application
        ' handle pending window messages that queued up while this work ran on the calling thread.
        Application.DoEvents()
    End Sub
End Module
