' Runs every Public Sub of the test classes below under Xvfb/Mono and prints the closing count.
Imports System.Reflection

Module Executor
    Function Main() As Integer
        Dim passou As Integer, falhou As Integer
        ' Test classes are found by the name ending "Tests" in this assembly. DeclaredOnly with
        ' Public limits the tests to each class's own public methods, so private helpers such as
        ' Botao are never run.
        For Each classe In GetType(Executor).Assembly.GetTypes().Where(Function(t) t.Name.EndsWith("Tests"))
            For Each metodo In classe.GetMethods(BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.DeclaredOnly)
                Try
                    ' A fresh instance per test. A failure inside the test arrives wrapped in
                    ' TargetInvocationException, so the message prints InnerException rather than
                    ' the wrapper.
                    metodo.Invoke(Activator.CreateInstance(classe), Nothing)
                    passou += 1
                    Console.WriteLine("ok   " & classe.Name & "." & metodo.Name)
                Catch ex As TargetInvocationException
                    falhou += 1
                    Console.WriteLine("FAIL " & classe.Name & "." & metodo.Name & ": " & ex.InnerException.ToString())
                End Try
            Next
        Next
        Console.WriteLine(passou & " passed, " & falhou & " failed")
        ' Exit code 1 if any test failed, else 0.
        Return If(falhou = 0, 0, 1)
    End Function

    Sub Igual(ByVal esperado As Object, ByVal obtido As Object)
        ' Object.Equals also compares the boxed type, so Igual(5L, x) passes only if x is a Long
        ' 5; an Integer 5 fails.
        If Not Object.Equals(esperado, obtido) Then Throw New Exception("esperado <" & CStr(esperado) & "> obtido <" & CStr(obtido) & ">")
    End Sub
End Module
