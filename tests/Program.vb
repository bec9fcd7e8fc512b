Imports System.Reflection

''' <summary>
''' Console test runner: runs every Public Sub of the *Tests modules in the order written, under
''' Mono and an X display, and ends with "N passed, N failed". Exit code 1 when any failed.
''' </summary>
Module Program

    <STAThread>
    Function Main(ByVal args As String()) As Integer
        Dim passed = 0, failed = 0
        Dim tests = GetType(Program).Assembly.GetTypes().Where(Function(t) t.Name.EndsWith("Tests")).
            SelectMany(Function(t) t.GetMethods(BindingFlags.Public Or BindingFlags.Static).Where(Function(m) m.DeclaringType Is t AndAlso m.GetParameters().Length = 0)).
            OrderBy(Function(m) m.DeclaringType.Name).ThenBy(Function(m) m.MetadataToken)
        For Each test In tests
            If args.Length > 0 AndAlso Not args.Any(Function(a) (test.DeclaringType.Name & "." & test.Name).Contains(a)) Then Continue For
            Try
                test.Invoke(Nothing, Nothing)
                passed += 1
                Console.WriteLine("PASS " & test.DeclaringType.Name & "." & test.Name)
            Catch ex As TargetInvocationException
                failed += 1
                Console.WriteLine("FAIL " & test.DeclaringType.Name & "." & test.Name & ": " & ex.InnerException.ToString())
            Finally
                CleanUp()
            End Try
        Next
        Console.WriteLine(passed & " passed, " & failed & " failed")
        Return If(failed = 0, 0, 1)
    End Function

End Module
