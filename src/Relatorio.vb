' Prints the rows of an SQL query as a paged table through System.Drawing.Printing. A caller fills
' SQL, Titulo and the Colunas descriptions, optionally sets Cabecalho with LinhaCab, then calls
' Abrir for an on-screen preview or EmitirPDF to print. Both build a new PrintDocument wired to
' the same handlers: BeginPrint resets the counters and loads Tabela through ConectaBanco.
' PrintPage then runs once per page, reading cells through Campo and moving the shared row cursor
' LinhaAtual until it passes LinhaTotal. Totals, counts and group subtotals live in arrays indexed
' by column position and are drawn when groups change and when the rows run out.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Drawing.Printing

Public Class Relatorio
    'Configura os objetos
    Private Visualizador As New PrintPreviewDialog               'Objeto de visualização
    ''' <summary>
    ''' Replaced by a new instance on every Abrir or EmitirPDF call, so each run gets its own
    ''' handlers and printer settings.
    ''' </summary>
    Private Documento As New PrintDocument                       'Objeto de impressão
    Private Tabela As New DataTable                              'Objeto de registro
    Private Registro As DataRow                                  'Objeto de linha
    Private PaginaAtual As Long = 0                              'Variavel de pagina
    ''' <summary>
    ''' Zero-based index of the next Tabela row to draw; it survives between PrintPage calls, which
    ''' is how each page continues where the previous one stopped.
    ''' </summary>
    Private LinhaAtual As Long = 0                               'Variavel de linha atual
    ''' <summary>
    ''' Recomputed on every page from the margins and the row font height.
    ''' </summary>
    Private LinhaPorPagina As Long = 0                           'Inicia a variavel de linha
    ''' <summary>
    ''' Index of the last row, Rows.Count - 1, so an empty result gives -1 and no row is drawn.
    ''' </summary>
    Private LinhaTotal As Long = 0                               'Variavel de tamanho
    ''' <summary>
    ''' Taken from the query's column count, not from Colunas, so Colunas(i) must describe the i-th
    ''' query column and be filled for each of them.
    ''' </summary>
    Private TotalColunas As Integer = 0                          'Inicia o total de colunas
    Public SQL As String = Nothing                               'Declara a variavel SQL
    Public Parametros As New List(Of Object)                     'Valores dos "?" do SQL, em ordem
    ''' <summary>
    ''' A VB array declared with 30 has 31 slots, indexes 0 to 30.
    ''' </summary>
    Public Colunas(30) As Coluna                                 'Declara as colunas
    Public Titulo As String                                      'Título do relatório
    ''' <summary>
    ''' Grand totals per column; BeginPrint zeroes indexes 0 to 29 before each run.
    ''' </summary>
    Private Total(30) As Decimal                                 'Variavel de total
    Private Conta(30) As Long                                    'Variavel de contador  
    ''' <summary>
    ''' Holds the text of the grouping column for the current group; an empty string means no group
    ''' header has been drawn yet.
    ''' </summary>
    Private GrupoAtual As String                                 'Variavel de grupo atual
    ''' <summary>
    ''' Subtotals since the last group header, zeroed each time a subtotal line is drawn.
    ''' </summary>
    Private TotalGrupo(30) As Decimal                            'Variável de total de grupo
    Private ContaGrupo(30) As Long                              'Variavel de total do contador da coluna
    Public Cabecalho As Boolean                                 'Declara que tem cabecalho
    Private Falhou As Boolean                                   'Erro ao ler ou desenhar nesta emissão
    ''' <summary>
    ''' Only indexes 0 to 4 are drawn by PrintPage.
    ''' </summary>
    Public LinhaCab(5) As String                                   'Declara uma linha do cabecalho
