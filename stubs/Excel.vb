' Stand-in for Excel's COM interop (Excel is a host program and there is no COM here). It keeps
' the cells Filtro sets and SaveAs writes them to the file as tab-separated rows.
Namespace Global.Microsoft.Office.Interop.Excel
    Public Class Application
        Public ReadOnly Workbooks As New Workbooks
        Public Sub Quit()
        End Sub
    End Class

    Public Class Workbooks
        Public Function Add() As Workbook
            Return New Workbook
        End Function
    End Class

    Public Class Workbook
        Public ReadOnly ActiveSheet As New Worksheet
        Public Sub SaveAs(ByVal Filename As String)
            Dim linhas As New List(Of String)
            For row As Integer = 1 To ActiveSheet.MaxRow
                Dim campos As New List(Of String)
                For col As Integer = 1 To ActiveSheet.MaxCol
                    campos.Add(Convert.ToString(ActiveSheet.Cells(row, col)))
                Next
                linhas.Add(String.Join(vbTab, campos))
            Next
            System.IO.File.WriteAllLines(Filename, linhas)
        End Sub
        Public Sub Close(ByVal SaveChanges As Boolean)
        End Sub
    End Class

    Public Class Worksheet
        Private ReadOnly valores As New Dictionary(Of String, Object)
        Friend MaxRow As Integer, MaxCol As Integer
        Public ReadOnly Columns As New Columns
        Public Property Cells(ByVal row As Integer, ByVal col As Integer) As Object
            Get
                Dim valor As Object = Nothing
                valores.TryGetValue(row & "," & col, valor)
                Return valor
            End Get
            Set(ByVal value As Object)
                valores(row & "," & col) = value
                MaxRow = Math.Max(MaxRow, row)
                MaxCol = Math.Max(MaxCol, col)
            End Set
        End Property
    End Class

    Public Class Columns
        ' Column widths have no meaning in a tab-separated file.
        Public Sub AutoFit()
        End Sub
    End Class
End Namespace
