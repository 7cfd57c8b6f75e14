' Loads the movable-asset perquisite rows for one summary ID, pads them to 24 rows, and exposes
' each row's fields through indexed properties, alongside a lookup table of asset types read from
' MovableAsset. Both the row table and the lookup table are Shared fields, so each constructor
' call replaces them for every instance. Properties on an older instance then read and write the
' newest table. DSPerquisiteMovableAsset is per instance and holds the row table loaded by its own
' constructor. GetParentRefIDBySalaryID supplies the summary ID that the constructor filters on.
Imports System.Data.SqlClient
Imports System.Data.SqlTypes


Public Class ClsClientMovableAssetPerquisiteDetails2021
    ''' <summary>
    ''' Because this field is Shared, the most recent constructor call decides which table the
    ''' properties of every instance use.
    ''' </summary>
    Public Shared dtPerquisiteMovableAssetMView As DataTable
    ''' <summary>
    ''' Holds a shared ID and Name list from MovableAsset, reloaded by each constructor call and
    ''' returned by FacilityProvidertypes.
    ''' </summary>
    Public Shared FacilityProvider As DataTable
    Public DSPerquisiteMovableAsset As DataSet

    ''' <summary>
    ''' Returns the ID of the first PerquisiteMovableAssetSummary row whose ParentRefId matches,
    ''' with quotes doubled for the SQL literal. Any exception yields a new GUID that is not stored,
    ''' including the index error raised when no row matches, so each such call returns a different
    ''' value.
    ''' </summary>
    Public Shared Function GetParentRefIDBySalaryID(ByVal ParentRefId As String) As String

        Dim strRefID As String
        Try
            strRefID = ClsDLDataManager.ReturnDT("Select ID from PerquisiteMovableAssetSummary where ParentRefId='" & Replace(ParentRefId, "'", "''") & "'").Rows(0)("ID").ToString
        Catch ex As Exception
            strRefID = System.Guid.NewGuid.ToString
        End Try

        Return strRefID
    End Function

    Public Sub New(ByVal ParentRefId As String, ByVal strUsr As String, Optional Revised As Boolean = False)
        Dim intRows As Integer
        Me.DSPerquisiteMovableAsset = New DataSet

        ' The lookup is given the table name EducationFacilityProvider, and code that finds it by
        ' name must use that name.
        FacilityProvider = ClsDLDataManager.ReturnDT("SELECT ID, Name FROM MovableAsset")
        FacilityProvider.TableName = "EducationFacilityProvider"

        dtPerquisiteMovableAssetMView = ClsDLDataManager.ReturnDT("Select * from PerquisiteMovableAsset where PerquisiteMovableAssetSummaryId='" & Replace(ParentRefId, "'", "''") & "'")
        dtPerquisiteMovableAssetMView.TableName = "PerquisiteMovableAsset"
        ' With no stored rows, the loop creates 24 defaulted rows, each with a new GUID ID and
        ' IsPerquisiteComputed set to 0.
        If dtPerquisiteMovableAssetMView.Rows.Count = 0 Then
            dtPerquisiteMovableAssetMView.Clear()
            For intRows = 1 To 24
                dtPerquisiteMovableAssetMView.Rows.Add()
                dtPerquisiteMovableAssetMView.Rows(intRows - 1).Item("PerquisiteMovableAssetSummaryId") = ParentRefId
                dtPerquisiteMovableAssetMView.Rows(intRows - 1).Item("ID") = System.Guid.NewGuid.ToString
                dtPerquisiteMovableAssetMView.Rows(intRows - 1).Item("IsPerquisiteComputed") = 0
                dtPerquisiteMovableAssetMView.Rows(intRows - 1).Item("CreatedBy") = strUsr
                ' Audit dates hold only today's date, because ToShortDateString drops the time
                ' part.
                dtPerquisiteMovableAssetMView.Rows(intRows - 1).Item("CreatedDate") = ConvertDateForSQL(DateTime.Now.ToShortDateString)
                dtPerquisiteMovableAssetMView.Rows(intRows - 1).Item("UpdatedBy") = strUsr
                dtPerquisiteMovableAssetMView.Rows(intRows - 1).Item("UpdatedDate") = ConvertDateForSQL(DateTime.Now.ToShortDateString)
            Next
        Else
            ' Tops the table up to 24 rows. With 20 stored rows, the loop adds indexes 20 to 23,
            ' and a table of 24 or more rows is left as it is.
            For intRows = dtPerquisiteMovableAssetMView.Rows.Count To 23
                dtPerquisiteMovableAssetMView.Rows.Add()
                dtPerquisiteMovableAssetMView.Rows(intRows).Item("PerquisiteMovableAssetSummaryId") = ParentRefId
                dtPerquisiteMovableAssetMView.Rows(intRows).Item("ID") = System.Guid.NewGuid.ToString
                dtPerquisiteMovableAssetMView.Rows(intRows).Item("IsPerquisiteComputed") = 0
                dtPerquisiteMovableAssetMView.Rows(intRows).Item("CreatedBy") = strUsr
                dtPerquisiteMovableAssetMView.Rows(intRows).Item("CreatedDate") = ConvertDateForSQL(DateTime.Now.ToShortDateString)
                dtPerquisiteMovableAssetMView.Rows(intRows).Item("UpdatedBy") = strUsr
                dtPerquisiteMovableAssetMView.Rows(intRows).Item("UpdatedDate") = ConvertDateForSQL(DateTime.Now.ToShortDateString)
            Next
        End If

        ' The table goes into this instance's DataSet under the name PerquisiteMovableAsset.
        Me.DSPerquisiteMovableAsset.Tables.Add(dtPerquisiteMovableAssetMView)
    End Sub

    Public ReadOnly Property FacilityProvidertypes() As DataTable
        Get
            Return FacilityProvider
        End Get
    End Property
    ''' <summary>
    ''' This is the default indexed property, so obj(i) reads IsPerquisiteComputed of row i. Getters
    ''' in this class return a default value when PeriodTypeID is at or past Rows.Count, but setters
    ''' make no such check and throw for a missing row.
    ''' </summary>
    Default Public Property MonthlyIsPerquisiteComputed(ByVal PeriodTypeID As Integer) As Boolean
        Get
            If dtPerquisiteMovableAssetMView.Rows.Count > PeriodTypeID Then
                ' DBNull reads as False, and any nonzero stored number reads as True.
                Return Convert.ToBoolean(IIf(IsDBNull(dtPerquisiteMovableAssetMView.Rows(PeriodTypeID).Item("IsPerquisiteComputed")), 0, dtPerquisiteMovableAssetMView.Rows(PeriodTypeID).Item("IsPerquisiteComputed")))
            Else
                Return Convert.ToBoolean(0)
            End If
        End Get
        Set(ByVal value As Boolean)
            ' CDbl turns True into -1 and False into 0, so a computed row receives -1. The getter
            ' still reads that back as True.
            dtPerquisiteMovableAssetMView.Rows(PeriodTypeID).Item("IsPerquisiteComputed") = CDbl(value)
        End Set
    End Property
    Public Property MonthlyCostOfAsset(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtPerquisiteMovableAssetMView.Rows.Count > PeriodTypeID Then
                Return Convert.ToDouble(IIf(IsDBNull(dtPerquisiteMovableAssetMView.Rows(PeriodTypeID).Item("CostOfAsset")), 0, dtPerquisiteMovableAssetMView.Rows(PeriodTypeID).Item("CostOfAsset")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtPerquisiteMovableAssetMView.Rows(PeriodTypeID).Item("CostOfAsset") = value
        End Set
    End Property

    Public Property MonthlyNoOfYearsAssetUsed(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtPerquisiteMovableAssetMView.Rows.Count > PeriodTypeID Then
                Return Convert.ToDouble(IIf(IsDBNull(dtPerquisiteMovableAssetMView.Rows(PeriodTypeID).Item("NoOfYearsAssetUsed")), 0, dtPerquisiteMovableAssetMView.Rows(PeriodTypeID).Item("NoOfYearsAssetUsed")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtPerquisiteMovableAssetMView.Rows(PeriodTypeID).Item("NoOfYearsAssetUsed") = value
        End Set
    End Property

    ''' <summary>
    ''' DepreciatedValue is stored exactly as given, because nothing here derives it from
    ''' MonthlyCostOfAsset or MonthlyNoOfYearsAssetUsed.
    ''' </summary>
    Public Property MonthlyDepreciatedValue(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtPerquisiteMovableAssetMView.Rows.Count > PeriodTypeID Then
                Return Convert.ToDouble(IIf(IsDBNull(dtPerquisiteMovableAssetMView.Rows(PeriodTypeID).Item("DepreciatedValue")), 0, dtPerquisiteMovableAssetMView.Rows(PeriodTypeID).Item("DepreciatedValue")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtPerquisiteMovableAssetMView.Rows(PeriodTypeID).Item("DepreciatedValue") = value
        End Set
    End Property

    Public Property MonthlyPerquisiteName(ByVal PeriodTypeID As Integer) As String
        Get
            If dtPerquisiteMovableAssetMView.Rows.Count > PeriodTypeID Then
                Return Convert.ToString(IIf(IsDBNull(dtPerquisiteMovableAssetMView.Rows(PeriodTypeID).Item("PerquisiteName")), "", dtPerquisiteMovableAssetMView.Rows(PeriodTypeID).Item("PerquisiteName")))
            Else
                Return ""
            End If
        End Get
        Set(ByVal value As String)
            dtPerquisiteMovableAssetMView.Rows(PeriodTypeID).Item("PerquisiteName") = value
        End Set
    End Property
    ''' <summary>
    ''' Returns MovableAssetTypeId as a Double. It returns 0 both when the column is DBNull and when
    ''' the row is missing, so a 0 result cannot be told apart from an unset type.
    ''' </summary>
    Public Property MonthlyMovableAssetTypeId(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtPerquisiteMovableAssetMView.Rows.Count > PeriodTypeID Then
                Return Convert.ToDouble(IIf(IsDBNull(dtPerquisiteMovableAssetMView.Rows(PeriodTypeID).Item("MovableAssetTypeId")), 0, dtPerquisiteMovableAssetMView.Rows(PeriodTypeID).Item("MovableAssetTypeId")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtPerquisiteMovableAssetMView.Rows(PeriodTypeID).Item("MovableAssetTypeId") = value
        End Set
    End Property
    ''' <summary>
    ''' Returns AmountRecovered for the row, with DBNull or a missing row read as 0. The setter
    ''' writes the value unchanged.
    ''' </summary>
    Public Property MonthlyAmountRecovered(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtPerquisiteMovableAssetMView.Rows.Count > PeriodTypeID Then
                Return Convert.ToDouble(IIf(IsDBNull(dtPerquisiteMovableAssetMView.Rows(PeriodTypeID).Item("AmountRecovered")), 0, dtPerquisiteMovableAssetMView.Rows(PeriodTypeID).Item("AmountRecovered")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtPerquisiteMovableAssetMView.Rows(PeriodTypeID).Item("AmountRecovered") = value
        End Set
    End Property
    Public Property MonthlyPerquisiteValue(ByVal PeriodTypeID As Integer) As Double
        Get
            If dtPerquisiteMovableAssetMView.Rows.Count > PeriodTypeID Then
                Return Convert.ToDouble(IIf(IsDBNull(dtPerquisiteMovableAssetMView.Rows(PeriodTypeID).Item("PerquisiteValue")), 0, dtPerquisiteMovableAssetMView.Rows(PeriodTypeID).Item("PerquisiteValue")))
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            dtPerquisiteMovableAssetMView.Rows(PeriodTypeID).Item("PerquisiteValue") = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the row's ID, which is the GUID set by the constructor for padded rows, or an empty
    ''' string when PeriodTypeID is past the last row.
    ''' </summary>
    Public ReadOnly Property PerquisiteMovableAssetUniqID(ByVal PeriodTypeID As Integer) As String
        Get
            If dtPerquisiteMovableAssetMView.Rows.Count > PeriodTypeID Then
                Return Convert.ToString(dtPerquisiteMovableAssetMView.Rows(PeriodTypeID).Item("ID"))
            Else
                Return ""
            End If

        End Get
    End Property

End Class
