' Main report menu form: on load it brings the local database layout up to the current version,
' then fills a grid of saved reports ordered by department, optionally only favourites, and
' narrows it by name as the search box changes. Favourites are stored as report numbers in
' Relacao_relatorios on Conexao2, and the Favorito column of Rel_Mestra on Conexao is rebuilt from
' that list by first clearing every flag (limpaRelatoriosSelecionados) and then setting the listed
' ones (atualizaFavoritos), so those two calls must run in that order. Entering a row shows the
' report's description with its column names and filter descriptions, and Emitir opens the Filtro
' screen for that report and refreshes favourites when it closes. duplicarRelatorio copies a
' report's master, column and filter rows under new MAX+1 IDs, and its helpers pass the IDs and
' row values to each other through the shared max_ and rec_ fields.
Imports System.Data.OleDb

Public Class Menu
Public TOrigem As Long
    ''' <summary>
    ''' Commands and adapters are shared by all methods and replaced on each use, so a value from
    ''' one method's command is not available after the next method runs.
    ''' </summary>
    Dim Comando As New System.Data.OleDb.OleDbCommand
    Dim Comando2 As New System.Data.OleDb.OleDbCommand
    Dim ComandoFiltro As New System.Data.OleDb.OleDbCommand
    Dim Adaptad As New System.Data.OleDb.OleDbDataAdapter
    Dim AdaptadFiltro As New System.Data.OleDb.OleDbDataAdapter
    Dim resultado As String
    ''' <summary>
    ''' Target layout version that Form1_Load compares with config.versao; set to 2 at load.
    ''' </summary>
    Dim versaoSistema As Integer
    ''' <summary>
    ''' Next free IDs, computed as MAX+1 by the recupera_Max_ methods and read by the matching
    ''' insere methods; the Mestra value is also the Cod_Rel of every copied column and filter.
    ''' </summary>
    Dim max_Rel_Mestra As Integer
    Dim max_Rel_Coluna As Integer
    Dim max_Rel_Filtro As Integer
    Dim listaFavoritos As List(Of Integer)
    ''' <summary>
    ''' Set True by atualizaFavoritos as soon as Relacao_relatorios has any row; nothing in this
    ''' form sets it back to False, and it decides whether the favourites checkbox is enabled.
    ''' </summary>
    Public existeRelatorio As Boolean
    Dim idLinha As Integer
    ''' <summary>
    ''' Accumulate "name , " items for the info label; they must be emptied before
    ''' montaObservacaoColuna and montaObservacaoFiltro append to them.
    ''' </summary>
    Dim observacaoColuna As String
    Dim observacaoFiltro As String
    ''' <summary>
    ''' Binding source behind the grid, recreated by every listaRelatorios call; the search box
    ''' filters it.
    ''' </summary>
    Dim bs As BindingSource
    ' Campos de gravação
    Private rec_Nome As String
    Private rec_Departamento As String
    Private rec_SQLA As String
    Private rec_Informacao As String
    Private rec_Cod_Rel As Integer
    Private rec_Num_Coluna As Integer
    Private rec_Nome_RelColuna As String
    Private rec_Formato As Integer
    Private rec_Tamanho As Integer
    Private rec_Total As Boolean
    Private rec_Acumular As Boolean
    Private rec_Agrupar As Boolean
    Private rec_Contar As Boolean
    Private rec_Percentual As Boolean
    Private rec_Cod_Rel_RelFiltro As Integer
    Private rec_Coluna As String
    Private rec_Formato_RelFiltro As Integer
    Private rec_Descricao As String

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Any database whose config.versao is below this number has its version row raised to
            ' it further down.
            versaoSistema = 2 'Versão do Sistema
            ' Libra a Conexão associada a aplicação...
            Try
                If Conexao.State = ConnectionState.Closed Then
                    Conexao.Open()
                End If
                Dim qtd As Integer
                ' Cria a tabela de config caso năo exista...
                Try
                    ' Used only as a probe: if the config table is missing the command throws and
                    ' the Catch creates it with version 1.
                    Comando = New System.Data.OleDb.OleDbCommand("select versao from config", Conexao)
                    Comando.ExecuteNonQuery()
                    ' Tabela já existe
                Catch ex As Exception
                    ' cria 1° tabela...
                    Comando = New System.Data.OleDb.OleDbCommand("create table config (codigo int,versao int); ", Conexao)
                    Comando.ExecuteNonQuery()
                    ' popula a tebela com a versao 1
                    Comando = New System.Data.OleDb.OleDbCommand("insert into config(codigo, versao) values(1,1)", Conexao)
                    Comando.ExecuteNonQuery()
                End Try
                Try
                    ' The favourites list table lives on the second connection; when it already
                    ' exists the create throws and the error is ignored.
                    Comando2 = New System.Data.OleDb.OleDbCommand("create table Relacao_relatorios (numero int PRIMARY KEY)", Conexao2)
                    Comando2.ExecuteNonQuery()
                Catch ex As Exception
                End Try
                Comando2 = New System.Data.OleDb.OleDbCommand("select versao from config", Conexao)
                Comando2.ExecuteNonQuery()
                ' Reads versao from the first config row; a freshly created table gives 1 here.
                qtd = CInt(Comando2.ExecuteScalar())
                ' veriifca se devemos atualizar as tabelas...
                Try
                    ' Versão mais atual
                    If qtd = versaoSistema Then
                    ElseIf qtd < CStr(versaoSistema) & CStr(qtd) Then
                        ' rotina atualizaçăo de versao

                        ' se năo for a primeira versão passa atualizar as tabelas.
                        If qtd <> 0 Then
                            ' Raises the stored version to versaoSistema, so with version 1 stored
                            ' and version 2 current the row becomes 2 and the next load takes the
                            ' qtd = versaoSistema branch.
                            Comando = New System.Data.OleDb.OleDbCommand("UPDATE config SET config.versao = " & CStr(versaoSistema) & " WHERE (((config.codigo)=1));", Conexao)
                            Comando.ExecuteNonQuery()
                        Else
                        End If
                    Else
                    End If
                Catch ex As Exception
                    MsgBox("Não foi atualizar para versao mais atual")
                End Try
                Try
                    ' Probe for the Favorito column; if the select fails, the column is added and
                    ' every existing report is marked non-favourite.
                    Comando = New System.Data.OleDb.OleDbCommand("Select Favorito from Rel_Mestra", Conexao)
                    Comando.ExecuteNonQuery()
                Catch ex As Exception

                    Try
                        ' Fazer comando
                        Comando = New OleDbCommand("alter table Rel_Mestra add Favorito bit", Conexao)
                        Comando.ExecuteNonQuery()
                        ' Fazer comando
                        Comando = New OleDbCommand("UPDATE Rel_Mestra SET Rel_Mestra.Favorito = false;", Conexao)
                        Comando.ExecuteNonQuery()
                    Catch ex2 As Exception
                        MsgBox("Nao foi possivel inserir a empresa")
                    End Try
                End Try
            Catch
                MsgBox("Não foi possivel atualizar a BD")
            End Try

            Try
                ' Clear-then-rebuild: every flag goes false, then listaRelatorios calls
                ' atualizaFavoritos to set the listed reports back to true before the grid is
                ' filled.
                limpaRelatoriosSelecionados()
                listaRelatorios()
            Catch
            End Try
            ' With no favourites recorded, the checkbox is unchecked and disabled so the list
            ' shows all reports; otherwise the list starts filtered to favourites.
            If existeRelatorio = False Then
                CheckBox1.Checked = False
                CheckBox1.Enabled = False
                listaRelatorios()
            Else
                CheckBox1.Checked = True
                CheckBox1.Enabled = True
                listaRelatorios()
            End If

        Catch sqlex As SqlClient.SqlException
            MsgBox(sqlex.Message & " (" & CStr(sqlex.Number) & ").")
        End Try

    End Sub

    Private Sub dg_relatorio_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dg_relatorio.DoubleClick
        Dim AreaFiltro As New Filtro
        ' Cell 0 holds the hidden ID_Rel column, which the filter screen receives as text.
        AreaFiltro.codRel = dg_relatorio.CurrentRow.Cells(0).Value.ToString
        AreaFiltro.ShowDialog()
    End Sub

  
    Private Sub btn_sair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_sair.Click
        End
    End Sub

    Private Sub btn_emitir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_emitir.Click
        ' Opens the filter screen modally for the selected report; the steps below run only after
        ' it closes.
        Dim AreaFiltro As New Filtro
        AreaFiltro.codRel = dg_relatorio.CurrentRow.Cells(0).Value.ToString
        AreaFiltro.ShowDialog()
        ' Favourite flags are rebuilt after the dialog, and the grid is reloaded only in
        ' favourites mode; otherwise it keeps its current rows.
        limpaRelatoriosSelecionados()
        If CheckBox1.Checked Then
            listaRelatorios()
        End If
        atualizaFavoritos()
        verificaExisteRelatorioFavorito()


    End Sub

    Private Sub dg_relatorio_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dg_relatorio.CellEnter

        Dim i As Integer = 0
        ' An empty or non-numeric cell leaves i at 0, so nothing below runs and the label keeps
        ' its old text.
        Integer.TryParse(dg_relatorio.CurrentRow.Cells(0).Value.ToString, i)

        If i > 0 Then

            If Conexao.State = ConnectionState.Closed Then
                Conexao.Open()
            End If
            Dim cmdlbl As New System.Data.OleDb.OleDbCommand("Select Informacao from Rel_Mestra where ID_Rel = " & CStr(i), Conexao)
            resultado = ""
            ' The report's description heads the label; the column and filter lists follow on
            ' their own lines.
            resultado = CStr(cmdlbl.ExecuteScalar())
            lbl_info.Text = ""
            observacaoColuna = ""
            observacaoFiltro = ""
            montaObservacaoColuna(i)
            montaObservacaoFiltro(i)

            ' Remove o utimo espaço em branco e virgula de encerramento...
            Dim tamanho As Integer
            ' Each item ends with " , " (3 characters), so the last separator is cut off: "Cliente
            ' , Valor , " has length 18, and Substring(0, 15) gives "Cliente , Valor".
            tamanho = observacaoColuna.Length - 3

            Dim novaobservacaoColuna As String = ""
            ' With no rows the string is empty, and the Substring call is skipped so a negative
            ' length is never used.
            If observacaoColuna.Length > 0 Then
                novaobservacaoColuna = observacaoColuna.Substring(0, tamanho)
            End If

            tamanho = 0

            tamanho = observacaoFiltro.Length - 3

            Dim novaobservacaoFiltro As String = ""

            ' Evitar caculo de simbolo no final
            If observacaoFiltro.Length > 0 Then
                novaobservacaoFiltro = observacaoFiltro.Substring(0, tamanho)
            End If

            ' Colons are removed from the filter descriptions only here, in the text shown.
            lbl_info.Text = resultado & Environment.NewLine & "Com os seguintes campos: " & novaobservacaoColuna & Environment.NewLine & "E os seguintes filtros: " & novaobservacaoFiltro.Replace(":", "")
        End If
    End Sub

    ''' <summary>
    ''' Steps must run in this order: the new ID comes first, because the master insert and every
    ''' column and filter insert use max_Rel_Mestra as the copy's ID or Cod_Rel.
    ''' </summary>
    Public Sub duplicarRelatorio(ByVal codigo As Integer)
        recupera_Max_Rel_Mestra()
        recuperaDadosRel_Mestra(codigo)
        insereRel_Mestra()
        recuperaDadosRel_Coluna(codigo)
        recuperaDadosRel_Filtro(codigo)

        ' The message is shown even when an insert failed, because the insert methods swallow
        ' their errors.
        MessageBox.Show("Criado com Sucesso", "", MessageBoxButtons.OK, MessageBoxIcon.Information)


    End Sub

    Public Sub listaRelatorios()
        ' Libra a Conexão associada a aplicação...
        If Conexao.State = ConnectionState.Closed Then
            Conexao.Open()
        End If
        ' Sets Favorito for the listed reports before the query, so the favourites filter sees the
        ' current list.
        atualizaFavoritos()

        If CheckBox1.Checked Then
            ' In favourites mode only reports whose Favorito flag is true are listed; the ordering
            ' by Departamento groups the grid by department.
            ComandoFiltro = New OleDbCommand("Select ID_Rel, Departamento, Nome from Rel_Mestra where Rel_Mestra.Favorito = true order by Departamento", Conexao)
        Else
            ComandoFiltro = New OleDbCommand("Select ID_Rel, Departamento, Nome from Rel_Mestra order by Departamento", Conexao)
        End If
        AdaptadFiltro = New OleDbDataAdapter(ComandoFiltro)

        Dim dsFiltro As New DataSet
        AdaptadFiltro.Fill(dsFiltro)

        dg_relatorio.AllowUserToAddRows = False
        dg_relatorio.AllowUserToDeleteRows = False
        dg_relatorio.ReadOnly = True
        dg_relatorio.AllowUserToResizeRows = False
        dg_relatorio.AllowUserToResizeColumns = False
        dg_relatorio.AllowUserToOrderColumns = False

        ' A new BindingSource on every reload drops any name filter from Busca until its text
        ' changes again.
        bs = New BindingSource
        bs.DataSource = dsFiltro.Tables(0)

        dg_relatorio.DataSource = bs

        ' ID_Rel stays in the data for lookups but is hidden from the user.
        dg_relatorio.Columns(0).Visible = False
        dg_relatorio.Columns(1).Width = 230
        dg_relatorio.Columns(2).Width = 473
        dg_relatorio.Focus()


    End Sub

    Private Sub CheckBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox1.Click
        listaRelatorios()
    End Sub

    ''' <summary>
    ''' Only sets flags to true; flags of reports no longer in the list stay as they were unless
    ''' limpaRelatoriosSelecionados ran first.
    ''' </summary>
    Public Sub atualizaFavoritos()

        If Conexao2.State = ConnectionState.Closed Then
            Conexao2.Open()
        End If

        ' lista de relacao de relatorios...
        Comando2 = New OleDbCommand("Select numero from Relacao_relatorios", Conexao2)
        Adaptad = New OleDbDataAdapter(Comando2)
        Dim ds As New DataSet
        Adaptad.Fill(ds)


        For Each dr As DataRow In ds.Tables(0).Rows
            existeRelatorio = True
            Try
                If Conexao.State = ConnectionState.Closed Then
                    Conexao.Open()
                End If
                ' Each error shows a message and the loop carries on with the next number.
                Comando = New OleDbCommand("UPDATE Rel_Mestra SET Favorito = true WHERE ID_Rel = " & dr("numero") & ";", Conexao)
                Comando.ExecuteNonQuery()
            Catch ex As Exception
                MsgBox("Não foi possivel recuparar" & Environment.NewLine & "os relatorios favoritos")
            End Try
        Next
    End Sub

    Public Sub limpaRelatoriosSelecionados()
        ' Libra a Conexão associada a aplicação...
        If Conexao.State = ConnectionState.Closed Then
            Conexao.Open()
        End If
        ' Começa deixando todos os campos Favorito como "false"...
        Try
            ' Resets every report's flag, so a report dropped from Relacao_relatorios loses its
            ' favourite mark once atualizaFavoritos runs again.
            Comando = New OleDbCommand("UPDATE Rel_Mestra SET Rel_Mestra.Favorito = False;", Conexao)
            Comando.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox("Nao foi possivel limpar favoritos")
        End Try

    End Sub

#Region "Rotinas de manutençao"


    Private Sub recupera_Max_Rel_Mestra()
        ' Libra a Conexão associada a aplicação...
        If Conexao.State = ConnectionState.Closed Then
            Conexao.Open()
        End If

        Dim Comando As New OleDbCommand


        ' Next master ID is the highest existing ID plus one: with reports up to 12, the copy gets
        ' 13.
        Comando = New System.Data.OleDb.OleDbCommand("SELECT Max(Rel_Mestra.ID_Rel) AS MaxOfID_Rel FROM Rel_Mestra", Conexao)
        max_Rel_Mestra = 0
        max_Rel_Mestra = Comando.ExecuteScalar()

        ' Incrementa o contador...
        max_Rel_Mestra = max_Rel_Mestra + 1
    End Sub

    Private Sub recuperaDadosRel_Mestra(ByVal codigo As Integer)
        ' Libra a Conexão associada a aplicação...
        If Conexao.State = ConnectionState.Closed Then
            Conexao.Open()
        End If


        ' Reads the source report's name, department, SQLA and information into the rec_ fields
        ' for insereRel_Mestra.
        Comando = New OleDbCommand("SELECT Rel_Mestra.ID_Rel, Rel_Mestra.Nome, Rel_Mestra.Departamento, Rel_Mestra.SQLA, Rel_Mestra.Informacao FROM Rel_Mestra WHERE (((Rel_Mestra.ID_Rel) = " & CStr(codigo) & "));", Conexao)
        Adaptad = New OleDbDataAdapter(Comando)
        Dim ds As New DataSet
        Adaptad.Fill(ds)
        For i As Integer = ds.Tables(0).Rows.Count - 1 To 0
            ' Guarda os valores para gravaçăo...
            rec_Nome = ds.Tables(0).Rows(i).Item("Nome")
            rec_Departamento = ds.Tables(0).Rows(i).Item("Departamento")
            rec_SQLA = ds.Tables(0).Rows(i).Item("SQLA")
            rec_Informacao = ds.Tables(0).Rows(i).Item("Informacao")
        Next

    End Sub

    Private Sub insereRel_Mestra()
        ' The Boolean becomes True, so every copy starts as a favourite.
        Dim favorito As Boolean = 1
        ' Libra a Conexão associada a aplicação...
        If Conexao.State = ConnectionState.Closed Then
            Conexao.Open()
        End If

        Try
            ' OLE DB binds "?" placeholders by position, so the parameters must be added in the
            ' column order; their names are ignored.
            Comando = New OleDbCommand("INSERT INTO Rel_Mestra (ID_Rel, Nome, Departamento, SQLA, Informacao, Favorito) VALUES (?, ?, ?, ?, ?, ?)", Conexao)
            Comando.Parameters.AddWithValue("@ID_Rel", max_Rel_Mestra)
            ' Missing text values are sent as empty strings.
            Comando.Parameters.AddWithValue("@Nome", If(rec_Nome, ""))
            Comando.Parameters.AddWithValue("@Departamento", If(rec_Departamento, ""))
            Comando.Parameters.AddWithValue("@SQLA", If(rec_SQLA, ""))
            Comando.Parameters.AddWithValue("@Informacao", If(rec_Informacao, ""))
            Comando.Parameters.AddWithValue("@Favorito", favorito)
            Comando.ExecuteNonQuery()
            Try
                ' Also records the copy in the favourites list, so it stays a favourite after the
                ' next clear-and-rebuild; failures here are ignored.
                Comando2 = New OleDbCommand("INSERT INTO Relacao_relatorios (numero) VALUES (" & CStr(max_Rel_Mestra) & ")", Conexao2)
                Comando2.ExecuteNonQuery()
            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try
    End Sub

    Private Sub recupera_Max_Rel_Coluna()
        ' Libra a Conexão associada a aplicação...
        If Conexao.State = ConnectionState.Closed Then
            Conexao.Open()
        End If

        Dim Comando As New OleDbCommand


        ' Next column ID, computed the same MAX+1 way as the master ID.
        Comando = New System.Data.OleDb.OleDbCommand("SELECT Max(Rel_Coluna.ID_Coluna) AS MaxOfID_Coluna FROM Rel_Coluna", Conexao)
        max_Rel_Coluna = 0
        max_Rel_Coluna = Comando.ExecuteScalar()

        ' Incrementa o contador...
        max_Rel_Coluna = max_Rel_Coluna + 1


    End Sub

    Private Sub recuperaDadosRel_Coluna(ByVal codigo As Integer)
        ' Libra a Conexão associada a aplicação...
        If Conexao.State = ConnectionState.Closed Then
            Conexao.Open()
        End If
        ' Reads every column of the source report; each row is copied at once inside the loop.
        Comando = New OleDbCommand("SELECT Rel_Coluna.Cod_Rel, Rel_Coluna.Num_Coluna, Rel_Coluna.Nome, Rel_Coluna.Formato, Rel_Coluna.Tamanho, Rel_Coluna.Total, Rel_Coluna.Acumular, Rel_Coluna.Agrupar, Rel_Coluna.Contar, Rel_Coluna.Percentual FROM Rel_Coluna WHERE (((Rel_Coluna.Cod_Rel)=" & codigo & "));", Conexao)
        Adaptad = New OleDbDataAdapter(Comando)
        Dim ds As New DataSet
        Adaptad.Fill(ds)
        For Each dr As DataRow In ds.Tables(0).Rows
            ' The values are turned into text and implicitly converted back to the rec_ field
            ' types, such as Integer and Boolean.
            rec_Cod_Rel = dr.Item("Cod_Rel").ToString
            rec_Num_Coluna = dr.Item("Num_Coluna").ToString()
            rec_Nome_RelColuna = dr.Item("Nome").ToString
            rec_Formato = dr.Item("Formato").ToString
            rec_Tamanho = dr.Item("Tamanho").ToString
            rec_Total = dr.Item("Total").ToString
            rec_Acumular = dr.Item("Acumular").ToString
            rec_Agrupar = dr.Item("Agrupar").ToString
            rec_Contar = dr.Item("Contar").ToString
            rec_Percentual = dr.Item("Percentual").ToString

            ' The maximum is queried again before each insert, so copied columns get consecutive
            ' IDs: with 40 as the highest ID, the first copy is 41 and the next 42.
            recupera_Max_Rel_Coluna()
            insereRel_Coluna()

            ' Fields are reset after each insert so the next row starts from empty values.
            max_Rel_Coluna = Nothing
            rec_Cod_Rel = Nothing
            rec_Num_Coluna = Nothing
            rec_Nome_RelColuna = ""
            rec_Formato = Nothing
            rec_Tamanho = Nothing
            rec_Total = Nothing
            rec_Acumular = Nothing
            rec_Agrupar = Nothing
            rec_Contar = Nothing
            rec_Percentual = Nothing

        Next
    End Sub

    Private Sub insereRel_Coluna()
        ' Libra a Conexão associada a aplicação...
        If Conexao.State = ConnectionState.Closed Then
            Conexao.Open()
        End If

        Try
            Comando = New OleDbCommand("INSERT INTO Rel_Coluna (ID_Coluna, Cod_Rel, Num_Coluna, Nome, Formato, Tamanho, Total, Acumular, Agrupar, Contar, Percentual) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)", Conexao)
            Comando.Parameters.AddWithValue("@ID_Coluna", max_Rel_Coluna)
            ' Cod_Rel is the new report's ID rather than rec_Cod_Rel, so the copied columns belong
            ' to the copy.
            Comando.Parameters.AddWithValue("@Cod_Rel", max_Rel_Mestra)
            Comando.Parameters.AddWithValue("@Num_Coluna", rec_Num_Coluna)
            Comando.Parameters.AddWithValue("@Nome", If(rec_Nome_RelColuna, ""))
            Comando.Parameters.AddWithValue("@Formato", rec_Formato)
            Comando.Parameters.AddWithValue("@Tamanho", rec_Tamanho)
            Comando.Parameters.AddWithValue("@Total", rec_Total)
            Comando.Parameters.AddWithValue("@Acumular", rec_Acumular)
            Comando.Parameters.AddWithValue("@Agrupar", rec_Agrupar)
            Comando.Parameters.AddWithValue("@Contar", rec_Contar)
            Comando.Parameters.AddWithValue("@Percentual", rec_Percentual)
            Comando.ExecuteNonQuery()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub recupera_Max_Rel_Filtro()
        ' Libra a Conexão associada a aplicação...
        If Conexao.State = ConnectionState.Closed Then
            Conexao.Open()
        End If

        Dim Comando As New OleDbCommand


        ' Next filter ID, computed the same MAX+1 way as the master and column IDs.
        Comando = New System.Data.OleDb.OleDbCommand("SELECT Max(Rel_Filtro.ID_Filtro) AS MaxOfID_Filtro FROM Rel_Filtro", Conexao)
        max_Rel_Filtro = 0
        max_Rel_Filtro = Comando.ExecuteScalar()

        ' Incrementa o contador...
        max_Rel_Filtro = max_Rel_Filtro + 1


    End Sub

    Private Sub recuperaDadosRel_Filtro(ByVal codigo As Integer)
        ' Libra a Conexão associada a aplicação...
        If Conexao.State = ConnectionState.Closed Then
            Conexao.Open()
        End If
        ' Grouping on all four fields merges identical filter rows of the source, so two filters
        ' with the same column, format and description produce a single copy.
        Comando = New OleDbCommand("SELECT Rel_Filtro.Cod_Rel, Rel_Filtro.Coluna, Rel_Filtro.Formato, Rel_Filtro.Descricao FROM Rel_Filtro GROUP BY Rel_Filtro.Cod_Rel, Rel_Filtro.Coluna, Rel_Filtro.Formato, Rel_Filtro.Descricao HAVING (((Rel_Filtro.Cod_Rel)=" & codigo & "));", Conexao)
        Adaptad = New OleDbDataAdapter(Comando)
        Dim ds As New DataSet
        Adaptad.Fill(ds)
        For Each dr As DataRow In ds.Tables(0).Rows
            rec_Cod_Rel_RelFiltro = dr.Item("Cod_Rel").ToString
            rec_Coluna = dr.Item("Coluna").ToString()
            rec_Formato_RelFiltro = dr.Item("Formato").ToString
            rec_Descricao = dr.Item("Descricao").ToString

            ' As with columns, the maximum is queried again per row, so each copied filter gets
            ' the next ID.
            recupera_Max_Rel_Filtro()
            insereRel_Filtro()

            max_Rel_Filtro = 0
            rec_Cod_Rel_RelFiltro = Nothing
            rec_Coluna = ""
            rec_Formato_RelFiltro = 0
            rec_Descricao = ""

        Next
    End Sub

    Private Sub insereRel_Filtro()
        ' Libra a Conexão associada a aplicação...
        If Conexao.State = ConnectionState.Closed Then
            Conexao.Open()
        End If

        Try
            Comando = New OleDbCommand("INSERT INTO Rel_Filtro (ID_Filtro, Cod_Rel, Coluna, Formato, Descricao) VALUES (?, ?, ?, ?, ?)", Conexao)
            Comando.Parameters.AddWithValue("@ID_Filtro", max_Rel_Filtro)
            ' Filters are tied to the new report through max_Rel_Mestra.
            Comando.Parameters.AddWithValue("@Cod_Rel", max_Rel_Mestra)
            Comando.Parameters.AddWithValue("@Coluna", If(rec_Coluna, ""))
            Comando.Parameters.AddWithValue("@Formato", rec_Formato_RelFiltro)
            Comando.Parameters.AddWithValue("@Descricao", If(rec_Descricao, ""))
            Comando.ExecuteNonQuery()
        Catch ex As Exception

        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Enables the favourites checkbox once any favourite has been found.
    ''' </summary>
    Public Sub verificaExisteRelatorioFavorito()
        If existeRelatorio = False Then
            CheckBox1.Enabled = False
        Else
            CheckBox1.Enabled = True
        End If
    End Sub

    Private Sub montaObservacaoColuna(ByVal codRelatorio As Integer)
        ' Libra a Conexão associada a aplicação...
        If Conexao.State = ConnectionState.Closed Then
            Conexao.Open()
        End If

        ' Appends each column name followed by " , " to observacaoColuna; CellEnter removes the
        ' trailing separator.
        Comando = New OleDbCommand("SELECT Rel_Coluna.Nome FROM Rel_Coluna WHERE (((Rel_Coluna.Cod_Rel)=" & codRelatorio & "));", Conexao)
        Adaptad = New OleDbDataAdapter(Comando)
        Dim ds As New DataSet
        Adaptad.Fill(ds)
        For Each dr As DataRow In ds.Tables(0).Rows
            observacaoColuna = observacaoColuna & dr("Nome") & " , "
        Next
    End Sub

    Private Sub montaObservacaoFiltro(ByVal codRelatorio As Integer)
        ' Libra a Conexão associada a aplicação...
        If Conexao.State = ConnectionState.Closed Then
            Conexao.Open()
        End If

        ' Appends each filter description followed by " , " to observacaoFiltro, in the same shape
        ' as the column list.
        Comando = New OleDbCommand("SELECT Rel_Filtro.Descricao FROM Rel_Filtro WHERE (((Rel_Filtro.Cod_Rel)=" & codRelatorio & "));", Conexao)
        Adaptad = New OleDbDataAdapter(Comando)
        Dim ds As New DataSet
        Adaptad.Fill(ds)
        For Each dr As DataRow In ds.Tables(0).Rows
            observacaoFiltro = observacaoFiltro & dr("Descricao") & " , "
        Next
        observacaoFiltro.Replace(":", "")
    End Sub

    Private Sub lbl_info_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl_info.Click

    End Sub

    Private Sub btnLocaliza_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Busca_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Busca.TextChanged
        ' Single quotes are doubled for the filter expression, so typing d'agua gives "Nome like
        ' '%d''agua%'" and matches names that contain that text.
        bs.Filter = "Nome like '%" & Busca.Text.Replace("'", "''") & "%'"
    End Sub
End Class
