' Rows of Rel_Mestra are loaded into a DataTable through an OleDb adapter and shown one at a time
' in the text boxes, with RegAtu as the index of the shown row. RegStatus is the mode flag that
' NovoR, SalvarR, EnviaRegistro, MostraRegistro and ExcluiR all read and change: 0 when the boxes
' match a row in the table, 1 while a blank new row is being filled in. Saving copies the boxes
' into Registro, adds new rows to the table, then sends the changes back with a command builder
' and the adapter's Update. New report numbers come from Numera, which reads the highest stored
' ID_Rel and adds one. Toolbar buttons are told apart by their Tag text.
Public Class Cadastro_Relatorio

    ''' <summary>
    ''' When zero, Carrega loads every report; any other value limits the query to the row whose
    ''' ID_Rel equals it.
    ''' </summary>
    Public Ncli As Long
    Public Comando As System.Data.OleDb.OleDbCommand
    Private Adaptad As System.Data.OleDb.OleDbDataAdapter
    Private Tabela As DataTable
    ''' <summary>
    ''' NumReg holds Tabela's row count; RegAtu is the zero-based index of the shown row, which the
    ''' navigation methods keep at or below NumReg - 1.
    ''' </summary>
    Private NumReg As Long, RegAtu As Long
    ''' <summary>
    ''' The row being shown or edited; for a new record it comes from NewRow and stays outside
    ''' Tabela.Rows until SalvarR adds it.
    ''' </summary>
    Private Registro As DataRow
    ''' <summary>
    ''' Besides 0 and 1, SalvarR briefly sets 2 so that EnviaRegistro, which skips status 0, copies
    ''' the boxes into an existing row; EnviaRegistro puts it back to 0.
    ''' </summary>
    Private RegStatus As Long

    Private Sub Cadastro_Relatorio_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            Carrega()

        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & ex.Source, MsgBoxStyle.Critical)
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the command, adapter and table on every call and resets RegStatus, so any unsaved
    ''' new record is dropped. An empty result opens a blank record, so Registro is always set
    ''' afterwards.
    ''' </summary>
    Private Sub Carrega()
        Try
            ' Status deste registro 0 (nao modificado) e 1 (novo registro)
            RegStatus = 0
            ' Conexão
            If Inicio.Conexao.State = ConnectionState.Open Then
                ' Fill opens a closed connection itself and closes it again when done.
                Inicio.Conexao.Close()
            End If
            ' Comando SQL
            If Ncli = 0 Then
                Comando = New OleDb.OleDbCommand("Select * from Rel_Mestra", Inicio.Conexao)
            Else
                ' Ncli is concatenated as a number, e.g. Ncli = 7 gives "Select * from Rel_Mestra
                ' where ID_Rel = 7".
                Comando = New OleDb.OleDbCommand("Select * from Rel_Mestra where ID_Rel = " & Ncli, Inicio.Conexao)
            End If
            ' The adapter keeps this select command, which the OleDbCommandBuilder in SalvarR and
            ' ExcluiR uses to derive the insert, update and delete commands.
            Adaptad = New OleDb.OleDbDataAdapter(Comando)
            Dim Ds As New DataSet
            Adaptad.Fill(Ds)
            ' Carrega registro
            Tabela = Nothing
            Tabela = Ds.Tables(0)
            ' Quantos registros?
            NumReg = Tabela.Rows.Count
            '  Registro atual = primeiro = 0
            RegAtu = 0
            If NumReg > 0 Then
                MostraRegistro()
            Else
                NovoR()
            End If
        Catch SqlExc As SqlClient.SqlException
            MsgBox(SqlExc.Message & " (" & SqlExc.Number & ")." & vbNewLine & SqlExc.Source, MsgBoxStyle.Critical)
        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & ex.Source, MsgBoxStyle.Critical)
        End Try

    End Sub

    Private Sub MostraRegistro()
        ' Preenchimento dos campos de acordo com os dados da tabela
        Try
            ' While a new record is unsaved (status 1), navigation only shows the prompt and
            ' leaves the boxes as they are.
            If RegStatus = 0 Then
                Registro = Tabela.Rows(RegAtu)
                ' Boxes are cleared first so that null columns show empty rather than the previous
                ' row's text.
                txt_cod.Text = ""
                txt_nome.Text = ""
                txt_dpto.Text = ""
                txt_sql.Text = ""
                txt_info.Text = ""
                If IsNumeric(Registro.Item("ID_Rel")) Then
                    ' The ID passes through CLng, so stored text " 0012 " is shown as "12".
                    txt_cod.Text = CStr(CLng(Trim(CStr(Registro.Item("ID_Rel")))))
                    If Not IsDBNull(Registro.Item("Nome")) Then txt_nome.Text = Trim(Registro.Item("Nome"))
                    If Not IsDBNull(Registro.Item("Departamento")) Then txt_dpto.Text = Trim(Registro.Item("Departamento"))
                    If Not IsDBNull(Registro.Item("SQLA")) Then txt_sql.Text = Trim(Registro.Item("SQLA"))
                    If Not IsDBNull(Registro.Item("Informacao")) Then txt_info.Text = Trim(Registro.Item("Informacao"))
                    RegStatus = 0
                End If
            Else
                MsgBox("Salve este registro!")
            End If
        Catch SqlExc As SqlClient.SqlException
            MsgBox(SqlExc.Message & " (" & SqlExc.Number & ")." & vbNewLine & SqlExc.Source, MsgBoxStyle.Critical)
        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & ex.Source, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub PrimeiroR()
        Try
            RegAtu = 0
            MostraRegistro()
        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & ex.Source, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub AnteriorR()
        Try
            ' Stops at the first row instead of going below index 0.
            If RegAtu >= 1 Then RegAtu = RegAtu - 1
            MostraRegistro()
        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & ex.Source, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub ProximoR()
        Try
            ' Stops at the last row, index NumReg - 1.
            If RegAtu < NumReg - 1 Then RegAtu = RegAtu + 1
            MostraRegistro()
        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & ex.Source, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub UltimoR()
        Try
            RegAtu = NumReg - 1
            MostraRegistro()
        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & ex.Source, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub NovoR()
        Try
            If RegStatus = 0 Then
                ' NewRow gives a row with the table's columns but does not add it, so NumReg and
                ' navigation are unaffected until the save.
                Registro = Tabela.NewRow
                txt_cod.Text = ""
                txt_nome.Text = ""
                txt_dpto.Text = ""
                txt_sql.Text = ""
                txt_info.Text = ""

                RegStatus = 1
            Else
                MsgBox("Salve este registro!")
            End If
        Catch SqlExc As SqlClient.SqlException
            MsgBox(SqlExc.Message & " (" & SqlExc.Number & ")." & vbNewLine & SqlExc.Source, MsgBoxStyle.Critical)
        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & ex.Source, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' The two If blocks run in turn. An existing row leaves EnviaRegistro at status 0, so the
    ''' second block is skipped; a new row goes only through the second block.
    ''' </summary>
    Private Sub SalvarR()
        ' Grava registro
        Try
            If RegStatus = 0 Then
                Registro.BeginEdit()
                RegStatus = 2
                ' A blank or non-numeric code keeps the code of the row on display.
                If Not IsNumeric(txt_cod.Text) Then txt_cod.Text = Registro.Item("ID_Rel").ToString
                EnviaRegistro()
                Registro.EndEdit()
            End If
            If RegStatus = 1 Then
                ' Tem rotina para numerar no bando de dados
                ' Tem rotina para numerar no bando de dados
                If Not IsNumeric(txt_cod.Text) Then
                    ' Numera writes only txt_cod; the number reaches the row through EnviaRegistro
                    ' on the next line.
                    Call Numera()
                End If


                EnviaRegistro()
                ' Added only after its fields are set, so the row enters with state Added and
                ' Update sends an INSERT for it.
                Tabela.Rows.Add(Registro)
                NumReg = Tabela.Rows.Count

            End If
            ' Cb is not used again; creating it attaches the builder to Adaptad, which then
            ' generates the SQL during Update.
            Dim Cb As New System.Data.OleDb.OleDbCommandBuilder(Adaptad)

            Adaptad.Update(Tabela)
        Catch SqlExc As System.Data.OleDb.OleDbException
            MsgBox(SqlExc.Message, MsgBoxStyle.Critical)
            'Tratar número de Tabela INDEX em BD
            If SqlExc.Errors(0).SQLState = "3022" Then
                MsgBox("Tente salvar novamente!")
                Call Numera()
            Else
                Registro = Nothing
                Tabela = Nothing
                Adaptad = Nothing
                Call Carrega()
            End If
        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & ex.Source, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the boxes into Registro, storing blank or whitespace-only text as DBNull. If txt_cod
    ''' is not numeric nothing is copied and RegStatus keeps its value.
    ''' </summary>
    Private Sub EnviaRegistro()
        ' Envia cada dado da Tabela para o Registro de acordo com o campo
        Try
            If Not RegStatus = 0 Then
                If IsNumeric(txt_cod.Text) Then
                    Registro.Item("ID_Rel") = CLng(txt_cod.Text)
                    If Len(txt_nome.Text.Trim) > 0 Then
                        Registro.Item("Nome") = txt_nome.Text.Trim
                    Else
                        Registro.Item("Nome") = DBNull.Value
                    End If
                    If Len(txt_dpto.Text.Trim) > 0 Then
                        Registro.Item("Departamento") = txt_dpto.Text.Trim
                    Else
                        Registro.Item("Departamento") = DBNull.Value
                    End If
                    If Len(txt_sql.Text.Trim) > 0 Then
                        Registro.Item("SQLA") = txt_sql.Text.Trim
                    Else
                        Registro.Item("SQLA") = DBNull.Value
                    End If
                    If Len(txt_info.Text.Trim) > 0 Then
                        Registro.Item("Informacao") = txt_info.Text.Trim
                    Else
                        Registro.Item("Informacao") = DBNull.Value
                    End If
                    RegStatus = 0
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & ex.Source, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Finally calls Carrega, so the table is reloaded in every branch, including when the user
    ''' answers No, unless a pending new row is kept.
    ''' </summary>
    Private Sub ExcluiR()
        Try
            If MsgBox("Deseja realmente excluir este registro?", MsgBoxStyle.YesNo, "Excluir") = MsgBoxResult.Yes Then
                If RegStatus = 0 Then
                    ' Delete marks a stored row for deletion; the Update below sends the DELETE.
                    Registro.Delete()
                    ' Atualizar arquivo
                    Try
                        Dim Cb As New System.Data.OleDb.OleDbCommandBuilder(Adaptad)
                        Adaptad.Update(Tabela)
                    Catch SqlExc As SqlClient.SqlException
                        MsgBox(SqlExc.Message & " (" & SqlExc.Number & ").", MsgBoxStyle.Critical)
                    End Try
                    NumReg = Tabela.Rows.Count
                    '  Registro atual = primeiro = 0
                    RegAtu = 0
                    MostraRegistro()

                Else
                    ' An unsaved new row was never added to Tabela, so discarding it only needs
                    ' the status reset and a redisplay.
                    If RegStatus = 1 Then
                        RegStatus = 0
                        MostraRegistro()
                    Else
                        MsgBox("Salve este registro!")
                    End If
                End If
            End If
        Catch SqlExc As SqlClient.SqlException
            MsgBox(SqlExc.Message & " (" & SqlExc.Number & ")." & vbNewLine & SqlExc.Source, MsgBoxStyle.Critical)
        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & ex.Source, MsgBoxStyle.Critical)
        Finally
            If RegStatus <> 1 Then Call Carrega()
        End Try
    End Sub

    ''' <summary>
    ''' Sets txt_cod to MAX(ID_Rel) + 1, or to 1 when MAX returns null because the table is empty;
    ''' e.g. a highest ID of 41 gives 42.
    ''' </summary>
    Private Sub Numera() ' Numera Contextualmente
        Try
            ' Gera Numero sequencial para o relatório
            Dim UCmd As OleDb.OleDbCommand
            Dim UAdap As OleDb.OleDbDataAdapter

            If Inicio.Conexao.State = ConnectionState.Open Then
                Inicio.Conexao.Close()
            End If

            Dim Cds As New DataSet ' instanciando a classe DataSet.
            UCmd = New OleDb.OleDbCommand("Select MAX(ID_Rel) As UNum from Rel_Mestra", Inicio.Conexao)
            UAdap = New OleDb.OleDbDataAdapter(UCmd)
            ' Carrega UTabela
            UAdap.Fill(Cds)
            Dim UTabela As DataTable = Nothing ' Criando uma tabela
            Dim URegistro As DataRow  ' Criando o registro

            UTabela = Cds.Tables(0)

            Dim XCont As Long
            If IsNumeric(UTabela.Rows.Count) Then
                If UTabela.Rows.Count > 0 Then

                    URegistro = UTabela.Rows(0)
                    If Not IsDBNull(URegistro.Item("UNum")) Then
                        XCont = (URegistro.Item("UNum") + 1)
                    Else
                        XCont = 1
                    End If
                Else
                    XCont = 1
                End If
            Else
                XCont = 1
            End If
            txt_cod.Text = XCont.ToString


        Catch SqlExc As SqlClient.SqlException
            MsgBox(SqlExc.Message & " (" & SqlExc.Number & ")." & vbNewLine & SqlExc.Source, MsgBoxStyle.Critical)

        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & ex.Source, MsgBoxStyle.Critical)
        End Try
    End Sub

#Region "KeyDown"
    ''' <summary>
    ''' Enter moves focus forward and Escape moves it back by sending Tab and Shift+Tab keystrokes.
    ''' </summary>
    Private Sub Cadastro_Relatorio_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Select Case e.KeyCode
            Case Keys.Enter
                SendKeys.Send("{tab}")
            Case Keys.Escape
                SendKeys.Send("+{tab}")
        End Select

    End Sub
