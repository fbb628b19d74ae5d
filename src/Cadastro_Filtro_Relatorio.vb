' Keeps an in-memory copy of the Rel_Filtro rows for one report (or all rows when Ncli is 0) and
' lets the user browse, add, edit and delete them through the text boxes and the format combo.
' Load binds the combo first and then calls Carrega, which fills Tabela through Adaptad;
' navigation moves RegAtu and MostraRegistro copies that row into the controls. SalvarR and
' ExcluiR change Tabela and push it back with Adaptad.Update, using commands built from the same
' select. RegStatus is shared by every routine and gates them, so most actions refuse with "Salve
' este registro!" while a new row is pending. Ncli must be set before the form loads, because
' Carrega reads it then.
Imports System.Data.OleDb

Public Class Cadastro_Filtro_Relatorio
    '------------------------------------------------------------
    'Variáveis da conexão com o Banco de Dados
    '------------------------------------------------------------
    Public Ncli As Long
    ''' <summary>
    ''' Holds the select that fills Tabela; the command builder in SalvarR and ExcluiR derives its
    ''' update commands from it through Adaptad.
    ''' </summary>
    Public Comando As OleDbCommand
    ''' <summary>
    ''' Created anew by each Carrega, so saves and deletes always go through the adapter that filled
    ''' the current Tabela.
    ''' </summary>
    Private Adaptad As OleDbDataAdapter
    Private Tabela As DataTable
    ''' <summary>
    ''' Row count of Tabela, refreshed after loading, adding and deleting; navigation uses NumReg -
    ''' 1 as the last index.
    ''' </summary>
    Private NumReg As Long
    ''' <summary>
    ''' Zero-based index of the row shown, kept between 0 and NumReg - 1 by the navigation routines.
    ''' </summary>
    Private RegAtu As Long
    ''' <summary>
    ''' The row being shown or edited; after NovoR it is a detached row that joins Tabela only when
    ''' SalvarR adds it.
    ''' </summary>
    Private Registro As DataRow
    ''' <summary>
    ''' Edit state: 0 means no pending change, 1 means a new row is pending, 2 is set briefly by
    ''' SalvarR so EnviaRegistro will write an existing row; EnviaRegistro puts it back to 0 after
    ''' writing.
    ''' </summary>
    Private RegStatus As Long
    '------------------------------------------------------------

    Private Sub Cadastro_Filtro_Relatorio_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The combo must be bound before Carrega, because showing a record sets
            ' cbo_Formato.SelectedValue, which can only match an item once DataSource and
            ' ValueMember are set.
            carregaComboFormato()
            Carrega()

        Catch ex As Exception

            MsgBox(ex.Message & vbCrLf & ex.Source, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub Carrega()
        '------------------------------------------------------------
        'Conecta a tabela e atribui valores dos campos a variaveis
        '------------------------------------------------------------
        Try
            ' Reloading drops any pending new row, since the state returns to 0 before the table
            ' is replaced.
            RegStatus = 0
            ' With the connection closed, Fill opens it and closes it again on its own.
            If Conexao.State = ConnectionState.Open Then Conexao.Close()

            If Ncli = 0 Then
                Comando = New OleDbCommand("Select * from Rel_Filtro", Conexao)
            Else
                ' Ncli is joined into the SQL text as a number, e.g. 12 gives "... where Cod_Rel =
                ' 12".
                Comando = New OleDbCommand("Select * from Rel_Filtro where Cod_Rel = " & Ncli, Conexao)
            End If

            Adaptad = New OleDbDataAdapter(Comando)
            Dim DS As New DataSet
            Adaptad.Fill(DS)
            Tabela = Nothing
            Tabela = DS.Tables(0)
            NumReg = Tabela.Rows.Count
            RegAtu = 0
            ' With no rows there is nothing to show, so the form goes straight into a new record
            ' with RegStatus 1.
            If NumReg > 0 Then
                MostraRegistro()
            Else
                NovoR()
            End If
        Catch exc As SqlClient.SqlException
            MsgBox(exc.Message & " (" & exc.Number & ")." & vbCrLf & exc.Source, MsgBoxStyle.Critical)
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.Source, MsgBoxStyle.Critical)
        End Try
    End Sub

