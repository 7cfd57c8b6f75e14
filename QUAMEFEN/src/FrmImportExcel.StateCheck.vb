' Checks whether a given state name is among the pickcode rows with code 4, as part of the form's
' 26-A file creation logic.
Imports System
Imports System.ServiceProcess 
Imports System.Management
Imports System.IO.Ports
Imports DataAccessLayer.ClsDLDataManager
Imports System.IO
Imports Excel
Imports GenricClass.clsGenricProtocol
Imports Telerik.WinControls.Enumerations
Imports Telerik.WinControls.Primitives
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports System.Data.SqlClient

Imports GenerateSelectionQuary

Imports TelerikData.clsTelerikData


Imports MergePdfs
Imports iTextSharp
Imports iTextSharp.text
Imports iTextSharp.text.pdf


Imports System.Drawing.Printing

Imports System.Web.HttpUtility
Imports Newtonsoft.Json
Imports System.Net.Http
Imports System.Net.Http.Headers

Imports System.Web.Script.Serialization
Partial Public Class FrmImportExcel
#Region "26-A File Creation"

    Private Function CheckState(ByVal state As String) As Boolean
        Dim statecount As Integer
        ' Single quotes in the state are doubled so the value stays inside the SQL string literal,
        ' and Val turns the returned count into a number.
        statecount = Val(GetScalarValue("Select count(Text) from pickcode where pickcode = 4 and Text='" & Replace(state, "'", "''") & "'"))
        ' Any count of one or more counts as a match, so duplicate rows still give True.
        If statecount > 0 Then
            Return True
        Else
            Return False
        End If
    End Function
#End Region

End Class