#End Region

#Region "ToolBar"
    Private Sub ToolBar1_ButtonClick_1(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        Try
            ' Tag text is compared with whole-number Case values, so "15" matches Case 15. Tag 4
            ' does nothing, and buttons with other tags are disabled.
            Select Case e.Button.Tag.ToString
                Case 1 ' Novo
                    NovoR()
                Case 2 ' Gravar
                    SalvarR()
                Case 15 ' Apagar
                    ExcluiR()
                Case 3 ' Localizar
                    Dim F_visual As New Visualizar_Relatorio
                    F_visual.ShowDialog()
                Case 4 ' Imprimir
                Case 5 ' Fechar
                    ' Hidden before Close, which also disposes the form.
                    Me.Hide()
                    Me.Close()
                Case 6
                    PrimeiroR()
                Case 7
                    AnteriorR()
                Case 8
                    ProximoR()
                Case 9
                    UltimoR()
            End Select
        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & ex.Source, MsgBoxStyle.Critical)
        End Try

    End Sub
#End Region

    Private Sub btn_CadastraColunas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_CadastraColunas.Click
        Dim F_colunas As New Cadastro_Coluna_Relatorio
        ' Hands the shown code to the column form as text, so an unsaved blank record passes an
        ' empty string.
        F_colunas.Ncli = txt_cod.Text
        F_colunas.ShowDialog()
    End Sub

    Private Sub btn_Filtro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Filtro.Click
        Dim F_filtro As New Cadastro_Filtro_Relatorio
        F_filtro.Ncli = txt_cod.Text

        F_filtro.ShowDialog()
    End Sub

    Private Sub btn_DuplicarRelatorio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles btn_DuplicarRelatorio.Click

        Dim numRelatorio As Int32
        ' TryParse leaves numRelatorio at 0 when txt_cod is not a valid integer, so
        ' duplicarRelatorio then receives 0.
        Int32.TryParse(txt_cod.Text, numRelatorio)

        Dim menuRel As New Menu()
        menuRel.duplicarRelatorio(numRelatorio)

    End Sub
End Class
