''' <summary>
''' Holds one salary-detail row of a gratuity record in memory and exposes thirty monthly figures
''' from it as Double properties. The constructor loads the RetirementBenefitGratuitySalaryDetail
''' rows whose RetirementBenefitGratuityId matches the given id. When there are none, it seeds one
''' new row with a fresh GUID and audit values, then places the table in DSGratuity. Every property
''' reads or writes row 0 of that table, so the object is usable only after the constructor has run.
''' The shared GetParentRefIDBySalaryID looks up a RetirementBenefitGratuity ID from a summary's
''' ParentRefId. That ID is the same key the constructor filters on, so its result can be passed
''' straight to New.
''' </summary>
Public Class ClsClientGratuityInfoDetails2021
    ''' <summary>
    ''' This belongs to each instance, so every instance reads and writes only the table its own
    ''' constructor loaded or created.
    ''' </summary>
    Public dtGratuityInfoDetails As DataTable
    ''' <summary>
    ''' Receives dtGratuityInfoDetails as the constructor's last step. After construction it holds
    ''' that table under the name RetirementBenefitGratuitySalaryDetail, whether the table was
    ''' loaded or seeded.
    ''' </summary>
    Public DSGratuity As New DataSet
    ''' <summary>
    ''' Goes from summary to gratuity. It finds summary rows whose ParentRefId equals the argument,
    ''' joins them to RetirementBenefitGratuity rows whose ParentRefId is the summary's ID, and
    ''' returns the first result's ID. Single quotes in the argument are doubled before
    ''' concatenation, so ab'c is sent as 'ab''c'.
    ''' </summary>
    Public Shared Function GetParentRefIDBySalaryID(ByVal ParentRefId As String) As String
        Try
            ' When several gratuity rows match, Rows(0) takes whichever the database returns
            ' first, because the query has no ORDER BY.
            Return ClsDLDataManager.ReturnDT("Select b.ID from RetirementBenefitGratuitySummary a INNER JOIN RetirementBenefitGratuity b on a.ID=b.ParentRefId where a.ParentRefId='" & Replace(ParentRefId, "'", "''") & "'").Rows(0)("ID").ToString
        Catch ex As Exception
            ' Any failure returns a new GUID instead of raising an error, including an empty
            ' result where Rows(0) throws IndexOutOfRangeException. Passing that GUID to the
            ' constructor finds no detail rows and seeds a fresh one, so to callers a missing
            ' record looks the same as a new one.
            Return System.Guid.NewGuid.ToString
        End Try
    End Function
    ''' <summary>
    ''' ParentRefId is the RetirementBenefitGratuity ID that the detail rows belong to. strUsr is
    ''' used only to fill the audit columns when a new row has to be seeded.
    ''' </summary>
    Public Sub New(ByVal ParentRefId As String, ByVal strUsr As String, Optional ByVal Revised As Boolean = False)
        ' Because of the inner join, detail rows with no matching RetirementBenefitGratuity row
        ' are not loaded, and the constructor then seeds a new row instead.
        dtGratuityInfoDetails = ClsDLDataManager.ReturnDT("Select aca.* from RetirementBenefitGratuitySalaryDetail aca Inner Join RetirementBenefitGratuity pt on aca.RetirementBenefitGratuityId=pt.ID where RetirementBenefitGratuityId='" & Replace(ParentRefId, "'", "''") & "'")
        ' The name is set before the table joins DSGratuity, so the DataSet exposes it as
        ' RetirementBenefitGratuitySalaryDetail rather than under whatever name the query result
        ' carried.
        dtGratuityInfoDetails.TableName = "RetirementBenefitGratuitySalaryDetail"
        ' Seeding exactly one row when nothing was found gives the setters the row 0 they write
        ' to.
        If dtGratuityInfoDetails.Rows.Count = 0 Then
            dtGratuityInfoDetails.Clear()
            ' Rows.Add with no values appends a row whose columns take their defaults, normally
            ' DBNull. That is why every money getter maps DBNull to 0 for a freshly seeded record.
            dtGratuityInfoDetails.Rows.Add()

            ' The ID is generated in memory, and the new row stays in the Added state until
            ' AcceptChanges is called on it.
            dtGratuityInfoDetails.Rows(0)("ID") = System.Guid.NewGuid.ToString
            ' Links the seeded row to its parent through the same column the query above filters
            ' on, so a later load with the same ParentRefId finds it once it is stored.
            dtGratuityInfoDetails.Rows(0)("RetirementBenefitGratuityId") = ParentRefId
            dtGratuityInfoDetails.Rows(0)("CreatedBy") = strUsr
            ' The text passed to ModCommon.ConvertDateForSQL comes from ToShortDateString, so it
            ' carries only the date and no time of day.
            dtGratuityInfoDetails.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(System.DateTime.Now.ToShortDateString)
            dtGratuityInfoDetails.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(System.DateTime.Now.ToShortDateString)
            ' For a seeded row, UpdatedBy and UpdatedDate start out equal to the creation user and
            ' date.
            dtGratuityInfoDetails.Rows(0)("UpdatedBy") = strUsr
            dtGratuityInfoDetails.Rows(0)("UpdatedDate") = ModCommon.ConvertDateForSQL(System.DateTime.Now.ToShortDateString)


        End If
        ' This runs on both paths, loaded and seeded, so DSGratuity and dtGratuityInfoDetails
        ' refer to the same table object.
        DSGratuity.Tables.Add(dtGratuityInfoDetails)


    End Sub
    ''' <summary>
    ''' There are thirty Month properties: BasicSalary, DearnessAllowance and Commission for months
    ''' 1 to 10. Each maps to the column of the same name in row 0, so only the first row is exposed
    ''' even when the query loaded several.
    ''' </summary>
    Public Property BasicSalaryMonth1() As Double
        Get
            ' The row-count guard lets a read return 0 on an empty table instead of throwing.
            If dtGratuityInfoDetails.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtGratuityInfoDetails.Rows(0)("BasicSalaryMonth1")) = True, 0, dtGratuityInfoDetails.Rows(0)("BasicSalaryMonth1")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Double)
            ' Setters write to row 0 without the row-count check the getter makes. They rely on
            ' the constructor having left at least one row in this instance's table.
            dtGratuityInfoDetails.Rows(0)("BasicSalaryMonth1") = Value
        End Set
    End Property

    ''' <summary>
    ''' A DBNull column and a genuine stored zero both read as 0, so callers cannot tell an
    ''' unentered figure from an entered zero.
    ''' </summary>
    Public Property DearnessAllowanceMonth1() As Double
        Get
            If dtGratuityInfoDetails.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtGratuityInfoDetails.Rows(0)("DearnessAllowanceMonth1")) = True, 0, dtGratuityInfoDetails.Rows(0)("DearnessAllowanceMonth1")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Double)
            ' Writing any value, including 0, replaces DBNull in the column. On a loaded row it
            ' also changes RowState from Unchanged to Modified.
            dtGratuityInfoDetails.Rows(0)("DearnessAllowanceMonth1") = Value
        End Set
    End Property
    ''' <summary>
    ''' This completes the month 1 trio. Months 2 to 10 repeat the same three-column layout, with
    ''' the month number as the suffix.
    ''' </summary>
    Public Property CommissionMonth1() As Double
        Get
            If dtGratuityInfoDetails.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtGratuityInfoDetails.Rows(0)("CommissionMonth1")) = True, 0, dtGratuityInfoDetails.Rows(0)("CommissionMonth1")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Double)
            dtGratuityInfoDetails.Rows(0)("CommissionMonth1") = Value
        End Set
    End Property

    ''' <summary>
    ''' Values are stored exactly as given, with no rounding or range check, so a negative or
    ''' fractional amount written here reads back unchanged.
    ''' </summary>
    Public Property BasicSalaryMonth2() As Double
        Get
            If dtGratuityInfoDetails.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtGratuityInfoDetails.Rows(0)("BasicSalaryMonth2")) = True, 0, dtGratuityInfoDetails.Rows(0)("BasicSalaryMonth2")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Double)
            dtGratuityInfoDetails.Rows(0)("BasicSalaryMonth2") = Value
        End Set
    End Property

    Public Property DearnessAllowanceMonth2() As Double
        Get
            If dtGratuityInfoDetails.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtGratuityInfoDetails.Rows(0)("DearnessAllowanceMonth2")) = True, 0, dtGratuityInfoDetails.Rows(0)("DearnessAllowanceMonth2")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Double)
            dtGratuityInfoDetails.Rows(0)("DearnessAllowanceMonth2") = Value
        End Set
    End Property
    Public Property CommissionMonth2() As Double
        Get
            If dtGratuityInfoDetails.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtGratuityInfoDetails.Rows(0)("CommissionMonth2")) = True, 0, dtGratuityInfoDetails.Rows(0)("CommissionMonth2")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Double)
            dtGratuityInfoDetails.Rows(0)("CommissionMonth2") = Value
        End Set
    End Property

    ''' <summary>
    ''' The guard protects reads only. If a caller empties the table, this getter returns 0 but the
    ''' setter throws IndexOutOfRangeException.
    ''' </summary>
    Public Property BasicSalaryMonth3() As Double
        Get
            If dtGratuityInfoDetails.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtGratuityInfoDetails.Rows(0)("BasicSalaryMonth3")) = True, 0, dtGratuityInfoDetails.Rows(0)("BasicSalaryMonth3")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Double)
            dtGratuityInfoDetails.Rows(0)("BasicSalaryMonth3") = Value
        End Set
    End Property

    Public Property DearnessAllowanceMonth3() As Double
        Get
            If dtGratuityInfoDetails.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtGratuityInfoDetails.Rows(0)("DearnessAllowanceMonth3")) = True, 0, dtGratuityInfoDetails.Rows(0)("DearnessAllowanceMonth3")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Double)
            dtGratuityInfoDetails.Rows(0)("DearnessAllowanceMonth3") = Value
        End Set
    End Property
    Public Property CommissionMonth3() As Double
        Get
            If dtGratuityInfoDetails.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtGratuityInfoDetails.Rows(0)("CommissionMonth3")) = True, 0, dtGratuityInfoDetails.Rows(0)("CommissionMonth3")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Double)
            dtGratuityInfoDetails.Rows(0)("CommissionMonth3") = Value
        End Set
    End Property
    ''' <summary>
    ''' Columns are looked up by name. If the loaded table has no column with this exact name, both
    ''' the getter and the setter throw ArgumentException from the DataRow indexer.
    ''' </summary>
    Public Property BasicSalaryMonth4() As Double
        Get
            If dtGratuityInfoDetails.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtGratuityInfoDetails.Rows(0)("BasicSalaryMonth4")) = True, 0, dtGratuityInfoDetails.Rows(0)("BasicSalaryMonth4")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Double)
            dtGratuityInfoDetails.Rows(0)("BasicSalaryMonth4") = Value
        End Set
    End Property

    Public Property DearnessAllowanceMonth4() As Double
        Get
            If dtGratuityInfoDetails.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtGratuityInfoDetails.Rows(0)("DearnessAllowanceMonth4")) = True, 0, dtGratuityInfoDetails.Rows(0)("DearnessAllowanceMonth4")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Double)
            dtGratuityInfoDetails.Rows(0)("DearnessAllowanceMonth4") = Value
        End Set
    End Property
    Public Property CommissionMonth4() As Double
        Get
            If dtGratuityInfoDetails.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtGratuityInfoDetails.Rows(0)("CommissionMonth4")) = True, 0, dtGratuityInfoDetails.Rows(0)("CommissionMonth4")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Double)
            dtGratuityInfoDetails.Rows(0)("CommissionMonth4") = Value
        End Set
    End Property

    Public Property BasicSalaryMonth5() As Double
        Get
            If dtGratuityInfoDetails.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtGratuityInfoDetails.Rows(0)("BasicSalaryMonth5")) = True, 0, dtGratuityInfoDetails.Rows(0)("BasicSalaryMonth5")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Double)
            ' Value arrives as a Double. If the column has another numeric type, the DataRow
            ' converts the value on assignment.
            dtGratuityInfoDetails.Rows(0)("BasicSalaryMonth5") = Value
        End Set
    End Property

    Public Property DearnessAllowanceMonth5() As Double
        Get
            If dtGratuityInfoDetails.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtGratuityInfoDetails.Rows(0)("DearnessAllowanceMonth5")) = True, 0, dtGratuityInfoDetails.Rows(0)("DearnessAllowanceMonth5")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Double)
            dtGratuityInfoDetails.Rows(0)("DearnessAllowanceMonth5") = Value
        End Set
    End Property
    Public Property CommissionMonth5() As Double
        Get
            If dtGratuityInfoDetails.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtGratuityInfoDetails.Rows(0)("CommissionMonth5")) = True, 0, dtGratuityInfoDetails.Rows(0)("CommissionMonth5")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Double)
            dtGratuityInfoDetails.Rows(0)("CommissionMonth5") = Value
        End Set
    End Property
    ''' <summary>
    ''' Getters read the live row, so a value set through any setter is seen at once by the next
    ''' read and by anything holding DSGratuity.
    ''' </summary>
    Public Property BasicSalaryMonth6() As Double
        Get
            If dtGratuityInfoDetails.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtGratuityInfoDetails.Rows(0)("BasicSalaryMonth6")) = True, 0, dtGratuityInfoDetails.Rows(0)("BasicSalaryMonth6")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Double)
            dtGratuityInfoDetails.Rows(0)("BasicSalaryMonth6") = Value
        End Set
    End Property

    Public Property DearnessAllowanceMonth6() As Double
        Get
            If dtGratuityInfoDetails.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtGratuityInfoDetails.Rows(0)("DearnessAllowanceMonth6")) = True, 0, dtGratuityInfoDetails.Rows(0)("DearnessAllowanceMonth6")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Double)
            dtGratuityInfoDetails.Rows(0)("DearnessAllowanceMonth6") = Value
        End Set
    End Property
    Public Property CommissionMonth6() As Double
        Get
            If dtGratuityInfoDetails.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtGratuityInfoDetails.Rows(0)("CommissionMonth6")) = True, 0, dtGratuityInfoDetails.Rows(0)("CommissionMonth6")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Double)
            dtGratuityInfoDetails.Rows(0)("CommissionMonth6") = Value
        End Set
    End Property
    ''' <summary>
    ''' Reading never writes. On a seeded row this getter returns 0 while the column itself stays
    ''' DBNull until a setter runs.
    ''' </summary>
    Public Property BasicSalaryMonth7() As Double
        Get
            If dtGratuityInfoDetails.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtGratuityInfoDetails.Rows(0)("BasicSalaryMonth7")) = True, 0, dtGratuityInfoDetails.Rows(0)("BasicSalaryMonth7")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Double)
            dtGratuityInfoDetails.Rows(0)("BasicSalaryMonth7") = Value
        End Set
    End Property

    Public Property DearnessAllowanceMonth7() As Double
        Get
            If dtGratuityInfoDetails.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtGratuityInfoDetails.Rows(0)("DearnessAllowanceMonth7")) = True, 0, dtGratuityInfoDetails.Rows(0)("DearnessAllowanceMonth7")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Double)
            dtGratuityInfoDetails.Rows(0)("DearnessAllowanceMonth7") = Value
        End Set
    End Property
    Public Property CommissionMonth7() As Double
        Get
            If dtGratuityInfoDetails.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtGratuityInfoDetails.Rows(0)("CommissionMonth7")) = True, 0, dtGratuityInfoDetails.Rows(0)("CommissionMonth7")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Double)
            dtGratuityInfoDetails.Rows(0)("CommissionMonth7") = Value
        End Set
    End Property


    ''' <summary>
    ''' dtGratuityInfoDetails is a public field. A caller that replaces it makes every property use
    ''' the new table, while DSGratuity still holds the original one.
    ''' </summary>
    Public Property BasicSalaryMonth8() As Double
        Get
            If dtGratuityInfoDetails.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtGratuityInfoDetails.Rows(0)("BasicSalaryMonth8")) = True, 0, dtGratuityInfoDetails.Rows(0)("BasicSalaryMonth8")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Double)
            dtGratuityInfoDetails.Rows(0)("BasicSalaryMonth8") = Value
        End Set
    End Property

    Public Property DearnessAllowanceMonth8() As Double
        Get
            If dtGratuityInfoDetails.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtGratuityInfoDetails.Rows(0)("DearnessAllowanceMonth8")) = True, 0, dtGratuityInfoDetails.Rows(0)("DearnessAllowanceMonth8")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Double)
            dtGratuityInfoDetails.Rows(0)("DearnessAllowanceMonth8") = Value
        End Set
    End Property
    Public Property CommissionMonth8() As Double
        Get
            If dtGratuityInfoDetails.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtGratuityInfoDetails.Rows(0)("CommissionMonth8")) = True, 0, dtGratuityInfoDetails.Rows(0)("CommissionMonth8")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Double)
            dtGratuityInfoDetails.Rows(0)("CommissionMonth8") = Value
        End Set
    End Property
    ''' <summary>
    ''' Rows after the first, such as a second detail row under the same
    ''' RetirementBenefitGratuityId, keep their own month values but are never reached through these
    ''' properties.
    ''' </summary>
    Public Property BasicSalaryMonth9() As Double
        Get
            If dtGratuityInfoDetails.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtGratuityInfoDetails.Rows(0)("BasicSalaryMonth9")) = True, 0, dtGratuityInfoDetails.Rows(0)("BasicSalaryMonth9")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Double)
            dtGratuityInfoDetails.Rows(0)("BasicSalaryMonth9") = Value
        End Set
    End Property

    Public Property DearnessAllowanceMonth9() As Double
        Get
            If dtGratuityInfoDetails.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtGratuityInfoDetails.Rows(0)("DearnessAllowanceMonth9")) = True, 0, dtGratuityInfoDetails.Rows(0)("DearnessAllowanceMonth9")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Double)
            dtGratuityInfoDetails.Rows(0)("DearnessAllowanceMonth9") = Value
        End Set
    End Property
    Public Property CommissionMonth9() As Double
        Get
            If dtGratuityInfoDetails.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtGratuityInfoDetails.Rows(0)("CommissionMonth9")) = True, 0, dtGratuityInfoDetails.Rows(0)("CommissionMonth9")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Double)
            dtGratuityInfoDetails.Rows(0)("CommissionMonth9") = Value
        End Set
    End Property


    ''' <summary>
    ''' Month 10 ends the series. Other columns of the row, such as the audit fields, are reachable
    ''' only through dtGratuityInfoDetails or DSGratuity.
    ''' </summary>
    Public Property BasicSalaryMonth10() As Double
        Get
            If dtGratuityInfoDetails.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtGratuityInfoDetails.Rows(0)("BasicSalaryMonth10")) = True, 0, dtGratuityInfoDetails.Rows(0)("BasicSalaryMonth10")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Double)
            dtGratuityInfoDetails.Rows(0)("BasicSalaryMonth10") = Value
        End Set
    End Property

    Public Property DearnessAllowanceMonth10() As Double
        Get
            If dtGratuityInfoDetails.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtGratuityInfoDetails.Rows(0)("DearnessAllowanceMonth10")) = True, 0, dtGratuityInfoDetails.Rows(0)("DearnessAllowanceMonth10")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Double)
            dtGratuityInfoDetails.Rows(0)("DearnessAllowanceMonth10") = Value
        End Set
    End Property
    ''' <summary>
    ''' No property here sums a month. A caller totalling month 10 with 1000 basic, 200 dearness
    ''' allowance and 50 commission gets 1250 by reading all three properties.
    ''' </summary>
    Public Property CommissionMonth10() As Double
        Get
            If dtGratuityInfoDetails.Rows.Count > 0 Then
                Return Convert.ToDouble(IIf(IsDBNull(dtGratuityInfoDetails.Rows(0)("CommissionMonth10")) = True, 0, dtGratuityInfoDetails.Rows(0)("CommissionMonth10")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Double)
            dtGratuityInfoDetails.Rows(0)("CommissionMonth10") = Value
        End Set
    End Property
End Class
