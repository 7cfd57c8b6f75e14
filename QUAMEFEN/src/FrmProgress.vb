' Shows a full-screen translucent overlay with total and done counts while a calculation runs, and
' lets the user request a stop. UpdateLabels stores the counts in shared fields, then uses Invoke
' to run updateUI on the form's thread, which refreshes the labels and starts Timer1. On each
' tick, if the form lacks focus and the foreground window's title contains "eTDS Returns", the
' form brings itself to the front. Button1 closes the form and sets StopCalculationProcess for the
' calculating code to read.
Imports System.Text
Public Class FrmProgress
    Private Declare Function GetForegroundWindow Lib "user32" Alias "GetForegroundWindow" () As IntPtr
    Private Declare Function SetForegroundWindow Lib "user32" Alias "SetForegroundWindow" (ByVal hwnd As IntPtr) As Long
    Public Declare Function GetActiveWindow Lib "user32" Alias "GetActiveWindow" () As IntPtr
    Public Declare Function GetWindowText Lib "user32" Alias "GetWindowTextA" (ByVal hwnd As IntPtr, ByVal lpString As StringBuilder, ByVal cch As Integer) As Integer
    Public StopCalculationProcess As Boolean = False
    Public Shared stotal As Long = 0
    Public Shared sdone As Long = 0
    Public Sub New()
        InitializeComponent()
    End Sub
    Protected Overrides Sub OnPaintBackground(ByVal e As PaintEventArgs)
        ' An alpha of 65 over this colour gives a translucent fill, painted only inside the
        ' invalidated clip rectangle.
        Using myBrush As System.Drawing.Brush = New SolidBrush(Color.FromArgb(65, Color.FromArgb(61, 86, 116)))
            e.Graphics.FillRectangle(myBrush, e.ClipRectangle)
        End Using
    End Sub
    Private Sub FrmProgress_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Me.BringToFront()
    End Sub
    Private Sub FrmProgress_Load(sender As Object, e As EventArgs) Handles Me.Load
        ChangeBackGroundImage(Me)
        Me.Top = 0
        Me.Left = 0
        Me.Width = Screen.PrimaryScreen.WorkingArea.Width
        Me.Height = Screen.PrimaryScreen.WorkingArea.Height
        ' The panel is centred using the size set just above, so these lines must follow the
        ' resize.
        PnlLogin.Left = (Me.Width / 2) - (PnlLogin.Width / 2)
        PnlLogin.Top = (Me.Height / 2) - (PnlLogin.Height / 2)
    End Sub
    Public Sub UpdateLabels(total As Long, done As Long)
        ' The counts go through shared fields because updateUI takes no arguments; for example,
        ' UpdateLabels(500, 120) shows "Total : 500" and "Done : 120".
        stotal = total
        sdone = done
        Try
            ' Any Invoke failure, such as after the form is disposed, is swallowed, so reporting
            ' progress never throws into the caller.
            Me.Invoke(New MethodInvoker(AddressOf updateUI))
        Catch ex As Exception
        End Try

    End Sub
    Private Sub updateUI()
        Label1.Text = "Total : " + Convert.ToString(stotal)
        Label2.Text = "Done : " + Convert.ToString(sdone)
        Label1.Refresh()
        Label2.Refresh()
        ' The first update starts the foreground check.
        Timer1.Enabled = True
        Me.BringToFront()
        Application.DoEvents()
    End Sub
    Private Function GetWindowTitle(ByVal window_hwnd As Integer) As String
        ' Make a string buffer.
        Dim txt As New StringBuilder(256)

        ' Get the text.
        GetWindowText(window_hwnd, txt, txt.Capacity)

        Return txt.ToString
    End Function
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
        StopCalculationProcess = True
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Try
            Dim hwnd As IntPtr
            If Me.Focused = False Then
                hwnd = GetForegroundWindow()
                Dim title = GetWindowTitle(hwnd)
                If title.ToString.Contains("eTDS Returns") = True Then
                    Call SetForegroundWindow(Me.Handle)
                End If
            End If
        Catch ex As Exception
        End Try
        Application.DoEvents()
    End Sub

    Private Sub FrmProgress_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Stops the ticks so the closed form no longer pulls itself to the foreground.
        Timer1.Enabled = False
    End Sub
End Class
