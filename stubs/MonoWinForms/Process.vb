' Stands in for one member of System.Diagnostics.Process that fails under Mono: ProcessName of a process
' listed by Process.GetProcesses that has ended since. The .NET Framework reads the name from the list
' GetProcesses took and never throws there; Mono's list holds only ids, and its ProcessName opens the ended
' process and throws (InvalidOperationException). Mono has no name left for it: "" is given, the name of no process.
' Everything else is Mono's own ProcessName.
Namespace WinFormsStandIn

    Public Module ProcessNameOfListed

        Public Function ProcessName(ByVal p As Process) As String
            Try
                Return p.ProcessName
            Catch ex As InvalidOperationException
                Return ""
            End Try
        End Function

    End Module

End Namespace
