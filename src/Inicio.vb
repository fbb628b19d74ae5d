' Starts the reporting program. Main builds two Jet OLE DB connection strings to .mdb files in the
' program folder and reads the company tax ID from Cd_Empresa into cnpjRecuperado. It then loads
' Rel_Mestra from the report database and shows the Menu form modally. An OleDbException anywhere
' in startup shows a message and ends the program. The public fields are shared state for the rest
' of the program, and CVP turns decimal commas into dots.
Imports System.Data.OleDb
Imports System.Data.Common
Imports System.Data
Imports System.Data.SqlClient
Imports System.IO


Module Inicio
#Region "VARIAVEIS DE MEMORIA"
    Public Serv As String
    Public Serv2 As String
    Public Conexao As New OleDbConnection
    Public Conexao2 As New OleDbConnection
    Public Tela As Form
    Public Prof As Long
    Public Usua As Long
    Public cnpjRecuperado As String
#End Region
#Region "INICIO DO SISTEMA"
    ''' <summary>
    ''' Windows Forms dialogs such as the ShowDialog calls need the single-threaded apartment set
    ''' here.
    ''' </summary>
    <STAThread()>
    Public Sub Main()
        Try

            Dim Comando As New OleDbCommand
            Dim Comando2 As New OleDbCommand
            Dim Adaptador As New OleDbDataAdapter
            Dim Tabela As New DataTable

            Serv = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source='" & Application.StartupPath & "\Relatorio.mdb'"

            Serv2 = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source='" & Application.StartupPath & "\SIEM.mdb'; Persist Security Info=True;Jet OLEDB:Database Password=<DB_PASSWORD>"


            Conexao2 = New OleDb.OleDbConnection(Serv2.Trim)

            ' Conexao2 has just been created, so it is closed and this branch opens it for the
            ' commands below.
            If Conexao2.State = ConnectionState.Open Then Conexao2.Close() Else Conexao2.Open()

            Comando2 = New OleDbCommand("SELECT Cd_Empresa.CNPJ FROM Cd_Empresa", Conexao2)
            Comando2.ExecuteNonQuery()

            ' ExecuteScalar keeps only the first column of the first row, so with several rows in
            ' Cd_Empresa only one tax ID is read; a null tax ID is read as an empty string.
            cnpjRecuperado = Convert.ToString(Comando2.ExecuteScalar())


            Conexao = New OleDb.OleDbConnection(Serv.Trim)

            ' Conexao is left closed because OleDbDataAdapter.Fill opens a closed connection
            ' itself and closes it again afterwards.
            If Conexao.State = ConnectionState.Open Then Conexao.Close()
            Comando = New OleDbCommand("Select * from Rel_Mestra", Conexao)
            Adaptador = New OleDbDataAdapter(Comando)
            Dim Tab As New DataSet
            Adaptador.Fill(Tab)
            Adaptador.Dispose()
            ' ShowDialog blocks until the menu closes, and the program ends when Main returns.
            Dim Inicio As New Menu
            Inicio.ShowDialog()
        Catch ex As OleDbException
            MsgBox("Não foi possivel estabelecer uma conexão com o banco de dados! ")
            End
        End Try
    End Sub
#End Region
#Region "SUB LE"
    Private Sub Le()
        Try
            If File.Exists(Application.StartupPath & "\ServidorSIEM.txt") Then
                Dim LerArquivo As New StreamReader(Application.StartupPath & "\ServidorSIEM.txt")
                Dim linha As String
                linha = LerArquivo.ReadLine()
                Do While linha <> Nothing
                    Serv = Serv & linha
                    linha = LerArquivo.ReadLine()
                Loop
                LerArquivo.Close()
            Else
                MessageBox.Show("Informações sobre o servidor não encontrada")
            End If
        Catch ex As Exception
            MsgBox("Arquivo de informação não encontrado ou desconfigurado! " & vbCrLf & vbCrLf & ex.Message & vbCrLf & ex.Source, MsgBoxStyle.Critical)
        End Try
    End Sub
#End Region
#Region "VIRGULA PERIODO"
    ''' <summary>
    ''' Walks the text one character at a time with 1-based Mid, copying it with each comma turned
    ''' into a dot, then trims. For example " 1.234,56 " becomes "1.234.56", since dots are left
    ''' alone. An empty input gives an empty string.
    ''' </summary>
    Public Function CVP(ByVal Origem As String) As String
        Try
            Dim Cont As Integer
            Dim Tamanho As Integer
            Dim Texto As String = ""

            Tamanho = Len(Origem)
            For Cont = 1 To Tamanho
                'Substitui a virgula por ponto
                If Mid(Origem, Cont, 1) = "," Then
                    Texto += "."

                Else
                    Texto += Mid(Origem, Cont, 1)
                End If
            Next Cont
            CVP = Texto.Trim
        Catch ex As Exception
            MsgBox("Erro de conversão CVP! " & vbCrLf & vbCrLf & ex.Message & vbCrLf & ex.Source, MsgBoxStyle.Critical)
        End Try
    End Function
#End Region
End Module
