' Loads the commuted pension record for one parent reference into a DataTable held in a DataSet,
' adding a default row when none is stored, and exposes row 0's columns as typed properties. The
' constructor is the only code that fills the table, and every getter and setter afterwards works
' on that row. The constructor also sets DataPresent to show whether the row came from the
' database or was built here. IsDataPresent must therefore be read after constructing the instance
' of interest and before constructing another. GetParentRefIDBySalaryID stands apart and queries
' the summary table, not this instance's table.
Imports System.Data
Imports System.Data.SqlClient
''' <summary>
''' Holds the single commuted pension row for one parent reference. Each instance keeps its own table;
''' the presence flag is Shared, so each new instance replaces what every existing instance reads.
''' </summary>
Public Class ClsCommutedPension


    ''' <summary>
    ''' The constructor loads this instance's own table. All properties work on row 0 of the table
    ''' loaded for this instance.
    ''' </summary>
    Public dtCommutedPension As DataTable
    Public DSCommutedPension As DataSet

    Public Shared DataPresent As Boolean = True
    Public Shared ReadOnly Property IsDataPresent As Boolean
        Get
            Return DataPresent
        End Get
    End Property
    ''' <summary>
    ''' Any exception is swallowed and answered with a new GUID, whether it comes from the query or
    ''' from Rows(0) when no summary row matches. A caller cannot tell a missing row from a failed
    ''' query, and two calls for the same missing parent return different IDs.
    ''' </summary>
    Public Shared Function GetParentRefIDBySalaryID(ParentRefId As String) As String
        Try
            ' Replace doubles every single quote so the value stays inside the quoted SQL literal,
            ' e.g. ab'c becomes ab''c.
            Return ClsDLDataManager.ReturnDT("Select ID from RetirementBenefitCommutedPensionSummary where ParentRefId='" & Replace(ParentRefId, "'", "''") & "'").Rows(0)("ID").ToString
        Catch ex As Exception
            Return Guid.NewGuid.ToString
        End Try
    End Function
    Public Sub New(ParentRefId As String, Yearly As Boolean, strUsr As String, Optional Revised As Boolean = False)
        DSCommutedPension = New DataSet
        dtCommutedPension = ClsDLDataManager.ReturnDT("Select * from RetirementBenefitCommutedPension WHERE ParentRefId='" & Replace(ParentRefId, "'", "''") & "'")
        dtCommutedPension.TableName = "RetirementBenefitCommutedPension"
        ' Reset before the row check so that a False left by an earlier construction does not
        ' survive a successful load.
        DataPresent = True
        ' With no stored row, a row is built with the parent, a new GUID ID, zeroed flags and
        ' audit fields from strUsr. ToShortDateString drops the time of day, so the created and
        ' updated values carry the date only.
        If dtCommutedPension.Rows.Count = 0 Then
            dtCommutedPension.Clear()
            dtCommutedPension.Rows.Add()
            dtCommutedPension.Rows(0)("ParentRefId") = ParentRefId
            dtCommutedPension.Rows(0)("ID") = Guid.NewGuid.ToString
            dtCommutedPension.Rows(0)("IsGratutyReceived") = 0
            dtCommutedPension.Rows(0)("IsComputed") = 0
            dtCommutedPension.Rows(0)("CreatedBy") = strUsr
            dtCommutedPension.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString)
            dtCommutedPension.Rows(0)("CreatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString)

            dtCommutedPension.Rows(0)("UpdatedBy") = strUsr
            dtCommutedPension.Rows(0)("UpdatedDate") = ModCommon.ConvertDateForSQL(Date.Now.ToShortDateString)
            DataPresent = False
        End If
        ' The table is added once its name and default row are in place; the DataSet and
        ' dtCommutedPension refer to the same table object.
        DSCommutedPension.Tables.Add(dtCommutedPension)

    End Sub
    Public Property IsGratutyReceived As Boolean
        Get
            ' The constructor always leaves at least one row, so this guard matters only if a
            ' caller empties the public table. The setters have no such guard and fail on an empty
            ' table.
            If (dtCommutedPension.Rows.Count > 0) Then
                Return Convert.ToBoolean(IIf(IsDBNull(dtCommutedPension.Rows(0)("IsGratutyReceived")), 0, dtCommutedPension.Rows(0)("IsGratutyReceived")))
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            ' The Boolean is stored as is, while the constructor seeds this column with 0. The
            ' getter maps DBNull to 0, which Convert.ToBoolean reads as False.
            dtCommutedPension.Rows(0)("IsGratutyReceived") = Value
        End Set
    End Property
    Public Property CommutedPensionReceived As Double
        Get
            If (dtCommutedPension.Rows.Count > 0) Then
                Return Convert.ToDouble(IIf(IsDBNull(dtCommutedPension.Rows(0)("CommutedPensionReceived")), 0, dtCommutedPension.Rows(0)("CommutedPensionReceived")))
            Else
                Return 0.0
            End If
        End Get
        Set(ByVal Value As Double)
            dtCommutedPension.Rows(0)("CommutedPensionReceived") = Value
        End Set
    End Property
    Public Property PercentageOfCommutedPension As Double
        Get
            If (dtCommutedPension.Rows.Count > 0) Then
                Return Convert.ToDouble(IIf(IsDBNull(dtCommutedPension.Rows(0)("PercentageOfCommutedPension")), 0, dtCommutedPension.Rows(0)("PercentageOfCommutedPension")))
            Else
                Return 0.0
            End If
        End Get
        Set(ByVal Value As Double)
            dtCommutedPension.Rows(0)("PercentageOfCommutedPension") = Value
        End Set
    End Property
    Public Property BenefitExempted As Double
        Get
            If (dtCommutedPension.Rows.Count > 0) Then
                Return Convert.ToDouble(IIf(IsDBNull(dtCommutedPension.Rows(0)("BenefitExempted")), 0, dtCommutedPension.Rows(0)("BenefitExempted")))
            Else
                Return 0.0
            End If
        End Get
        Set(ByVal Value As Double)
            dtCommutedPension.Rows(0)("BenefitExempted") = Value
        End Set
    End Property
    Public Property BenefitTaxable As Double
        Get
            If (dtCommutedPension.Rows.Count > 0) Then
                Return Convert.ToDouble(IIf(IsDBNull(dtCommutedPension.Rows(0)("BenefitTaxable")), 0, dtCommutedPension.Rows(0)("BenefitTaxable")))
            Else
                Return 0.0
            End If
        End Get
        Set(ByVal Value As Double)
            dtCommutedPension.Rows(0)("BenefitTaxable") = Value
        End Set
    End Property

End Class