#Region "Abrir"
    ''' <summary>
    ''' Shows the report in a maximized preview. The preview renders pages by raising BeginPrint and
    ''' PrintPage, and printing from it raises them again, which is why BeginPrint restarts the
    ''' cursor and reloads the data every time.
    ''' </summary>
    Public Sub Abrir()
        Try
            'Inicia o documento de impressão
            Documento = New PrintDocument
            ' Cleared so the first data row opens a new group header.
            GrupoAtual = ""                                             'Inicia o Grupo atual como vazio
            AddHandler Documento.BeginPrint, AddressOf Documento_BeginPrint       'Atribui o beginprint do documento ao documento beginprint
            AddHandler Documento.PrintPage, AddressOf Documento_PrintPage         'Atribui o printpage ao Documento printpage
            AddHandler Documento.EndPrint, AddressOf Documento_EndPrint           'Atribui o endprint ao endprint
            Documento.DocumentName = Titulo                                       'Declara o nome do documento
            With Visualizador
                .Document = Documento                                       'Define o documento
                .WindowState = FormWindowState.Maximized                    'Maximiza o aplicativo
                ' A zoom of 1 shows the page at 100 percent.
                .PrintPreviewControl.Zoom = 1                               'Define o foco do zoom
                .Text = Titulo                                                   'Declara onde esta escrito o titulo do documento
                .ShowDialog()
            End With
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
#End Region
#Region "EMITIR"
    ''' <summary>
    ''' With printPDF True it prints straight to an installed printer whose name holds "PDF";
    ''' otherwise it asks for a printer with a PrintDialog and prints only if the user confirms.
    ''' </summary>
    Public Sub EmitirPDF(ByVal printPDF As Boolean)
        Try
            'Serve para imprimir em formato PDF

            'Inicia o documento de impressão
            Documento = New PrintDocument
            GrupoAtual = ""                                             'Inicia o Grupo atual como vazio
            AddHandler Documento.BeginPrint, AddressOf Documento_BeginPrint       'Atribui o beginprint do documento ao documento beginprint
            AddHandler Documento.PrintPage, AddressOf Documento_PrintPage         'Atribui o printpage ao Documento printpage
            AddHandler Documento.EndPrint, AddressOf Documento_EndPrint           'Atribui o endprint ao endprint

            Documento.DocumentName = Titulo                                       'Declara o nome do documento
            Dim _setedPrinterName As [String]
            ' Sentinel meaning no PDF printer was found.
            _setedPrinterName = "nada"
            If printPDF Then

                For Each _printerName As [String] In System.Drawing.Printing.PrinterSettings.InstalledPrinters
                    ' Any name holding "PDF", in any case, is taken. When several match, the last
                    ' one listed wins.
                    If _printerName.ToUpper.IndexOf("PDF") >= 0 Then
                        _setedPrinterName = _printerName
                    End If
                Next

                If (_setedPrinterName = "nada") Then
                    MsgBox("Não foi localizada uma impressora PDF. Instale uma impressora PDF para emitir este relatório")
                    ' Leaves before printing, so the success message is not shown.
                    Exit Sub
                End If
                ' StandardPrintController prints without the progress window that PrintDocument
                ' shows by default.
                Documento.PrintController = New System.Drawing.Printing.StandardPrintController()
                Documento.PrinterSettings.PrinterName = _setedPrinterName
                Documento.Print()
                Documento.Dispose()

            Else
                ' Create a Printdialogbox and store the result 
                Dim PrintDialogBox As PrintDialog
                PrintDialogBox = New PrintDialog()


                ' Set the PrintDoc object to the result from the PrintDialog
                If PrintDialogBox.ShowDialog = DialogResult.OK Then
                    Documento.PrintController = New System.Drawing.Printing.StandardPrintController()
                    Documento.PrinterSettings = PrintDialogBox.PrinterSettings
                    Documento.Print()
                    Documento.Dispose()
                Else
                    ' Cancelled: nothing is printed and no success message is shown.
                    Exit Sub
                End If
            End If


            If Not Falhou Then MessageBox.Show("Emitido com sucesso")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
#End Region
#Region "DOCUMENTO BEGIN PRINT"
    ''' <summary>
    ''' Runs at the start of every preview or print run, before the first PrintPage, so the page
    ''' number, row cursor, group, totals and counts start from zero and Tabela is reloaded from SQL.
    ''' </summary>
    Private Sub Documento_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)
        Try
            'Variavel inicia zerada
            PaginaAtual = 0
            LinhaAtual = 0
            GrupoAtual = ""
            Falhou = False
            Dim Cont As Integer = 0
            While Cont <= 29
                'Zera as variaveis que vao ter as colunas com numero
                Total(Cont) = 0
                Conta(Cont) = 0
                TotalGrupo(Cont) = 0
                ContaGrupo(Cont) = 0
                Cont += 1
            End While
            ConectaBanco()                                                       'Conecta no banco de dados
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
#End Region
#Region "DOCUMENTO PRINT PAGE"
    ''' <summary>
    ''' Draws one page: header rules, logo and title, optional header lines, column titles, then as
    ''' many rows as fit with group headers and subtotals in between, then the footer. It ends by
    ''' setting HasMorePages.
    ''' </summary>
    Private Sub Documento_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Try
            Dim Linha As Integer = 0
            'Linha Inicial
            Dim PosicaoInicialX As Single = e.MarginBounds.Left
            Dim PosicaoInicialY As Single = e.MarginBounds.Top + 55
            'Linha final
            Dim PosicaoFinalX As Single = e.MarginBounds.Right
            Dim PosicaoFinalY As Single = e.MarginBounds.Bottom
            'Fontes usadas na impressão
            Dim FonteTitulo As New Font("Verdana", 15, FontStyle.Bold)
            Dim FonteLinhaStand As New Font("Courier New", 8)
            Dim FonteLinhaNeg As New Font("Courier New", 8, FontStyle.Bold)
            Dim FonteCabecalho As New Font("Verdana", 10)
            Dim FonteRodape As New Font("Verdana", 8, FontStyle.Bold)
            Dim Pincel As New Pen(Color.Black)                             'Declara que o pincel é preto
            Dim Largura As Single
            PaginaAtual += 1                                               'Aumenta 1 nas paginas
            ' The header rules, logo and title use fixed coordinates, not the margins.
            e.Graphics.DrawLine(Pincel, PosicaoInicialX, 60, PosicaoFinalX, 60)              'Desenha a linha horizontal inicial
            ' Logo.jpg must sit in the program folder; if FromFile throws, the catch shows the
            ' message and, with HasMorePages still False, the run ends on this page.
            Using Logo As Image = Image.FromFile(IO.Path.Combine(Application.StartupPath, "Logo.jpg"))
                e.Graphics.DrawImage(Logo, 100, 68, 135, 55)
            End Using
            e.Graphics.DrawString(Titulo, FonteTitulo, Brushes.Black, PosicaoInicialX + 260, 80, New StringFormat)    'Escreve o titulo
            e.Graphics.DrawLine(Pincel, PosicaoInicialX, 130, PosicaoFinalX, 130)            'Desenha a linha depois do cabecalho

            ' Five header lines, one font height apart, start 55 below the top margin; rows then
            ' start 170 below it instead of 55.
            If Cabecalho Then
                For Cont As Integer = 0 To 4
                e.Graphics.DrawString(LinhaCab(Cont), FonteCabecalho, Brushes.Black, PosicaoInicialX, PosicaoInicialY + (Cont * FonteCabecalho.GetHeight(e.Graphics)), New StringFormat)                    'Escreve o cabecalho
                Next
                PosicaoInicialY = e.MarginBounds.Top + 170
            End If
            'Calcula o numero de linhas por pagina
            LinhaPorPagina = Fix((e.MarginBounds.Height - ((PosicaoInicialY) - e.MarginBounds.Top)) / FonteLinhaStand.GetHeight(e.Graphics) - 1)

            Dim TemAgrupamento As Boolean = False
            'Diminui o numero de linhas por página
            For Cont As Integer = 0 To TotalColunas - 1
                If Colunas(Cont).Agrupar = True Then
                    TemAgrupamento = True
                End If
            Next

            ' Four slots are held back on pages with a grouping column for the header and subtotal
            ' lines that a group change adds.
            If TemAgrupamento Then
                LinhaPorPagina -= 4
            End If

            Dim ColunaA As Long = 0
            Dim PosicaoX As Long = 0

            ' Each column is Tamanho characters wide and takes Tamanho * 8 units across; with
            ' widths 10 and 15 the titles land at offsets 0 and 80 and the next column at 200.
            ' Titles are cut to Tamanho characters and drawn 20 units above the first row.
            For ColunaA = 0 To TotalColunas - 1
                e.Graphics.DrawString(Mid(Trim(Colunas(ColunaA).Nome), 1, Colunas(ColunaA).Tamanho), FonteLinhaStand, Brushes.Black, PosicaoInicialX + PosicaoX, PosicaoInicialY - 20, New StringFormat)                   'Desenha a linha do título da coluna
                PosicaoX += Colunas(ColunaA).Tamanho * 8
            Next

            e.Graphics.DrawLine(Pincel, PosicaoInicialX, PosicaoInicialY - 5, PosicaoFinalX, PosicaoInicialY - 5)    'Desenha a linha depois do cabecalho da coluna

            ' PosicaoX is reused from 0 as the X offset of the final subtotal line below.
            ColunaA = 0
            PosicaoX = 0
            ' Walks slot by slot until the page is full. Once the rows run out it keeps advancing
            ' Linha and LinhaAtual without drawing, so on the last page Linha ends at
            ' LinhaPorPagina, the slot where the grand totals land.
            Do
                If Not LinhaAtual > LinhaTotal Then

                    Dim Cont As Integer = 0
                    Dim ColunaX As Long = 0
                    For Cont = 0 To TotalColunas - 1
                        Largura = PosicaoInicialY + (Linha * FonteLinhaStand.GetHeight(e.Graphics))
                        ' Group values are compared as text. The first row of a run draws the
                        ' value in bold and skips two slots. A change draws the subtotals of the
                        ' finished group, zeroes them, and draws the new value two slots further
                        ' down.
                        If Colunas(Cont).Agrupar Then
                            'Faz o agrupamento
                            If GrupoAtual = "" Then
                                GrupoAtual = Campo(LinhaAtual, Cont)
                                e.Graphics.DrawString(Mid(Trim(Campo(LinhaAtual, Cont)), 1, 70), FonteLinhaNeg, Brushes.Black, PosicaoInicialX + ColunaX, Largura, New StringFormat)
                                Linha += 2
                                Largura = PosicaoInicialY + (Linha * FonteLinhaStand.GetHeight(e.Graphics))
                            End If
                            
                            ' Same group as before: nothing extra is drawn.
                            If GrupoAtual = Campo(LinhaAtual, Cont) Then
                                'Faz o agrupamento     
                            Else
                                Dim ContX As Integer = 0
                                Dim PosicaoXX As Integer = 0
                                For ContX = 0 To TotalColunas - 1
                                    If Colunas(ContX).Total Then
                                        ' Truncating to Tamanho keeps Space's argument from going
                                        ' negative, and the padding right-aligns the figure in the
                                        ' monospaced font. With Tamanho 12, "1,234.50" (separators
                                        ' follow the current culture) gets four leading spaces,
                                        ' while Tamanho 5 cuts it to "1,234".
                                        Dim Gr As String = Mid(Trim(Format(TotalGrupo(ContX), "###,###,###,###,##0.00")), 1, Colunas(ContX).Tamanho)
                                        e.Graphics.DrawString(Space(Colunas(ContX).Tamanho - Len(Gr)) & Gr, FonteRodape, Brushes.Black, PosicaoInicialX + PosicaoXX, Largura, New StringFormat)
                                    End If
                                    If Colunas(ContX).Contar Then                                   
                                        Dim Gr As String = Mid(Trim(Format(ContaGrupo(ContX), "###,###,###,###,##0")), 1, Colunas(ContX).Tamanho)
                                        e.Graphics.DrawString(Space(Colunas(ContX).Tamanho - Len(Gr)) & Gr, FonteRodape, Brushes.Black, PosicaoInicialX + PosicaoXX, Largura, New StringFormat)
                                    End If
                                    PosicaoXX += Colunas(ContX).Tamanho * 8
                                    TotalGrupo(ContX) = 0
                                    ContaGrupo(ContX) = 0

                                Next
                                Linha += 2
                                Largura = PosicaoInicialY + (Linha * FonteLinhaStand.GetHeight(e.Graphics))
                                GrupoAtual = Campo(LinhaAtual, Cont)
                                e.Graphics.DrawString(Mid(Trim(Campo(LinhaAtual, Cont)), 1, 70), FonteLinhaNeg, Brushes.Black, PosicaoInicialX + ColunaX, Largura, New StringFormat)
                                Linha += 2
                                Largura = PosicaoInicialY + (Linha * FonteLinhaStand.GetHeight(e.Graphics))
                            End If
                        End If
                        'Inicia a variavel largura que é responsavel por calcular a posição Y
                        Largura = PosicaoInicialY + (Linha * FonteLinhaStand.GetHeight(e.Graphics))
                        ' Se a coluna for decimal
                        If Colunas(Cont).Formato = 1 Then
                            Dim Graf As String
                            ' "Standard" formats the cell with two decimals and group separators,
                            ' and the result is converted back to Decimal.
                            ' A null cell counts as 0.
                            Dim ConvCampo As Decimal = If(Campo(LinhaAtual, Cont) = "", 0, Format(Campo(LinhaAtual, Cont), "Standard"))
                            ' Acumular shows a running figure: Total(Cont) still holds only the
                            ' earlier rows because it is updated after drawing. So a column that
                            ' also totals, with values 10, 20 and 5, shows 10.00, 30.00 and 35.00.
                            If Colunas(Cont).Acumular Then
                                Graf = Mid(Trim(Format(ConvCampo + Total(Cont), "###,###,###,###,##0.00")), 1, Colunas(Cont).Tamanho)
                            Else
                                Graf = Mid(Trim(Format(ConvCampo, "###,###,###,###,##0.00")), 1, Colunas(Cont).Tamanho)
                            End If

                            e.Graphics.DrawString(Space(Colunas(Cont).Tamanho - Len(Graf)) & Graf, FonteLinhaStand, Brushes.Black, (PosicaoInicialX + ColunaX), Largura, New StringFormat)
                        ElseIf Colunas(Cont).Formato = 2 Then
                            'Se a coluna for de data
                            Dim Graf As String
                            ' CDate reads the cell's text in the current culture, so the date must
                            ' round-trip through Campo's string form.
                            Graf = If(Campo(LinhaAtual, Cont) = "", "", Format(CDate(Trim(Campo(LinhaAtual, Cont))), "dd/MM/yyyy"))
                            e.Graphics.DrawString(Mid(Trim(Graf), 1, Colunas(Cont).Tamanho), FonteLinhaStand, Brushes.Black, (PosicaoInicialX + ColunaX), Largura, New StringFormat)
                        ElseIf Colunas(Cont).Formato = 3 Then
                            'Se a coluna for de data
                            Dim Graf As String
                            Graf = If(Campo(LinhaAtual, Cont) = "", "", Format(CDate(Trim(Campo(LinhaAtual, Cont))), "dd/MM/yy"))
                            e.Graphics.DrawString(Mid(Trim(Graf), 1, Colunas(Cont).Tamanho), FonteLinhaStand, Brushes.Black, (PosicaoInicialX + ColunaX), Largura, New StringFormat)
                        ElseIf Colunas(Cont).Formato = 4 Then
                            'Se a coluna for Decimal
                            Dim Graf As String
                            Dim ConvCampo As Decimal = If(Campo(LinhaAtual, Cont) = "", 0, Format(Campo(LinhaAtual, Cont), "Standard"))
                            If Colunas(Cont).Acumular Then
                                Graf = Mid(Trim(Format(ConvCampo + Total(Cont), "###,###,###,###,##0")), 1, Colunas(Cont).Tamanho)
                            Else
                                Graf = Mid(Trim(Format(ConvCampo, "###,###,###,###,##0")), 1, Colunas(Cont).Tamanho)
                            End If
                            e.Graphics.DrawString(Space(Colunas(Cont).Tamanho - Len(Graf)) & Graf, FonteLinhaStand, Brushes.Black, (PosicaoInicialX + ColunaX), Largura, New StringFormat)

                        Else
                            'Se a coluna for de caracteres
                            e.Graphics.DrawString(Mid(Trim(Campo(LinhaAtual, Cont)), 1, Colunas(Cont).Tamanho), FonteLinhaStand, Brushes.Black, (PosicaoInicialX + ColunaX), Largura, New StringFormat)
                        End If
                        ' Each drawn row adds one to both the grand and the group count of a
                        ' counted column.
                        If Colunas(Cont).Contar Then
                            Conta(Cont) += 1
                            ContaGrupo(Cont) += 1
                        End If

                        'Somatorio
                        If Colunas(Cont).Total Then
                            Total(Cont) = Total(Cont) + CDec(If(Campo(LinhaAtual, Cont) = "", 0, Campo(LinhaAtual, Cont)))
                            TotalGrupo(Cont) += CDec(If(Campo(LinhaAtual, Cont) = "", 0, Campo(LinhaAtual, Cont)))

                        End If

                        'Soma a variavel de posição de linha e o tamanho da coluna
                        ColunaX += Colunas(Cont).Tamanho * 8

                    Next Cont
                    ' After the last row the open group's subtotal is drawn two slots down;
                    ' without a grouping column TotalGrupo has collected every row, so this line
                    ' matches the grand totals.
                    If LinhaAtual = LinhaTotal Then
                        Linha += 2
                        Largura = PosicaoInicialY + (Linha * FonteLinhaStand.GetHeight(e.Graphics))
                        For Cont = 0 To TotalColunas - 1
                            If Colunas(Cont).Total Then
                                Dim Gr As String = Mid(Trim(Format(TotalGrupo(Cont), "###,###,###,###,##0.00")), 1, Colunas(Cont).Tamanho)
                                e.Graphics.DrawString(Space(Colunas(Cont).Tamanho - Len(Gr)) & Gr, FonteRodape, Brushes.Black, PosicaoInicialX + PosicaoX, Largura, New StringFormat)
                            End If
                            If Colunas(Cont).Contar Then
                                Dim Gr As String = Mid(Trim(Format(ContaGrupo(Cont), "###,###,###,###,##0")), 1, Colunas(Cont).Tamanho)
                                e.Graphics.DrawString(Space(Colunas(Cont).Tamanho - Len(Gr)) & Gr, FonteRodape, Brushes.Black, PosicaoInicialX + PosicaoX, Largura, New StringFormat)
                            End If
                            PosicaoX += Colunas(Cont).Tamanho * 8
                            TotalGrupo(Cont) = 0
                            ContaGrupo(Cont) = 0

                        Next
                    End If
                    ColunaX = 0
                End If
                ' Both advance on every pass, even past the last row, so LinhaAtual ends above
                ' LinhaTotal on the final page.
                LinhaAtual += 1
                Linha += 1
            Loop While Linha < LinhaPorPagina

            'Fim da impressão gravando três linhas
            e.Graphics.DrawLine(Pincel, PosicaoInicialX, PosicaoFinalY, PosicaoFinalX, PosicaoFinalY)                                    'Desenha a linha final do rodape


            'Escreve no rodape a data do dia o numero da pagina e o nome do relatorio
            e.Graphics.DrawString(Date.Now, FonteLinhaStand, Brushes.Black, PosicaoInicialX, PosicaoFinalY + 62, New StringFormat)
            e.Graphics.DrawString("Página: " & PaginaAtual.ToString, FonteLinhaStand, Brushes.Black, PosicaoFinalX - 90, PosicaoFinalY + 62, New StringFormat)

            ' True asks the print system for another PrintPage call, which resumes at LinhaAtual.
            If LinhaAtual <= LinhaTotal Then
                'Se tiver mais paginas
                e.HasMorePages = True
            Else
                'ultima página imprime os totalizadores
                e.HasMorePages = False
                ' Grand totals and counts are drawn on the last page at slot Linha, which the loop
                ' has left at LinhaPorPagina, aligned under their columns.
                PosicaoX = 0

                Dim Cont1 As Integer

                For Cont1 = 0 To TotalColunas - 1
                    If Colunas(Cont1).Total Then
                        Largura = PosicaoInicialY + (Linha * FonteLinhaStand.GetHeight(e.Graphics))
                        Dim Gr As String = Mid(Trim(Format(Total(Cont1), "###,###,###,###,##0.00")), 1, Colunas(Cont1).Tamanho)
                        e.Graphics.DrawString(Space(Colunas(Cont1).Tamanho - Len(Gr)) & Gr, FonteRodape, Brushes.Black, PosicaoInicialX + PosicaoX, Largura, New StringFormat)
                    End If
                    If Colunas(Cont1).Contar Then
                        Largura = PosicaoInicialY + (Linha * FonteLinhaStand.GetHeight(e.Graphics))
                        Dim Gr As String = Mid(Trim(Format(Conta(Cont1), "###,###,###,###,##0")), 1, Colunas(Cont1).Tamanho)
                        e.Graphics.DrawString(Space(Colunas(Cont1).Tamanho - Len(Gr)) & Gr, FonteRodape, Brushes.Black, PosicaoInicialX + PosicaoX, Largura, New StringFormat)
                    End If
                    PosicaoX += Colunas(Cont1).Tamanho * 8
                Next
            End If
            FonteTitulo.Dispose() : FonteLinhaStand.Dispose() : FonteLinhaNeg.Dispose() : FonteCabecalho.Dispose() : FonteRodape.Dispose() : Pincel.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message)
            Falhou = True
        End Try
    End Sub
