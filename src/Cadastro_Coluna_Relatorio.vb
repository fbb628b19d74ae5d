' Maintains the Rel_Coluna rows of one report through a single DataTable. Carrega fills Tabela
' through Adaptad, MostraRegistro copies the row at RegAtu into the controls, and EnviaRegistro
' copies the controls back into Registro before SalvarR or ExcluiR send the changes with
' Adaptad.Update. RegStatus guards this flow: 0 means Registro is a row already in Tabela, 1 means
' a new detached row is waiting for its first save, and 2 marks an existing row while its edit is
' being written. Navigation and NovoR refuse to run while a new row is pending.
' carregaComboFormato must run before Carrega so that format codes read from the table can be
' matched in the combo.
Option Explicit On
Imports System.Data.OleDb
Public Class Cadastro_Coluna_Relatorio
    ''' <summary>
    ''' Report code that filters Rel_Coluna by Cod_Rel and is written into Cod_Rel of every saved
    ''' row; 0 loads the columns of all reports. It is also handed to the listing form as RegAtual.
    ''' </summary>
    Public Ncli As Long
    ''' <summary>
    ''' Select command rebuilt by each Carrega; Adaptad is created from it, so the command builders
    ''' in SalvarR and ExcluiR derive their insert, update and delete statements from this query.
    ''' </summary>
    Public Comando As OleDbCommand
    Dim Adaptad As OleDbDataAdapter
    Dim Tabela As DataTable
    ''' <summary>
    ''' Row count of Tabela, refreshed after loads, adds and deletes; navigation uses it as the
    ''' upper bound.
    ''' </summary>
    Dim NumReg As Long
    ''' <summary>
    ''' Zero-based index of the row on display.
    ''' </summary>
    Dim RegAtu As Long
    ''' <summary>
    ''' Row bound to the controls: either a row of Tabela, or a detached row made by NovoR until
    ''' SalvarR adds it.
    ''' </summary>
    Dim Registro As DataRow
    Dim RegStatus As Long

#Region "Formato_Combo"
    'estrutura para guardar o formato em cada ID_TIPO 
    Protected Structure Formato
        ''' <summary>
        ''' Pair bound to the combo: the text shown and the integer code stored in the Formato
        ''' column.
        ''' </summary>
        Private tipoFormato As String
        Private NumFormato As Integer
        ''' <summary>
        ''' Values are set only here; the read-only property names, not the fields, are what
        ''' DisplayMember and ValueMember refer to in carregaComboFormato.
        ''' </summary>
        Public Sub New(ByVal tipo As String, ByVal num As Integer)
            tipoFormato = tipo
            NumFormato = num
        End Sub
        'tipo formato
        Public ReadOnly Property getTipoFormato() As String
            Get
                Return tipoFormato
            End Get
        End Property
        'numero    
        Public ReadOnly Property getNumFormato() As Integer
            Get
                Return NumFormato
            End Get
        End Property

    End Structure
    'fim Stucture
#End Region

    'inicio private sub
    Private Sub Cadastro_Coluna_Relatorio_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The combo is filled first so that MostraRegistro, run from Carrega, can select a
            ' format by value.
            carregaComboFormato()

            Carrega()
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.Source, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub Carrega()

        Try
            ' Resetting to 0 drops any unsaved new row, so MostraRegistro is allowed to display
            ' again.
            RegStatus = 0
            ' Closed before filling; Fill opens a closed connection by itself and closes it again
            ' afterwards.
            If Conexao.State = ConnectionState.Open Then
                Conexao.Close()
            End If
            If Ncli = 0 Then
                Comando = New OleDbCommand("Select * from Rel_Coluna ", Conexao)
            Else
                ' Ncli is concatenated into the SQL as a number, e.g. Ncli = 7 gives "where
                ' Cod_Rel = 7".
                Comando = New OleDbCommand("Select * from Rel_Coluna where Cod_Rel = " & Ncli, Conexao)
            End If
            Adaptad = New OleDbDataAdapter(Comando)

            Dim Tab As New DataSet
            Adaptad.Fill(Tab)

            ' Registro is reassigned right after by MostraRegistro or NovoR, so it does not keep
            ' pointing into the replaced table.
            Tabela = Nothing
            Tabela = Tab.Tables(0)
            NumReg = Tabela.Rows.Count
            RegAtu = 0
            ' An empty result starts a new row at once, leaving RegStatus at 1.
            If NumReg > 0 Then
                MostraRegistro()
            Else
                NovoR()
            End If

        Catch es As SqlClient.SqlException

            MsgBox(es.Message & " (" & es.Number & ")." & vbCr & es.Source, MsgBoxStyle.Critical)


        Catch ex As Exception

            MsgBox(ex.Message & vbCrLf & ex.Source, MsgBoxStyle.Critical)

        End Try
    End Sub

#Region "Primeira Secao das Funcoes disponíveis"
    Private Sub NovoR()

        Try
            ' Works only from the browsing state; pressing Novo again while a new row is pending
            ' keeps the typed data and just asks for a save.
            If RegStatus = 0 Then

                ' NewRow takes the table's schema but does not add the row; SalvarR adds it to
                ' Tabela.Rows on save.
                Registro = Tabela.NewRow
                txt_CodColuna.Text = ""
                txt_NumColuna.Text = ""
                txt_Nome.Text = ""
                cbo_Formato.SelectedIndex = 0
                txt_Tamanho.Text = ""
                chek_Acumular.Checked = False
                chek_Agrupar.Checked = False
                chek_Contar.Checked = False
                chek_Percentual.Checked = False
                chek_Total.Checked = False

                RegStatus = 1
            Else
                MsgBox("Salve este registro!")
            End If

        Catch es As SqlClient.SqlException

            MsgBox(es.Message & " (" & es.Number & ")." & vbCrLf & es.Source, MsgBoxStyle.Critical)

        Catch ex As Exception

            MsgBox(ex.Message & vbCrLf & ex.Source, MsgBoxStyle.Critical)

        End Try

    End Sub


    ''' <summary>
    ''' In all four navigation methods RegAtu moves even when MostraRegistro refuses because a new
    ''' row is pending, so the next display starts from the new index.
    ''' </summary>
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
            ' Clamped at 0: pressing Anterior on the first row just redraws it.
            If RegAtu >= 1 Then
                RegAtu = RegAtu - 1
            End If
            MostraRegistro()

        Catch ex As Exception

            MsgBox(ex.Message & vbCrLf & ex.Source, MsgBoxStyle.Critical)

        End Try
    End Sub

    Private Sub ProximoR()

        Try
            ' Clamped at the last index: with NumReg = 5 and RegAtu = 4 the index stays 4.
            If RegAtu < NumReg - 1 Then
                RegAtu = RegAtu + 1
            End If
            MostraRegistro()

        Catch ex As Exception

            MsgBox(ex.Message & vbCrLf & ex.Source, MsgBoxStyle.Critical)


        End Try
    End Sub

    Private Sub UltimoR()
        Try
            ' On an empty table this gives -1; Rows(-1) then throws inside MostraRegistro and its
            ' handler shows the message.
            RegAtu = NumReg - 1
            MostraRegistro()

        Catch ex As Exception

            MsgBox(ex.Message & vbCrLf & ex.Source, MsgBoxStyle.Critical)

        End Try
    End Sub


    Private Sub MostraRegistro()

        Try
            If RegStatus = 0 Then


                ' Rows(index) throws when RegAtu is out of range, for example on an empty table;
                ' the exception is caught below.
                Registro = Tabela.Rows(CInt(RegAtu))


                ' Controls are cleared first, so fields that are null or non-numeric in the row
                ' show as empty instead of keeping the previous row's values.
                txt_CodColuna.Text = ""
                txt_NumColuna.Text = ""
                cbo_Formato.SelectedIndex = 0
                txt_Tamanho.Text = ""
                chek_Acumular.Checked = CBool(False)
                chek_Agrupar.Checked = CBool(False)
                chek_Contar.Checked = CBool(False)
                chek_Percentual.Checked = CBool(False)
                chek_Total.Checked = CBool(False)
                txt_Nome.Text = ""

                ' A row whose ID_Coluna is not numeric leaves every control cleared.
                If IsNumeric(Registro("ID_Coluna")) Then
                    txt_CodColuna.Text = CLng(Trim(CStr(Registro("ID_Coluna")))).ToString
                    If IsNumeric(Registro("Num_Coluna")) Then
                        txt_NumColuna.Text = CLng(Registro("Num_Coluna")).ToString
                    End If

                    If Not IsDBNull(Registro("Nome")) Then ' caso Nome seja nulo nao atribui contrado de outro cmapo com caracteres
                        txt_Nome.Text = Trim(CStr(Registro("Nome")))                ' correspondentes aquele valor.
                    End If

                    Dim valorFormato As Integer

                    If IsNumeric(Registro("Formato")) Then valorFormato = CInt(Registro("Formato").ToString)

                    ' Formato holds the integer code; setting SelectedValue picks the combo item
                    ' whose getNumFormato matches, e.g. 2 selects the four-digit-year date.
                    If IsNumeric(Registro("Formato")) Then
                        cbo_Formato.SelectedValue = valorFormato
                    End If

                    If IsNumeric(Registro("Tamanho")) Then
                        txt_Tamanho.Text = CLng(Registro("Tamanho")).ToString
                    End If

                    ' Flags go through CBool, so a numeric 0 reads as unchecked and any other
                    ' number as checked.
                    If Not IsDBNull(Registro("Total")) Then
                        chek_Total.Checked = CBool(Registro("Total"))
                    End If

                    If Not IsDBNull(Registro("Acumular")) Then
                        chek_Acumular.Checked = CBool(Registro("Acumular"))
                    End If

                    If Not IsDBNull(Registro("Agrupar")) Then
                        chek_Agrupar.Checked = CBool(Registro("Agrupar"))
                    End If

                    If Not IsDBNull(Registro("Contar")) Then
                        chek_Contar.Checked = CBool(Registro("Contar"))
                    End If

                    If Not IsDBNull(Registro("Percentual")) Then
                        chek_Percentual.Checked = CBool(Registro("Percentual"))
                    End If

                    RegStatus = 0

                End If

            Else
                MsgBox("Salve este registro!")
            End If

        Catch es As SqlClient.SqlException

            MsgBox(es.Message & " (" & es.Number & ")." & vbCrLf & es.Source, MsgBoxStyle.Critical)

        Catch ex As Exception

            MsgBox(ex.Message & vbCrLf & ex.Source, MsgBoxStyle.Critical)


        End Try
    End Sub

    Private Sub SalvarR()

        Try
            ' Existing row: BeginEdit and EndEdit wrap the field writes so the row changes once,
            ' as Modified. Status 2 makes EnviaRegistro write, and it returns to 0 on success.
            If RegStatus = 0 Then
                Registro.BeginEdit()
                RegStatus = 2
                ' A blank or non-numeric code keeps the code of the row on display.
                If Not IsNumeric(txt_CodColuna.Text) Then txt_CodColuna.Text = Registro("ID_Coluna").ToString
                EnviaRegistro()
                ' Status 2 is left only when a field did not convert: the row keeps its stored
                ' values and nothing is sent.
                If RegStatus = 2 Then
                    Registro.CancelEdit()
                    RegStatus = 0
                    Exit Sub
                End If
                Registro.EndEdit()
            End If

            ' Because the block above leaves RegStatus at 0, only a pending new row reaches this
            ' branch.
            If RegStatus = 1 Then

                ' A blank or non-numeric code gets the next number from Numera before the row is
                ' filled.
                If Not IsNumeric(txt_CodColuna.Text) Then

                    Numera()
                End If


                EnviaRegistro()
                ' A field that did not convert leaves the status at 1, and the row is not added.
                If RegStatus = 1 Then Exit Sub
                ' devemos adicionar obrigatoriamente a uma coleção de Registros "Tabela"
                Tabela.Rows.Add(Registro)
                NumReg = Tabela.Rows.Count
            End If

            ' Salvar as alterações da Tabela de volta ao Banco de Dados

            Dim cb As New OleDbCommandBuilder(Adaptad)

            ' The command builder attached to Adaptad supplies INSERT, UPDATE and DELETE
            ' statements generated from the select in Comando; Update then sends every added,
            ' modified or deleted row in Tabela.
            Adaptad.Update(Tabela)

        Catch es As OleDbException

            MsgBox(es.Message, MsgBoxStyle.Critical)


            ' Jet's error 3022 is a duplicate key: the user is asked to save again and Numera
            ' proposes a fresh code. Any other error discards the pending changes by reloading.
            If es.Errors(0).SQLState = "3022" Then
                MsgBox("Tente salvar novamente!")
                Numera()
            Else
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
        Try
            ' Writes only while a save is in progress (status 1 or 2); in the browsing state the
            ' row is left untouched.
            If RegStatus <> 0 Then

                ' Without a numeric code nothing is written and RegStatus stays non-zero.
                If IsNumeric(txt_CodColuna.Text) Then
                    Registro.Item("ID_Coluna") = CLng(txt_CodColuna.Text)
                    ' Every saved column is tied to the report in Ncli.
                    Registro.Item("Cod_Rel") = Ncli

                    If IsNumeric(txt_NumColuna.Text) Then
                        Registro.Item("Num_Coluna") = CLng(txt_NumColuna.Text)
                    Else
                        Registro.Item("Num_Coluna") = DBNull.Value
                    End If

                    If Len(txt_Nome.Text.Trim) > 0 Then
                        Registro.Item("Nome") = txt_Nome.Text.Trim
                    Else
                        Registro.Item("Nome") = DBNull.Value
                    End If

                    ' Stores the integer code of the selected Formato item.
                    If IsNumeric(cbo_Formato.SelectedValue.ToString) Then
                        Registro.Item("Formato") = cbo_Formato.SelectedValue
                    Else
                        Registro.Item("Formato") = DBNull.Value
                    End If

                    If Len(txt_Tamanho.Text.Trim) > 0 Then
                        ' Stored as the trimmed text; the DataRow converts it to the column's
                        ' type, and text that does not convert raises an exception that is caught
                        ' below.
                        Registro.Item("Tamanho") = txt_Tamanho.Text.Trim
                    Else
                        Registro.Item("Tamanho") = DBNull.Value
                    End If

                    If chek_Total.Checked Then
                        Registro.Item("Total") = True
                    Else
                        Registro.Item("Total") = False
                    End If

                    If chek_Acumular.Checked Then
                        Registro.Item("Acumular") = True
                    Else
                        Registro.Item("Acumular") = False
                    End If

                    If chek_Agrupar.Checked Then
                        Registro.Item("Agrupar") = True
                    Else
                        Registro.Item("Agrupar") = False
                    End If

                    If chek_Contar.Checked Then
                        Registro.Item("Contar") = True
                    Else
                        Registro.Item("Contar") = False
                    End If

                    If chek_Percentual.Checked Then
                        Registro.Item("Percentual") = True
                    Else
                        Registro.Item("Percentual") = False
                    End If

                    ' Back to the browsing state; SalvarR relies on this to skip its new-row
                    ' branch after an edit.
                    RegStatus = 0

                End If
            End If
        Catch ex As Exception

            MsgBox(ex.Message & vbCrLf & ex.Source, MsgBoxStyle.Critical)

        End Try
    End Sub

    Private Sub ExcluiR()

        Try


            ' Unless a new row is still pending (answer No), the Finally block reloads the table,
            ' so afterwards the form shows the first record again.
            If MsgBox("Deseja realmente excluir este registro?", MsgBoxStyle.YesNo, "Excluir") = vbYes Then
                If RegStatus = 0 Then
                    ' Delete only marks the row; Update removes it from the database and from
                    ' Tabela.Rows.
                    Registro.Delete()
                    Try

                        Dim cb As New OleDbCommandBuilder(Adaptad)
                        Adaptad.Update(Tabela)

                    Catch es As SqlClient.SqlException

                        MsgBox(es.Message & " (" & es.Number & ").", MsgBoxStyle.Critical)


                    End Try
                    NumReg = Tabela.Rows.Count
                    RegAtu = 0
                    MostraRegistro()
                ElseIf RegStatus = 1 Then
                    RegStatus = 0
                    MostraRegistro()
                Else
                    MsgBox("Salve este registro!")
                End If

            End If

        Catch es As SqlClient.SqlException
            MsgBox(es.Message & " (" & es.Number & ")." & vbCrLf & es.Source, MsgBoxStyle.Critical)

        Catch ex As Exception

            MsgBox(ex.Message & vbCrLf & ex.Source, MsgBoxStyle.Critical)

        Finally

            If RegStatus <> 1 Then Carrega()
        End Try


    End Sub

    Private Sub Numera()
        Try
            If Conexao.State = ConnectionState.Open Then
                Conexao.Close()
            End If

            Dim TabNum As DataTable
            Dim RegNum As DataRow
            Dim Num As Long
            Dim Comandos As OleDbCommand
            Dim adp As OleDbDataAdapter
            Dim Tab As DataSet = New DataSet

            ' The maximum is taken over all reports, not only Ncli's, so codes stay unique across
            ' the whole table. Example: MAX = 41 gives 42; an empty table returns one row with a
            ' null UNum, which gives 1.
            Comandos = New OleDbCommand("Select MAX(ID_Coluna) As UNum from Rel_Coluna", Conexao)
            adp = New OleDbDataAdapter(Comandos)
            adp.Fill(Tab)

            TabNum = Tab.Tables(0)


            If IsNumeric(TabNum.Rows.Count) Then
                If TabNum.Rows.Count > 0 Then

                    RegNum = TabNum.Rows(CInt(0))

                    If Not IsDBNull(RegNum("UNum")) Then
                        Num = CLng(RegNum("UNum") + 1)
                    Else
                        Num = 1
                    End If

                Else
                    Num = 1

                End If
            Else
                Num = 1
            End If

            ' The number is only placed in the text box; EnviaRegistro reads it from there.
            txt_CodColuna.Text = Num.ToString

            'fim preenchendo nuemro do arquivo

        Catch es As SqlClient.SqlException

            MsgBox(es.Message & " (" & es.Number & ")." & vbCr & es.Source, MsgBoxStyle.Critical)

        Catch ex As Exception

            MsgBox(ex.Message & vbCrLf & ex.Source, MsgBoxStyle.Critical)


        End Try

    End Sub

    ''' <summary>
    ''' Enter moves focus forward and Escape moves it back, by sending Tab and Shift+Tab keystrokes.
    ''' </summary>
    Private Sub Cadastro_Coluna_Relatorio_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                SendKeys.Send("{tab}")
            Case Keys.Escape
                SendKeys.Send("+{tab}")
        End Select
    End Sub

    Private Sub ToolBar1_ButtonClick_1(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        Try
            ' Tags are strings compared with integers, so each Case converts the tag before
            ' comparing; tag 4 (Imprimir) does nothing, and the disabled buttons 11 to 14 never
            ' raise a click.
            Select Case e.Button.Tag.ToString

                Case Is = 1
                    NovoR()
                Case Is = 2
                    SalvarR()
                Case Is = 15
                    ExcluiR()
                Case Is = 3
                    ' Opened modally with nothing passed to it, unlike the Visualizar button
                    ' below.
                    Dim localizar As New Visualizar_Colunas_Relatorio
                    localizar.ShowDialog()
                    localizar.Dispose()
                Case Is = 4

                Case Is = 5
                    Me.Hide()
                    Me.Close()
                Case Is = 6
                    PrimeiroR()
                Case Is = 7
                    AnteriorR()
                Case Is = 8
                    ProximoR()
                Case Is = 9
                    UltimoR()
            End Select

        Catch ex As Exception

            MsgBox(ex.Message & vbCrLf & ex.Source, MsgBoxStyle.Critical)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Codes run from 0 to 4 in list order, so index and value coincide; SelectedIndex 0 starts on
    ''' Texto.
    ''' </summary>
    Sub carregaComboFormato()
        Dim listaFormato As New ArrayList

        With listaFormato
            .Add(New Formato("Texto", 0))
            .Add(New Formato("Moeda", 1))
            .Add(New Formato("Data com 4 dígitos no ano", 2))
            .Add(New Formato("Data com 2 dígitos no ano", 3))
            .Add(New Formato("Numero Inteiro", 4))
        End With

        With Me.cbo_Formato
            .DataSource = listaFormato
            .DisplayMember = "getTipoFormato"
            .ValueMember = "getNumFormato"
        End With

        Me.cbo_Formato.SelectedIndex = 0
    End Sub

    Private Sub btn_Visualizar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Visualizar.Click
        ' CInt throws OverflowException for a report code beyond the Integer range.
        Dim RegAtual As Integer = CInt(Me.Ncli)

        Dim localizar As New Visualizar_Colunas_Relatorio
        localizar.RegAtual = RegAtual

        localizar.ShowDialog()
        localizar.Dispose()
    End Sub
End Class