#Region "Opções de navegação do DataSet"
    Private Sub NovoR()
        Try
            If RegStatus = 0 Then
                ' NewRow gives the table's columns but leaves the row detached, so abandoning it
                ' needs no undo in Tabela.
                Registro = Tabela.NewRow
                txt_Filtro.Text = ""
                txt_Coluna.Text = ""
                cbo_Formato.SelectedIndex = 0
                txt_Descricao.Text = ""

                RegStatus = 1
            Else
                MsgBox("Salve este registro!")
            End If
        Catch ex1 As SqlClient.SqlException
            MsgBox(ex1.Message & " (" & ex1.Number & ")." & vbCrLf & ex1.Source, MsgBoxStyle.Critical)
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.Source, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub PrimeiroR()
        Try
            RegAtu = 0
            MostraRegistro()
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.Source, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub AnteriorR()
        Try
            ' Stops at the first row; pressing Anterior there just redisplays row 0.
            If RegAtu >= 1 Then RegAtu = RegAtu - 1
            MostraRegistro()
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.Source, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub ProximoR()
        Try
            ' Stops at the last row, e.g. with 5 rows RegAtu never goes past 4.
            If RegAtu < NumReg - 1 Then RegAtu = RegAtu + 1
            MostraRegistro()
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.Source, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub UltimoR()
        Try
            ' On an empty table this gives -1, so the Rows lookup in MostraRegistro throws and its
            ' handler shows the message.
            RegAtu = NumReg - 1
            MostraRegistro()
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.Source, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub MostraRegistro()
        Try
            ' The caller has already moved RegAtu, so when a new row is pending the display is
            ' refused but the index keeps its new value.
            If RegStatus = 0 Then
                'Coloca os dados do registro nos controles
                Registro = Tabela.Rows(CInt(RegAtu))
                txt_Coluna.Text = ""
                txt_Descricao.Text = ""
                cbo_Formato.SelectedIndex = 0
                txt_Filtro.Text = ""

                ' A row without a numeric ID_Filtro leaves every control cleared.
                If IsNumeric(Registro.Item("ID_Filtro")) Then
                    'se os dados existirem escreve no controle
                    txt_Filtro.Text = CLng(Trim(Registro.Item("ID_Filtro")))

                    If IsDBNull(Registro.Item("Coluna")) = False Then
                        txt_Coluna.Text = Trim(CStr(Registro.Item("Coluna")))
                    End If

                    If IsNumeric(Registro.Item("Formato")) Then
                        ' Picks the combo item by its stored number, e.g. 3 selects "Data".
                        cbo_Formato.SelectedValue = CInt(Registro.Item("Formato"))
                    End If

                    If IsDBNull(Registro.Item("Descricao")) = False Then
                        txt_Descricao.Text = Trim(CStr(Registro.Item("Descricao")))
                    End If

                    RegStatus = 0

                End If
            Else
                MsgBox("Salve este registro!")
            End If
        Catch exc As SqlClient.SqlException
            MsgBox(exc.Message & " (" & exc.Number & ")." & vbCrLf & exc.Source, MsgBoxStyle.Critical)
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.Source, MsgBoxStyle.Critical)
        End Try
    End Sub
