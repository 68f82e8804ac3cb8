' Stand-in for System.Data.OleDb and the Excel OLE DB provider, which Mono does not have.
' It reads and writes the .xlsx named by the connection string's Data Source through ClosedXML:
' the sheet is the Name of [Name$] in the SQL, and its first row holds the column names.
Imports System.Text.RegularExpressions
Imports ClosedXML.Excel

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Public Property ConnectionString As String
        Friend Libro As XLWorkbook

        ' As the real connection does, it refuses to open again while it is open.
        Public Sub Open()
            If Libro IsNot Nothing Then Throw New InvalidOperationException("The connection is already open.")
            Libro = New XLWorkbook(Regex.Match(ConnectionString, "Data Source=([^;]*)", RegexOptions.IgnoreCase).Groups(1).Value.Trim())
        End Sub

        Public Sub Close()
            Libro.Dispose()
            Libro = Nothing
        End Sub

        Friend Function Hoja(ByVal sql As String) As IXLWorksheet
            Return Libro.Worksheet(Regex.Match(sql, "\[(.*)\$\]").Groups(1).Value)
        End Function
    End Class

    Public Class OleDbParameterCollection
        Inherits List(Of Object)

        ' Values are bound by position, as OLE DB binds ?, so the name is not kept.
        Public Sub AddWithValue(ByVal nombre As String, ByVal valor As Object)
            Add(valor)
        End Sub
    End Class

    Public Class OleDbCommand
        Public Property Connection As OleDbConnection
        Public Property CommandText As String
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        ' insert into [Hoja$] values (?,...): one row below the last used row, then the workbook is saved.
        Public Sub ExecuteNonQuery()
            Dim fila = Connection.Hoja(CommandText).LastRowUsed().RowBelow()
            For i = 0 To Parameters.Count - 1
                fila.Cell(i + 1).SetValue(Parameters(i))
            Next
            Connection.Libro.Save()
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Private sql As String
        Private cn As OleDbConnection

        Public Sub New()
        End Sub

        Public Sub New(ByVal sql As String, ByVal cn As OleDbConnection)
            Me.sql = sql
            Me.cn = cn
        End Sub

        ' select * from [Hoja$]: a column per header cell, a row per used row below it.
        ' As a real adapter does, it opens a closed connection and closes it again.
        Public Sub Fill(ByVal dt As DataTable)
            Dim cerrada = cn.Libro Is Nothing
            If cerrada Then cn.Open()
            Dim rango = cn.Hoja(sql).RangeUsed()
            For Each celda In rango.FirstRow().Cells()
                dt.Columns.Add(celda.GetString())
            Next
            For Each fila In rango.Rows().Skip(1)
                dt.Rows.Add(fila.Cells().Select(Function(c) c.GetString()).ToArray())
            Next
            If cerrada Then cn.Close()
        End Sub
    End Class
End Namespace
