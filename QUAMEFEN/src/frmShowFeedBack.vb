' Lists feedback messages in a grid, shows the full text of a clicked message in a read-only rich
' text box, and lets the user write, reply to, delete and refresh messages through clsFeedBack.
' Load sizes the form to the screen, runs CheckData, binds the grid, lays out the grid and text
' box, and then calls the resize handler to place the picsize strip between them. The strip is a
' draggable splitter: MouseDown sets moveFlag, MouseMove moves the boundary while it is set, and
' MouseUp clears it. Closing gives the parent form its menu and org grid back. Option Compare Text
' makes the Status string comparisons case-insensitive.
Option Compare Text

Imports DataAccessLayer

Public Class frmShowFeedBack
    ''' <summary>
    ''' Every fetch, read-mark, delete and refresh of feedback goes through this one instance.
    ''' </summary>
    Dim fdb As New clsFeedBack
    Dim moveFlag As Boolean = False

    ''' <summary>
    ''' This form is hosted in the parent's pnlMain, so closing clears and hides that panel and
    ''' brings back the menu, the year selector and a refilled DgvOrg with empty filters.
    ''' </summary>
    Private Sub frmShowFeedBack_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        frmTabParent.PnlMenu1.Visible = True
        frmTabParent.lblFinYear.Visible = True
        frmTabParent.CmbFinYear.Visible = True
        frmTabParent.pnlMain.Controls.Clear()
        frmTabParent.pnlMain.Visible = False
        frmTabParent.DgvOrg.Visible = True
        filldataGridView(frmTabParent.DgvOrg, "", "", False, "")
    End Sub

    Private Sub frmShowFeedBack_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ChangeBackGroundImage(Me)
        ' The current cursor is saved so the busy cursor shows only while data loads and the
        ' layout is set.
        Dim mcur As Cursor = Me.Cursor
        Me.Cursor = Cursors.AppStarting
        Call FormSize()
        Me.CheckData()
        Me.BindGrid()
        ' GridSize needs at least seven columns, so BindGrid has to run first and return data.
        Me.GridSize()
        RichTextBox1.ReadOnly = True
        ' The resize handler is called directly because it moves the text box below the 4-pixel
        ' splitter, overriding the top that GridSize set.
        frmShowFeedBack_Resize(sender, e)
        Me.Cursor = mcur
        ToolStrip1.Focus()
    End Sub

    Public Sub FormSize()
        ' For example, a 1366x768 screen gives a 1356x653 form at the top-left corner.
        Me.Height = My.Computer.Screen.Bounds.Height - 115
        Me.Width = My.Computer.Screen.Bounds.Width - 10
        Me.Location = New System.Drawing.Point(0, 0)
    End Sub

    Public Sub GridSize()
        Dim X As Integer
        X = My.Computer.Screen.Bounds.Width
        With MSFlexGrid1
            .Left = 1
            .Top = 40
            .Height = My.Computer.Screen.Bounds.Height - 300
            .Width = My.Computer.Screen.Bounds.Width - 15
            ' Each width is a seventh of the screen width plus an offset. At X=1400 that is 200
            ' each, so column 0 gets 100 and column 3 gets 425. The offsets add up to -60, so all
            ' columns together take X-60.
            .Columns(0).Width = (X / 7) - 100
            .Columns(1).Width = (X / 7) - 30
            .Columns(2).Width = (X / 7)
            .Columns(3).Width = (X / 7) + 225
            .Columns(4).Width = (X / 7) - 25
            .Columns(5).Width = (X / 7) - 50
            .Columns(6).Width = (X / 7) - 80
        End With
        With RichTextBox1
            .Left = 1
            .Top = MSFlexGrid1.Top + MSFlexGrid1.Height
            .Height = My.Computer.Screen.Bounds.Height - (MSFlexGrid1.Top + MSFlexGrid1.Height) - 110
            .Width = My.Computer.Screen.Bounds.Width - 10
        End With
    End Sub

    Friend Sub BindGrid()
        Try
            Dim ds As New DataSet
            ds = fdb.getFeedBack()
            MSFlexGrid1.AutoGenerateColumns = True
            ' CRLF pairs and then lone CRs become spaces, so each grid row shows on one line. Lone
            ' LFs are kept, and the cell click turns them back into line breaks.
            For I As Integer = 0 To ds.Tables(0).Rows.Count - 1 Step 1
                ds.Tables(0).Rows(I)("message") = Replace(ds.Tables(0).Rows(I)("message").ToString, vbNewLine, " ")
                ds.Tables(0).Rows(I)("message") = Replace(ds.Tables(0).Rows(I)("message").ToString, Chr(13), " ")
                ds.Tables(0).Rows(I)("message") = Replace(ds.Tables(0).Rows(I)("message").ToString, Chr(13), " ")
            Next
            MSFlexGrid1.DataSource = ds.Tables(0)
        Catch ex As Exception
            ' On failure the grid keeps whatever source it had before.
            getErrorMsg()
        End Try
    End Sub

    Private Sub MSFlexGrid1_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles MSFlexGrid1.CellClick
        ' A click on a header arrives with RowIndex -1.
        If e.RowIndex < 0 Then
            Exit Sub
        End If
        Try
            If MSFlexGrid1.Rows.Count = 0 Then
                Exit Sub
            End If
            ' Text flows from the grid cell, so "a\r\nb\nc" shows in the grid as "a b" followed by
            ' "c" on an LF, and in the box as "a b" then "c" on a new line.
            RichTextBox1.Text = Replace(MSFlexGrid1.SelectedRows(0).Cells("MESSAGE").Value, vbLf, vbNewLine)
            ' Viewing a message reports it to UpdateFeedBack by its "Sl No".
            fdb.UpdateFeedBack(MSFlexGrid1.SelectedRows(0).Cells("Sl No").Value)
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub

    Private Sub MSFlexGrid1_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles MSFlexGrid1.CellDoubleClick
        Try
            ' Double-click accepts Pending as well as Received, while the toolbar reply button
            ' accepts only Received.
            If MSFlexGrid1.SelectedRows(0).Cells("Status").Value = "Received" Or _
               MSFlexGrid1.SelectedRows(0).Cells("Status").Value = "Pending" Then
                ' The reply form is told which message to answer through the shared
                ' GlobalFeedBackId.
                GlobalFeedBackId = MSFlexGrid1.SelectedRows(0).Cells("Sl No").Value
                frmFeedBackReply.ShowDialog(Me)
                frmFeedBackReply.BringToFront()
            Else
                ShowMessage("You cannot reply to your own message", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            End If
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub

    ''' <summary>
    ''' Nothing is done without a connection. Label1 is shown while the rows from getAllFeedBack are
    ''' walked, and the function has no Return, so it yields False.
    ''' </summary>
    Private Function CheckData() As Boolean
        Try
            If IsConnectionAvailable() = False Then Exit Try
            Dim ServerDS As New DataSet
            ServerDS = fdb.getAllFeedBack()
            Dim i As Int16 = 0
            Dim tmpStrFeedbackId As String
            Dim tmpDS As New DataSet
            Label1.BringToFront()
            Label1.Visible = True
            For i = 0 To ServerDS.Tables(0).Rows.Count - 1

                tmpStrFeedbackId = ServerDS.Tables(0).Rows(i)("FeedbackId").ToString()

                Dim tmpstr As String = "SELECT * FROM dtl_FEEDBACK WHERE FEEDBACKPARENTID='" & tmpStrFeedbackId & "' and status='Sent'"

            Next
            Label1.Visible = False
        Catch ex As Exception
            Label1.Visible = False
            ' This one proxy-timeout message is dropped silently, and every other error goes to
            ' getErrorMsg. Finally hides Label1 on every path.
            If ex.Message = "The request failed with HTTP status 504: Proxy Timeout ( The connection timed out.  )." Then
            Else
                getErrorMsg()
            End If
        Finally
            Label1.Visible = False
        End Try
    End Function

    Private Sub tlsBtnNewFeedBack_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tlsBtnNewFeedBack.Click
        frmFeedBack.ShowDialog(Me)
        frmFeedBack.BringToFront()
    End Sub

    Private Sub tlsBtnReplyFeedBack_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tlsBtnReplyFeedBack.Click
        Try
            If MSFlexGrid1.Rows.Count = 0 Then
                Exit Sub
            End If
            If MSFlexGrid1.SelectedRows(0).Cells("Status").Value = "Received" Then
                GlobalFeedBackId = MSFlexGrid1.SelectedRows(0).Cells("Sl No").Value
                frmFeedBackReply.ShowDialog(Me)
                frmFeedBackReply.BringToFront()
            Else
                ShowMessage("You cannot reply to your own message", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            End If
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub

    Private Sub tlsBtnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tlsBtnClose.Click
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub tlsBtnDeleteFeedBack_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tlsBtnDeleteFeedBack.Click
        Try
            If MSFlexGrid1.Rows.Count = 0 Then
                Exit Sub
            End If
            ' Deletion happens only on Yes, and the grid is rebound afterwards so the removed row
            ' disappears.
            If ShowMessage("Do you want to delete the Message", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.Yes Then
                fdb.DeleteFeedBack(MSFlexGrid1.SelectedRows(0).Cells("Sl No").Value)
                ShowMessage("Message has been deleted", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                BindGrid()
            End If
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub

    Private Sub tlsBtnRefresh_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tlsBtnRefresh.Click
        Try
            ' Refresh runs the same two steps in the same order as Load, without redoing the
            ' layout.
            CheckData()
            BindGrid()
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub

    Private Sub frmShowFeedBack_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Resize
        ' The strip is 4 pixels high and as wide as the form, sitting on the grid's bottom edge,
        ' and the text box fills the height below it.
        picsize.Height = 4
        picsize.Width = Me.Width
        picsize.Left = 0
        picsize.Top = MSFlexGrid1.Height + MSFlexGrid1.Top
        RichTextBox1.Top = picsize.Top + picsize.Height
        RichTextBox1.Height = Me.Height - RichTextBox1.Top
    End Sub

    Private Sub picsize_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picsize.MouseDown
        ' moveFlag stays set until MouseUp, so only moves made while the button is held resize the
        ' panes.
        moveFlag = True
    End Sub

    Private Sub picsize_MouseHover(ByVal sender As Object, ByVal e As EventArgs) Handles picsize.MouseHover
    End Sub

    Private Sub picsize_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picsize.MouseMove
        If moveFlag = True Then
            ' e.Y is measured from the strip's own top, so the strip and the grid bottom move by
            ' the same amount. From a top of 500, e.Y=12 moves the strip to 512, grows the grid by
            ' 12 and puts the text box top at 516.
            picsize.Top += e.Y
            MSFlexGrid1.Height += e.Y
            RichTextBox1.Top = picsize.Top + picsize.Height
            RichTextBox1.Height = Me.Height - (picsize.Top) + picsize.Height - 10
            RichTextBox1.ScrollBars = RichTextBoxScrollBars.Both
        End If
    End Sub

    Private Sub picsize_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picsize.MouseUp
        moveFlag = False
    End Sub
End Class
