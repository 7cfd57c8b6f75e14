''' <summary>
''' Lets the user pick one of two radio options. Loading applies the shared background and
''' preselects RdbAuto, and OK copies the choice into the shared Isauto flag before closing. The
''' constructor adds WS_EX_COMPOSITED to the window's extended style so child controls are painted
''' double-buffered.
''' </summary>
Public Class FrmFilingTypeSelection

  Private Sub BtnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOk.Click
    If RdbAuto.Checked = True Then
      Isauto = True
    ElseIf RdbManual.Checked = True Then
      Isauto = False
    End If
    Me.Close()
  End Sub

  Private Sub FrmFilingTypeSelection_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
    Call GlobalRevisedFunction.ChangeBackGroundImage(Me)
    RdbAuto.Checked = True
  End Sub

  Sub New()
    ' This call is required by the Windows Form Designer.
    InitializeComponent()

    ' Add any initialization after the InitializeComponent() call.
    Dim ExtStyle As Integer
    ExtStyle = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
    ExtStyle = ExtStyle Or NativeWinAPI.WS_EX_COMPOSITED
    NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, ExtStyle)
  End Sub
End Class
