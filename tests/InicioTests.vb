Public Class InicioTests
    Public Sub CVP_troca_virgula_por_ponto()
        Igual("1.5", Relatorios.Inicio.CVP("1,5"))
    End Sub

    ' Main reads the CNPJ, a null one as empty, and the Menu's first start adds config (version 2)
    ' and Favorito.
    Public Sub Inicio_le_CNPJ_e_atualiza_o_banco()
        Iniciar()
        Igual("12.345.678/0001-90", Relatorios.Inicio.cnpjRecuperado)
        Igual("1|2", Consulta("Relatorio.mdb", "select codigo, versao from config"))
        Igual("0", Consulta("Relatorio.mdb", "select count(*) from Rel_Mestra where Favorito <> 0"))
        Consulta("SIEM.mdb", "update Cd_Empresa set CNPJ = null")
        Fechando(Sub() Relatorios.Inicio.Main())
        Igual("", Relatorios.Inicio.cnpjRecuperado)
    End Sub
End Class
