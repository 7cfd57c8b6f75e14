Partial Public Class frmRevisedM
    ' C3 (deductee) part of the correction file: the older workspace frmRevisedMaster holds the
    ' routine; it writes on this form's writer, organisation row and counters.
    Private Sub GenrateFile_C3()
        Using older As New frmRevisedMaster
            older.WriteC3(sr, dtOrg, orgupdate, ilno, iBHno, iChallanLineNo, ChallanCount, totamount)
        End Using
    End Sub
End Class
