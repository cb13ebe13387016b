Imports System.Diagnostics
Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The program reads its data beside its exe (Application.StartupPath), which under the test host
''' is the host's folder. So each test runs again in a child process started from this folder,
''' where the program and its data are: Main below runs the one test named on its command line.
''' </summary>
Public Module ProgramFolder

    Private ReadOnly InChild As Boolean = Environment.GetEnvironmentVariable("FLYER_TEST_CHILD") = "1"

    <STAThread>
    Public Function Main(ByVal args() As String) As Integer
        Dim testClass As Type = GetType(ProgramFolder).Assembly.GetType(args(0))
        Dim result As Integer = 0
        Try
            testClass.GetMethod(args(1)).Invoke(Activator.CreateInstance(testClass), Nothing)
        Catch ex As TargetInvocationException
            Console.Error.WriteLine(ex.InnerException.ToString())
            result = 1
        End Try
        ' Ends at once: Mono's finalizers for the forms left at exit can fail on fonts already freed.
        Console.Out.Flush()
        Console.Error.Flush()
        _exit(result)
        Return result
    End Function

    <Runtime.InteropServices.DllImport("libc")>
    Private Sub _exit(ByVal status As Integer)
    End Sub

    ''' <summary>
    ''' In the test host: runs the calling test in a child process from the program's folder,
    ''' fails with the child's error, and returns True so the caller stops. In the child: False.
    ''' </summary>
    Public Function RanInProgramFolder(ByVal test As Object, <Runtime.CompilerServices.CallerMemberName> Optional ByVal name As String = "") As Boolean
        If InChild Then Return False
        Dim exe As String = New Uri(GetType(ProgramFolder).Assembly.CodeBase).LocalPath
        Dim start As New ProcessStartInfo("mono", """" & exe & """ " & test.GetType().FullName & " " & name)
        start.WorkingDirectory = Path.GetDirectoryName(exe)
        start.UseShellExecute = False
        start.RedirectStandardError = True
        start.RedirectStandardOutput = True
        start.EnvironmentVariables("FLYER_TEST_CHILD") = "1"
        Using child As Process = Process.Start(start)
            Dim output As Threading.Tasks.Task(Of String) = child.StandardOutput.ReadToEndAsync()
            Dim errors As Threading.Tasks.Task(Of String) = child.StandardError.ReadToEndAsync()
            If Not child.WaitForExit(60000) Then
                child.Kill()
                Assert.True(False, "the test did not end within a minute (a window left open?)")
            End If
            Assert.True(child.ExitCode = 0, errors.Result & output.Result)
        End Using
        Return True
    End Function

End Module
