' Declares the user32 GetWindowLong and SetWindowLong calls and the two constants FrmIntCal uses
' to switch on composited painting. SetWindowLong is wrapped so that a missing native entry point
' does not throw.
Imports System.Runtime.InteropServices

Friend NotInheritable Class NativeWinAPI
    <DllImport("user32", EntryPoint:="GetWindowLong")>
    Friend Shared Function GetWindowLong(ByVal hWnd As IntPtr, ByVal nIndex As Integer) As Integer
    End Function

    <DllImport("user32", EntryPoint:="SetWindowLong")>
    Private Shared Function SetWindowLongNative(ByVal hWnd As IntPtr, ByVal nIndex As Integer, ByVal dwNewLong As Integer) As Integer
    End Function

    ''' <summary>Where user32 lacks SetWindowLong (Mono on X11) the window style stays as it is.</summary>
    Friend Shared Function SetWindowLong(ByVal hWnd As IntPtr, ByVal nIndex As Integer, ByVal dwNewLong As Integer) As Integer
        Try
            Return SetWindowLongNative(hWnd, nIndex, dwNewLong)
        Catch ex As EntryPointNotFoundException
            ' The native call also returns 0 when it fails, so callers see a missing entry point
            ' as an ordinary failed set.
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Index -20 selects the extended window style.
    ''' </summary>
    Friend Shared ReadOnly GWL_EXSTYLE As Integer = -20
    Friend Shared ReadOnly WS_EX_COMPOSITED As Integer = &H2000000

    ''' <summary>
    ''' The private constructor stops the class from being instantiated.
    ''' </summary>
    Private Sub New()
    End Sub
End Class
