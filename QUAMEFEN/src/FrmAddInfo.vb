''' <summary>
''' Dialog showing PAN, name and address plus a second name and address; callers must set the public
''' fields before showing it, because the load handler copies them into labels only once.
''' </summary>
Public Class FrmAddInfo
    Public iPan As String
    Public iName As String
    Public iAdd As String
    Public oName As String
    Public oAdd As String
    Private Sub BtnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClose.Click
        Me.Close()
    End Sub

    Private Sub FrmAddInfo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        GlobalRevisedFunction.ChangeBackGroundImage(Me)
        lblPan.Text = iPan
        lblName.Text = iName
        lblAddress.Text = iAdd
        lbloName.Text = oName
        lbloAdd.Text = oAdd
    End Sub

    Public Sub New()
        Me.InitializeComponent()
        ' Reads the current extended style so that ORing in WS_EX_COMPOSITED keeps existing bits,
        ' making Windows paint the form and its children double-buffered.
        Dim winStyle As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        winStyle = winStyle Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, winStyle)
    End Sub
End Class
