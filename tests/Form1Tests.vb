' Each test runs Form1 over a prueba.xlsx that it writes in a temp folder of its own, made the
' current folder, since the RutaExcel setting names the workbook relative to where the program runs.
Public Class Form1Tests
    Implements IDisposable

    ''' <summary>
    ''' Captured when the test instance is built, before EscribirLibro changes the current folder,
    ''' so Dispose can put it back.
    ''' </summary>
    Private ReadOnly anterior As String = Environment.CurrentDirectory
    Private ReadOnly carpeta As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())

    ''' <summary>
    ''' Values alternate song and artist, so the count must be even: each pair becomes one row under
    ''' the header.
    ''' </summary>
    Private Sub EscribirLibro(ParamArray canciones As String())
        Directory.CreateDirectory(carpeta)
        Environment.CurrentDirectory = carpeta
        Using libro As New XLWorkbook()
            ' Another sheet first: the songs must come from the sheet that the SQL names.
            libro.Worksheets.Add("Otra").Cell(1, 1).Value = "otra"
            Dim hoja = libro.Worksheets.Add("Hoja1")
            hoja.Cell(1, 1).Value = "cancion"
            hoja.Cell(1, 2).Value = "artista"
            ' Step 2 walks pairs: i = 0 fills row 2, i = 2 fills row 3, leaving row 1 for the
            ' headers.
            For i = 0 To canciones.Length - 1 Step 2
                hoja.Cell(i \ 2 + 2, 1).Value = canciones(i)
                hoja.Cell(i \ 2 + 2, 2).Value = canciones(i + 1)
            Next
            ' The relative name resolves against the folder made current above, which is where the
            ' RutaExcel setting looks.
            libro.SaveAs("prueba.xlsx")
        End Using
    End Sub

    Private Shared Function Abrir() As WindowsApplication1.Form1
        Dim f As New WindowsApplication1.Form1()
        f.Show()
        Return f
    End Function

    ''' <summary>
    ''' Each item shows as "song | artist", built from its text and its second subitem.
    ''' </summary>
    Private Shared Function Lista(ByVal f As Form) As String()
        Return CType(f.Controls("ListView1"), ListView).Items.Cast(Of ListViewItem)() _
            .Select(Function(i) i.Text & " | " & i.SubItems(1).Text).ToArray()
    End Function

    <Fact>
    Public Sub ListaLasCancionesDelLibro()
        EscribirLibro("Yesterday", "The Beatles", "Imagine", "John Lennon")
        Using f = Abrir()
            Assert.Equal({"Yesterday | The Beatles", "Imagine | John Lennon"}, Lista(f))
        End Using
    End Sub

    <Fact>
    Public Sub Button1AgregaAlFinalDeLaListaYDelLibro()
        EscribirLibro("Yesterday", "The Beatles")
        Using f = Abrir()
            ' The slash and accented letters check that such text survives the trip through the
            ' workbook.
            For Each par In {({"Imagine", "John Lennon"}), ({"Vivir así", "Sin Bandera"}), ({"7/11", "Beyoncé"})}
                f.Controls("TextBox1").Text = par(0)
                f.Controls("TextBox2").Text = par(1)
                CType(f.Controls("Button1"), Button).PerformClick()
            Next
            Dim esperada = {"Yesterday | The Beatles", "Imagine | John Lennon", "Vivir así | Sin Bandera", "7/11 | Beyoncé"}
            Assert.Equal(esperada, Lista(f))
            ' A second form reads the workbook afresh, so this proves the rows were saved and not
            ' only listed.
            Using otra = Abrir()
                Assert.Equal(esperada, Lista(otra))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub Button1CierraLaConexionCuandoFallaElAlta()
        EscribirLibro("Yesterday", "The Beatles")
        Using f = Abrir()
            f.Controls("TextBox1").Text = "Imagine"
            f.Controls("TextBox2").Text = "John Lennon"
            ' With the workbook locked the insert fails; once it is free the next click must work.
            Using bloqueo = File.Open("prueba.xlsx", FileMode.Open, FileAccess.Read, FileShare.Read)
                Assert.ThrowsAny(Of IOException)(Sub() CType(f.Controls("Button1"), Button).PerformClick())
            End Using
            ' This succeeds only if the failed click closed the connection, since Open throws
            ' while it is still open.
            CType(f.Controls("Button1"), Button).PerformClick()
            Assert.Equal({"Yesterday | The Beatles", "Imagine | John Lennon"}, Lista(f))
        End Using
    End Sub

    ''' <summary>
    ''' The temp folder stops being current before it is deleted.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Environment.CurrentDirectory = anterior
        Directory.Delete(carpeta, True)
    End Sub
End Class