#End Region

    Private Sub SalvarR()
        '------------------------------------------------------------
        'Salva um novo registro 
        '------------------------------------------------------------
        Try
            ' An existing row is written only after RegStatus becomes 2, because EnviaRegistro
            ' does nothing at 0; EnviaRegistro resets it to 0, so the new-row branch below is then
            ' skipped.
            If RegStatus = 0 Then
                Registro.BeginEdit()
                RegStatus = 2
                ' A blank or non-numeric code keeps the code of the row on display.
                If IsNumeric(txt_Filtro.Text) = False Then txt_Filtro.Text = Registro.Item("ID_Filtro").ToString
                EnviaRegistro()
                Registro.EndEdit()
            End If
            If RegStatus = 1 Then
                ' A blank or non-numeric code is replaced by the next number from Numera before
                ' the fields are copied.
                If IsNumeric(txt_Filtro.Text) = False Then Numera()

                EnviaRegistro()
                ' The new row enters Tabela only here, after EnviaRegistro has filled it and reset
                ' the state.
                Tabela.Rows.Add(Registro)
                NumReg = Tabela.Rows.Count
            End If

            'OleDbDataAdapter faz update sozinho
            Dim Upd As New OleDbCommandBuilder(Adaptad)
            ' Update sends every pending change in Tabela, not just the current row, using insert,
            ' update and delete commands the builder generates from Adaptad's select.
            Adaptad.Update(Tabela)
        Catch exc As OleDbException
            MsgBox(exc.Message, MsgBoxStyle.Critical)
            ' For Jet's duplicate-key error 3022 a fresh code goes into txt_Filtro; since RegStatus is already
            ' 0, the next Salvar takes the existing-row branch and writes that code onto the row
            ' still in Tabela.
            If exc.Errors(0).SQLState = "3022" Then
                MsgBox("Tente salvar novamente!")
                Numera()
            Else
                ' Any other error discards the in-memory table and reloads from the database,
                ' losing unsaved edits.
                Registro = Nothing
                Tabela = Nothing
                Adaptad = Nothing
                Carrega()
            End If
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.Source, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub EnviaRegistro()
        '------------------------------------------------------------
        'Envia o registro a varídavel comprovando com os dados selecionados
        '------------------------------------------------------------
        Try

            ' Fields are copied only while a row is being created or edited and only with a
            ' numeric code; otherwise Registro and RegStatus stay as they are.
            If RegStatus <> 0 Then
                If IsNumeric(txt_Filtro.Text) Then
                    Registro.Item("ID_Filtro") = CLng(txt_Filtro.Text)
                    ' Ties the row to the report this form was opened for; with Ncli 0 it is
                    ' stored as 0.
                    Registro.Item("Cod_Rel") = Ncli


                    ' Blank text is stored as DBNull rather than an empty string.
                    If Len(txt_Coluna.Text.Trim) > 0 Then
                        Registro.Item("Coluna") = txt_Coluna.Text.Trim
                    Else
                        Registro.Item("Coluna") = System.DBNull.Value
                    End If

                    If IsNumeric(cbo_Formato.SelectedValue) Then
                        ' Stores the item's number (1 Código, 2 Nome, 3 Data), not its display
                        ' name.
                        Registro.Item("Formato") = cbo_Formato.SelectedValue
                    Else
                        Registro.Item("Formato") = System.DBNull.Value
                    End If

                    If Len(txt_Descricao.Text.Trim) > 0 Then
                        Registro.Item("Descricao") = txt_Descricao.Text.Trim
                    Else
                        Registro.Item("Descricao") = System.DBNull.Value
                    End If

                    RegStatus = 0
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.Source, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub ExcluiR()
        '------------------------------------------------------------
        'Exclui o registro
        '------------------------------------------------------------
        Try
            If MsgBox("Deseja realmente excluir este registro?", MsgBoxStyle.YesNo, "Excluir") = MsgBoxResult.Yes Then
                If RegStatus = 0 Then
                    ' Delete only marks the row; a successful Update removes it from the database
                    ' and from Tabela, so the count below drops.
                    Registro.Delete()

                    Try
                        'OleDbDataAdapter faz update sozinho
                        Dim Upd As New OleDbCommandBuilder(Adaptad)
                        Adaptad.Update(Tabela)
                    Catch exc As SqlClient.SqlException
                        MsgBox(exc.Message & " (" & exc.Number & ").", MsgBoxStyle.Critical)
                    End Try

                    NumReg = Tabela.Rows.Count
                    RegAtu = 0
                    MostraRegistro()
                ElseIf RegStatus = 1 Then
                    ' A pending new row was never added to Tabela, so dropping it needs only the
                    ' state reset.
                    RegStatus = 0
                    MostraRegistro()
                Else
                    MsgBox("Salve este registro!")
                End If
            End If

        Catch exc As SqlClient.SqlException
            MsgBox(exc.Message & " (" & exc.Number & ")." & vbCrLf & exc.Source, MsgBoxStyle.Critical)
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.Source, MsgBoxStyle.Critical)
        Finally
            ' Runs even when the user answers No, so the table is reloaded and the first record
            ' shown, except that a pending new row the user chose to keep stays on screen.
            If RegStatus <> 1 Then Carrega()
        End Try
    End Sub

    Private Sub Numera()
        '------------------------------------------------------------
        'Rotina que cria o numero do registro
        '------------------------------------------------------------
        Try
            If Conexao.State = ConnectionState.Open Then Conexao.Close()

            Dim Ccomand2 As OleDbCommand
            Dim Cadapt2 As OleDbDataAdapter
            Dim DS2 As New DataSet

            ' The maximum spans the whole table, not just this report, so numbering continues
            ' across reports: with a highest code of 7 the next is 8.
            Ccomand2 = New OleDbCommand("Select MAX(ID_Filtro) As UNum from Rel_Filtro", Conexao)

            Cadapt2 = New OleDbDataAdapter(Ccomand2)
            Cadapt2.Fill(DS2)
            Dim Tab As DataTable = Nothing
            Tab = DS2.Tables(0)

            Dim Reg As DataRow
            Dim Num As Long

            If IsNumeric(Tab.Rows.Count) Then
                If Tab.Rows.Count > 0 Then
                    Reg = Tab.Rows(0)
                    ' MAX gives NULL on an empty table, which yields 1.
                    If IsDBNull(Reg.Item("UNum")) = False Then
                        Num = CLng(Reg.Item("UNum") + 1)
                    Else
                        Num = 1
                    End If
                Else
                    Num = 1
                End If
            Else
                Num = 1
            End If

            ' The code goes only to the text box, where EnviaRegistro later reads it; nothing is
            ' written to the table here.
            txt_Filtro.Text = Num.ToString
        Catch exc As SqlClient.SqlException
            MsgBox(exc.Message & " (" & exc.Number & ")." & vbCrLf & exc.Source, MsgBoxStyle.Critical)
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.Source, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub Cadastro_Filtro_Relatorio_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Enter moves focus forward and Escape backward by simulating Tab and Shift+Tab.
        Select Case e.KeyCode
            Case Keys.Enter
                Windows.Forms.SendKeys.Send("{tab}")
            Case Keys.Escape
                Windows.Forms.SendKeys.Send("+{tab}")
        End Select
    End Sub

    ''' <summary>
    ''' Pairs a format name with the number stored in the Formato column; the combo reads them
    ''' through the property names given as DisplayMember and ValueMember, so renaming either
    ''' property breaks the binding without a compile error.
    ''' </summary>
    Protected Structure Formato
        Private tipoFormato As String
        Private NumFormato As Integer

        Public Sub New(ByVal tipo As String, ByVal num As Integer)
            tipoFormato = tipo
            NumFormato = num

        End Sub

        Public ReadOnly Property getTipoFormato() As String
            Get
                Return tipoFormato
            End Get
        End Property

        Public ReadOnly Property getNumFormato() As Integer
            Get
                Return NumFormato
            End Get
        End Property

    End Structure

    Private Sub ToolBar1_ButtonClick_1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        Try
            ' Each tag string is converted to a number for the integer cases; tags 3 and 4 do
            ' nothing, and the remaining tags match no case.
            Select Case e.Button.Tag.ToString
                Case 1
                    NovoR()
                Case 2
                    SalvarR()
                Case 15
                    ExcluiR()
                Case 3
                Case 4
                Case 5
                    Me.Hide()  'esconde a janela
                    Close()    'fecha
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
            MsgBox(ex.Message & vbCrLf & ex.Source, MsgBoxStyle.Critical)
        End Try
    End Sub

    Public Sub carregaComboFormato()
        Dim listaFormato As New ArrayList
        With listaFormato
            ' These numbers are what EnviaRegistro saves and MostraRegistro looks up.
            .Add(New Formato("Código", 1))
            .Add(New Formato("Nome", 2))
            .Add(New Formato("Data", 3))

        End With

        With cbo_Formato
            .DataSource = listaFormato
            .DisplayMember = "getTipoFormato"
            .ValueMember = "getNumFormato"

        End With

        ' Starts on "Código", the first entry.
        cbo_Formato.SelectedIndex = 0
    End Sub

    Private Sub btn_Visualizar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Visualizar.Click
        ' Narrows the Long report code to Integer; a code beyond Integer's range throws
        ' OverflowException here.
        Dim cod As Integer = CInt(Ncli)
        With New Visualizar_Filtro_Relatorio
            .RegAtual = cod
            ' ShowDialog blocks this form until the view is closed.
            .ShowDialog()
            .Dispose()
        End With
    End Sub
End Class
