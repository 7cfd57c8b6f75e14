' Builds the quarterly return text file for the current filing organization and form, then clears
' earlier output files and passes the text file to FillingProcess. GenerateFiles relies on state
' shared across the partial class: formCodeFilling, financialyearFilling, Quarterfilling,
' FillingOrganizationObject and the totals set earlier. It maps numeric form codes to letter codes
' only while it builds the output folder, then maps them back before naming the file and picking
' the generator. If the text file cannot be created, it shows a message and returns False before
' any cleanup.
Imports System.Windows.Forms

Partial Public Class ClsDLFilling
    'Property

    Public Function GenerateFiles(ByVal PerRes As String, ByRef screatedtextfile As String, Optional ByVal CsiFile As String = "", Optional ByVal prodname As String = "") As Boolean
        'Generate File
        Dim TotalDeductee, MaxConcessionalBal, TotalChallanAmount, TotalTaxDeducted As Double
        Dim TempPath As String

        'RELEASE 4.0 [FORMS IN RULE 31 A]
        'Map the new form codes to the earlier ones
        If ClsDLDataManager.gCurrentFinyear >= 2026 Then
            Select Case formCodeFilling
                Case "138"
                    formCodeFilling = "24Q"
                Case "140"
                    formCodeFilling = "26Q"
                Case "144"
                    formCodeFilling = "27Q"
                Case "143"
                    formCodeFilling = "27EQ"
            End Select
        End If
        GenerateFiles = False
        ' DirectoryPath(0) is the first character of the application path, which is the drive
        ' letter, so the root becomes something like "C:\Return"; the folder is
        ' Return\year\Q(quarter+1)\name_TAN\form, and a zero-based Quarterfilling of 0 gives Q1.
        TempPath = My.Application.Info.DirectoryPath(0)
        PersonResponsible = PerRes
        screatedtextfile = (TempPath & ":\Return")
        screatedtextfile = (screatedtextfile & "\" & financialyearFilling)
        screatedtextfile = (screatedtextfile & "\Q" & (Quarterfilling + 1))
        screatedtextfile = (screatedtextfile & "\") & TrimSpecialChars(Trim(FillingOrganizationObject.Oname) & "_" & Trim(FillingOrganizationObject.OTan))
        screatedtextfile = (screatedtextfile & "\" & formCodeFilling)
        ' CreateDirectory also creates any missing parent folders in the path.
        If System.IO.Directory.Exists(screatedtextfile) = False Then System.IO.Directory.CreateDirectory(screatedtextfile)
        'Create File
        'Aggregate Data
        TotalDeductee = 0
        TotalChallanAmount = 0
        MaxConcessionalBal = 0
        TotalTaxDeducted = 0

        'Create Text File
        TotalDeductee = noOfDeductee
        ' The totals come from members filled earlier, while the concessional balance is fixed at
        ' 10000.
        TotalChallanAmount = Me.TotalChallanAmount
        TotalTaxDeducted = Me.TotalTaxDeducted
        MaxConcessionalBal = 10000
        'Use the number of deductees and other data to generate the files

        Dim sfilepath As String
        sfilepath = ""
        'Map the earlier form codes back to the new ones
        If ClsDLDataManager.gCurrentFinyear >= 2026 Then
            Select Case formCodeFilling
                Case "24Q"
                    formCodeFilling = "138"
                Case "26Q"
                    formCodeFilling = "140"
                Case "27Q"
                    formCodeFilling = "144"
                Case "27EQ"
                    formCodeFilling = "143"
            End Select
        End If

        sfilepath = (screatedtextfile & "\") & formCodeFilling & ".txt"

        'Generate DLType Text file for 24Q
        Select Case formCodeFilling
            ' Both the letter and numeric codes for this form go to CreateFileof24Q, which alone
            ' also receives the product name.
            Case "24Q", "138"

                If Not CreateFileof24Q(Quarterfilling + 1, "24Q", sfilepath, TotalDeductee, TotalChallanAmount, MaxConcessionalBal, TotalTaxDeducted, prodname) Then
                    ModCommon.ShowMessage("Error in generating file ", MessageBoxButtons.OK, "Filing", MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                    GenerateFiles = False
                    Exit Function
                End If
            ' The remaining forms, in either code style, go to createFileofOthers; any unmatched
            ' code creates no file but still goes on to cleanup and FillingProcess.
            Case "26Q", "27Q", "140", "144", "27EQ", "143"
                'Generate other Text import file

                If Not createFileofOthers(Quarterfilling + 1, "24Q", sfilepath, TotalDeductee, TotalChallanAmount, MaxConcessionalBal, TotalTaxDeducted) Then
                    ModCommon.ShowMessage("Error in generating file ", MessageBoxButtons.OK, "Filing", MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                    GenerateFiles = False
                    Exit Function
                End If
        End Select
        'Delete Duplicate 27A
        If System.IO.File.Exists((screatedtextfile & "\" & formCodeFilling) + "27A.doc") Then System.IO.File.Delete((screatedtextfile & "\" & formCodeFilling) + "27A.doc")
        'Save Form 27A After Generating the File so that it Becomes Sign File
        Dim YearNameTC, ApprovalFilePath As String
        ' Builds the year tag from the year and the last two digits of the next year; for example,
        ' 2024 gives "202425".
        YearNameTC = financialyearFilling & Microsoft.VisualBasic.Strings.Right(financialyearFilling + 1, 2)
        ApprovalFilePath = "\27A_" & Trim(FillingOrganizationObject.OTan) & "_" & formCodeFilling & "_Q" & (Quarterfilling + 1) & "_" & YearNameTC & ".pdf"
        'Delete Duplicate 27A pdf file
        If System.IO.File.Exists((screatedtextfile + ApprovalFilePath)) Then
            Try
                System.IO.File.SetAttributes((screatedtextfile + ApprovalFilePath), IO.FileAttributes.Normal)
                System.IO.File.Delete((screatedtextfile + ApprovalFilePath))

            Catch ex As Exception
                ModCommon.ShowMessage("File is either open or not accessible. Please close the file first.", MessageBoxButtons.OK, ClsDLDataManager.sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)

            End Try
        End If

        ' Stale error, report, fvu, warning and zip outputs from earlier runs are removed so
        ' FillingProcess results are not mixed with old ones.
        If System.IO.File.Exists((screatedtextfile) + "\" & formCodeFilling & "err.html") Then System.IO.File.Delete((screatedtextfile) + "\" & formCodeFilling & "err.html")
        If System.IO.File.Exists((screatedtextfile) + "\" & formCodeFilling & ".html") Then System.IO.File.Delete((screatedtextfile) + "\" & formCodeFilling & ".html")
        If System.IO.File.Exists((screatedtextfile) + "\" & formCodeFilling & ".fvu") Then System.IO.File.Delete((screatedtextfile) + "\" & formCodeFilling & ".fvu")
        If System.IO.File.Exists(screatedtextfile & "\" & formCodeFilling & "_Electronic_Statement_Warning_File.html") Then System.IO.File.Delete(screatedtextfile & "\" & formCodeFilling & "_Electronic_Statement_Warning_File.html")
        If System.IO.File.Exists((screatedtextfile) + "\" & formCodeFilling & ".zip") Then System.IO.File.Delete((screatedtextfile) + "\" & formCodeFilling & ".zip")

        Dim sversionno As String

        ' Years before 2010 use version "2.132" and later years use "3.4"; FillingProcess's result
        ' becomes the return value.
        If financialyearFilling < 2010 Then
            sversionno = "2.132"
        Else
            sversionno = "3.4"
        End If
        GenerateFiles = FillingProcess(sfilepath, screatedtextfile, formCodeFilling, CsiFile, prodname, "", sversionno, "")
    End Function

End Class
