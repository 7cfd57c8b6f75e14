' Stands in for the TRACES PDF converter utilities, Java programs from the TRACES portal that turn the
' Form 16/16A files a deductor downloads into PDF certificates; they cannot be had here. Started under a
' utility's name it says so in a window, with the arguments it was given. Started as java.exe (the name
' the program starts to see whether Java is installed) it hands its arguments to the java found on PATH.
Module Program
    Function Main(ByVal args As String()) As Integer
        Dim name As String = IO.Path.GetFileName(Reflection.Assembly.GetEntryAssembly().Location)
        If String.Equals(name, "java.exe", StringComparison.OrdinalIgnoreCase) Then
            Try
                Dim p = Process.Start(New ProcessStartInfo("java", String.Join(" ", args.Select(Function(a) """" & a & """"))) With {.UseShellExecute = False})
                p.WaitForExit()
                Return p.ExitCode
            Catch ex As Exception
                Console.Error.WriteLine("java: " & ex.Message)
                Return 1
            End Try
        End If
        MessageBox.Show("TRACES PDF converter (" & name & ") is not available here: it is a Java program of the TRACES portal." & vbCrLf &
                        "Arguments: " & String.Join(" ", args), "TRACES PDF Converter")
        Return 0
    End Function
End Module
