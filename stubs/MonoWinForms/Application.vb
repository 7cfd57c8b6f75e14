' Stands in for one member of System.Windows.Forms.Application that fails under Mono: Restart.
' Mono's Restart throws a NullReferenceException and nothing starts again. Here, as the .NET
' Framework does, the open forms are closed (a form may cancel, and then nothing happens), the
' program's own executable is started again with this run's arguments, and this run ends.
' Everything else is Mono's own Application.
Namespace WinFormsStandIn

    Public NotInheritable Class Application

        Public Shared Sub Restart()
            Dim cancel As New System.ComponentModel.CancelEventArgs()
            System.Windows.Forms.Application.Exit(cancel)
            If cancel.Cancel Then Return
            Dim args As String() = Environment.GetCommandLineArgs()
            Dim again As New ProcessStartInfo(System.Windows.Forms.Application.ExecutablePath, String.Join(" ", args.Skip(1).Select(Function(a) """" & a & """"))) With {
                .UseShellExecute = False, .WorkingDirectory = Environment.CurrentDirectory}
            Process.Start(again)
            ' The program runs as a single instance: this run ends now, long before the new one
            ' looks for an instance already running.
            Environment.Exit(0)
        End Sub

    End Class

End Namespace
