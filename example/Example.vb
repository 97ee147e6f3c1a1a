' Does a caller's part: catches an exception that has an inner one and shows the report dialog
' for it, sending to the report URL given as the first argument.
Module Example
    Sub Main(ByVal args As String())
        Try
            Try
                Dim zero As Integer = 0
                Console.WriteLine(1 \ zero)
            Catch inner As DivideByZeroException
                Throw New InvalidOperationException("Could not work out the total.", inner)
            End Try
        Catch ex As Exception
            Application.Run(New NorveTec.ErrorReporter.SendReportDialog(args(0), My.Application.Info.Title, ex, My.Application.Info.Version, My.Application.Info.LoadedAssemblies))
        End Try
    End Sub
End Module
