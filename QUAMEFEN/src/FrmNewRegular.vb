''' <summary>
''' The sign-in shown before FrmMDI and for Switch User. It is frmLogin (user name, password,
''' remember me, UserMaster check) with what its callers add: isApplicationRunning for
''' ServerCredentials, and the news-feed panel and update notice that clsThread fills.
''' </summary>
Public Class FrmNewRegular
    Inherits frmLogin

    ''' <summary>True once a sign-in has been accepted in this run.</summary>
    Public Shared isApplicationRunning As Boolean = False
    Private ReadOnly FlowFeed As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 0, .AutoScroll = True, .Visible = False,
        .FlowDirection = FlowDirection.TopDown, .WrapContents = False, .BackColor = Color.White}
    Private ReadOnly LblUpdate As New Label With {.Dock = DockStyle.Top, .Visible = False, .ForeColor = Color.DarkRed,
        .TextAlign = ContentAlignment.MiddleCenter, .Text = "A new update is available."}

    Public Sub New()
        MyBase.New()
        Me.Controls.Add(FlowFeed)
        Me.Controls.Add(LblUpdate)
    End Sub

    ''' <summary>
    ''' An accepted sign-in (also Switch User) makes the user the one the session is kept for
    ''' (strUser: UserLoginChk, log off on exit) and applies the user's access level to the main
    ''' window's pages.
    ''' </summary>
    Private Sub FrmNewRegular_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        If Me.DialogResult = DialogResult.OK Then
            isApplicationRunning = True
            strUser = My.Settings.gCurrentUserID
            FrmMDI.UserAuthLevelSwitchUser()
        End If
    End Sub

    Public Sub AddLabelToFlow(ByVal FeedDesc As String, ByVal IsHyper As Boolean)
        Dim lbl As Label = If(IsHyper, New LinkLabel, New Label)
        lbl.AutoSize = False : lbl.Width = 190 : lbl.Text = FeedDesc
        lbl.Font = New Font("Segoe UI Semibold", 10, If(IsHyper, FontStyle.Underline Or FontStyle.Italic, FontStyle.Italic))
        lbl.Height = CInt(lbl.CreateGraphics.MeasureString(FeedDesc, lbl.Font).Width / 190 * 30 + 14)
        If IsHyper Then AddHandler CType(lbl, LinkLabel).LinkClicked, Sub() Process.Start(FeedDesc)
        FlowFeed.Controls.Add(lbl)
        FlowFeed.Visible = True
    End Sub

    Public Sub ClearFlowControls()
        FlowFeed.Controls.Clear()
        FlowFeed.Visible = False
    End Sub

    ''' <summary>nHeight is the total height of the feed items; the panel shows at most 150 px of it.</summary>
    Public Sub SetFlowSize(ByVal nHeight As Single)
        FlowFeed.Height = CInt(Math.Min(nHeight, 150))
    End Sub

    Public Sub SetUpdateDetails()
        LblUpdate.Visible = True
    End Sub
End Class
