''' <summary>
''' A child process for the paths that end the program (End): it runs the program's own start in
''' this process, writing the text of each message box it answers to the standard output.
''' </summary>
Public Module ChildProcess
    Public Sub Main(ByVal args As String())
        Dim answers As New Dialogs()
        ' args "Class Method": a Shared method of the tests acts in the main form once it is shown.
        If args.Length = 2 Then answers.OnForm(Of AllaLin.mainFormVS)(Sub(f) GetType(ChildProcess).Assembly.GetType(args(0)).GetMethod(args(1)).Invoke(Nothing, New Object() {f}))
        AllaLin.My.MyApplication.Main(args)
    End Sub

    ''' <summary>Runs this assembly as the child and returns what it wrote.</summary>
    Public Function Run(ByRef exitCode As Integer, ParamArray args() As String) As String
        Dim info As New ProcessStartInfo("mono", """" & GetType(ChildProcess).Assembly.Location & """ " & String.Join(" ", args)) With {
            .UseShellExecute = False, .RedirectStandardOutput = True}
        Using child = Process.Start(info)
            Dim output = child.StandardOutput.ReadToEnd()
            If Not child.WaitForExit(60000) Then child.Kill()
            exitCode = child.ExitCode
            Return output
        End Using
    End Function
End Module
