' Test helpers: fresh databases beside the runner, closing of the dialogs the program opens, and
' reflection into the forms' private members.
Imports System.Reflection

Module Ajuda
    Public ReadOnly Pasta As String = Application.StartupPath

    ' Copies the databases the build made and runs the program's own start path, closing the Menu.
    Sub Iniciar()
        For Each arquivo In IO.Directory.GetFiles(IO.Path.Combine(Pasta, "limpo"))
            IO.File.Copy(arquivo, IO.Path.Combine(Pasta, IO.Path.GetFileName(arquivo)), True)
        Next
        Relatorios.Inicio.Conexao.Close()
        Relatorios.Inicio.Conexao2.Close()
        Fechando(Sub() Relatorios.Inicio.Main())
    End Sub

    ' Runs acao while a timer closes every dialog (modal form) that it opens; gives back the forms
    ' it closed.
    Function Fechando(ByVal acao As Action) As List(Of Form)
        Dim fechados As New List(Of Form)
        Dim relogio As New Timer With {.Interval = 200}
        AddHandler relogio.Tick, Sub()
                                     For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                         If Not f.Modal Then Continue For
                                         fechados.Add(f)
                                         f.Close()
                                     Next
                                 End Sub
        relogio.Start()
        Try
            acao()
        Finally
            relogio.Stop()
        End Try
        Return fechados
    End Function

    Function Campo(ByVal alvo As Object, ByVal nome As String) As Object
        Return alvo.GetType().GetField(nome, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(alvo)
    End Function

    Function Chamar(ByVal alvo As Object, ByVal nome As String, ParamArray args() As Object) As Object
        Return alvo.GetType().GetMethod(nome, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(alvo, args)
    End Function

    Function Consulta(ByVal banco As String, ByVal sql As String) As String
        Dim linhas As New List(Of String)
        Using con As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & IO.Path.Combine(Pasta, banco))
            con.Open()
            Using leitor = New Mono.Data.Sqlite.SqliteCommand(sql, con).ExecuteReader()
                While leitor.Read()
                    Dim campos As New List(Of String)
                    For i = 0 To leitor.FieldCount - 1
                        campos.Add(Convert.ToString(leitor.GetValue(i), Globalization.CultureInfo.InvariantCulture))
                    Next
                    linhas.Add(String.Join("|", campos))
                End While
            End Using
        End Using
        Return String.Join(";", linhas)
    End Function
End Module
