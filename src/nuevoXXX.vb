''' <summary>
''' Builds a per-line summary report for the invoice chosen on the inicial form. On load it runs
''' resumen.exe to turn that invoice table into the resumen table and reads it, joined with
''' centroco, through the dBASE ODBC driver. It fills the grid with one row per line and adds a bold
''' TOTAL row. It also reads the invoice's name, rut and folio once into fields that every printed
''' page draws. The grid then feeds an Excel export and a paged preview or print, where pag and
''' conteofilas are set by the menu handlers before each run and reglon carries the row position
''' from one PrintPage call to the next. Picking an entry in the field menu reloads the grid with
''' column 2 taken from another column, found by its display name in the traducci table.
''' </summary>
Public Class nuevoXXX
    ''' <summary>
    ''' Connection and command shared by the load and regroup handlers; each handler opens the
    ''' connection on entry and closes it before returning, so it is closed between events.
    ''' </summary>
    Dim condbf As New ADODB.Connection
    Dim comdbf As New ADODB.Command
    ''' <summary>
    ''' Startup folder of the program, used both as the folder of the dBASE tables and as the folder
    ''' where resumen.exe writes its output.
    ''' </summary>
    Dim ruta As String
    Dim rs As ADODB.Recordset
    Dim lector As ADODB.Recordset
    ''' <summary>
    ''' conteofilas counts the grid rows still to print and drops by 30 per page; conteofilas2 keeps
    ''' the starting count so the last page can restore it.
    ''' </summary>
    Dim conteofilas, conteofilas2 As Integer
    ''' <summary>
    ''' Index of the next grid row to print. It is a field, not a local, so each PrintPage call
    ''' carries on where the previous page stopped; it starts at 0 and goes back to 0 on the last
    ''' page.
    ''' </summary>
    Dim reglon As Integer
    ''' <summary>
    ''' Page counter for the footer, set to 0 by the preview and print handlers and raised by one
    ''' per page drawn.
    ''' </summary>
    Dim pag As Integer
    ''' <summary>
    ''' Item selected in inicial.ComboBox1; its Value is the invoice file name passed to resumen.exe
    ''' and the table name read for the print header.
    ''' </summary>
    Dim factura As New item
    ''' <summary>
    ''' Filled once at load from the invoice table and drawn in the header of every printed page.
    ''' </summary>
    Dim nombre_empresa, rut_empresa, folio_empresa As String

    Private Sub nuevoXXX_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim entrada, salida, programa As String
        Dim fila As Integer

        ' Removes the index and summary tables left by an earlier run, so the queries below read
        ' only what resumen.exe writes for this invoice.
        ruta = Application.StartupPath
        If System.IO.File.Exists(Application.StartupPath & "\indice.CDX") = True Then
            System.IO.File.Delete(Application.StartupPath & "\indice.CDX")
        End If
        If System.IO.File.Exists(Application.StartupPath & "\RESUMEN1.DBF") = True Then
            System.IO.File.Delete(Application.StartupPath & "\RESUMEN1.DBF")
        End If
        If System.IO.File.Exists(Application.StartupPath & "\RESUMEN.DBF") = True Then
            System.IO.File.Delete(Application.StartupPath & "\RESUMEN.DBF")
        End If

        ' Needs a selection in inicial.ComboBox1; with SelectedIndex at -1, Items(-1) raises an
        ' exception before anything is read.
        factura = inicial.ComboBox1.Items(inicial.ComboBox1.SelectedIndex)

        ' Each path is wrapped in double quotes, so a startup folder containing spaces still
        ' reaches resumen.exe as a single argument.
        entrada = """" & ruta & "\" & factura.Value & """"
        ' Output name given without an extension; the queries below read the result as table
        ' resumen from the same folder.
        salida = """" & ruta & "\" & "RESUMEN" & """"

        programa = "resumen.exe " & entrada & " " & salida
        ' Wait is True, so this blocks until resumen.exe exits and the table is complete before
        ' the connection opens; vbHide keeps its window hidden.
        Shell(programa, vbHide, True)


        ' With the dBASE driver each .dbf file in ruta acts as a table, so resumen, centroco,
        ' traducci and the invoice file are queried by file name.
        condbf.ConnectionString = "DefaultDir=" & ruta & ";" & _
             "Driver={Microsoft dBASE Driver (*.dbf)};SourceType=DBF;" & _
             "SourceDB=" & ruta
        condbf.Open()

        ' Inner join on celular = numero: a line of resumen with no matching numero in centroco
        ' gets no grid row. Fields below are read by bare name from the combined record.
        comdbf.CommandText = "select * from resumen a, centroco b where celular = numero "
        comdbf.ActiveConnection = condbf
        rs = comdbf.Execute()

        ' Each traducci row with a non-empty nombre becomes a menu entry; its campo column names
        ' the field that the regroup handler puts in column 2.
        comdbf.CommandText = "select * from traducci where nombre <> ''"
        comdbf.ActiveConnection = condbf
        lector = comdbf.Execute()

        ' Fixed first entry that the regroup handler maps straight to the nombre field, without a
        ' lookup in traducci.
        SeleccioneCampoToolStripMenuItem.DropDownItems.Add("Centro de Costo")
        While Not lector.EOF
            SeleccioneCampoToolStripMenuItem.DropDownItems.Add(lector("nombre").Value.ToString)
            lector.MoveNext()
        End While

        ' fila is both the row counter and the index of the row just added; after the loop it
        ' equals the number of data rows, which is the index the TOTAL row takes.
        fila = 0
        While Not rs.EOF
            DataGridView1.Rows.Add()
            DataGridView1.Rows(fila).Cells(0).Value = rs("celular").Value.ToString
            DataGridView1.Rows(fila).Cells(1).Value = rs("usuario").Value.ToString
            DataGridView1.Rows(fila).Cells(2).Value = rs("nombre").Value.ToString
            ' Minute columns 3, 4, 5, 8 and 9 go through ConsultaporUsuario.ahoras before display;
            ' columns 6, 7 and 10 to 20 keep the raw field values.
            DataGridView1.Rows(fila).Cells(3).Value = ConsultaporUsuario.ahoras(rs("sum_exp_19").Value)

            ' Column 4 is sum_exp_3 minus sum_exp_19; for example 500 and 120 give 380, which is
            ' then passed to ahoras.
            DataGridView1.Rows(fila).Cells(4).Value = ConsultaporUsuario.ahoras(rs("sum_exp_3").Value - rs("sum_exp_19").Value)
            DataGridView1.Rows(fila).Cells(5).Value = ConsultaporUsuario.ahoras(rs("sum_exp_4").Value)
            DataGridView1.Rows(fila).Cells(6).Value = rs("sum_exp_5").Value
            DataGridView1.Rows(fila).Cells(7).Value = rs("sum_exp_18").Value
            DataGridView1.Rows(fila).Cells(8).Value = ConsultaporUsuario.ahoras(rs("sum_exp_6").Value)
            DataGridView1.Rows(fila).Cells(9).Value = ConsultaporUsuario.ahoras(rs("sum_exp_7").Value)
            DataGridView1.Rows(fila).Cells(10).Value = rs("sum_exp_8").Value
            DataGridView1.Rows(fila).Cells(11).Value = rs("sum_exp_9").Value
            DataGridView1.Rows(fila).Cells(12).Value = rs("sum_exp_10").Value
            DataGridView1.Rows(fila).Cells(13).Value = rs("sum_exp_11").Value
            DataGridView1.Rows(fila).Cells(14).Value = rs("sum_exp_12").Value
            DataGridView1.Rows(fila).Cells(15).Value = rs("sum_exp_13").Value
            DataGridView1.Rows(fila).Cells(16).Value = rs("sum_exp_14").Value
            DataGridView1.Rows(fila).Cells(17).Value = rs("sum_exp_15").Value
            ' Column 18 is the remainder of sum_exp_16 after the eight charge fields and
            ' sum_exp_17. With 20000 in sum_exp_16, 15000 across fields 8 to 15 and 1000 in field
            ' 17 it is 4000, so columns 10 to 19 add up to column 20.
            DataGridView1.Rows(fila).Cells(18).Value = rs("sum_exp_16").Value - (rs("sum_exp_8").Value + rs("sum_exp_9").Value + rs("sum_exp_10").Value + rs("sum_exp_11").Value + rs("sum_exp_12").Value + rs("sum_exp_13").Value + rs("sum_exp_14").Value + rs("sum_exp_15").Value + rs("sum_exp_17").Value)
            DataGridView1.Rows(fila).Cells(19).Value = rs("sum_exp_17").Value
            DataGridView1.Rows(fila).Cells(20).Value = rs("sum_exp_16").Value
            fila += 1
            rs.MoveNext()

        End While

        ' A single aggregate over resumen alone, without the join, so the sums cover every resumen
        ' row, including any that the join above left out. oc sums the same remainder as column
        ' 18.
        comdbf.CommandText = "select sum(sum_exp_8) as cf,sum(sum_exp_9) as mf,sum(sum_exp_10) as se,sum(sum_exp_11) as sm,sum(sum_exp_12) as bm,sum(sum_exp_13) as si,sum(sum_exp_14) as ldi,sum(sum_exp_15) as ro,sum(sum_exp_16 - (sum_exp_8+sum_exp_9+sum_exp_10+sum_exp_11+sum_exp_12+sum_exp_13+sum_exp_14+sum_exp_15+sum_exp_17)) as oc,sum(sum_exp_17) as de, sum(sum_exp_16) as to from resumen"
        comdbf.ActiveConnection = condbf
        rs = comdbf.Execute()

        ' The aggregate returns one record, so this adds exactly one TOTAL row. Only cell 0 and
        ' cells 10 to 20 are filled; cells 1 to 9 keep Value Nothing, which the export and print
        ' both account for.
        While Not rs.EOF
            DataGridView1.Rows.Add()
            DataGridView1.Rows(fila).Cells(0).Value = "TOTAL"

            DataGridView1.Rows(fila).Cells(10).Value = rs("cf").Value
            DataGridView1.Rows(fila).Cells(11).Value = rs("mf").Value
            DataGridView1.Rows(fila).Cells(12).Value = rs("se").Value
            DataGridView1.Rows(fila).Cells(13).Value = rs("sm").Value
            DataGridView1.Rows(fila).Cells(14).Value = rs("bm").Value
            DataGridView1.Rows(fila).Cells(15).Value = rs("si").Value
            DataGridView1.Rows(fila).Cells(16).Value = rs("ldi").Value
            DataGridView1.Rows(fila).Cells(17).Value = rs("ro").Value
            DataGridView1.Rows(fila).Cells(18).Value = rs("oc").Value
            DataGridView1.Rows(fila).Cells(19).Value = rs("de").Value
            DataGridView1.Rows(fila).Cells(20).Value = rs("to").Value

            ' Bold is applied to the filled cells only, marking the total row in the grid.
            DataGridView1.Rows(fila).Cells(0).Style.Font = New System.Drawing.Font("Microsoft Sans Serif", 8, FontStyle.Bold)
            DataGridView1.Rows(fila).Cells(10).Style.Font = New System.Drawing.Font("Microsoft Sans Serif", 8, FontStyle.Bold)
            DataGridView1.Rows(fila).Cells(11).Style.Font = New System.Drawing.Font("Microsoft Sans Serif", 8, FontStyle.Bold)
            DataGridView1.Rows(fila).Cells(12).Style.Font = New System.Drawing.Font("Microsoft Sans Serif", 8, FontStyle.Bold)
            DataGridView1.Rows(fila).Cells(13).Style.Font = New System.Drawing.Font("Microsoft Sans Serif", 8, FontStyle.Bold)
            DataGridView1.Rows(fila).Cells(14).Style.Font = New System.Drawing.Font("Microsoft Sans Serif", 8, FontStyle.Bold)
            DataGridView1.Rows(fila).Cells(15).Style.Font = New System.Drawing.Font("Microsoft Sans Serif", 8, FontStyle.Bold)
            DataGridView1.Rows(fila).Cells(16).Style.Font = New System.Drawing.Font("Microsoft Sans Serif", 8, FontStyle.Bold)
            DataGridView1.Rows(fila).Cells(17).Style.Font = New System.Drawing.Font("Microsoft Sans Serif", 8, FontStyle.Bold)
            DataGridView1.Rows(fila).Cells(18).Style.Font = New System.Drawing.Font("Microsoft Sans Serif", 8, FontStyle.Bold)
            DataGridView1.Rows(fila).Cells(19).Style.Font = New System.Drawing.Font("Microsoft Sans Serif", 8, FontStyle.Bold)
            DataGridView1.Rows(fila).Cells(20).Style.Font = New System.Drawing.Font("Microsoft Sans Serif", 8, FontStyle.Bold)
            rs.MoveNext()
        End While

        '*********************CARGANDO DATOS DE LA EMPRESA PARA LA IMPRESION***********
        'Obteniendo información del encabezado

        comdbf.CommandText = "select distinct ciclo,folio,rut,nombre from " & factura.Value
        comdbf.ActiveConnection = condbf
        ' The query reads the invoice table named by factura.Value; distinct collapses the header
        ' values that repeat on every record.
        rs = comdbf.Execute()

        ' Only the first record is read; if the invoice holds more than one distinct combination,
        ' whichever comes first supplies the printed header.
        nombre_empresa = rs("nombre").Value.ToString
        rut_empresa = rs("rut").Value.ToString
        folio_empresa = rs("folio").Value.ToString
        ' Closed once the header is read; the regroup handler opens it again with the same
        ' connection string.
        condbf.Close()

        '***********************************************************************

        MsgBox("Si desea imprimir este informe, debe previamente configurar la página de forma horizontal", MsgBoxStyle.Information, "Resumen General")

    End Sub


    Private Sub SalirToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalirToolStripMenuItem1.Click
        Me.Close()
    End Sub

    Private Sub ExportarAXLSToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportarAXLSToolStripMenuItem.Click
        ' After load the TOTAL row alone keeps the count above 0; after a regroup that joins no
        ' rows the count is 0 and the export stops here.
        If DataGridView1.Rows.Count = 0 Then
            MessageBox.Show("No existen Datos para Exportar", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If

        ' Missing.Value stands for the omitted optional template argument of Workbooks.Add, which
        ' gives a blank workbook.
        Dim value As Object = System.Reflection.Missing.Value
        ' Excel is started before the save dialog is shown, so the Finally block below closes and
        ' releases it whether the user saves, cancels or hits an error.
        Dim app As New Microsoft.Office.Interop.Excel.Application
        Dim book As Microsoft.Office.Interop.Excel.Workbook = app.Workbooks.Add(value)
        Dim sheet As Microsoft.Office.Interop.Excel.Worksheet = book.Sheets(1)
        Dim dd, mm, aa, rutafinal As String
        Dim i, j As Integer

        SaveFileDialog1.DefaultExt = "xls"
        SaveFileDialog1.Filter = "Archivos de Microsoft Excel (*.xls)|*.xls"

        ' Day and month are padded to two digits, so day 5 and month 3 give "05-03-" followed by
        ' the year in the suggested file name.
        If Date.Today.Day < 10 Then
            dd = "0" & Date.Today.Day.ToString
        Else
            dd = Date.Today.Day.ToString
        End If

        If Date.Today.Month < 10 Then
            mm = "0" & Date.Today.Month.ToString
        Else
            mm = Date.Today.Month.ToString
        End If

        aa = Date.Today.Year.ToString

        rutafinal = dd & "-" & mm & "-" & aa

        SaveFileDialog1.FileName = "Resumen_General_" & rutafinal & ".xls"

        Try
            If SaveFileDialog1.ShowDialog = DialogResult.OK Then
                If SaveFileDialog1.FileName <> "" Then

                    Cursor.Current = Cursors.WaitCursor
                    ' Row 1 of the sheet holds the grid headers; Excel cells are 1-based, hence i
                    ' + 1.
                    For i = 0 To DataGridView1.ColumnCount - 1
                        sheet.Cells(1, i + 1) = DataGridView1.Columns(i).HeaderText
                        sheet.Cells(1, i + 1).Font.Bold = True
                    Next
                    ' Grid row i goes to sheet row i + 2, below the header row, and the TOTAL row
                    ' is exported like any other.
                    For i = 0 To DataGridView1.RowCount - 1
                        For j = 0 To DataGridView1.ColumnCount - 1
                            ' A cell whose Value is Nothing, such as cells 1 to 9 of the TOTAL
                            ' row, throws on ToString; the empty Catch leaves that sheet cell
                            ' blank and moves on to the next cell.
                            Try
                                ' A cell reading "0" is written as the number 0. The minute columns 3,
                                ' 4, 5, 8 and 9 get a leading apostrophe so Excel stores the text as
                                ' shown instead of converting it. Columns from 10 on are written as
                                ' values with number format "0".
                                If DataGridView1(j, i).Value.ToString = "0" Then
                                    sheet.Cells(i + 2, j + 1) = 0

                                ElseIf j = 3 Or j = 4 Or j = 5 Or j = 8 Or j = 9 Then
                                    '0   CELULAR
                                    '1   USUARIO
                                    '2   CENTRO DE COSTO
                                    '3   MIN. FAMILIARES
                                    '4   MIN. INCLUIDOS
                                    '5   MIN. ADICIONALES
                                    '6   MENSAJERIA
                                    '7   KB ADICIONALES
                                    '8   MIN. LDI
                                    '9   MIN. ROAMING

                                    sheet.Cells(i + 2, j + 1) = "'" & DataGridView1(j, i).Value
                                ElseIf j >= 10 Then


                                    sheet.Cells(i + 2, j + 1) = DataGridView1(j, i).Value

                                    sheet.Cells(i + 2, j + 1).numberformat = "0"
                                Else
                                    sheet.Cells(i + 2, j + 1) = DataGridView1(j, i).Value

                                End If
                            Catch ex As Exception
                            End Try

                        Next
                    Next

                    ' SaveAs on the worksheet writes its workbook under the name chosen in the
                    ' dialog.
                    sheet.SaveAs(SaveFileDialog1.FileName)
                    Cursor = Cursors.Default
                    MessageBox.Show("Archivo Guardado", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show("Debe Elegir Archivo", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        Catch ex As Exception
            ' A failed save, such as a file open elsewhere, is reported and the program goes on.
            MessageBox.Show("No se pudo guardar el archivo: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs on every path, including a cancelled dialog, an empty file name or a failed save.
            book.Close()
            app.Quit()

            ' The three COM objects are released through releaseObject after Excel has quit.
            releaseObject(app)
            releaseObject(book)
            releaseObject(sheet)
            Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' ReleaseComObject drops the runtime wrapper's hold on the COM object, and any exception is
    ''' swallowed. GC.Collect in Finally runs either way. Since obj is ByVal, setting it to Nothing
    ''' leaves the caller's variables unchanged.
    ''' </summary>
    Private Sub releaseObject(ByVal obj As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            GC.Collect()
        End Try
    End Sub

    Private Sub ConfigurarPáginaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConfigurarPáginaToolStripMenuItem.Click
        Try
            ' The dialog starts from the document's current default settings, so reopening it
            ' shows the last choice.
            With PageSetupDialog1
                .Document = PrintDocument1
                .PageSettings = PrintDocument1.DefaultPageSettings
            End With

            If PageSetupDialog1.ShowDialog() = DialogResult.OK Then
                ' Stored as the document's default page settings, which PrintPage reads, so a
                ' landscape choice here applies to both preview and print.
                PrintDocument1.DefaultPageSettings = PageSetupDialog1.PageSettings
            End If
        Catch ex As Exception
            MsgBox("Se produjo un error al intentar Configurar la Página. Asegúrese de que usted tiene actualmente acceso " + _
                    "a una impresora. Una impresora debe estar conectada y accesible para la vista preliminar para trabajar.", _
                    MsgBoxStyle.OkOnly, Me.Text)
        End Try
    End Sub

    Private Sub VistaPreliminarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VistaPreliminarToolStripMenuItem.Click
        ' pag and both row counts are set before each preview; reglon is not touched and relies on
        ' the last page of the previous run having put it back to 0.
        pag = 0
        conteofilas = DataGridView1.RowCount
        conteofilas2 = conteofilas

        Try
            PrintPreviewDialog1.Document = PrintDocument1
            PrintPreviewDialog1.ShowDialog()
        Catch ex As Exception
            MsgBox("Se produjo un error al intentar cargar el documento para la vista preliminar. Asegúrese de que usted tiene actualmente acceso " + _
                    "a una impresora. Una impresora debe estar conectada y accesible para la vista preliminar para trabajar.", _
                    MsgBoxStyle.OkOnly, Me.Text)
        End Try
    End Sub

    Private Sub ImprimirToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripMenuItem1.Click
        ' Same state preparation as the preview handler, so a print started after a preview begins
        ' on page 1.
        pag = 0
        Try
            conteofilas = DataGridView1.RowCount
            conteofilas2 = conteofilas
            PrintDialog1.Document = PrintDocument1

            If PrintDialog1.ShowDialog() = DialogResult.OK Then
                ' Mono's preview leaves its own print controller on the document; this one prints.
                PrintDocument1.PrintController = New System.Drawing.Printing.StandardPrintController
                ' Print raises PrintPage once per page until a page sets HasMorePages to False.
                PrintDocument1.Print()
            End If
        Catch ex As Exception
            MsgBox("Se produjo un error al intentar cargar el documento para la Impresión. Asegúrese de que usted tiene actualmente acceso " + _
                    "a una impresora. Una impresora debe estar conectada y accesible para la vista preliminar para trabajar.", _
                    MsgBoxStyle.OkOnly, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' Draws one page: the fixed header, the two-line column headings, up to 30 grid rows starting
    ''' at reglon, and the footer. The field state decides whether another page follows.
    ''' </summary>
    Private Sub pdoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim PaperHeight, PaperWidth, LeftMargin, TopMargin, swaptemp As Integer
        ' fuente9 and fuente8 are both 5 point, for the row text and the headings.
        Dim fuentereg As New System.Drawing.Font("Microsoft Sans Serif", 11)
        Dim fuentetit As New System.Drawing.Font("Microsoft Sans Serif", 11, FontStyle.Bold)
        Dim fuente9 As New System.Drawing.Font("Microsoft Sans Serif", 5)
        Dim fuente8 As New System.Drawing.Font("Microsoft Sans Serif", 5)
        Dim linea As Integer
        Dim reglonaimprimir As Integer
        Dim columna As Integer
        Dim drawformat As New StringFormat

        With PrintDocument1.DefaultPageSettings
            PaperHeight = .PaperSize.Height - .Margins.Top - .Margins.Bottom
            PaperWidth = .PaperSize.Width - .Margins.Left - .Margins.Right
            LeftMargin = .Margins.Left
            TopMargin = .Margins.Top
        End With

        'Si la hoja tiene orientación Horizontal
        If PrintDocument1.DefaultPageSettings.Landscape Then
            swaptemp = PaperHeight
            PaperHeight = PaperWidth
            PaperWidth = swaptemp
        End If

        ' Positions are fixed page coordinates, not taken from the margins, and the header is
        ' drawn again on every page.
        e.Graphics.DrawString("RESUMEN GENERAL", fuentetit, Brushes.Black, 40, 20)
        e.Graphics.DrawString("Fecha Reporte", fuentereg, Brushes.Black, 40, 40)
        ' Today's date in the current culture's short format.
        e.Graphics.DrawString(": " & Date.Today.ToShortDateString, fuentereg, Brushes.Black, 150, 40)

        'Obteniendo información del encabezado

        e.Graphics.DrawString("Cliente", fuentereg, Brushes.Black, 40, 60)
        e.Graphics.DrawString(": " & nombre_empresa, fuentereg, Brushes.Black, 150, 60)

        e.Graphics.DrawString("Rut", fuentereg, Brushes.Black, 40, 80)
        e.Graphics.DrawString(": " & rut_empresa, fuentereg, Brushes.Black, 150, 80)

        e.Graphics.DrawString("Código Cliente", fuentereg, Brushes.Black, 300, 80)
        ' Código Cliente and Fecha Emisión are read from inicial's combo boxes when the page is
        ' drawn, so they show whatever those controls hold at print time.
        e.Graphics.DrawString(": " & inicial.ComboBox2.Text, fuentereg, Brushes.Black, 410, 80)

        e.Graphics.DrawString("Factura N°", fuentereg, Brushes.Black, 40, 100)
        e.Graphics.DrawString(": " & folio_empresa, fuentereg, Brushes.Black, 150, 100)

        e.Graphics.DrawString("Fecha Emisión", fuentereg, Brushes.Black, 300, 100)
        e.Graphics.DrawString(": " & inicial.ComboBox1.Text, fuentereg, Brushes.Black, 410, 100)

        e.Graphics.DrawLine(Pens.Black, 43, 120, 1080, 120)

        ' First data row at y 160; the column headings sit above it at 130 and 140.
        linea = 160
        reglonaimprimir = 0
        columna = 0

        ' With Far alignment the x given is the right edge of the text, so the number columns line
        ' up on their right side; columns 0 to 2 are drawn without it and start at x.
        drawformat.Alignment = StringAlignment.Far

        e.Graphics.DrawString("CELULAR", fuente8, Brushes.Black, 45, linea - 20)
        e.Graphics.DrawString("USUARIO", fuente8, Brushes.Black, 90, linea - 20)
        ' The heading of column 2 comes from the grid header, so it follows the field picked in
        ' the regroup menu.
        e.Graphics.DrawString(DataGridView1.Columns(2).HeaderText, fuente8, Brushes.Black, 280, linea - 20)
        e.Graphics.DrawString("MIN.", fuente8, Brushes.Black, 370, linea - 30, drawformat)
        e.Graphics.DrawString("FAM.", fuente8, Brushes.Black, 370, linea - 20, drawformat)
        e.Graphics.DrawString("MIN.", fuente8, Brushes.Black, 400, linea - 30, drawformat)
        e.Graphics.DrawString("INCLU.", fuente8, Brushes.Black, 400, linea - 20, drawformat)

        e.Graphics.DrawString("MIN.", fuente8, Brushes.Black, 440, linea - 30, drawformat)
        e.Graphics.DrawString("ADIC.", fuente8, Brushes.Black, 440, linea - 20, drawformat)

        e.Graphics.DrawString("SMS", fuente8, Brushes.Black, 480, linea - 20, drawformat)
        e.Graphics.DrawString("KB", fuente8, Brushes.Black, 520, linea - 30, drawformat)
        e.Graphics.DrawString("ADIC.", fuente8, Brushes.Black, 520, linea - 20, drawformat)

        e.Graphics.DrawString("MIN.", fuente8, Brushes.Black, 560, linea - 30, drawformat)
        e.Graphics.DrawString("LDI", fuente8, Brushes.Black, 560, linea - 20, drawformat)

        e.Graphics.DrawString("MIN.", fuente8, Brushes.Black, 600, linea - 30, drawformat)
        e.Graphics.DrawString("ROA.", fuente8, Brushes.Black, 600, linea - 20, drawformat)
        e.Graphics.DrawString("CARG.", fuente8, Brushes.Black, 640, linea - 30, drawformat)
        e.Graphics.DrawString("FIJO", fuente8, Brushes.Black, 640, linea - 20, drawformat)
        e.Graphics.DrawString("MIN $", fuente8, Brushes.Black, 680, linea - 30, drawformat)
        e.Graphics.DrawString("FACT", fuente8, Brushes.Black, 680, linea - 20, drawformat)
        e.Graphics.DrawString("SERV $", fuente8, Brushes.Black, 720, linea - 30, drawformat)
        e.Graphics.DrawString("ESPE", fuente8, Brushes.Black, 720, linea - 20, drawformat)
        e.Graphics.DrawString("SERV $", fuente8, Brushes.Black, 760, linea - 30, drawformat)
        e.Graphics.DrawString("SMS", fuente8, Brushes.Black, 760, linea - 20, drawformat)
        e.Graphics.DrawString("BOL $", fuente8, Brushes.Black, 800, linea - 20, drawformat)
        e.Graphics.DrawString("SERV $", fuente8, Brushes.Black, 840, linea - 30, drawformat)
        e.Graphics.DrawString("INT.", fuente8, Brushes.Black, 840, linea - 20, drawformat)
        e.Graphics.DrawString("SERV $", fuente8, Brushes.Black, 880, linea - 30, drawformat)
        e.Graphics.DrawString("LDI", fuente8, Brushes.Black, 880, linea - 20, drawformat)
        e.Graphics.DrawString("SERV $", fuente8, Brushes.Black, 920, linea - 30, drawformat)
        e.Graphics.DrawString("ROA.", fuente8, Brushes.Black, 920, linea - 20, drawformat)

        e.Graphics.DrawString("OTROS", fuente8, Brushes.Black, 960, linea - 30, drawformat)
        e.Graphics.DrawString("CARG.", fuente8, Brushes.Black, 960, linea - 20, drawformat)
        e.Graphics.DrawString("DESCTO", fuente8, Brushes.Black, 1000, linea - 20, drawformat)
        e.Graphics.DrawString("TOTAL", fuente8, Brushes.Black, 1040, linea - 20, drawformat)

        ' At most 30 rows per page: from 160 in steps of 20 the last row lands at 740, just above
        ' the footer line at 760. The loop also stops at the last grid row.
        While reglonaimprimir < 30 And reglon < conteofilas2
            ' Visits columns 0 to 20 in order, each drawn at its own fixed x position.
            While columna < 21

                Select Case columna
                    Case 0
                        e.Graphics.DrawString(DataGridView1(columna, reglon).Value.ToString, fuente9, Brushes.Black, 45, linea)

                    Case 1
                        ' The TOTAL row from load has cells 1 to 9 never set. Their Value is
                        ' Nothing and ToString on it would throw, so these columns are skipped for
                        ' that row. Regrouping leaves no TOTAL row, so every row prints whole.
                        If DataGridView1(0, reglon).Value <> "TOTAL" Then
                            ' A value longer than 39 characters is cut to its first 38; one of
                            ' exactly 39 characters prints whole.
                            If DataGridView1(columna, reglon).Value.ToString.Length > 39 Then
                                e.Graphics.DrawString(DataGridView1(columna, reglon).Value.ToString.Substring(0, 38), fuente9, Brushes.Black, 90, linea)
                            Else
                                e.Graphics.DrawString(DataGridView1(columna, reglon).Value.ToString, fuente9, Brushes.Black, 90, linea)
                            End If

                        End If

                    Case 2
                        If DataGridView1(0, reglon).Value <> "TOTAL" Then
                            e.Graphics.DrawString(DataGridView1(columna, reglon).Value.ToString, fuente9, Brushes.Black, 280, linea)
                        End If
                    Case 3
                        If DataGridView1(0, reglon).Value <> "TOTAL" Then
                            e.Graphics.DrawString(DataGridView1(columna, reglon).Value.ToString, fuente9, Brushes.Black, 370, linea, drawformat)
                        End If
                    Case 4
                        If DataGridView1(0, reglon).Value <> "TOTAL" Then
                            e.Graphics.DrawString(DataGridView1(columna, reglon).Value.ToString, fuente9, Brushes.Black, 400, linea, drawformat)

                        End If

                    Case 5
                        If DataGridView1(0, reglon).Value <> "TOTAL" Then
                            e.Graphics.DrawString(DataGridView1(columna, reglon).Value.ToString, fuente9, Brushes.Black, 440, linea, drawformat)

                        End If

                    Case 6
                        If DataGridView1(0, reglon).Value <> "TOTAL" Then
                            e.Graphics.DrawString(DataGridView1(columna, reglon).Value.ToString, fuente9, Brushes.Black, 480, linea, drawformat)

                        End If
                    Case 7
                        If DataGridView1(0, reglon).Value <> "TOTAL" Then
                            e.Graphics.DrawString(DataGridView1(columna, reglon).Value.ToString, fuente9, Brushes.Black, 520, linea, drawformat)

                        End If
                    Case 8
                        If DataGridView1(0, reglon).Value <> "TOTAL" Then
                            e.Graphics.DrawString(DataGridView1(columna, reglon).Value.ToString, fuente9, Brushes.Black, 560, linea, drawformat)

                        End If
                    Case 9

                        If DataGridView1(0, reglon).Value <> "TOTAL" Then
                            e.Graphics.DrawString(DataGridView1(columna, reglon).Value.ToString, fuente9, Brushes.Black, 600, linea, drawformat)

                        End If

                    Case 10
                        ' Format "##,##0" groups thousands and drops decimals, so 1234567 prints
                        ' as 1,234,567 with the culture's group separator.
                        e.Graphics.DrawString(Format(DataGridView1(columna, reglon).Value, "##,##0"), fuente9, Brushes.Black, 640, linea, drawformat)

                    Case 11
                        e.Graphics.DrawString(Format(DataGridView1(columna, reglon).Value, "##,##0"), fuente9, Brushes.Black, 680, linea, drawformat)
                    Case 12
                        e.Graphics.DrawString(Format(DataGridView1(columna, reglon).Value, "##,##0"), fuente9, Brushes.Black, 720, linea, drawformat)
                    Case 13
                        e.Graphics.DrawString(Format(DataGridView1(columna, reglon).Value, "##,##0"), fuente9, Brushes.Black, 760, linea, drawformat)
                    Case 14
                        e.Graphics.DrawString(Format(DataGridView1(columna, reglon).Value, "##,##0"), fuente9, Brushes.Black, 800, linea, drawformat)
                    Case 15
                        e.Graphics.DrawString(Format(DataGridView1(columna, reglon).Value, "##,##0"), fuente9, Brushes.Black, 840, linea, drawformat)
                    Case 16
                        e.Graphics.DrawString(Format(DataGridView1(columna, reglon).Value, "##,##0"), fuente9, Brushes.Black, 880, linea, drawformat)
                    Case 17
                        e.Graphics.DrawString(Format(DataGridView1(columna, reglon).Value, "##,##0"), fuente9, Brushes.Black, 920, linea, drawformat)
                    Case 18
                        e.Graphics.DrawString(Format(DataGridView1(columna, reglon).Value, "##,##0"), fuente9, Brushes.Black, 960, linea, drawformat)
                    Case 19
                        e.Graphics.DrawString(Format(DataGridView1(columna, reglon).Value, "##,##0"), fuente9, Brushes.Black, 1000, linea, drawformat)

                    Case 20
                        e.Graphics.DrawString(Format(DataGridView1(columna, reglon).Value, "##,##0"), fuente9, Brushes.Black, 1040, linea, drawformat)

                End Select
                columna += 1
            End While
            ' Moves to the next grid row and 20 units down the page.
            reglon += 1
            linea += 20
            reglonaimprimir = reglonaimprimir + 1
            columna = 0
        End While
        ' Incremented before the footer is drawn, so the first page reads Página 1.
        pag += 1
        ' Footer rule and text sit at fixed y positions below the lowest possible data row.
        e.Graphics.DrawLine(Pens.Black, 43, 760, 1080, 760)
        e.Graphics.DrawString("Movistar - Cuenta Fácil ", fuentereg, Brushes.Black, 43, 770)
        e.Graphics.DrawString("Página " & pag.ToString, fuentereg, Brushes.Black, 350, 770)

        ' conteofilas counts the rows still to print and drops by 30 per page. With 75 rows it
        ' goes 75, 45, 15, giving pages of 30, 30 and 15. The final page resets reglon, pag and
        ' conteofilas so the next preview or print starts again from row 0 on page 1.
        If conteofilas > 30 Then
            e.HasMorePages = True
            conteofilas = conteofilas - 30
        Else
            e.HasMorePages = False
            reglon = 0
            columna = 0
            pag = 0
            conteofilas = conteofilas2
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the grid with column 2 taken from the field chosen in the menu; the other columns
    ''' are filled exactly as at load.
    ''' </summary>
    Private Sub SeleccioneCampoToolStripMenuItem_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles SeleccioneCampoToolStripMenuItem.DropDownItemClicked
        Dim i As Integer
        Dim campo As String
        i = DataGridView1.Rows.Count

        If i > 0 Then
            ' Rows are removed from the last to the first, so the indices of the rows still to
            ' remove stay valid.
            For ll = i - 1 To 0 Step -1
                DataGridView1.Rows.RemoveAt(ll)
            Next
        End If

        condbf.ConnectionString = "DefaultDir=" & ruta & ";" & _
            "Driver={Microsoft dBASE Driver (*.dbf)};SourceType=DBF;" & _
            "SourceDB=" & ruta
        ' Reopened here because the load handler closed the connection after reading the header.
        condbf.Open()

        comdbf.CommandText = "select * from resumen a, centroco b where celular = numero "
        comdbf.ActiveConnection = condbf
        rs = comdbf.Execute()

        ' The fixed entry maps straight to nombre; every other entry is looked up in traducci by
        ' its display text.
        If e.ClickedItem.Text = "Centro de Costo" Then
            campo = "nombre"
        Else
            ' Single quotes in the menu text are doubled so the SQL literal stays whole; for
            ' example Jefe's becomes 'Jefe''s'.
            comdbf.CommandText = "select campo from traducci where nombre = '" & Replace(e.ClickedItem.Text, "'", "''") & "'"
            comdbf.ActiveConnection = condbf
            lector = comdbf.Execute()
            ' Only the first matching record is read. Its campo must name a field of the joined
            ' record, or rs(campo) below fails.
            campo = lector("campo").Value.ToString
        End If
        ' Upper-cased header text, which the printed heading of column 2 then reuses.
        DataGridView1.Columns(2).HeaderText = e.ClickedItem.Text.ToUpper
        i = 0
        While Not rs.EOF
            DataGridView1.Rows.Add()


            DataGridView1.Rows(i).Cells(0).Value = rs("celular").Value.ToString

            DataGridView1.Rows(i).Cells(1).Value = rs("usuario").Value.ToString
            ' Only this cell depends on the menu choice; the join query is the same one used at
            ' load.
            DataGridView1.Rows(i).Cells(2).Value = rs(campo).Value.ToString

            DataGridView1.Rows(i).Cells(3).Value = ConsultaporUsuario.ahoras(rs("sum_exp_19").Value)
            DataGridView1.Rows(i).Cells(4).Value = ConsultaporUsuario.ahoras(rs("sum_exp_3").Value - rs("sum_exp_19").Value)
            DataGridView1.Rows(i).Cells(5).Value = ConsultaporUsuario.ahoras(rs("sum_exp_4").Value)
            DataGridView1.Rows(i).Cells(6).Value = rs("sum_exp_5").Value
            DataGridView1.Rows(i).Cells(7).Value = rs("sum_exp_18").Value
            DataGridView1.Rows(i).Cells(8).Value = ConsultaporUsuario.ahoras(rs("sum_exp_6").Value)
            DataGridView1.Rows(i).Cells(9).Value = ConsultaporUsuario.ahoras(rs("sum_exp_7").Value)
            DataGridView1.Rows(i).Cells(10).Value = rs("sum_exp_8").Value
            DataGridView1.Rows(i).Cells(11).Value = rs("sum_exp_9").Value
            DataGridView1.Rows(i).Cells(12).Value = rs("sum_exp_10").Value
            DataGridView1.Rows(i).Cells(13).Value = rs("sum_exp_11").Value
            DataGridView1.Rows(i).Cells(14).Value = rs("sum_exp_12").Value
            DataGridView1.Rows(i).Cells(15).Value = rs("sum_exp_13").Value
            DataGridView1.Rows(i).Cells(16).Value = rs("sum_exp_14").Value
            DataGridView1.Rows(i).Cells(17).Value = rs("sum_exp_15").Value
            DataGridView1.Rows(i).Cells(18).Value = rs("sum_exp_16").Value - (rs("sum_exp_8").Value + rs("sum_exp_9").Value + rs("sum_exp_10").Value + rs("sum_exp_11").Value + rs("sum_exp_12").Value + rs("sum_exp_13").Value + rs("sum_exp_14").Value + rs("sum_exp_15").Value + rs("sum_exp_17").Value)
            DataGridView1.Rows(i).Cells(19).Value = rs("sum_exp_17").Value
            DataGridView1.Rows(i).Cells(20).Value = rs("sum_exp_16").Value
            i += 1
            rs.MoveNext()

        End While
        ' Closed again so the connection is closed between events.
        condbf.Close()
    End Sub
End Class
