' Stamps an action label (Update, ADD or Delete), chosen by radio button, into the Column40 cell
' of rows in FrmRevisedFilling's DGVDeductee1 grid. It marks either every row or only rows whose
' cell is still empty. The label is fixed first, then written in one pass over the grid.
Option Compare Text
Public Class Frmrevisedselection
    Private Sub RadioButton4_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton4.CheckedChanged

    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click


        Dim flag As String
        ' If no action button is checked, the flag stays empty and the chosen rows get an empty
        ' Column40 value.
        flag = ""

        Try
            If Rdupdate.Checked = True Then
                flag = "Update"
            End If
            If rdadd.Checked = True Then
                flag = "ADD"
            End If
            If rddelete.Checked = True Then
                flag = "Delete"
            End If

            ' A row changes only when rdblank or rdall is checked. If an exception occurs, the
            ' empty Catch stops the loop but keeps the rows already written.
            For i = 0 To FrmRevisedFilling.DGVDeductee1.Rows.Count - 1

                If rdblank.Checked = True Then
                    ' Rows already marked are left alone; only empty cells receive the flag.
                    If FrmRevisedFilling.DGVDeductee1.Item("Column40", i).Value = "" Then
                        FrmRevisedFilling.DGVDeductee1.Item("Column40", i).Value = flag
                    End If
                End If

                If rdall.Checked = True Then
                    FrmRevisedFilling.DGVDeductee1.Item("Column40", i).Value = flag
                End If
            Next

        Catch ex As Exception

        Finally

        End Try


    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub btnclose_Click(sender As Object, e As EventArgs) Handles btnclose.Click
        Me.Close()

    End Sub


End Class
