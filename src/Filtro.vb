' Builds a filter screen for one stored report, turns the user's choices into the report's SQL,
' and hands it to a Relatorio object to open, emit as PDF, or export to Excel. codRel must be set
' before the form loads. On load, one row of controls is created for each Rel_Filtro row of the
' report, indexed by that row's position from 1. MontaSQL reads the report's SQL and columns from
' Rel_Mestra and Rel_Coluna, and calls MontaFiltro, which reads Rel_Filtro again and walks it in
' the same order, so each row must meet the same control index it had at load time. Closing the
' form stores the favourite flag.
Imports System.Windows.Forms.CheckBox
Imports System.Threading
Imports System.Globalization
Imports System.Math
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports Microsoft.Office
Imports Excel = Microsoft.Office.Interop.Excel
Imports ExcelApp = Microsoft.Office.Interop.Excel.Application

Public Class Filtro
    Public TOrigem As Long
    Public codRel As Integer
    Public SQLRel As String
    Public NomeRel As String
    ''' <summary>
    ''' Receives the SQL, title, column definitions and positional parameter values that MontaSQL
    ''' and MontaFiltro build; each button then calls one of its output methods.
    ''' </summary>
    Public rel As Relatorio = New Relatorio()

    ''' <summary>
    ''' Reused across MontaSQL calls, which clear it before filling it again.
    ''' </summary>
    Public Dados As DataSet = New DataSet
    Public DT As DataTable = New DataTable
    Public Reg As DataRow
    Public Comando As OleDbCommand = New OleDbCommand
    Public Adaptad As OleDbDataAdapter = New OleDbDataAdapter

    ''' <summary>
    ''' The condition MontaFiltro last built, joined with AND; empty when no filter box is checked.
    ''' </summary>
    Public CondicaoFiltro As String = ""
    ''' <summary>
    ''' Position in SQLRel of the last GROUP, or else the last ORDER, where the filter is spliced
    ''' in; zero or less means it is added at the end.
    ''' </summary>
    Public CortarSql As Integer

    Private Comando2 As OleDbCommand = New OleDbCommand

    ''' <summary>
    ''' Filter control arrays share one index, the filter row's position starting at 1, so slot 0
    ''' stays empty and at most 30 filter rows fit.
    ''' </summary>
    Private CheckBox(30) As CheckBox
    Private Label(30) As Label
    Private TextBoxA(30) As TextBox
    Private TextBoxB(30) As TextBox
    Private MaskEdBoxA(30) As MaskedTextBox
    Private MaskEdBoxB(30) As MaskedTextBox

    Private Sub Filtro_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Comando3 As OleDbCommand = New OleDbCommand
        Dim Adaptad3 As OleDbDataAdapter = New OleDbDataAdapter

        ' ExecuteScalar needs an open connection, so it is opened here and closed again before the
        ' adapter below runs.
        If Inicio.Conexao.State = ConnectionState.Closed Then
            Inicio.Conexao.Open()
        End If
        Comando3 = New OleDbCommand("SELECT Rel_Mestra.Favorito FROM Rel_Mestra WHERE (((Rel_Mestra.ID_Rel)=" & Me.codRel & "));", Inicio.Conexao)
        Comando3.ExecuteNonQuery()
        ' If no Rel_Mestra row matches, ExecuteScalar returns Nothing, which CBool turns into
        ' False.
        Dim bolFavorito As Boolean = CBool(Comando3.ExecuteScalar)
        If bolFavorito Then
            Me.ckbxFavorito.Checked = True
        Else
            Me.ckbxFavorito.Checked = False
        End If

        If Inicio.Conexao.State = ConnectionState.Open Then
            Inicio.Conexao.Close()
        End If

        Comando3 = New OleDbCommand("Select * from Rel_Filtro where Cod_Rel = " & Me.codRel, Inicio.Conexao)
        Adaptad3 = New OleDbDataAdapter(Comando3)
        Dim Dados3 As DataSet = New DataSet
        Adaptad3.Fill(Dados3)
        ' Rows are laid out 30 pixels apart from y = 30; for example, the third filter row sits at
        ' y = 90.
        Dim PosY As Int64 = 30
        Dim PosY2 As Integer = 1
        Dim DT3 As DataTable
        DT3 = Dados3.Tables.Item(0)
        For Each Reg3 As DataRow In DT3.Rows
            PosY = 30 * PosY2
            Dim Coluna As String = ""
            Coluna = Reg3.Item("Coluna") 'linha do banco
            Dim Descricao As String = ""
            Descricao = Reg3.Item("Descricao") 'linha do banco
            ' Formato 1 is a text range: a check box, a "from" box, a short label and a "to" box;
            ' MontaFiltro binds both boxes as parameters.
            If Reg3.Item("Formato") = "1" Then
                CheckBox(PosY2) = New CheckBox()
                CheckBox(PosY2).AutoSize = False
                CheckBox(PosY2).Location = New System.Drawing.Point(10, PosY)
                CheckBox(PosY2).Name = "CheckBox" & PosY2.ToString
                CheckBox(PosY2).Size = New System.Drawing.Size(120, 17)
                CheckBox(PosY2).TabIndex = 3
                CheckBox(PosY2).Text = Descricao
                CheckBox(PosY2).UseVisualStyleBackColor = True
                Me.Controls.Add(CheckBox(PosY2))

                TextBoxA(PosY2) = New TextBox()
                TextBoxA(PosY2).Location = New System.Drawing.Point(140, PosY)
                TextBoxA(PosY2).Name = "TextBoxA" & PosY2.ToString
                TextBoxA(PosY2).Size = New System.Drawing.Size(90, 20)
                TextBoxA(PosY2).TabIndex = 1
                Me.Controls.Add(TextBoxA(PosY2))

                Label(PosY2) = New Label()
                Label(PosY2).AutoSize = True
                Label(PosY2).Location = New System.Drawing.Point(220, PosY)
                Label(PosY2).Name = "Label" & PosY2.ToString
                Label(PosY2).Size = New System.Drawing.Size(10, 13)
                Label(PosY2).TabIndex = 0
                Label(PosY2).Text = "a"
                Me.Controls.Add(Label(PosY2))

                TextBoxB(PosY2) = New TextBox()
                TextBoxB(PosY2).Location = New System.Drawing.Point(240, PosY)
                TextBoxB(PosY2).Name = "TextBoxB" & PosY2.ToString
                TextBoxB(PosY2).Size = New System.Drawing.Size(90, 20)
                TextBoxB(PosY2).TabIndex = 1
                Me.Controls.Add(TextBoxB(PosY2))

            End If
            ' Formato 2 is a single wider text box that MontaFiltro turns into a LIKE match.
            If Reg3.Item("Formato") = "2" Then
                CheckBox(PosY2) = New CheckBox()
                CheckBox(PosY2).AutoSize = False
                CheckBox(PosY2).Location = New System.Drawing.Point(10, PosY)
                CheckBox(PosY2).Name = "CheckBox" & PosY2.ToString
                CheckBox(PosY2).Size = New System.Drawing.Size(120, 17)
                CheckBox(PosY2).TabIndex = 3
                CheckBox(PosY2).Text = Descricao
                CheckBox(PosY2).UseVisualStyleBackColor = True
                Me.Controls.Add(CheckBox(PosY2))

                TextBoxA(PosY2) = New TextBox()
                TextBoxA(PosY2).Location = New System.Drawing.Point(140, PosY)
                TextBoxA(PosY2).Name = "TextBoxA" & PosY2.ToString
                TextBoxA(PosY2).Size = New System.Drawing.Size(170, 20)
                TextBoxA(PosY2).TabIndex = 1
                Me.Controls.Add(TextBoxA(PosY2))

            End If
            ' Formato 3 is a date range made of two masked boxes; MontaFiltro reads their text as
            ' day/month/year.
            If Reg3.Item("Formato") = "3" Then
                CheckBox(PosY2) = New CheckBox()
                CheckBox(PosY2).AutoSize = False
                CheckBox(PosY2).Location = New System.Drawing.Point(10, PosY)
                CheckBox(PosY2).Name = "CheckBox" & PosY2.ToString
                CheckBox(PosY2).Size = New System.Drawing.Size(120, 17)
                CheckBox(PosY2).TabIndex = 3
                CheckBox(PosY2).Text = Descricao
                CheckBox(PosY2).UseVisualStyleBackColor = True
                Me.Controls.Add(CheckBox(PosY2))

                MaskEdBoxA(PosY2) = New MaskedTextBox()
                MaskEdBoxA(PosY2).Location = New System.Drawing.Point(140, PosY)
                MaskEdBoxA(PosY2).Mask = "00/00/0000"
                MaskEdBoxA(PosY2).Name = "MaskEdBoxA" & PosY2.ToString
                MaskEdBoxA(PosY2).Size = New System.Drawing.Size(70, 20)
                MaskEdBoxA(PosY2).TabIndex = 3
                MaskEdBoxA(PosY2).ValidatingType = GetType(System.DateTime)
                Me.Controls.Add(MaskEdBoxA(PosY2))

                Label(PosY2) = New Label()
                Label(PosY2).AutoSize = True
                Label(PosY2).Location = New System.Drawing.Point(220, PosY)
                Label(PosY2).Name = "Label" & PosY2.ToString
                Label(PosY2).Size = New System.Drawing.Size(10, 13)
                Label(PosY2).TabIndex = 0
                Label(PosY2).Text = "a"
                Me.Controls.Add(Label(PosY2))

                MaskEdBoxB(PosY2) = New MaskedTextBox()
                MaskEdBoxB(PosY2).Location = New System.Drawing.Point(240, PosY)
                MaskEdBoxB(PosY2).Mask = "00/00/0000"
                MaskEdBoxB(PosY2).Name = "MaskEdBoxB" & PosY2.ToString
                MaskEdBoxB(PosY2).Size = New System.Drawing.Size(70, 20)
                MaskEdBoxB(PosY2).TabIndex = 3
                MaskEdBoxB(PosY2).ValidatingType = GetType(System.DateTime)
                Me.Controls.Add(MaskEdBoxB(PosY2))

            End If
            ' The index moves on even when Formato is none of 1, 2 or 3, so that row gets no
            ' controls but keeps its slot, and MontaFiltro skips it the same way.
            PosY2 = PosY2 + 1
        Next Reg3
    End Sub

    ''' <summary>
    ''' Builds the SQL and then opens the report; only OleDb errors are caught and shown.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            MontaSQL()
            rel.Abrir()
        Catch ex As OleDbException
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' The report setup form opens only when the text typed in the Senha dialog equals the
        ' fixed string below; anything else returns silently.
        Dim frm_senha As New Senha
        frm_senha.ShowDialog()
        Dim sen As String = frm_senha.txt_senha.Text.Trim
        If sen = "<EDIT_PASSWORD>" Then
            Dim frm As New Cadastro_Relatorio
            frm.Ncli = Me.codRel
            frm.ShowDialog()
        End If
    End Sub

    Private Sub btn_fechar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_fechar.Click
        ' A checked box inserts the report number into Relacao_relatorios and an unchecked one
        ' deletes it; errors from either statement are ignored, so the form closes in every case.
        If Me.ckbxFavorito.Checked = True Then
            If Inicio.Conexao2.State = ConnectionState.Closed Then
                Inicio.Conexao2.Open()
            End If
            Try
                Comando2 = New OleDbCommand("INSERT INTO Relacao_relatorios (numero) VALUES (" & Me.codRel & ")", Inicio.Conexao2)
                Comando2.ExecuteNonQuery()
            Catch ex As Exception
            End Try

        Else
            If Inicio.Conexao2.State = ConnectionState.Closed Then
                Inicio.Conexao2.Open()
            End If
            Try
                Comando2 = New OleDbCommand("DELETE Relacao_relatorios.*, Relacao_relatorios.numero FROM Relacao_relatorios WHERE (((Relacao_relatorios.numero)=" & Me.codRel & "));", Inicio.Conexao2)
                Comando2.ExecuteNonQuery()
            Catch ex As Exception
            End Try
        End If
        Me.Hide()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Same as Button1, but the report is emitted as PDF, with the check box passed as the flag.
    ''' </summary>
    Private Sub Emitir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Emitir.Click
        Try
            MontaSQL()
            rel.EmitirPDF(Me.chkPrinterPDF.Checked)
        Catch ex As OleDbException
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' The thread culture is set to en-US for the query and the Excel export, and put back at
        ' the end.
        Dim culturaAnterior As CultureInfo = System.Threading.Thread.CurrentThread.CurrentCulture
        System.Threading.Thread.CurrentThread.CurrentCulture = CultureInfo.CreateSpecificCulture("en-US")

        Try
            ' An OleDb error here is shown, and the export still goes on with whatever SQLRel then
            ' holds.
            MontaSQL()
        Catch ex As OleDbException
            MsgBox(ex.Message)
        End Try

        Dim dt As New DataTable

        Try
            Dim Conexao3 As OleDbConnection = New OleDbConnection
            Dim Comando3 As OleDbCommand = New OleDbCommand
            Dim Adaptad3 As OleDbDataAdapter = New OleDbDataAdapter
            Dim dados3 As DataSet = New DataSet

            If Conexao3.State = ConnectionState.Open Then
                Conexao3.Close()
            End If
            Conexao3 = Nothing
            Comando3 = Nothing

            ' This export opens its own Jet connection to SIEM.mdb in the program folder instead
            ' of using Inicio's connections.
            Conexao3 = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;" & _
                                         "Data Source='" & Application.StartupPath & "\SIEM.mdb';Jet OLEDB:Database Password='<DB_PASSWORD>';")
            Comando3 = New OleDbCommand(Trim(SQLRel), Conexao3)
            ' OLE DB parameters are positional, so values are added in the order MontaFiltro
            ' appended them, matching the order of the ? marks in the SQL.
            For Each Valor As Object In rel.Parametros
                Comando3.Parameters.AddWithValue("?", Valor)
            Next
            Adaptad3 = New OleDbDataAdapter(Comando3)
            Adaptad3.Fill(dt)

            Dim dlg As SaveFileDialog = New SaveFileDialog()
            dlg.Filter = "Excel File|*.xlsx"
            ' The dialog's own overwrite prompt is turned off because ExportToExcel asks about an
            ' existing file itself.
            dlg.OverwritePrompt = False
            If dlg.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                Dim filepath As String = dlg.FileName
                ExportToExcel(dt, filepath)
            End If
        Catch ex As SqlException
            MsgBox(ex.Message)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        System.Threading.Thread.CurrentThread.CurrentCulture = culturaAnterior
    End Sub

    ''' <summary>
    ''' Writes column names to row 1 and each data row below it, then saves, closes and releases
    ''' every Excel COM object so no Excel process stays open.
    ''' </summary>
    Private Sub ExportToExcel(ByVal dtTemp As DataTable, ByVal filepath As String)
        Dim strFilePath As String = filepath
        ' An existing file is deleted only if the user answers Yes; No, the default, leaves the
        ' file alone and exports nothing.
        If System.IO.File.Exists(strFilePath) Then
            If MessageBox.Show("O arquivo já existe. Deseja substituí-lo?", "Export to Excel",
              MessageBoxButtons.YesNo, MessageBoxIcon.Question,
               MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.Yes Then
                System.IO.File.Delete(strFilePath)
            Else
                Exit Sub
            End If
        End If
        Dim oExcelApp As New Excel.Application
        Dim oWorkBooks As Excel.Workbook
        oWorkBooks = oExcelApp.Workbooks.Add
        Dim oWorkSheet As Excel.Worksheet
        oWorkSheet = oWorkBooks.ActiveSheet
        With dtTemp
            Dim i As Integer = 0
            Dim j As Integer = 0
            For Each col As System.Data.DataColumn In .Columns
                i = i + 1
                oWorkSheet.Cells(1, i) = col.ColumnName
            Next
            For Each row As System.Data.DataRow In .Rows
                j = j + 1
                i = 0
                For Each col As System.Data.DataColumn In .Columns
                    i = i + 1
                    ' Data rows are shifted down one for the header: the first row (j = 1) goes to
                    ' sheet row 2.
                    oWorkSheet.Cells(j + 1, i) = row(col.ColumnName)
                Next
            Next
        End With
        oWorkSheet.Columns.AutoFit()
        oWorkBooks.SaveAs(strFilePath)
        ' Objects are released from the innermost outward, sheet, then workbook, then application,
        ' and the workbook is closed without saving again first.
        ReleaseObject(oWorkSheet)
        oWorkBooks.Close(False)
        ReleaseObject(oWorkBooks)
        oExcelApp.Quit()
        ReleaseObject(oExcelApp)
        GC.Collect()
        MessageBox.Show("Exportado com sucesso!")
    End Sub
    ''' <summary>
    ''' Calls ReleaseComObject until the reference count reaches zero; errors are swallowed so
    ''' cleanup never stops the export.
    ''' </summary>
    Private Sub ReleaseObject(ByVal o As Object)
        Try
            While (System.Runtime.InteropServices.Marshal.ReleaseComObject(o) > 0)

            End While
        Catch ex As Exception

        Finally
            o = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Loads the report's name and SQL, fills rel.Colunas, splices in the filter condition, and
    ''' stores the result in rel.SQL and rel.Titulo.
    ''' </summary>
    Private Function MontaSQL() As String
        NomeRel = ""
        SQLRel = ""
        Try
            Dim Comando3 As OleDbCommand = New OleDbCommand
            Dim Adaptad3 As OleDbDataAdapter = New OleDbDataAdapter
            ' Fill opens a closed connection and closes it again afterwards, so the connection is
            ' closed first to leave Fill in charge of it.
            If Inicio.Conexao.State = ConnectionState.Open Then
                Inicio.Conexao.Close()
            End If

            Comando3 = New OleDbCommand("Select * from Rel_Mestra where ID_Rel = " & Me.codRel, Inicio.Conexao)
            Adaptad3 = New OleDbDataAdapter(Comando3)
            ' Emptied first, so row 0 is the report as it is stored now.
            Dados.Clear()
            Adaptad3.Fill(Dados)
            DT = Dados.Tables.Item(0)
            Reg = DT.Rows.Item(0)
            NomeRel = Reg.Item("Nome") 'linha do banco
            ' Upper-casing lets the GROUP, ORDER and WHERE searches below match however the stored
            ' SQL was typed.
            SQLRel = Reg.Item("SQLA").ToString.ToUpper
        Catch ex3 As SqlException
            MsgBox(ex3.Message() + " (" & ex3.Number() & ").")
        End Try

        ' A blank name or blank SQL stops here, so rel keeps no title or column changes from this
        ' run.
        If NomeRel.Length = 0 Or SQLRel.Length = 0 Then
            MsgBox("Relatorio invalido!")
            ' The report is not run on an earlier report's SQL.
            rel.SQL = ""
            Exit Function
        End If

        Try
            If Inicio.Conexao.State = ConnectionState.Open Then
                Inicio.Conexao.Close()
            End If
            Comando = New OleDbCommand(" Select * from Rel_Coluna where Cod_Rel = " & Me.codRel & " Order By Num_Coluna", Inicio.Conexao)
            Adaptad = New OleDbDataAdapter(Comando)
            Dim Dados3 As DataSet = New DataSet
            Adaptad.Fill(Dados3)
            DT = Dados3.Tables.Item(0)

            Dim i As Int16 = 0
            ' Columns fill rel.Colunas from index 0 in Num_Coluna order, each one's Codigo being
            ' that index.
            For Each Reg3 As DataRow In DT.Rows
                With rel.Colunas(i)
                    .Codigo = i
                    .Nome = Reg3.Item("Nome")
                    .Tamanho = CLng(Reg3.Item("Tamanho"))
                    .Formato = CLng(Reg3.Item("Formato"))
                    .Total = CBool(Reg3.Item("Total"))
                    .Acumular = CBool(Reg3.Item("Acumular"))
                    .Agrupar = CBool(Reg3.Item("Agrupar"))
                    .Contar = CBool(Reg3.Item("Contar"))
                End With
                i = i + 1
            Next Reg3

            CondicaoFiltro = MontaFiltro()

            If CondicaoFiltro.Length > 0 Then

                Me.CortarSql = 0

                Me.CortarSql = SQLRel.LastIndexOf("GROUP")
                ' When there is no GROUP, the filter goes before ORDER instead, so WHERE still
                ' comes before both clauses.
                If CortarSql <= 0 Then
                    Me.CortarSql = SQLRel.LastIndexOf("ORDER")
                End If

                If CortarSql > 0 Then
                    Dim part1 As String = ""
                    Dim part2 As String = ""
                    ' The character just before the keyword, normally a space, is dropped. For
                    ' example, in "SELECT A FROM T ORDER BY A" ORDER is at 16, part1 is "SELECT A
                    ' FROM T", and the result is "SELECT A FROM T Where cond ORDER BY A".
                    part1 = SQLRel.Substring(0, CortarSql - 1)
                    part2 = SQLRel.Substring(CortarSql)
                    ' The filter is joined with And if the SQL already holds " WHERE " anywhere,
                    ' otherwise with Where; the check looks at the whole text, not just the main
                    ' query.
                    SQLRel = part1 & If(SQLRel.Contains(" WHERE "), " And ", " Where ") & CondicaoFiltro & " " & part2

                Else

                    SQLRel = SQLRel & If(SQLRel.Contains(" WHERE "), " And ", " Where ") & CondicaoFiltro

                End If

            End If

            rel.SQL = SQLRel
            rel.Titulo = NomeRel

        Catch ex2 As SqlException
            MsgBox(ex2.Message() + " (" & ex2.Number() & ").")
        End Try

    End Function

    ''' <summary>
    ''' Returns the AND-joined condition for every checked filter and refills rel.Parametros with
    ''' the values for its ? marks; it returns an empty string when nothing is checked.
    ''' </summary>
    Private Function MontaFiltro() As String
        Dim Texto As String = ""
        Dim Comando3 As OleDbCommand = New OleDbCommand
        Dim Adaptad3 As OleDbDataAdapter = New OleDbDataAdapter

        If Inicio.Conexao.State = ConnectionState.Open Then
            Inicio.Conexao.Close()
        End If
        Comando3 = New OleDbCommand("Select * from Rel_Filtro where Cod_Rel = " & Me.codRel, Inicio.Conexao)
        Adaptad3 = New OleDbDataAdapter(Comando3)
        Dim Dados3 As DataSet = New DataSet
        Adaptad3.Fill(Dados3)
        ' Starts at 1 and advances once for each row, just as in Filtro_Load, so each row finds
        ' the controls created for it.
        Dim PosY2 As Integer = 1
        Dim DT3 As DataTable
        DT3 = Dados3.Tables.Item(0)
        ' Cleared so parameters from an earlier run are not bound to this SQL.
        rel.Parametros.Clear()
        For Each Reg3 As DataRow In DT3.Rows
            Dim Coluna As String = ""
            Coluna = Reg3.Item("Coluna") 'linha do banco
            If Reg3.Item("Formato") = "1" Then
                If CheckBox(PosY2).Checked = True Then
                    If Texto.Length > 0 Then
                        Texto &= " and "
                    End If
                    ' The range bounds go through parameters, so the text is never spliced into
                    ' the SQL; the two values are added from-box first, matching the order of the
                    ' marks.
                    Texto = Texto & "(((" & Coluna & ") >= ?) and ((" & Coluna & ") <= ?))"
                    rel.Parametros.Add(TextBoxA(PosY2).Text)
                    rel.Parametros.Add(TextBoxB(PosY2).Text)
                End If
            End If
            If Reg3.Item("Formato") = "2" Then
                If CheckBox(PosY2).Checked = True Then
                    If Texto.Length > 0 Then
                        Texto &= " and "
                    End If
                    ' The text is put inside the SQL itself, with each single quote doubled,
                    ' between % wildcards; an empty box gives '%%'.
                    Texto = Texto & "(((" & Coluna & ") like '%" & TextBoxA(PosY2).Text.Replace("'", "''") & "%'))"
                End If
            End If
            If Reg3.Item("Formato") = "3" Then
                If CheckBox(PosY2).Checked = True Then
                    Dim dataInicial As Date = Today
                    Dim dataFinal As Date = Today
                    ' The boxes hold day-first dates; one that does not parse keeps today.
                    If Not Date.TryParseExact(MaskEdBoxA(PosY2).Text, "dd/MM/yyyy", CultureInfo.InvariantCulture, DateTimeStyles.None, dataInicial) Then dataInicial = Today
                    If Not Date.TryParseExact(MaskEdBoxB(PosY2).Text, "dd/MM/yyyy", CultureInfo.InvariantCulture, DateTimeStyles.None, dataFinal) Then dataFinal = Today
                    If Texto.Length > 0 Then
                        Texto &= " and "
                    End If
                    ' Jet date literals are read month first, so day 5 of month 3 typed in the box
                    ' becomes #03/05/...# here.
                    Texto = Texto & "(((" & Coluna & ") >= #" & dataInicial.ToString("MM/dd/yyyy") & "#) and ((" & Coluna & ") <= #" & dataFinal.ToString("MM/dd/yyyy") & "#))"
                End If
            End If
            PosY2 = PosY2 + 1
        Next Reg3

        Return Texto
    End Function

    ''' <summary>
    ''' Nothing happens on toggle; the box is read only when Emitir is clicked.
    ''' </summary>
    Private Sub chkPrinterPDF_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPrinterPDF.CheckedChanged

    End Sub
End Class
