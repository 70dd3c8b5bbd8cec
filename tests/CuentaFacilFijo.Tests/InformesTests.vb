Public Class InformesTests
    ''' <summary>Abre el Mantenedor, que llena centroco, y nombra el campo1 como Area.</summary>
    Private Shared Function PreparaLineas() As CuentaFacilFijo.inicial
        Dim principal = AbreInicial()
        principal.Button4.PerformClick()
        Formas.NuevoMantenedor.Close()
        BaseDatos("update traducci set nombre = 'Area' where campo = 'campo1'")
        BaseDatos("update centroco set campo1 = 'Ventas', nombre = 'Gerencia', usuario = 'Ana' where numero = '56912345671'")
        Return principal
    End Function

    <Fact>
    Public Sub ImpresionDeUsuariosUnaPaginaPorLinea()
        EnProceso(Me, Sub()
                          Using dialogos As New Dialogos
                              PreparaLineas().Button2.PerformClick()
                              Formas.ConsultaporUsuario.Button1.PerformClick()
                              Dim impresion = Formas.imprimetodo
                              Dim paginas As Integer = 0
                              AddHandler impresion.PrintDocument1.PrintPage, Sub(s, e) paginas += 1
                              impresion.Button1.PerformClick()
                              ' Three pages, one for each line in centroco.
                              Assert.Equal(3, paginas)
                              ' El botón de imprimir de la vista preliminar vuelve a empezar por la primera línea.
                              impresion.PrintDocument1.PrintController = New System.Drawing.Printing.PreviewPrintController
                              impresion.PrintDocument1.Print()
                              Assert.Equal(6, paginas)
                              impresion.Button2.PerformClick()
                              Dim antes As Integer = PdfsImpresos()
                              impresion.Button3.PerformClick()
                              EsperaPdf(antes)
                              ' Button3 prints to PDF after Button2, and the counter reaching 9
                              ' means this run also covered all three lines.
                              Assert.Equal(9, paginas)
                              Assert.Equal(3, dialogos.Mensajes.Count)
                              ' La línea que no cabe en una página sigue en la siguiente.
                              AgregaConceptos("10.- Varios", Enumerable.Range(1, 45))
                              ' With 45 more concepts one line overflows its page, so this preview
                              ' gives 4 pages: 9 + 4 = 13.
                              impresion.Button1.PerformClick()
                              Assert.Equal(13, paginas)
                              ' Si la impresión falla se avisa, y se puede volver a imprimir.
                              BaseDatos("update centroco set numero = ''")
                              impresion.Button3.PerformClick()
                              impresion.Button3.PerformClick()
                              ' The count filters by prefix because the list also holds the
                              ' earlier messages.
                              Assert.Equal(2, dialogos.Mensajes.Where(Function(m) m.StartsWith("Se produjo un error al intentar cargar el documento para la Impresión")).Count())
                          End Using
                      End Sub)
    End Sub

    <Fact>
    Public Sub AhorasDaHorasMinutosYSegundos()
        EnProceso(Me, Sub()
                          ' 3725 s = 3600 + 120 + 5, hence 01:02:05; 360059 = 100 × 3600 + 59
                          ' shows that hours are not wrapped at 24 and may take three digits.
                          Assert.Equal("01:02:05", Formas.ConsultaporUsuario.ahoras(3725))
                          Assert.Equal("00:00:00", Formas.ConsultaporUsuario.ahoras(0.0))
                          Assert.Equal("100:00:59", Formas.ConsultaporUsuario.ahoras(360059))
                      End Sub)
    End Sub

    Private Shared Function Celdas(ByVal fila As DataGridViewRow) As String()
        ' Convert.ToString turns a Nothing cell value into an empty string, so empty cells compare
        ' as "" rather than throwing.
        Return fila.Cells.Cast(Of DataGridViewCell).Select(Function(c) Convert.ToString(c.Value)).ToArray()
    End Function

    <Fact>
    Public Sub ResumenGeneralSumaCadaLinea()
        EnProceso(Me, Sub()
                          Using dialogos As New Dialogos
                              PreparaLineas().Button3.PerformClick()
                              Dim resumen = Formas.nuevoXXX
                              ' Four rows: the three lines of centroco plus the TOTAL row.
                              Assert.Equal(4, resumen.DataGridView1.Rows.Count)
                              ' Row 0 is the line prepared in PreparaLineas, with its usuario and
                              ' nombre right after the number; durations come formatted as
                              ' hh:mm:ss.
                              Assert.Equal({"56912345671", "Ana", "Gerencia", "00:10:00", "01:02:05", "00:15:00", "28", "20480", "00:05:00", "00:04:00",
                                            "15990", "1350", "990", "800", "3990", "2048", "2100", "4800", "5000", "-1599", "35469"}, Celdas(resumen.DataGridView1.Rows(0)))
                              Dim total = Celdas(resumen.DataGridView1.Rows(3))
                              ' Indices 0, 10 and 20 pick the label, column 10 and the last
                              ' column, whose totals sum that column over the three lines.
                              Assert.Equal({"TOTAL", "38970", "60792"}, {total(0), total(10), total(20)})
                              Assert.Equal({"Centro de Costo", "Area"}, resumen.SeleccioneCampoToolStripMenuItem.DropDownItems.Cast(Of ToolStripItem).Select(Function(i) i.Text).ToArray())
                              ' Opening Resumen General raises only the landscape warning.
                              Assert.Equal({"Si desea imprimir este informe, debe previamente configurar la página de forma horizontal"}, dialogos.Mensajes.ToArray())
                          End Using
                      End Sub)
    End Sub

    <Fact>
    Public Sub ReagruparCambiaSoloLaTerceraColumna()
        EnProceso(Me, Sub()
                          Using dialogos As New Dialogos
                              PreparaLineas().Button3.PerformClick()
                              Dim resumen = Formas.nuevoXXX
                              ' Rows 0 to 2 are captured before regrouping so that each can be
                              ' compared afterwards.
                              Dim antes = Enumerable.Range(0, 3).Select(Function(r) Celdas(resumen.DataGridView1.Rows(r))).ToList()
                              ' Item 1 of the menu is Area and item 0 the cost-centre grouping, as
                              ' the previous test checks.
                              resumen.SeleccioneCampoToolStripMenuItem.DropDownItems(1).PerformClick()
                              Assert.Equal("AREA", resumen.DataGridView1.Columns(2).HeaderText)
                              For r As Integer = 0 To 2
                                  Dim despues = Celdas(resumen.DataGridView1.Rows(r))
                                  Assert.Equal(If(r = 0, "Ventas", ""), despues(2))
                                  ' Putting back the old column 2 and comparing whole rows proves
                                  ' that no other cell changed.
                                  despues(2) = antes(r)(2)
                                  Assert.Equal(antes(r), despues)
                              Next
                              ' Sin fila TOTAL, la última línea se imprime entera: sus minutos (x 300 a 610) en la
                              ' tercera fila, y = 200.
                              resumen.VistaPreliminarToolStripMenuItem.PerformClick()
                              Dim vista As New System.Drawing.Printing.PreviewPrintController
                              ' A PreviewPrintController renders the page to an image instead of a
                              ' printer, so its pixels can be inspected.
                              resumen.PrintDocument1.PrintController = vista
                              resumen.PrintDocument1.Print()
                              Dim pagina = CType(vista.GetPreviewPageInfo()(0).Image, System.Drawing.Bitmap)
                              ' Range(300, 310) covers x 300 to 609 and Range(200, 12) y 200 to
                              ' 211; any pixel whose red channel is below 128 counts as printed.
                              Assert.Contains(Enumerable.Range(300, 310), Function(x) Enumerable.Range(200, 12).Any(Function(y) pagina.GetPixel(x, y).R < 128))
                          End Using
                      End Sub)
    End Sub

    <Fact>
    Public Sub ResumenGeneralExportaEImprime()
        EnProceso(Me, Sub()
                          Using dialogos As New Dialogos
                              PreparaLineas().Button3.PerformClick()
                              Dim resumen = Formas.nuevoXXX
                              ExportaAUnaCarpetaInexistente(resumen.SaveFileDialog1, resumen.ExportarAXLSToolStripMenuItem)
                              Assert.StartsWith("No se pudo guardar el archivo", dialogos.Mensajes.Last())
                              ' The second export goes to Carpeta, with today's date in dd-MM-yyyy
                              ' form in the name.
                              resumen.ExportarAXLSToolStripMenuItem.PerformClick()
                              Dim archivo As String = Path.Combine(Carpeta, "Resumen_General_" & Today.ToString("dd-MM-yyyy") & ".xls")
                              Dim hoja = New Microsoft.Office.Interop.Excel.Application().Workbooks.Open(archivo).Sheets(1)
                              ' Sheet columns 1, 4 and 21 match grid columns 0, 3 and 20; sheet
                              ' row 5 is the TOTAL row because row 1 holds headers.
                              Assert.Equal({"CELULAR", "MIN. FAMILIARES", "TOTAL ($)"}, {hoja.Cells(1, 1).Value, hoja.Cells(1, 4).Value, hoja.Cells(1, 21).Value})
                              Assert.Equal({56912345671.0, "00:10:00", 35469.0}, {hoja.Cells(2, 1).Value, hoja.Cells(2, 4).Value, hoja.Cells(2, 21).Value})
                              Assert.Equal(60792.0, hoja.Cells(5, 21).Value)

                              Dim paginas As Integer = 0
                              AddHandler resumen.PrintDocument1.PrintPage, Sub(s, e) paginas += 1
                              resumen.ConfigurarPáginaToolStripMenuItem.PerformClick()
                              resumen.VistaPreliminarToolStripMenuItem.PerformClick()
                              Dim antes As Integer = PdfsImpresos()
                              resumen.ImprimirToolStripMenuItem1.PerformClick()
                              EsperaPdf(antes)
                              ' Two counted pages: one from the preview and one from the print.
                              Assert.Equal(2, paginas)

                              ' Sin líneas en centroco, reagrupar deja la grilla vacía y no hay nada que exportar.
                              BaseDatos("update centroco set numero = ''")
                              ' Regrouping reloads from centroco, which now has no lines, so the
                              ' export that follows finds nothing.
                              resumen.SeleccioneCampoToolStripMenuItem.DropDownItems(0).PerformClick()
                              resumen.ExportarAXLSToolStripMenuItem.PerformClick()
                              Assert.Equal("No existen Datos para Exportar", dialogos.Mensajes.Last())
                          End Using
                      End Sub)
    End Sub
End Class
