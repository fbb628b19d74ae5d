' Previews and prints a report laid out from a query. The caller fills SQL, Titulo, Colunas,
' Cabecalho and LinhaCab, then calls Abrir, which builds a new PrintDocument, attaches its
' handlers and shows it in a maximized preview. Each time the document starts printing,
' Documento_BeginPrint zeroes the counters and ConectaBanco reloads Tabela from SQL. Each
' Documento_PrintPage call draws the page frame, then takes the next LinhaPorPagina row indices
' from LinhaAtual, reading each field through Campo and placing it by its Coluna entry. LinhaAtual
' is the only progress carried from one page to the next.
Imports System
Imports System.Data
Imports System.Data.OleDb
Imports System.Drawing
Imports System.Drawing.Printing

Public Class Relatorio2

    ''' <summary>
    ''' Layout of one result column, matched to the query column of the same index: Topo offsets
    ''' the field below the data area's top, Tamanho times the lines that fit in Altura caps the
    ''' characters printed, and Titulo prints Nome as a label with the value shifted right.
    ''' </summary>
    Structure Coluna
        Dim Codigo As Int32
        Dim Nome As String
        Dim Titulo As Boolean
        Dim Tamanho As Long
        Dim Topo As Long
        Dim Altura As Long
    End Structure

    Dim Visualizador As New PrintPreviewDialog
    Dim Documento As New PrintDocument
    Dim Tabela As New DataTable
    Dim Registro As DataRow
    Dim PaginaAtual As Long = 0
    ''' <summary>
    ''' LinhaAtual is the next row index of Tabela to print and LinhaTotal the last valid index,
    ''' -1 for an empty result.
    ''' </summary>
    Dim LinhaAtual As Long = 0
    Dim LinhaPorPagina As Long = 0
    Dim LinhaTotal As Long = 0
    Dim TotalColunas As Integer = 0
    Public SQL As String = Nothing
    ''' <summary>
    ''' Indices 0 to 30, read by result column number, so the query may return at most 31
    ''' columns.
    ''' </summary>
    Public Colunas(30) As Coluna
    Public Titulo As String
    Dim Total(30) As Decimal
    Public Cabecalho As Boolean
    ''' <summary>
    ''' Indices 0 to 5, but only 0 to 4 are printed when Cabecalho is set.
    ''' </summary>
    Public LinhaCab(5) As String

    Public Sub Abrir()
        Try
            ' A new document on each call keeps the three handlers from being attached twice
            ' to one instance; Visualizador itself is reused.
            Documento = New PrintDocument
            AddHandler Documento.BeginPrint, AddressOf Me.Documento_BeginPrint
            AddHandler Documento.PrintPage, AddressOf Me.Documento_PrintPage
            AddHandler Documento.EndPrint, AddressOf Me.Documento_EndPrint
            Documento.DocumentName = Titulo

            With Visualizador
                .Document = Documento
                .WindowState = FormWindowState.Maximized
                .PrintPreviewControl.Zoom = 1
                .Text = Titulo
                ' Rendering the preview and printing from it each raise BeginPrint, so the
                ' query runs again on each pass.
                .ShowDialog()
            End With
        Catch E As Exception
            MsgBox(E.Message)
        End Try
    End Sub

    Private Sub Documento_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)
        Dim i As Integer
        Try
            PaginaAtual = 0
            LinhaAtual = 0
            For i = 0 To 29
                Total(i) = 0
            Next
            ConectaBanco()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub Documento_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim Contador As Integer = 0
        Dim LinhaAtualPagina As Integer
        Dim LinhaMax As Integer
        Dim X1 As Single
        Dim Y1 As Single
        Dim X2 As Single
        Dim Y2 As Single
        Dim FontTitulo As Font = New Font("Verdana", 15, FontStyle.Bold)
        Dim FontRel As Font = New Font("Courier New", 8)
        Dim FontCab As Font = New Font("Courier New", 10, FontStyle.Bold)
        Dim FontTopCol As Font = New Font("Verdana", 8, FontStyle.Bold)
        Dim CaneteTracoPreto As Pen = New Pen(Color.Black)
        Dim ComecoCol As Single
        Dim LinhaDados As String
        Dim TopoDados As Single
        Dim AlturaLinha As Integer
        Dim TamanhoTotal As Long
        Dim QtdLinhas As Long
        Dim Col As Integer

        Try

            X1 = e.MarginBounds.Left
            Y1 = e.MarginBounds.Top
            X2 = e.MarginBounds.Right
            Y2 = e.MarginBounds.Bottom

            PaginaAtual += 1

            '
            ' Desenha uma linha 
            '
            e.Graphics.DrawLine(CaneteTracoPreto, X1, 60, X2, 60)


            '
            ' Escreve o Titulo
            '
            Using Logo As Image = Image.FromFile(Application.StartupPath & "\Logo.jpg")
                e.Graphics.DrawImage(Logo, 100, 68, 135, 55)
            End Using
            e.Graphics.DrawString(Titulo, FontTitulo, Brushes.Black, X1 + 260, 80, New StringFormat())

            '
            ' Desenha uma linha 
            '
            e.Graphics.DrawLine(CaneteTracoPreto, X1, 130, X2, 130)
            Dim I As Integer = 0
            If Cabecalho Then
                '
                ' Escreve o Cabecalho
                '
                For I = 0 To 4
                    e.Graphics.DrawString(LinhaCab(I), FontCab, Brushes.Black, X1, Y1 + (I * FontCab.GetHeight(e.Graphics)), New StringFormat())
                Next

                ' The data area starts 170 units below the top margin. LinhaPorPagina is the
                ' remaining margin height over the report font height, minus one, truncated: a
                ' 900-unit margin height and 12.5-unit lines give 730 / 12.5 - 1 = 57.4, so 57
                ' rows, or 71 without the header.
                Y1 = e.MarginBounds.Top + 170
            End If

            '
            ' Calcula linha por pagina 
            '
            LinhaPorPagina = Fix((e.MarginBounds.Height - (Y1 - e.MarginBounds.Top)) / FontRel.GetHeight(e.Graphics) - 1)

            QtdLinhas = 0
            TamanhoTotal = 0

            '
            ' Carrega linhas do relatório 
            '
            Do
                ' The Do...Loop While runs at least once and each pass advances LinhaAtual, so
                ' a page uses max(1, LinhaPorPagina) row indices; indices past LinhaTotal are
                ' skipped but still counted.
                If LinhaAtual <= LinhaTotal Then
                    Col = 0
                    Dim TamanhoLinha As Long = 0
                    For Col = 0 To TotalColunas - 1
                        ' Each row of the page sits one report line below the one before.
                        ComecoCol = Y1 + Colunas(Col).Topo + Contador * FontRel.GetHeight(e.Graphics)
                        If Colunas(Col).Titulo Then
                            e.Graphics.DrawString(Mid(Trim(Colunas(Col).Nome), 1, 18), FontTopCol, Brushes.Black, X1, ComecoCol, New StringFormat())
                        End If
                        ' Altura 40 with 12.5-unit lines gives 3.2 - 1 = 2.2, so 2 lines; any
                        ' positive Altura under two line heights gives 0.
                        AlturaLinha = Fix((Colunas(Col).Altura / FontRel.GetHeight(e.Graphics)) - 1)

                        Dim RepetiCol As Integer = 0
                        Dim longo As Long = 1
                        ' With 2 lines and Tamanho 30, at most 60 characters of the trimmed
                        ' field are printed; AlturaLinha 0 prints nothing.
                        Dim MaxCarac As Long = AlturaLinha * Colunas(Col).Tamanho

                        LinhaDados = Mid(Trim(Campo(LinhaAtual, Col)), longo, MaxCarac)

                        TopoDados = ComecoCol

                        If Colunas(Col).Titulo Then
                            e.Graphics.DrawString(LinhaDados, FontRel, Brushes.Black, X1 + 130, TopoDados, New StringFormat())
                        Else
                            e.Graphics.DrawString(LinhaDados, FontRel, Brushes.Black, X1, TopoDados, New StringFormat())
                        End If
                    Next

                    TamanhoLinha = 0

                End If
                LinhaAtual += 1
                Contador += 1
            Loop While Contador < LinhaPorPagina

            '
            ' Desenha o rodape 
            '
            e.Graphics.DrawLine(CaneteTracoPreto, X1, Y2 - 100, X2, Y2 - 100)
            e.Graphics.DrawString(Date.Now, FontRel, Brushes.Black, X1, Y2, New StringFormat())
            e.Graphics.DrawString("Página: " & PaginaAtual.ToString, FontRel, Brushes.Black, X2 - 90, Y2, New StringFormat())


            '
            ' Testa se tem mais pagina 
            '
            If LinhaAtual <= LinhaTotal Then
                ' LinhaAtual already points past the last index this page used, so another
                ' page follows only while it is still a valid row.
                e.HasMorePages = True
            Else
                e.HasMorePages = False
                LinhaAtualPagina = 0
                LinhaMax = 0
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        FontTitulo.Dispose() : FontRel.Dispose() : FontCab.Dispose() : FontTopCol.Dispose() : CaneteTracoPreto.Dispose()
    End Sub

    Private Sub Documento_EndPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)

    End Sub

    ''' <summary>
    ''' Runs the trimmed SQL over a new connection built from Inicio.Serv and replaces Tabela
    ''' with the first result table; the adapter opens and closes the connection itself.
    ''' </summary>
    Private Sub ConectaBanco()
        Try

            Dim Conn As OleDbConnection = New OleDbConnection
            Dim Comando As OleDbCommand = New OleDbCommand
            Dim Dados As OleDbDataAdapter = New OleDbDataAdapter
            Dim Tabel As DataSet = New DataSet

            If (Conn.State = ConnectionState.Open) Then
                Conn.Close()
            End If

            Conn = Nothing
            Comando = Nothing

            Conn = New OleDbConnection(Inicio.Serv)
            Comando = New OleDbCommand(Trim(SQL), Conn)
            Dados = New OleDbDataAdapter(Comando)

            ' If Fill throws, the message is shown and no row or column of an earlier run is
            ' printed.
            LinhaTotal = -1 : TotalColunas = 0
            Call Dados.Fill(Tabel)

            Tabela = Nothing

            Tabela = Tabel.Tables(0)

            If Not IsDBNull(Tabela.Rows.Count) Then
                ' With no rows this gives -1, so the first page prints no data and asks for no
                ' further pages.
                LinhaTotal = Tabela.Rows.Count - 1
            Else
                LinhaTotal = 0
            End If

            ' Bounds the per-column loop in Documento_PrintPage, which reads Colunas(0) to
            ' Colunas(TotalColunas - 1).
            TotalColunas = Tabela.Columns.Count

        Catch ex As SqlClient.SqlException
            MsgBox(ex.Message)
        Catch E As Exception
            MsgBox(E.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the trimmed text of one cell, or an empty string for a database null; Linha must
    ''' lie between 0 and LinhaTotal.
    ''' </summary>
    Public Function Campo(ByVal Linha As Long, ByVal Coluna As Int32) As String
        Try
            Dim Reg As DataRow

            If LinhaTotal >= 0 Then
                Reg = Tabela.Rows(Linha)

                If Not IsDBNull(Reg.Item(Coluna)) Then
                    Campo = Trim(Reg.Item(Coluna))
                Else
                    Campo = ""
                End If
            End If

        Catch E As Exception
            MsgBox(E.Message)
        End Try
    End Function

    Private Sub Excel()

    End Sub
End Class