#End Region
#Region "DOCUMENTO END PRINT"
    ''' <summary>
    ''' Registered for EndPrint in both entry points; it does nothing.
    ''' </summary>
    Private Sub Documento_EndPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)
    End Sub
#End Region
#Region "CONECTA BANCO"
    ''' <summary>
    ''' Runs SQL against SIEM.mdb in the program folder, the same database Main reads the tax ID
    ''' from, and keeps the first result table.
    ''' </summary>
    Private Sub ConectaBanco()
        Try
            Dim Con As New OleDbConnection
            Dim Com As New OleDbCommand
            Dim Adp As New OleDbDataAdapter
            Dim Cam As New DataSet
            If Con.State = ConnectionState.Open Then Con.Close()
            Con = Nothing
            Com = Nothing
            Con = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source='" & Application.StartupPath & "\SIEM.mdb';" & _
                    String.Concat("Jet OLEDB:Database Password='<DB_PASSWORD>';"))
            Com = New OleDbCommand(Trim(SQL), Con)
            For Each Valor As Object In Parametros
                Com.Parameters.AddWithValue("?", Valor)
            Next
            Adp = New OleDbDataAdapter(Com)
            ' Fill opens and closes the connection by itself. If it throws, the catch shows the
            ' message and marks the run as failed, and no row of an earlier run is printed.
            LinhaTotal = -1 : TotalColunas = 0
            Adp.Fill(Cam)
            Tabela = Nothing
            Tabela = Cam.Tables(0)
            ' Rows.Count is an Integer, so IsDBNull is False and LinhaTotal is always Count - 1.
            If Not IsDBNull(Tabela.Rows.Count) Then
                LinhaTotal = Tabela.Rows.Count - 1
            Else
                LinhaTotal = 0
            End If
            TotalColunas = Tabela.Columns.Count

        Catch sqlex As SqlException
            MsgBox(sqlex.Message)
            Falhou = True
        Catch ex As Exception
            MsgBox(ex.Message)
            Falhou = True
        End Try
    End Sub
#End Region
#Region "FUNÇÃO CAMPO"
    ''' <summary>
    ''' Returns the trimmed text of a cell, or "" for DBNull. Values go through VB string
    ''' conversion, so a Decimal comes back in its current-culture form. When LinhaTotal is -1 or
    ''' the lookup throws, it returns Nothing. Registro is overwritten on every call.
    ''' </summary>
    Public Function Campo(ByVal Linha As Long, ByVal Coluna As Integer) As String
        Try
            If LinhaTotal >= 0 Then
                Registro = Tabela.Rows(Linha)
                If Not IsDBNull(Registro(Coluna)) Then
                    Return Trim(Registro(Coluna))
                Else
                    Return ""
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function
#End Region
#Region "Sub Informações das colunas"
    ''' <summary>
    ''' Describes one printed column; Tamanho is a width in characters, used both to cut text and,
    ''' times 8, as the X step to the next column.
    ''' </summary>
    Public Structure Coluna
        Public Codigo As Integer                                   'Guarda o codigo
        Public Nome As String                                      'Guarda o nome da coluna
        Public Tamanho As Long                                     'Guarda o tamanho da coluna
        Public Formato As Long                                     'Guarda o formato da coluna ' 1 - Moeda 2 - Data dd/mm/yyyy 3 - Data dd/mm/yy 4 - Números de transações
        Public Total As Boolean                                    'total de colunas
        Public Acumular As Boolean                                 'define coluna de acumulação
        Public Agrupar As Boolean                                  'define coluna de agrupamento
        Public Contar As Boolean                                   'define coluna de contagem
        Public Percentual As Boolean                               'define coluna de percentual 
    End Structure
#End Region
End Class
