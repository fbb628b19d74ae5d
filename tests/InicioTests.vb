Public Class InicioTests
    Public Sub CVP_troca_virgula_por_ponto()
        Igual("1.5", Relatorios.Inicio.CVP("1,5"))
    End Sub
End Class
