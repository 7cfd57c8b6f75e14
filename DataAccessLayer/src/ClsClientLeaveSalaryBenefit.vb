''' <summary>
''' Loads the leave-salary detail record for one parent leave-salary ID into a DataTable and exposes
''' its first row as thirty Double properties: basic salary, dearness allowance and commission for
''' each of months 1 to 10. The constructor either reads existing detail rows or, when none exist,
''' builds one unsaved placeholder row stamped with a new ID, the parent ID and the user. Every
''' property getter reads row 0 and turns DBNull or an empty table into 0. Every setter writes row 0
''' without a row check, relying on the constructor having left at least one row. The shared
''' DataPresent flag records whether the most recent construction found stored data, and
''' GetParentRefIDBySalaryID resolves the parent ID that the constructor expects.
''' </summary>
Public Class ClsClientLeaveSalaryBenefit
    ''' <summary>
    ''' Each instance holds its own table, which its properties read and write and which its
    ''' DataSet contains.
    ''' </summary>
    Public dtLeaveSalaryBenefitInfo As DataTable
    ''' <summary>
    ''' Holds the detail table once the constructor finishes, under the table name
    ''' RetirementBenefitLeaveSalaryDetail, so callers can pass the whole record on as a DataSet.
    ''' </summary>
    Public DSLeaveSalaryGratuity As New DataSet
    ''' <summary>
    ''' Shared by all instances, so it reflects only the last constructor call; building a second
    ''' instance overwrites the value set by the first.
    ''' </summary>
    Public Shared DataPresent As Boolean = True
    ''' <summary>
    ''' Read-only view of DataPresent; it is True after a constructor that found stored rows and
    ''' False after one that had to create the placeholder row.
    ''' </summary>
    Public Shared ReadOnly Property IsDataPresent As Boolean
        Get
            Return DataPresent
        End Get
    End Property


    ''' <summary>
    ''' Follows the summary table to the leave-salary table: the summary row whose ParentRefId
    ''' matches the argument gives its ID, and the leave-salary row whose ParentRefId equals that ID
    ''' supplies the returned value. Single quotes in the argument are doubled before being placed
    ''' in the SQL text. Only the first row of the result is used. When no row matches, indexing
    ''' Rows(0) throws, and the Catch returns a freshly generated GUID instead, so each such call
    ''' yields a different value that matches no stored leave-salary row.
    ''' </summary>
    Public Shared Function GetParentRefIDBySalaryID(ByVal ParentRefId As String) As String
        Try
            Return ClsDLDataManager.ReturnDT("Select b.ID from RetirementBenefitLeaveSalarySummary a INNER JOIN RetirementBenefitLeaveSalary b on a.ID=b.ParentRefId where a.ParentRefId='" & Replace(ParentRefId, "'", "''") & "'").Rows(0)("ID").ToString()
        Catch ex As Exception
            Return Guid.NewGuid().ToString()
        End Try
    End Function
    ''' <summary>
    ''' strUsr is written into both CreatedBy and UpdatedBy only when a placeholder row is created;
    ''' for stored rows it is not used.
    ''' </summary>
    Public Sub New(ByVal ParentRefId As String, ByVal strUsr As String, ByVal Optional Revised As Boolean = False)
        ' The inner join keeps only detail rows whose RetirementBenefitLeaveSalaryId points at an
        ' existing leave-salary row, so orphaned detail rows are not loaded even when their ID
        ' matches.
        dtLeaveSalaryBenefitInfo = ClsDLDataManager.ReturnDT("Select aca.* from RetirementBenefitLeaveSalaryDetail aca Inner Join RetirementBenefitLeaveSalary pt on aca.RetirementBenefitLeaveSalaryId=pt.ID where RetirementBenefitLeaveSalaryId='" & Replace(ParentRefId, "'", "''") & "'")
        ' The table name is set before the table joins the DataSet, so code that looks the table
        ' up in DSLeaveSalaryGratuity by name finds it under the database table's name.
        dtLeaveSalaryBenefitInfo.TableName = "RetirementBenefitLeaveSalaryDetail"
        ' Reset to True on every construction, because the shared value may still be False from an
        ' earlier instance that found no data.
        DataPresent = True
        ' An empty result means no detail record exists yet for this parent. The row added next is
        ' what keeps every property setter from failing on Rows(0).
        If dtLeaveSalaryBenefitInfo.Rows.Count = 0 Then
            dtLeaveSalaryBenefitInfo.Clear()
            ' Rows.Add with no arguments appends a row whose columns are all DBNull, so until a
            ' setter runs each getter reports 0 for it.
            dtLeaveSalaryBenefitInfo.Rows.Add()
            ' The new row takes the parent ID passed in as its foreign key. That ID may be one
            ' that GetParentRefIDBySalaryID generated after a failed lookup.
            dtLeaveSalaryBenefitInfo.Rows(0)("ID") = Guid.NewGuid().ToString()
            dtLeaveSalaryBenefitInfo.Rows(0)("RetirementBenefitLeaveSalaryId") = ParentRefId
            dtLeaveSalaryBenefitInfo.Rows(0)("CreatedBy") = strUsr
            ' ToShortDateString keeps only the date part, so the stored creation stamp has no time
            ' of day; ConvertDateForSQL then reformats that string for the column.
            dtLeaveSalaryBenefitInfo.Rows(0)("CreatedDate") = ConvertDateForSQL(DateTime.Now.ToShortDateString())
            dtLeaveSalaryBenefitInfo.Rows(0)("CreatedDate") = ConvertDateForSQL(DateTime.Now.ToShortDateString())
            dtLeaveSalaryBenefitInfo.Rows(0)("UpdatedBy") = strUsr
            dtLeaveSalaryBenefitInfo.Rows(0)("UpdatedDate") = ConvertDateForSQL(DateTime.Now.ToShortDateString())
            ' Set only after the placeholder row is fully stamped, which lets callers tell an
            ' unsaved new record from a loaded one.
            DataPresent = False
        End If
        ' The table is created fresh in each constructor call, so it is added to exactly one
        ' DataSet, this instance's own.
        DSLeaveSalaryGratuity.Tables.Add(dtLeaveSalaryBenefitInfo)
    End Sub
    ''' <summary>
    ''' The getters and setters from here to the end of the class all follow the same pattern,
    ''' differing only in column name.
    ''' </summary>
    Public Property BasicSalaryMonth1() As Double
        Get
            ' IIf evaluates both branches before choosing, which is harmless here because both
            ' only read the same cell. For example, a stored 15000 returns 15000.0 and a DBNull
            ' cell returns 0. A table with no rows also returns 0 rather than throwing, but only
            ' row 0 is ever read even if the query returned several rows.
            If dtLeaveSalaryBenefitInfo.Rows.Count > 0 Then Return Convert.ToDouble(IIf(IsDBNull(dtLeaveSalaryBenefitInfo.Rows(0)("BasicSalaryMonth1")), 0, dtLeaveSalaryBenefitInfo.Rows(0)("BasicSalaryMonth1")))
            Return 0
        End Get
        Set(ByVal value As Double)
            ' No row-count check is made; this relies on the constructor having guaranteed at
            ' least one row.
            dtLeaveSalaryBenefitInfo.Rows(0)("BasicSalaryMonth1") = value
        End Set
    End Property
    ''' <summary>
    ''' Together with BasicSalaryMonth1 and CommissionMonth1, this makes up the three components
    ''' kept for month 1.
    ''' </summary>
    Public Property DearnessAllowanceMonth1() As Double
        Get
            If dtLeaveSalaryBenefitInfo.Rows.Count > 0 Then Return Convert.ToDouble(IIf(IsDBNull(dtLeaveSalaryBenefitInfo.Rows(0)("DearnessAllowanceMonth1")), 0, dtLeaveSalaryBenefitInfo.Rows(0)("DearnessAllowanceMonth1")))
            Return 0
        End Get
        Set(ByVal value As Double)
            ' Writing 0 stores a real zero, which the getter cannot tell apart from an unset
            ' DBNull cell, since both read back as 0.
            dtLeaveSalaryBenefitInfo.Rows(0)("DearnessAllowanceMonth1") = value
        End Set
    End Property
    ''' <summary>
    ''' Commission for month 1, read and written exactly like the basic salary and allowance
    ''' columns.
    ''' </summary>
    Public Property CommissionMonth1() As Double
        Get
            If dtLeaveSalaryBenefitInfo.Rows.Count > 0 Then Return Convert.ToDouble(IIf(IsDBNull(dtLeaveSalaryBenefitInfo.Rows(0)("CommissionMonth1")), 0, dtLeaveSalaryBenefitInfo.Rows(0)("CommissionMonth1")))
            Return 0
        End Get
        Set(ByVal value As Double)
            dtLeaveSalaryBenefitInfo.Rows(0)("CommissionMonth1") = value
        End Set
    End Property
    ''' <summary>
    ''' Month 2 starts the same three-column block again; months 1 to 10 each have BasicSalary,
    ''' DearnessAllowance and Commission columns.
    ''' </summary>
    Public Property BasicSalaryMonth2() As Double
        Get
            If dtLeaveSalaryBenefitInfo.Rows.Count > 0 Then Return Convert.ToDouble(IIf(IsDBNull(dtLeaveSalaryBenefitInfo.Rows(0)("BasicSalaryMonth2")), 0, dtLeaveSalaryBenefitInfo.Rows(0)("BasicSalaryMonth2")))
            Return 0
        End Get
        Set(ByVal value As Double)
            dtLeaveSalaryBenefitInfo.Rows(0)("BasicSalaryMonth2") = value
        End Set
    End Property
    Public Property DearnessAllowanceMonth2() As Double
        Get
            If dtLeaveSalaryBenefitInfo.Rows.Count > 0 Then Return Convert.ToDouble(IIf(IsDBNull(dtLeaveSalaryBenefitInfo.Rows(0)("DearnessAllowanceMonth2")), 0, dtLeaveSalaryBenefitInfo.Rows(0)("DearnessAllowanceMonth2")))
            Return 0
        End Get
        Set(ByVal value As Double)
            dtLeaveSalaryBenefitInfo.Rows(0)("DearnessAllowanceMonth2") = value
        End Set
    End Property
    Public Property CommissionMonth2() As Double
        Get
            If dtLeaveSalaryBenefitInfo.Rows.Count > 0 Then Return Convert.ToDouble(IIf(IsDBNull(dtLeaveSalaryBenefitInfo.Rows(0)("CommissionMonth2")), 0, dtLeaveSalaryBenefitInfo.Rows(0)("CommissionMonth2")))
            Return 0
        End Get
        Set(ByVal value As Double)
            dtLeaveSalaryBenefitInfo.Rows(0)("CommissionMonth2") = value
        End Set
    End Property
    Public Property BasicSalaryMonth3() As Double
        Get
            If dtLeaveSalaryBenefitInfo.Rows.Count > 0 Then Return Convert.ToDouble(IIf(IsDBNull(dtLeaveSalaryBenefitInfo.Rows(0)("BasicSalaryMonth3")), 0, dtLeaveSalaryBenefitInfo.Rows(0)("BasicSalaryMonth3")))
            Return 0
        End Get
        Set(ByVal value As Double)
            dtLeaveSalaryBenefitInfo.Rows(0)("BasicSalaryMonth3") = value
        End Set
    End Property
    Public Property DearnessAllowanceMonth3() As Double
        Get
            If dtLeaveSalaryBenefitInfo.Rows.Count > 0 Then Return Convert.ToDouble(IIf(IsDBNull(dtLeaveSalaryBenefitInfo.Rows(0)("DearnessAllowanceMonth3")), 0, dtLeaveSalaryBenefitInfo.Rows(0)("DearnessAllowanceMonth3")))
            Return 0
        End Get
        Set(ByVal value As Double)
            dtLeaveSalaryBenefitInfo.Rows(0)("DearnessAllowanceMonth3") = value
        End Set
    End Property
    Public Property CommissionMonth3() As Double
        Get
            If dtLeaveSalaryBenefitInfo.Rows.Count > 0 Then Return Convert.ToDouble(IIf(IsDBNull(dtLeaveSalaryBenefitInfo.Rows(0)("CommissionMonth3")), 0, dtLeaveSalaryBenefitInfo.Rows(0)("CommissionMonth3")))
            Return 0
        End Get
        Set(ByVal value As Double)
            dtLeaveSalaryBenefitInfo.Rows(0)("CommissionMonth3") = value
        End Set
    End Property
    ''' <summary>
    ''' Month 4's block. As in the other months, the value reads as 0 both when the column is DBNull
    ''' and when the table is empty.
    ''' </summary>
    Public Property BasicSalaryMonth4() As Double
        Get
            If dtLeaveSalaryBenefitInfo.Rows.Count > 0 Then Return Convert.ToDouble(IIf(IsDBNull(dtLeaveSalaryBenefitInfo.Rows(0)("BasicSalaryMonth4")), 0, dtLeaveSalaryBenefitInfo.Rows(0)("BasicSalaryMonth4")))
            Return 0
        End Get
        Set(ByVal value As Double)
            dtLeaveSalaryBenefitInfo.Rows(0)("BasicSalaryMonth4") = value
        End Set
    End Property
    Public Property DearnessAllowanceMonth4() As Double
        Get
            If dtLeaveSalaryBenefitInfo.Rows.Count > 0 Then Return Convert.ToDouble(IIf(IsDBNull(dtLeaveSalaryBenefitInfo.Rows(0)("DearnessAllowanceMonth4")), 0, dtLeaveSalaryBenefitInfo.Rows(0)("DearnessAllowanceMonth4")))
            Return 0
        End Get
        Set(ByVal value As Double)
            dtLeaveSalaryBenefitInfo.Rows(0)("DearnessAllowanceMonth4") = value
        End Set
    End Property
    Public Property CommissionMonth4() As Double
        Get
            If dtLeaveSalaryBenefitInfo.Rows.Count > 0 Then Return Convert.ToDouble(IIf(IsDBNull(dtLeaveSalaryBenefitInfo.Rows(0)("CommissionMonth4")), 0, dtLeaveSalaryBenefitInfo.Rows(0)("CommissionMonth4")))
            Return 0
        End Get
        Set(ByVal value As Double)
            dtLeaveSalaryBenefitInfo.Rows(0)("CommissionMonth4") = value
        End Set
    End Property
    ''' <summary>
    ''' Month 5's block; its setters, like the others, change only the in-memory row and leave the
    ''' database untouched.
    ''' </summary>
    Public Property BasicSalaryMonth5() As Double
        Get
            If dtLeaveSalaryBenefitInfo.Rows.Count > 0 Then Return Convert.ToDouble(IIf(IsDBNull(dtLeaveSalaryBenefitInfo.Rows(0)("BasicSalaryMonth5")), 0, dtLeaveSalaryBenefitInfo.Rows(0)("BasicSalaryMonth5")))
            Return 0
        End Get
        Set(ByVal value As Double)
            dtLeaveSalaryBenefitInfo.Rows(0)("BasicSalaryMonth5") = value
        End Set
    End Property
    Public Property DearnessAllowanceMonth5() As Double
        Get
            If dtLeaveSalaryBenefitInfo.Rows.Count > 0 Then Return Convert.ToDouble(IIf(IsDBNull(dtLeaveSalaryBenefitInfo.Rows(0)("DearnessAllowanceMonth5")), 0, dtLeaveSalaryBenefitInfo.Rows(0)("DearnessAllowanceMonth5")))
            Return 0
        End Get
        Set(ByVal value As Double)
            dtLeaveSalaryBenefitInfo.Rows(0)("DearnessAllowanceMonth5") = value
        End Set
    End Property
    Public Property CommissionMonth5() As Double
        Get
            If dtLeaveSalaryBenefitInfo.Rows.Count > 0 Then Return Convert.ToDouble(IIf(IsDBNull(dtLeaveSalaryBenefitInfo.Rows(0)("CommissionMonth5")), 0, dtLeaveSalaryBenefitInfo.Rows(0)("CommissionMonth5")))
            Return 0
        End Get
        Set(ByVal value As Double)
            dtLeaveSalaryBenefitInfo.Rows(0)("CommissionMonth5") = value
        End Set
    End Property
    ''' <summary>
    ''' Month 6's block, reading row 0 just as the earlier months do.
    ''' </summary>
    Public Property BasicSalaryMonth6() As Double
        Get
            If dtLeaveSalaryBenefitInfo.Rows.Count > 0 Then Return Convert.ToDouble(IIf(IsDBNull(dtLeaveSalaryBenefitInfo.Rows(0)("BasicSalaryMonth6")), 0, dtLeaveSalaryBenefitInfo.Rows(0)("BasicSalaryMonth6")))
            Return 0
        End Get
        Set(ByVal value As Double)
            dtLeaveSalaryBenefitInfo.Rows(0)("BasicSalaryMonth6") = value
        End Set
    End Property
    Public Property DearnessAllowanceMonth6() As Double
        Get
            If dtLeaveSalaryBenefitInfo.Rows.Count > 0 Then Return Convert.ToDouble(IIf(IsDBNull(dtLeaveSalaryBenefitInfo.Rows(0)("DearnessAllowanceMonth6")), 0, dtLeaveSalaryBenefitInfo.Rows(0)("DearnessAllowanceMonth6")))
            Return 0
        End Get
        Set(ByVal value As Double)
            dtLeaveSalaryBenefitInfo.Rows(0)("DearnessAllowanceMonth6") = value
        End Set
    End Property
    Public Property CommissionMonth6() As Double
        Get
            If dtLeaveSalaryBenefitInfo.Rows.Count > 0 Then Return Convert.ToDouble(IIf(IsDBNull(dtLeaveSalaryBenefitInfo.Rows(0)("CommissionMonth6")), 0, dtLeaveSalaryBenefitInfo.Rows(0)("CommissionMonth6")))
            Return 0
        End Get
        Set(ByVal value As Double)
            dtLeaveSalaryBenefitInfo.Rows(0)("CommissionMonth6") = value
        End Set
    End Property
    ''' <summary>
    ''' Month 7's block. For a placeholder row created by the constructor, every one of these
    ''' columns starts as DBNull and so reads as 0.
    ''' </summary>
    Public Property BasicSalaryMonth7() As Double
        Get
            If dtLeaveSalaryBenefitInfo.Rows.Count > 0 Then Return Convert.ToDouble(IIf(IsDBNull(dtLeaveSalaryBenefitInfo.Rows(0)("BasicSalaryMonth7")), 0, dtLeaveSalaryBenefitInfo.Rows(0)("BasicSalaryMonth7")))
            Return 0
        End Get
        Set(ByVal value As Double)
            dtLeaveSalaryBenefitInfo.Rows(0)("BasicSalaryMonth7") = value
        End Set
    End Property
    Public Property DearnessAllowanceMonth7() As Double
        Get
            If dtLeaveSalaryBenefitInfo.Rows.Count > 0 Then Return Convert.ToDouble(IIf(IsDBNull(dtLeaveSalaryBenefitInfo.Rows(0)("DearnessAllowanceMonth7")), 0, dtLeaveSalaryBenefitInfo.Rows(0)("DearnessAllowanceMonth7")))
            Return 0
        End Get
        Set(ByVal value As Double)
            dtLeaveSalaryBenefitInfo.Rows(0)("DearnessAllowanceMonth7") = value
        End Set
    End Property
    Public Property CommissionMonth7() As Double
        Get
            If dtLeaveSalaryBenefitInfo.Rows.Count > 0 Then Return Convert.ToDouble(IIf(IsDBNull(dtLeaveSalaryBenefitInfo.Rows(0)("CommissionMonth7")), 0, dtLeaveSalaryBenefitInfo.Rows(0)("CommissionMonth7")))
            Return 0
        End Get
        Set(ByVal value As Double)
            dtLeaveSalaryBenefitInfo.Rows(0)("CommissionMonth7") = value
        End Set
    End Property
    ''' <summary>
    ''' Month 8's block follows the same null-to-zero rule on read.
    ''' </summary>
    Public Property BasicSalaryMonth8() As Double
        Get
            If dtLeaveSalaryBenefitInfo.Rows.Count > 0 Then Return Convert.ToDouble(IIf(IsDBNull(dtLeaveSalaryBenefitInfo.Rows(0)("BasicSalaryMonth8")), 0, dtLeaveSalaryBenefitInfo.Rows(0)("BasicSalaryMonth8")))
            Return 0
        End Get
        Set(ByVal value As Double)
            dtLeaveSalaryBenefitInfo.Rows(0)("BasicSalaryMonth8") = value
        End Set
    End Property
    Public Property DearnessAllowanceMonth8() As Double
        Get
            If dtLeaveSalaryBenefitInfo.Rows.Count > 0 Then Return Convert.ToDouble(IIf(IsDBNull(dtLeaveSalaryBenefitInfo.Rows(0)("DearnessAllowanceMonth8")), 0, dtLeaveSalaryBenefitInfo.Rows(0)("DearnessAllowanceMonth8")))
            Return 0
        End Get
        Set(ByVal value As Double)
            dtLeaveSalaryBenefitInfo.Rows(0)("DearnessAllowanceMonth8") = value
        End Set
    End Property
    Public Property CommissionMonth8() As Double
        Get
            If dtLeaveSalaryBenefitInfo.Rows.Count > 0 Then Return Convert.ToDouble(IIf(IsDBNull(dtLeaveSalaryBenefitInfo.Rows(0)("CommissionMonth8")), 0, dtLeaveSalaryBenefitInfo.Rows(0)("CommissionMonth8")))
            Return 0
        End Get
        Set(ByVal value As Double)
            dtLeaveSalaryBenefitInfo.Rows(0)("CommissionMonth8") = value
        End Set
    End Property
    ''' <summary>
    ''' Month 9's block; its setter writes to the same single row that the other months share.
    ''' </summary>
    Public Property BasicSalaryMonth9() As Double
        Get
            If dtLeaveSalaryBenefitInfo.Rows.Count > 0 Then Return Convert.ToDouble(IIf(IsDBNull(dtLeaveSalaryBenefitInfo.Rows(0)("BasicSalaryMonth9")), 0, dtLeaveSalaryBenefitInfo.Rows(0)("BasicSalaryMonth9")))
            Return 0
        End Get
        Set(ByVal value As Double)
            dtLeaveSalaryBenefitInfo.Rows(0)("BasicSalaryMonth9") = value
        End Set
    End Property
    Public Property DearnessAllowanceMonth9() As Double
        Get
            If dtLeaveSalaryBenefitInfo.Rows.Count > 0 Then Return Convert.ToDouble(IIf(IsDBNull(dtLeaveSalaryBenefitInfo.Rows(0)("DearnessAllowanceMonth9")), 0, dtLeaveSalaryBenefitInfo.Rows(0)("DearnessAllowanceMonth9")))
            Return 0
        End Get
        Set(ByVal value As Double)
            dtLeaveSalaryBenefitInfo.Rows(0)("DearnessAllowanceMonth9") = value
        End Set
    End Property
    Public Property CommissionMonth9() As Double
        Get
            If dtLeaveSalaryBenefitInfo.Rows.Count > 0 Then Return Convert.ToDouble(IIf(IsDBNull(dtLeaveSalaryBenefitInfo.Rows(0)("CommissionMonth9")), 0, dtLeaveSalaryBenefitInfo.Rows(0)("CommissionMonth9")))
            Return 0
        End Get
        Set(ByVal value As Double)
            dtLeaveSalaryBenefitInfo.Rows(0)("CommissionMonth9") = value
        End Set
    End Property
    ''' <summary>
    ''' Month 10 is the last block, so the table is expected to carry columns up to
    ''' BasicSalaryMonth10, DearnessAllowanceMonth10 and CommissionMonth10.
    ''' </summary>
    Public Property BasicSalaryMonth10() As Double
        Get
            If dtLeaveSalaryBenefitInfo.Rows.Count > 0 Then Return Convert.ToDouble(IIf(IsDBNull(dtLeaveSalaryBenefitInfo.Rows(0)("BasicSalaryMonth10")), 0, dtLeaveSalaryBenefitInfo.Rows(0)("BasicSalaryMonth10")))
            Return 0
        End Get
        Set(ByVal value As Double)
            dtLeaveSalaryBenefitInfo.Rows(0)("BasicSalaryMonth10") = value
        End Set
    End Property
    Public Property DearnessAllowanceMonth10() As Double
        Get
            If dtLeaveSalaryBenefitInfo.Rows.Count > 0 Then Return Convert.ToDouble(IIf(IsDBNull(dtLeaveSalaryBenefitInfo.Rows(0)("DearnessAllowanceMonth10")), 0, dtLeaveSalaryBenefitInfo.Rows(0)("DearnessAllowanceMonth10")))
            Return 0
        End Get
        Set(ByVal value As Double)
            dtLeaveSalaryBenefitInfo.Rows(0)("DearnessAllowanceMonth10") = value
        End Set
    End Property
    ''' <summary>
    ''' The final property; together with the others it gives thirty month-component values, all
    ''' stored in the single detail row.
    ''' </summary>
    Public Property CommissionMonth10() As Double
        Get
            If dtLeaveSalaryBenefitInfo.Rows.Count > 0 Then Return Convert.ToDouble(IIf(IsDBNull(dtLeaveSalaryBenefitInfo.Rows(0)("CommissionMonth10")), 0, dtLeaveSalaryBenefitInfo.Rows(0)("CommissionMonth10")))
            Return 0
        End Get
        Set(ByVal value As Double)
            dtLeaveSalaryBenefitInfo.Rows(0)("CommissionMonth10") = value
        End Set
    End Property
End Class
