Imports System.Reflection

Public Class Form7Tests
    ''' <summary>Abre el Mantenedor, que llena centroco, y luego Apertura por Conceptos.</summary>
    Private Shared Function AbreApertura(ByVal dialogos As Dialogos, Optional ByVal antes As Action = Nothing) As CuentaFacilFijo.Form7
        Dim principal = AbreInicial()
        principal.Button4.PerformClick()
        Formas.NuevoMantenedor.Close()
        ' The optional step runs after the Mantenedor has closed and before Apertura por Conceptos
        ' opens, so any database change it makes is what the new screen reads.
        If antes IsNot Nothing Then antes()
        principal.Button1.PerformClick()
        ' Apertura is reached through ConsumoGeneral's Button1, and the instance returned is the
        ' one held in Formas.Form7.
        Formas.ConsumoGeneral.Button1.PerformClick()
        Return Formas.Form7
    End Function

    Private Shared Function Fila(ByVal apertura As CuentaFacilFijo.Form7, ByVal concepto As String) As DataGridViewRow
        ' Matches on the text of cell 2, the concept column; First throws when no row matches,
        ' which fails the calling test instead of returning Nothing.
        Return apertura.DataGridView1.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells(2).Value.ToString = concepto)
    End Function

    <Fact>
    Public Sub AgrupaConIvaYTotalesDeLasLineasDeCentroco()
        EnProceso(Me, Sub()
                          Using dialogos As New Dialogos
                              Dim apertura = AbreApertura(dialogos, Sub() BaseDatos("update centroco set numero = '1' where numero = '56912345673'"))
                              ' Index 14 further down is the last of these 15 rows, the one that
                              ' holds the totals.
                              Assert.Equal(15, apertura.DataGridView1.Rows.Count)
                              Dim fijo = Fila(apertura, "Cargo Fijo Plan")
                              ' Range(3, 4) yields columns 3 to 6, and rounding to two decimals
                              ' keeps floating-point noise out of the comparison; column 6 is the
                              ' sum of the other three: 38970 − 2898 + 6853.68 = 42925.68.
                              Assert.Equal({38970.0, -2898.0, 6853.68, 42925.68}, Enumerable.Range(3, 4).Select(Function(c) Math.Round(CDbl(fijo.Cells(c).Value), 2)).ToArray())
                              Dim arriendo = Fila(apertura, "Arriendo de Equipo")
                              Assert.Equal({5000.0, 0.0, 0.0, 5000.0}, Enumerable.Range(3, 4).Select(Function(c) Math.Round(CDbl(arriendo.Cells(c).Value), 2)).ToArray())
                              ' El total deja fuera la línea 56912345673, que ya no está en centroco.
                              Dim total = apertura.DataGridView1.Rows(14)
                              ' The same sum holds on the total row: 52938 − 2898 + 8082.6 =
                              ' 58122.6.
                              Assert.Equal({52938.0, -2898.0, 8082.6, 58122.6}, Enumerable.Range(3, 4).Select(Function(c) Math.Round(CDbl(total.Cells(c).Value), 2)).ToArray())
                              Assert.True(total.Cells(3).Style.Font.Bold)
                          End Using
                      End Sub)
    End Sub

    <Fact>
    Public Sub DobleClicEnUnConceptoMuestraSusFilas()
        EnProceso(Me, Sub()
                          Using dialogos As New Dialogos
                              Dim apertura = AbreApertura(dialogos)
                              ' OnCellDoubleClick is protected, so it is called through reflection
                              ' to raise CellDoubleClick as a real double click would, on column 2
                              ' of the concept's row.
                              Dim dobleClic As MethodInfo = GetType(DataGridView).GetMethod("OnCellDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance)
                              dobleClic.Invoke(apertura.DataGridView1, {New DataGridViewCellEventArgs(2, Fila(apertura, "MEN Mensajes de Texto").Index)})
                              Dim detalle = Formas.detalleconceptos
                              Assert.True(detalle.Visible)
                              Dim filas = detalle.DataGridView1.Rows.Cast(Of DataGridViewRow).ToList()
                              ' Phone numbers are sorted first so the check does not depend on the
                              ' order in which the detail grid lists its rows.
                              Assert.Equal({"56912345671", "56912345672"}, filas.Select(Function(r) r.Cells("CELULAR").Value.ToString).OrderBy(Function(c) c).ToArray())
                              Assert.All(filas, Sub(r) Assert.Equal("Mensajes", r.Cells("ITEM").Value))
                          End Using
                      End Sub)
    End Sub

    <Fact>
    Public Sub VistaPreliminarConfiguraEImprime()
        EnProceso(Me, Sub()
                          Using dialogos As New Dialogos
                              Dim apertura = AbreApertura(dialogos)
                              Dim paginas As Integer = 0
                              ' Counts a page only when HasMorePages is false as this handler sees
                              ' it, so each finished pass adds one; the preview and the print
                              ' together give the expected 2.
                              AddHandler apertura.PrintDocument1.PrintPage, Sub(s, e) If Not e.HasMorePages Then paginas += 1
                              apertura.ConfigurarPáginaToolStripMenuItem.PerformClick()
                              apertura.VistaPreeeliminarToolStripMenuItem.PerformClick()
                              ' The PDF count is taken before printing so EsperaPdf can wait for
                              ' one more file to appear.
                              Dim antes As Integer = PdfsImpresos()
                              apertura.ImprimirToolStripMenuItem1.PerformClick()
                              EsperaPdf(antes)
                              Assert.Equal(2, paginas)
                              Assert.Equal(3, dialogos.Mensajes.Count)
                          End Using
                      End Sub)
    End Sub

    <Fact>
    Public Sub VistaPreliminarPaginaTodasLasFilasConTotalesVacios()
        EnProceso(Me, Sub()
                          Using dialogos As New Dialogos
                              ' 16 grupos de un concepto y uno de 35: la primera página lleva 17 filas y 17
                              ' encabezados, la segunda 34 filas y la tercera las 15 restantes. Sin líneas en
                              ' centroco los totales quedan vacíos.
                              Dim apertura = AbreApertura(dialogos, Sub()
                                                                        For g As Integer = 1 To 16
                                                                            AgregaConceptos("00.- Grupo " & g.ToString("00"), {1})
                                                                        Next
                                                                        AgregaConceptos("00.- Grupo Z", Enumerable.Range(1, 35))
                                                                        BaseDatos("update centroco set numero = ''")
                                                                    End Sub)
                              ' 17 + 34 + 15 = 66, the grid rows that the three pages share out.
                              Assert.Equal(66, apertura.DataGridView1.Rows.Count)
                              Dim paginas As Integer = 0
                              ' Unlike the previous test this counts every PrintPage call, so the
                              ' value is the number of pages in the preview.
                              AddHandler apertura.PrintDocument1.PrintPage, Sub(s, e) paginas += 1
                              apertura.VistaPreeeliminarToolStripMenuItem.PerformClick()
                              Assert.Equal(3, paginas)
                              ' Only the preview runs here, so a single message is expected.
                              Assert.Equal(1, dialogos.Mensajes.Count)
                              ' Con 10 conceptos más la tercera página queda llena y no le sigue una en blanco.
                              apertura.Close()
                              ' The concepts are added after the screen is closed, and reopening
                              ' through ConsumoGeneral below builds a new Form7 from the updated
                              ' data.
                              AgregaConceptos("00.- Grupo Z", Enumerable.Range(36, 10))
                              Formas.ConsumoGeneral.Button1.PerformClick()
                              ' The handler goes on the new Form7; the counter keeps its 3, so
                              ' reaching 6 means this preview had 3 pages.
                              AddHandler Formas.Form7.PrintDocument1.PrintPage, Sub(s, e) paginas += 1
                              Formas.Form7.VistaPreeeliminarToolStripMenuItem.PerformClick()
                              Assert.Equal(6, paginas)
                          End Using
                      End Sub)
    End Sub

    <Fact>
    Public Sub ExportaLaGrillaAXls()
        EnProceso(Me, Sub()
                          Using dialogos As New Dialogos
                              Dim apertura = AbreApertura(dialogos)
                              ' Un archivo que no se puede escribir se avisa y el programa sigue.
                              ExportaAUnaCarpetaInexistente(apertura.SaveFileDialog1, apertura.ExportarAXLSToolStripMenuItem)
                              Assert.StartsWith("No se pudo guardar el archivo", dialogos.Mensajes.Last())
                              apertura.ExportarAXLSToolStripMenuItem.PerformClick()
                              ' The exported file sits in Carpeta and its name carries today's
                              ' date in dd-MM-yyyy form.
                              Dim archivo As String = Path.Combine(Carpeta, "AperturaPorConceptos_" & Today.ToString("dd-MM-yyyy") & ".xls")
                              Dim hoja = New Microsoft.Office.Interop.Excel.Application().Workbooks.Open(archivo).Sheets(1)
                              Assert.Equal({"GRUPO", "SUBGRUPO", "CONCEPTO", "NETO ($)"}, Enumerable.Range(1, 4).Select(Function(c) hoja.Cells(1, c).Value).ToArray())
                              Assert.Equal("01.- Cargo Fijo", hoja.Cells(2, 1).Value)
                              Assert.Equal(38970.0, hoja.Cells(2, 4).Value)
                              ' Row 1 holds headers, so the 15 grid rows occupy sheet rows 2 to 16
                              ' and row 16 is the total, taken here with no line removed, unlike
                              ' the first test.
                              Assert.Equal(63690.0, hoja.Cells(16, 4).Value)
                              Assert.Contains("Archivo Guardado", dialogos.Mensajes)
                          End Using
                      End Sub)
    End Sub
End Class
