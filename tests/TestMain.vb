Imports System.Reflection

''' <summary>
''' Runs every [Fact] of this assembly in this process, one after another on an STA thread, so that
''' Application.StartupPath is this folder, where the program, its INI folder and its stand-ins are
''' copied. An argument runs only the tests whose name contains it. Ends with "N passed, N failed".
''' </summary>
Public Class TestMain
    <STAThread>
    Public Shared Function Main(ByVal args As String()) As Integer
        Dim intPassed, intFailed As Integer
        For Each typ In Assembly.GetExecutingAssembly().GetTypes().Where(Function(t) t.IsPublic AndAlso Not t.IsAbstract).OrderBy(Function(t) t.Name)
            For Each mi In typ.GetMethods().Where(Function(m) m.GetCustomAttributes(GetType(FactAttribute), True).Any()).OrderBy(Function(m) m.Name)
                Dim strName = typ.Name & "." & mi.Name
                If args.Length > 0 AndAlso Not args.Any(Function(a) strName.Contains(a)) Then Continue For
                Try
                    Dim obj = Activator.CreateInstance(typ)
                    Try
                        mi.Invoke(obj, Nothing)
                    Finally
                        If TypeOf obj Is IDisposable Then DirectCast(obj, IDisposable).Dispose()
                    End Try
                    intPassed += 1
                    Console.WriteLine("PASS " & strName)
                Catch ex As Exception
                    intFailed += 1
                    Console.WriteLine("FAIL " & strName & ": " & If(ex.InnerException, ex).ToString())
                End Try
            Next
        Next
        Console.WriteLine(intPassed & " passed, " & intFailed & " failed")
        Return If(intFailed = 0 AndAlso intPassed > 0, 0, 1)
    End Function
End Class
