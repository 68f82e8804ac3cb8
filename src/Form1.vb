' Loads the first two columns of sheet Hoja1 from the workbook at My.Settings.RutaExcel into
' ListView1 when the form loads, and Button1 appends the two text box values to that sheet and to
' the list.
Imports System.Data.OleDb
Public Class Form1

    Sub New()
        MyBase.New()


        'Llamada necesaria para el diseñador.
        InitializeComponent()

        'Agregar cualquier inicialización después de la llamada a InitializeComponent()

    End Sub

    Dim cn As New OleDb.OleDbConnection
    Dim cm As New OleDb.OleDbCommand
    Dim da As New OleDb.OleDbDataAdapter
    Dim dt As New DataTable
    Sub llenar()
        Dim sql As String
        ' Button1_Click reuses this connection string without setting it, so llenar must run
        ' first, which Form1_Load ensures.
        cn.ConnectionString = "provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & My.Settings.RutaExcel & "; " & _
            "extended properties=Excel 12.0;"
        sql = "select * from [Hoja1$]"

        da = New OleDb.OleDbDataAdapter(sql, cn)
        da.Fill(dt)

        For i = 0 To dt.Rows.Count - 1
            Me.ListView1.Items.Add(dt.Rows(i)(0))
            ' Indexing by i assumes the list starts empty, so item i matches row i.
            Me.ListView1.Items(i).SubItems.Add(dt.Rows(i)(1))
        Next
       
    End Sub


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim registros As Integer
    
        cn.Open()
        Try

        cm.Connection = cn
        ' OleDb binds ? markers by position, so the order of the values below sets the columns.
        cm.CommandText = "insert into [Hoja1$]values (?,?)"
        cm.Parameters.Clear()
        cm.Parameters.AddWithValue("@p1", TextBox1.Text)
        cm.Parameters.AddWithValue("@p2", TextBox2.Text)
        
        cm.ExecuteNonQuery()
   
        ' The count taken before adding is the new item's index; with 3 items, the new item is
        ' Items(3).
        registros = ListView1.Items.Count
        ListView1.Items.Add(TextBox1.Text)
        ListView1.Items(registros).SubItems.Add(TextBox2.Text)

        Finally
            ' If ExecuteNonQuery throws, the list update is skipped, but the connection still
            ' closes.
            cn.Close()
        End Try

        
    End Sub

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        llenar()

    End Sub
End Class
