' Filters rows of the DeducteeMaster and DeducteeMasterRevised tables against one split input
' record held as a string array. Some holder classes also carry a quarter number or a deductee ID.
' Each filter method takes one row and appends it to a shared result list when the row's fields
' equal the record's fields. Names come from element 8, with single quotes doubled, passed through
' ModCommon.ReplaceExtraSpaces; PAN comes from element 6 and PanRefNumber from element 7. The
' holder objects and result lists must be assigned before any filter runs, because the filters
' dereference them without checks.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Imports Newtonsoft.Json

Partial Public Class ClsDLImportFvuJson

#Region "UpdateDeducteeMasterRevisedTable"
    Partial Friend NotInheritable Class x
        Public cv As System.Collections.Generic.List(Of etdsFvuDataSet.DeducteeMasterRevised)
        Public cw As ClsDLImportFvuJson.w
        Friend Sub cy(s As etdsFvuDataSet.DeducteeMasterRevised)
            ' VB's And evaluates every operand, so cn(8) and cn(6) are read for each row even when
            ' an earlier test fails, and a record with fewer than nine fields throws on the first
            ' row. A field value O'Neil becomes O''Neil before comparison, so only rows that store
            ' the name with doubled quotes match.
            If s.FirstName = ModCommon.ReplaceExtraSpaces(cw.cu.cn(8).Replace("'", "''")) And s.PAN = cw.cu.cn(6) And s.Quarter = cw.ct Then
                cv.Add(s)
            End If
        End Sub
        ''' <summary>
        ''' Applies the same name, PAN and quarter test as cy.
        ''' </summary>
        Friend Sub cz(s As etdsFvuDataSet.DeducteeMasterRevised)
            If s.FirstName = ModCommon.ReplaceExtraSpaces(cw.cu.cn(8).Replace("'", "''")) And s.PAN = cw.cu.cn(6) And s.Quarter = cw.ct Then
                cv.Add(s)
            End If
        End Sub
    End Class

#End Region

    Friend NotInheritable Class v
        Public cn As String()
    End Class

    ''' <summary>
    ''' Pairs a quarter number with the split record that x's filters compare against.
    ''' </summary>
    Friend NotInheritable Class w
        Public ct As Integer
        Public cu As ClsDLImportFvuJson.v
    End Class

    Friend NotInheritable Class y
        Public da As String()
    End Class

    ''' <summary>
    ''' Adds a deductee ID, dc, which only ab's filter reads, next to the quarter db and the record
    ''' dd.
    ''' </summary>
    Friend NotInheritable Class z
        Public db As Integer
        Public dc As String
        Public dd As ClsDLImportFvuJson.y
    End Class

    Friend NotInheritable Class aa
        Public de As System.Collections.Generic.List(Of etdsFvuDataSet.DeducteeMasterRevised)
        Public df As ClsDLImportFvuJson.z
        Friend Sub dg(s As etdsFvuDataSet.DeducteeMasterRevised)
            ' Besides name, PAN and quarter, this also requires PanRefNumber to equal element 7,
            ' so a row with the right PAN but a different reference number is skipped.
            If s.FirstName = ModCommon.ReplaceExtraSpaces(df.dd.da(8).Replace("'", "''")) And s.PAN = df.dd.da(6) And s.PanRefNumber = df.dd.da(7) And s.Quarter = df.db Then
                de.Add(s)
            End If
        End Sub
        Friend Sub dh(s As etdsFvuDataSet.DeducteeMasterRevised)
            ' dh and di leave out the PAN reference check and match on name, PAN and quarter only.
            If s.FirstName = ModCommon.ReplaceExtraSpaces(df.dd.da(8).Replace("'", "''")) And s.PAN = df.dd.da(6) And s.Quarter = df.db Then
                de.Add(s)
            End If
        End Sub
        Friend Sub di(s As etdsFvuDataSet.DeducteeMasterRevised)
            If s.FirstName = ModCommon.ReplaceExtraSpaces(df.dd.da(8).Replace("'", "''")) And s.PAN = df.dd.da(6) And s.Quarter = df.db Then
                de.Add(s)
            End If
        End Sub
    End Class

    Friend NotInheritable Class ab
        Public dj As System.Collections.Generic.List(Of etdsFvuDataSet.DeducteeMasterRevised)
        Public dk As ClsDLImportFvuJson.z
        ''' <summary>
        ''' Matches by deductee ID alone, ignoring name, PAN and quarter.
        ''' </summary>
        Friend Sub dl(s As etdsFvuDataSet.DeducteeMasterRevised)
            If s.DeducteeID = dk.dc Then
                dj.Add(s)
            End If
        End Sub
    End Class

    Friend NotInheritable Class ac
        Public dm As String()
    End Class

    Friend NotInheritable Class ad
        Public dn As System.Collections.Generic.List(Of etdsFvuDataSet.DeducteeMaster)
        Public dp As ClsDLImportFvuJson.ae
        ''' <summary>
        ''' Works on the unrevised DeducteeMaster table, so no quarter is compared; dq also requires
        ''' the PAN reference number at element 7.
        ''' </summary>
        Friend Sub dq(s As etdsFvuDataSet.DeducteeMaster)
            If s.FirstName = ModCommon.ReplaceExtraSpaces(dp.dx.dm(8).Replace("'", "''")) And s.PAN = dp.dx.dm(6) And s.PanRefNumber = dp.dx.dm(7) Then
                dn.Add(s)
            End If
        End Sub
        Friend Sub du(s As etdsFvuDataSet.DeducteeMaster)
            If s.FirstName = ModCommon.ReplaceExtraSpaces(dp.dx.dm(8).Replace("'", "''")) And s.PAN = dp.dx.dm(6) Then
                dn.Add(s)
            End If
        End Sub
        Friend Sub dv(s As etdsFvuDataSet.DeducteeMaster)
            If s.FirstName = ModCommon.ReplaceExtraSpaces(dp.dx.dm(8).Replace("'", "''")) And s.PAN = dp.dx.dm(6) Then
                dn.Add(s)
            End If
        End Sub
    End Class

    Friend NotInheritable Class ae
        ''' <summary>
        ''' dw is the quarter that af compares; ad never reads it.
        ''' </summary>
        Public dw As Integer
        Public dx As ClsDLImportFvuJson.ac
    End Class

    Friend NotInheritable Class af
        Public dy As System.Collections.Generic.List(Of etdsFvuDataSet.DeducteeMasterRevised)
        Public dz As ClsDLImportFvuJson.ae
        Friend Sub ea(s As etdsFvuDataSet.DeducteeMasterRevised)
            If s.FirstName = ModCommon.ReplaceExtraSpaces(dz.dx.dm(8).Replace("'", "''")) And s.PAN = dz.dx.dm(6) And s.Quarter = dz.dw Then
                dy.Add(s)
            End If
        End Sub
        Friend Sub eb(s As etdsFvuDataSet.DeducteeMasterRevised)
            If s.FirstName = ModCommon.ReplaceExtraSpaces(dz.dx.dm(8).Replace("'", "''")) And s.PAN = dz.dx.dm(6) And s.Quarter = dz.dw Then
                dy.Add(s)
            End If
        End Sub
        Friend Sub ec(s As etdsFvuDataSet.DeducteeMasterRevised)
            If s.FirstName = ModCommon.ReplaceExtraSpaces(dz.dx.dm(8).Replace("'", "''")) And s.PAN = dz.dx.dm(6) And s.Quarter = dz.dw Then
                dy.Add(s)
            End If
        End Sub
    End Class

    Friend NotInheritable Class ag
        Public ed As String()
    End Class

    ''' <summary>
    ''' Same shape as z: quarter ee, deductee ID ef and record eg.
    ''' </summary>
    Friend NotInheritable Class ah
        Public ee As Integer
        Public ef As String
        Public eg As ClsDLImportFvuJson.ag
    End Class

    Friend NotInheritable Class ai
        Public eh As System.Collections.Generic.List(Of etdsFvuDataSet.DeducteeMasterRevised)
        Public ei As ClsDLImportFvuJson.ah
        ''' <summary>
        ''' Also requires PanRefNumber to match, while ek and el test name, PAN and quarter only.
        ''' </summary>
        Friend Sub ej(s As etdsFvuDataSet.DeducteeMasterRevised)
            If s.FirstName = ModCommon.ReplaceExtraSpaces(ei.eg.ed(8).Replace("'", "''")) And s.PAN = ei.eg.ed(6) And s.PanRefNumber = ei.eg.ed(7) And s.Quarter = ei.ee Then
                eh.Add(s)
            End If
        End Sub
        Friend Sub ek(s As etdsFvuDataSet.DeducteeMasterRevised)
            If s.FirstName = ModCommon.ReplaceExtraSpaces(ei.eg.ed(8).Replace("'", "''")) And s.PAN = ei.eg.ed(6) And s.Quarter = ei.ee Then
                eh.Add(s)
            End If
        End Sub
        Friend Sub el(s As etdsFvuDataSet.DeducteeMasterRevised)
            If s.FirstName = ModCommon.ReplaceExtraSpaces(ei.eg.ed(8).Replace("'", "''")) And s.PAN = ei.eg.ed(6) And s.Quarter = ei.ee Then
                eh.Add(s)
            End If
        End Sub
    End Class

    Friend NotInheritable Class aj
        Public em As System.Collections.Generic.List(Of etdsFvuDataSet.DeducteeMasterRevised)
        Public en As ClsDLImportFvuJson.ah
        ''' <summary>
        ''' Collects rows whose DeducteeID equals ah.ef.
        ''' </summary>
        Friend Sub eo(s As etdsFvuDataSet.DeducteeMasterRevised)
            If s.DeducteeID = en.ef Then
                em.Add(s)
            End If
        End Sub
    End Class

    ''' <summary>
    ''' Holds a PAN, a target list, a list index and the owning instance for two filters, plus two
    ''' Action delegates that this class never assigns.
    ''' </summary>
    Friend NotInheritable Class ak
        Public ep As String
        Public eq As System.Collections.Generic.List(Of etdsFvuDataSet.DeducteeMaster)
        Public er As Integer
        Public es As ClsDLImportFvuJson
        Public et As System.Action(Of etdsFvuDataSet.DeducteeMaster)
        Public eu As System.Action(Of etdsFvuDataSet.DeducteeMaster)

        ''' <summary>
        ''' Takes ep, eq and er from arg0, so both objects share the same list, but leaves es, et
        ''' and eu unset; when arg0 is Nothing, every field keeps its default.
        ''' </summary>
        Public Sub New(arg0 As ClsDLImportFvuJson.ak)
            If arg0 IsNot Nothing Then
                ep = arg0.ep
                eq = arg0.eq
                er = arg0.er
            End If
        End Sub

        Friend Sub ev(s As etdsFvuDataSet.DeducteeMaster)
            ' Adds rows whose PAN equals ep, with no name or quarter test.
            If s.PAN = ep Then
                eq.Add(s)
            End If
        End Sub
        Friend Sub ew(s As etdsFvuDataSet.DeducteeMaster)
            ' Compares against the FirstName of entry er in es.DatasetFVUJson.DeducteeMasterList,
            ' so es must be assigned and er must be a valid index. The name here is not
            ' quote-doubled or passed through ReplaceExtraSpaces.
            If s.FirstName = es.DatasetFVUJson.DeducteeMasterList(er).FirstName Then
                eq.Add(s)
            End If
        End Sub

    End Class

End Class
