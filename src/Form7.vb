' Reads one invoice table from dBASE files in the program's startup folder and sums its lines by
' group, subgroup and concept into net, discount, tax and total columns. It shows them in a grid
' with an extra row holding overall totals, and lets the user open a concept's detail, preview or
' print the grid, or export it to an Excel workbook. Load runs two queries on one connection: the
' grouped rows fill a DataTable bound to the grid, and a second, ungrouped sum fills the blank row
' appended to it. Printing relies on fields shared between the menu handlers and PrintPage. The
' handlers reset the page number and row counts before the document runs, PrintPage moves reglon
' forward page by page, and on the last page it puts the shared state back.
Imports ADODB
Imports System.Runtime.InteropServices
Public Class Form7
    ''' <summary>
    ''' Opened at the start of Load and closed at its end, after both queries have run, so no other
    ''' handler uses it.
    ''' </summary>
    Dim condbf As New ADODB.Connection
    Dim comdbf As New ADODB.Command
    ''' <summary>
    ''' The startup folder is both the default directory and the source database, so the table named
    ''' in the queries is read as a .dbf file in that folder.
    ''' </summary>
    Dim ruta As String
    ''' <summary>
    ''' Rows still to print. PrintPage lowers it after every page and compares it against the lines
    ''' a page holds to decide whether another page follows.
    ''' </summary>
    Dim conteofilas As Integer
    ''' <summary>
    ''' Full row count taken when printing starts. It bounds reglon and is copied back into
    ''' conteofilas once the last page is done.
    ''' </summary>
    Dim conteofilas2 As Integer
    ''' <summary>
    ''' Index of the next grid row to print. As a field it carries over between PrintPage calls, so
    ''' each page continues where the previous one stopped.
    ''' </summary>
    Dim reglon As Integer
    Dim pag As Integer
    ''' <summary>
    ''' Last group heading printed. A row's group is drawn only when it differs from this value, and
    ''' the comparison carries across page breaks.
    ''' </summary>
    Dim grupo As String = " "
    Dim rs As ADODB.Recordset
    ''' <summary>
    ''' Holds the entry chosen in inicial.ComboBox1. Its Value is put into both queries as the table
    ''' name.
    ''' </summary>
    Dim factura As New item
    Private Sub Form7_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ruta = Application.StartupPath
        condbf.ConnectionString = "DefaultDir=" + ruta + ";Driver={Microsoft dBASE Driver (*.dbf)};SourceType=DBF;SourceDB=" + ruta
        condbf.Open()

        ' The selected entry, not the combo's text, supplies the table that both queries read.
        factura = inicial.ComboBox1.Items(inicial.ComboBox1.SelectedIndex)
        ' For each group, subgroup and concept: IVA is 19% of valor+descue and TOTAL is 119% of
        ' it, except in group '09.- Otros Servicios', which gets no IVA. For example, valor 900
        ' and descue 100 give IVA 190 and TOTAL 1190, or IVA 0 and TOTAL 1000 in that group.
        comdbf.CommandText = "select  GRUPO,ITEM as SUBGRUPO,CONCEPTO, sum(valor) as [NETO ($)],SUM(DESCUE) AS [DESCTO ($)], sum(iif(grupo='09.- Otros Servicios',0,((valor+descue)*0.19))) as [IVA ($)], sum(iif(grupo='09.- Otros Servicios',(valor+descue),((valor+descue)*1.19))) as [TOTAL ($)] from " & factura.Value & "  group by grupo,item,concepto"
        comdbf.ActiveConnection = condbf
        rs = comdbf.Execute

        Dim dataAdapter As New System.Data.OleDb.OleDbDataAdapter()

        Dim dataSet As New System.Data.DataSet("MyTable")
        ' This Fill overload copies the rows of an ADODB Recordset into a new table named MyTable,
        ' so the adapter needs no select command of its own.
        dataAdapter.Fill(dataSet, rs, "MyTable")
        Dim dataTable As System.Data.DataTable = dataSet.Tables(0)
        ' The blank row appended here becomes the totals row. Its text columns stay DBNull, and
        ' the statements below fill only its four amount cells.
        dataTable.Rows.Add()

        DataGridView1.DataSource = dataTable

        ' The totals use the same tax rule but join centroco on CELULAR = numero. Only lines with
        ' a matching number count toward them, and without GROUP BY the result is a single row.
        comdbf.CommandText = "select sum(a.valor) as NETO, sum(a.descue) as DESCTO,sum(iif(grupo='09.- Otros Servicios',0,((a.valor+a.descue)*0.19))) as IVA, sum(iif(grupo='09.- Otros Servicios',(a.valor+a.descue),((a.valor+a.descue)*1.19))) as TOTAL  from " & factura.Value & " a, centroco b where a.CELULAR = b.numero "
        comdbf.ActiveConnection = condbf
        rs = comdbf.Execute



        ' Writes into the appended totals row (cells 3 to 6) as strings. The print code converts
        ' them back to numbers when it rounds them. With no line in centroco the sums are null and
        ' the totals are 0.
        Me.DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(3).Value = If(IsDBNull(rs.Fields("neto").Value), "0", rs.Fields("neto").Value.ToString)
        Me.DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(4).Value = If(IsDBNull(rs.Fields("DESCTO").Value), "0", rs.Fields("DESCTO").Value.ToString)
        Me.DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(5).Value = If(IsDBNull(rs.Fields("iva").Value), "0", rs.Fields("iva").Value.ToString)
        Me.DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(6).Value = If(IsDBNull(rs.Fields("total").Value), "0", rs.Fields("total").Value.ToString)
        ' Bold marks the last grid row as the totals row on screen, as the bold font does when it
        ' is printed.
        Me.DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(3).Style.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Bold)
        Me.DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(4).Style.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Bold)
        Me.DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(5).Style.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Bold)
        Me.DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(6).Style.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Bold)
        condbf.Close()
        ' Leaves the form with the normal arrow cursor once loading is done.
        Cursor = Cursors.Default


    End Sub

    ''' <summary>
    ''' Mono's DataGridView never raises CellContentDoubleClick, so the double-click on the cell is
    ''' handled instead; unlike the content event it also comes from the header row, which is left out.
    ''' </summary>
    Private Sub DataGridView1_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick

        ' Column 2 holds the concept and column 1 the subgroup. Both labels are set before
        ' detalleconceptos is shown, and on the totals row the DBNull cells turn into empty text.
        If e.ColumnIndex = 2 And e.RowIndex >= 0 Then
            Label1.Text = DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString
            Label2.Text = DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex - 1).Value.ToString
            detalleconceptos.Show()


        End If
    End Sub

    Private Sub DataGridView1_RowsAdded(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles DataGridView1.RowsAdded
        ' Styles only row 0, whichever rows were added, and repeats on every RowsAdded event.
        ' Columns 3 to 6 are also right-aligned and given the "N0" number format.
        DataGridView1.Rows(0).Cells(0).Style.BackColor = Color.AliceBlue
        DataGridView1.Rows(0).Cells(0).Style.ForeColor = Color.Navy

        DataGridView1.Rows(0).Cells(1).Style.BackColor = Color.AliceBlue
        DataGridView1.Rows(0).Cells(1).Style.ForeColor = Color.Navy

        DataGridView1.Rows(0).Cells(2).Style.BackColor = Color.AliceBlue
        DataGridView1.Rows(0).Cells(2).Style.ForeColor = Color.Navy

        DataGridView1.Rows(0).Cells(3).Style.Alignment = DataGridViewContentAlignment.TopRight
        DataGridView1.Rows(0).Cells(3).Style.Format = "N0"
        DataGridView1.Rows(0).Cells(3).Style.BackColor = Color.AliceBlue
        DataGridView1.Rows(0).Cells(3).Style.ForeColor = Color.Navy

        DataGridView1.Rows(0).Cells(4).Style.Alignment = DataGridViewContentAlignment.TopRight
        DataGridView1.Rows(0).Cells(4).Style.Format = "N0"
        DataGridView1.Rows(0).Cells(4).Style.BackColor = Color.AliceBlue
        DataGridView1.Rows(0).Cells(4).Style.ForeColor = Color.Navy

        DataGridView1.Rows(0).Cells(5).Style.Alignment = DataGridViewContentAlignment.TopRight
        DataGridView1.Rows(0).Cells(5).Style.Format = "N0"
        DataGridView1.Rows(0).Cells(5).Style.BackColor = Color.AliceBlue
        DataGridView1.Rows(0).Cells(5).Style.ForeColor = Color.Navy

        DataGridView1.Rows(0).Cells(6).Style.Alignment = DataGridViewContentAlignment.TopRight
        DataGridView1.Rows(0).Cells(6).Style.Format = "N0"
        DataGridView1.Rows(0).Cells(6).Style.BackColor = Color.AliceBlue
        DataGridView1.Rows(0).Cells(6).Style.ForeColor = Color.Navy
    End Sub

    ''' <summary>
    ''' Only this form is closed.
    ''' </summary>
    Private Sub SalirToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalirToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub ConfigurarPáginaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConfigurarPáginaToolStripMenuItem.Click
        ' Resetting pag makes a later preview or print number its pages from 1.
        pag = 0
        Try
            With PageSetupDialog1
                .Document = PrintDocument1
                ' The dialog edits the document's current default settings, and they are copied
                ' back only when the user confirms with OK.
                .PageSettings = PrintDocument1.DefaultPageSettings
            End With

            If PageSetupDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                PrintDocument1.DefaultPageSettings = PageSetupDialog1.PageSettings
            End If
        Catch ex As Exception
            MsgBox("Se produjo un error al intentar Configurar la Página. Asegúrese de que usted tiene actualmente acceso a una impresora. Una impresora debe estar conectada y accesible para la vista preliminar para trabajar.", , Me.Text)
        End Try
    End Sub

    Private Sub VistaPreeeliminarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VistaPreeeliminarToolStripMenuItem.Click
        pag = 0
        ' Both counters start at the grid's row count, totals row included, before the preview
        ' renders any page.
        conteofilas = DataGridView1.RowCount
        conteofilas2 = conteofilas
        Try
            PrintPreviewDialog1.Document = PrintDocument1
            PrintPreviewDialog1.ShowDialog()
        Catch ex As Exception
            MsgBox("Un error a ocurrido mientras se trataba de cargar lavista previa del documento. Asegúrese que tener acceso a una impresora.Una impresora debe estar conectada para que la vista previa funcione.", MsgBoxStyle.OkOnly, Me.Text)
        End Try
    End Sub

    Private Sub ImprimirToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripMenuItem1.Click
        pag = 0
        Try
            ' Same setup as the preview, so printing also starts from the full row count and page
            ' 1.
            conteofilas = DataGridView1.RowCount
            conteofilas2 = conteofilas
            PrintDialog1.Document = PrintDocument1
            If PrintDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' Mono's preview leaves its own print controller on the document; this one prints.
                PrintDocument1.PrintController = New System.Drawing.Printing.StandardPrintController
                PrintDocument1.Print()
            End If
        Catch ex As Exception
            MsgBox("Se produjo un error al intentar cargar el documento para la Impresión. Asegúrese de que usted tiene actualmente acceso a una impresora. Una impresora debe estar conectada y accesible para la vista preliminar para trabajar.", , Me.Text)
        End Try
    End Sub

    Private Sub ExportarAXLSToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportarAXLSToolStripMenuItem.Click
        Dim oExcel As Microsoft.Office.Interop.Excel.Application
        Dim oBook As Microsoft.Office.Interop.Excel.Workbook
        Dim oSheet As Microsoft.Office.Interop.Excel.Worksheet
        ' Excel and a workbook are created before the save dialog appears. Because of this, the
        ' Finally block always has objects to close, even when the user cancels.
        oExcel = New Microsoft.Office.Interop.Excel.Application
        oBook = oExcel.Workbooks.Add
        oSheet = oBook.Sheets(1)

        SaveFileDialog1.DefaultExt = "xls"
        SaveFileDialog1.Filter = "Archivos de Microsoft Excel (*.xls)|*.xls"
        Dim fecha As String
        Dim dia As String
        Dim mes As String
        Dim año As String
        ' Day and month are padded to two digits, so day 5 becomes "05" and day 12 stays "12". The
        ' result is the dd-mm-yyyy part of the suggested file name.
        If DateTime.Today.Day < 10 Then
            dia = "0" & DateTime.Today.Day.ToString
        Else
            dia = DateTime.Today.Day.ToString
        End If
        If DateTime.Today.Month < 10 Then
            mes = "0" & DateTime.Today.Month.ToString
        Else
            mes = DateTime.Today.Month.ToString
        End If
        año = DateTime.Today.Year.ToString
        fecha = dia & "-" & mes & "-" & año
        SaveFileDialog1.FileName = "AperturaPorConceptos_" & fecha & ".xls"

        Try
            If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                If SaveFileDialog1.FileName <> "" Then
                    Windows.Forms.Cursor.Current = Cursors.WaitCursor
                    For i As Integer = 0 To DataGridView1.ColumnCount - 1
                        ' Sheet row 1 takes the grid column names, which are the query's aliases
                        ' such as NETO ($). Grid row i then goes to sheet row i + 2.
                        oSheet.Cells(1, i + 1) = DataGridView1.Columns(i).Name
                        oSheet.Cells(1, i + 1).Font.Bold = True
                    Next
                    For i As Integer = 0 To DataGridView1.RowCount - 1
                        For j As Integer = 0 To DataGridView1.ColumnCount - 1
                            ' Columns after the concept hold amounts. A DBNull amount is written
                            ' as 0, and any other amount is written with number format "0", which
                            ' shows no decimals.
                            If j > 2 Then
                                If DataGridView1.Item(j, i).Value Is DBNull.Value Then
                                    oSheet.Cells(i + 2, j + 1) = 0
                                Else
                                    oSheet.Cells(i + 2, j + 1) = DataGridView1.Item(j, i).Value
                                    oSheet.Cells(i + 2, j + 1).numberformat = "0"
                                End If
                            Else
                                oSheet.Cells(i + 2, j + 1) = DataGridView1.Item(j, i).Value
                            End If
                            ' Resizes the column after every cell, so each column ends up fitted
                            ' to all the rows written so far.
                            oSheet.Columns(j + 1).AutoFit()
                        Next
                    Next
                    ' Saving through the worksheet writes the whole workbook to the path chosen in
                    ' the dialog.
                    oSheet.SaveAs(SaveFileDialog1.FileName)
                    MessageBox.Show("Archivo Guardado", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show("Debe Elegir Archivo", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        Catch ex As Exception
            ' A failed save, such as a file open elsewhere, is reported and the program goes on.
            MessageBox.Show("No se pudo guardar el archivo: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Excel is closed and its objects released whether the file was saved, no name was
            ' given, the dialog was cancelled or the save failed.
            oBook.Close()
            oExcel.Quit()
            releaseObject(oExcel)
            releaseObject(oBook)
            releaseObject(oSheet)
            Me.Cursor = Cursors.Default
        End Try

    End Sub
    ''' <summary>
    ''' ReleaseComObject lowers the COM reference count of the wrapper. Setting obj to Nothing
    ''' clears only this ByVal parameter, and GC.Collect runs after every call, whether the release
    ''' succeeded or failed.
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

    ''' <summary>
    ''' Runs once per page. It draws the title block and column titles, then prints rows from reglon
    ''' onward until 34 lines are used, with group headings counting as lines. It decides whether
    ''' another page follows from conteofilas.
    ''' </summary>
    Private Sub pdoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        'Declarar los objetos para el PrintPage
        'fuentes:
        Dim fTitulo As New Font("Microsoft Sans Serif", 10)
        Dim fTitulo2 As New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
        Dim fNormal As New Font("Microsoft Sans Serif", 8)
        Dim fNegrita As New Font("Microsoft Sans Serif", 8, FontStyle.Bold)

        Dim format As StringFormat
        Dim intAlto As Integer
        Dim intancho As Integer
        Dim x As Integer
        Dim incre As Integer
        Dim incre2 As Integer
        Dim columna As Integer
        Dim total As Integer
        ' Printable height and width are worked out from the paper size minus the margins. The
        ' drawing below uses fixed coordinates, and x and incre set here are replaced before any
        ' row is drawn.
        With PrintDocument1.DefaultPageSettings
            ' Get the height of the page. This does not take margins into account.
            intAlto = .PaperSize.Height
            ' Remove the top margin
            intAlto -= .Margins.Top
            ' Remove the Bottom Margin
            intAlto -= .Margins.Bottom

            ' Get the width of the page. This does not take margins into account.
            intancho = .PaperSize.Width
            ' Remove the left margin
            intancho -= .Margins.Left
            ' Remove the right margin
            intancho -= .Margins.Right

            x = .Margins.Left
            incre = .Margins.Top


        End With

        ' If a PageSetting is set to Landscape, then reverse the height and width.
        If PrintDocument1.DefaultPageSettings.Landscape Then
            ' total is borrowed as the temporary for the swap and is set to 0 again before it
            ' counts headings.
            total = intAlto
            intAlto = intancho
            intancho = total
        End If
        e.Graphics.DrawString("RESUMEN DE CONSUMO GENERAL- APERTURA POR CONCEPTOS", fTitulo2, System.Drawing.Brushes.Black, 40, 40)

        e.Graphics.DrawString("Fecha Reporte", fTitulo, System.Drawing.Brushes.Black, 40, 60)
        ' Today's date in the current culture's short format.
        e.Graphics.DrawString(": " & DateTime.Today.ToShortDateString, fTitulo, System.Drawing.Brushes.Black, 150, 60)

        e.Graphics.DrawString("Cliente", fTitulo, System.Drawing.Brushes.Black, 40, 80)
        ' Client name, Rut and code come from controls on the ConsumoGeneral and inicial forms, so
        ' those forms must be loaded when printing.
        e.Graphics.DrawString(": " & ConsumoGeneral.Label2.Text, fTitulo, System.Drawing.Brushes.Black, 150, 80)

        e.Graphics.DrawString("Rut", fTitulo, System.Drawing.Brushes.Black, 40, 100)
        e.Graphics.DrawString(": " & ConsumoGeneral.Label5.Text, fTitulo, System.Drawing.Brushes.Black, 150, 100)

        e.Graphics.DrawString("Código Cliente", fTitulo, System.Drawing.Brushes.Black, 300, 100)
        e.Graphics.DrawString(": " & inicial.ComboBox2.Text, fTitulo, System.Drawing.Brushes.Black, 410, 100)

        e.Graphics.DrawString("Factura N°", fTitulo, System.Drawing.Brushes.Black, 40, 120)

        e.Graphics.DrawString("Fecha Emisión", fTitulo, System.Drawing.Brushes.Black, 300, 120)
        e.Graphics.DrawString(": " & inicial.ComboBox1.Text, fTitulo, System.Drawing.Brushes.Black, 410, 120)

        ' imprimir cabeceras
        e.Graphics.DrawLine(Pens.Black, 43, 160, 800, 160)

        ' The first data line sits at y 220 and the column titles 40 units above it, at y 180.
        ' Each later line moves down 20.
        incre = 220


        x = 45
        incre2 = 0
        columna = 0
        total = 0
        ''   imprimir cabeceras columnas
        format = New StringFormat
        ' Far alignment makes the x given for each amount column the right edge of its text, so
        ' the numbers line up on their last digit.
        format.Alignment = StringAlignment.Far
        e.Graphics.DrawString("Grupo / SubGrupo", fNegrita, System.Drawing.Brushes.Black, x, incre - 40)
        e.Graphics.DrawString("Concepto", fNegrita, System.Drawing.Brushes.Black, 300, incre - 40)
        e.Graphics.DrawString("NETO", fNegrita, System.Drawing.Brushes.Black, 590, incre - 40, format)
        e.Graphics.DrawString("DESCTO", fNegrita, System.Drawing.Brushes.Black, 660, incre - 40, format)
        e.Graphics.DrawString("IVA", fNegrita, System.Drawing.Brushes.Black, 730, incre - 40, format)
        e.Graphics.DrawString("TOTAL", fNegrita, System.Drawing.Brushes.Black, 800, incre - 40, format)

        ' matiene el ciclo reglon hasta que llegue al final 
        While (incre2 < 34 And reglon < conteofilas2)

            Do While (columna < 7)
                Select Case columna
                    Case 0
                        ' On a normal row the heading is drawn at the current line, the row moves
                        ' down 20, and the heading counts as a line, lowering total by 1. For
                        ' example, groups A, A, B start at 220 and put heading A at 220, its rows
                        ' at 240 and 260, heading B at 280 and its row at 300. On the last row the
                        ' empty group text only adds a 20-unit gap and is not counted.
                        If grupo <> DataGridView1(columna, reglon).Value.ToString() Then
                            If reglon = DataGridView1.Rows.Count - 1 Then
                                incre = incre + 20
                                e.Graphics.DrawString(DataGridView1(columna, reglon).Value.ToString, fNegrita, System.Drawing.Brushes.Black, x, incre)
                            Else
                                e.Graphics.DrawString(DataGridView1(columna, reglon).Value.ToString, fNegrita, System.Drawing.Brushes.Black, x, incre)
                                incre = incre + 20
                                incre2 = incre2 + 1
                                total = total - 1
                            End If

                            grupo = DataGridView1(columna, reglon).Value.ToString()

                        End If


                    Case 1
                        ' Subgroup text is indented to x 60, under the group heading drawn at x
                        ' 45.
                        e.Graphics.DrawString(DataGridView1(columna, reglon).Value.ToString, fNormal, System.Drawing.Brushes.Black, 60, incre)
                    Case 2
                        If reglon = DataGridView1.Rows.Count - 1 Then
                            ' The last grid row is labelled TOTAL, since its concept cell is
                            ' empty.
                            e.Graphics.DrawString("TOTAL", fNegrita, System.Drawing.Brushes.Black, 300, incre)
                        Else
                            e.Graphics.DrawString(DataGridView1(columna, reglon).Value.ToString, fNormal, System.Drawing.Brushes.Black, 300, incre)
                        End If
                    Case 3
                        If reglon = DataGridView1.Rows.Count - 1 Then
                            ' The cell value, a number or the totals row's text, is converted to
                            ' Double by late binding and rounded. Formatting with "##,##0" groups
                            ' thousands with the current culture's separator, so 1234567.4 prints
                            ' as 1,234,567.
                            e.Graphics.DrawString(Strings.Format(Math.Round(DataGridView1.Rows(reglon).Cells(columna).Value), "##,##0"), fNegrita, System.Drawing.Brushes.Black, 590, incre, format)
                        Else
                            e.Graphics.DrawString(Strings.Format(Math.Round(DataGridView1.Rows(reglon).Cells(columna).Value), "##,##0"), fNormal, System.Drawing.Brushes.Black, 590, incre, format)
                        End If

                    Case 4
                        If reglon = DataGridView1.Rows.Count - 1 Then
                            e.Graphics.DrawString(Strings.Format(Math.Round(DataGridView1.Rows(reglon).Cells(columna).Value), "##,##0"), fNegrita, System.Drawing.Brushes.Black, 660, incre, format)
                        Else
                            e.Graphics.DrawString(Strings.Format(Math.Round(DataGridView1.Rows(reglon).Cells(columna).Value), "##,##0"), fNormal, System.Drawing.Brushes.Black, 660, incre, format)
                        End If
                    Case 5
                        If reglon = DataGridView1.Rows.Count - 1 Then
                            e.Graphics.DrawString(Strings.Format(Math.Round(DataGridView1.Rows(reglon).Cells(columna).Value), "##,##0"), fNegrita, System.Drawing.Brushes.Black, 730, incre, format)
                        Else
                            e.Graphics.DrawString(Strings.Format(Math.Round(DataGridView1.Rows(reglon).Cells(columna).Value), "##,##0"), fNormal, System.Drawing.Brushes.Black, 730, incre, format)
                        End If
                    Case 6
                        If reglon = DataGridView1.Rows.Count - 1 Then
                            e.Graphics.DrawString(Strings.Format(Math.Round(DataGridView1.Rows(reglon).Cells(columna).Value), "##,##0"), fNegrita, System.Drawing.Brushes.Black, 800, incre, format)
                        Else
                            e.Graphics.DrawString(Strings.Format(Math.Round(DataGridView1.Rows(reglon).Cells(columna).Value), "##,##0"), fNormal, System.Drawing.Brushes.Black, 800, incre, format)
                        End If
                End Select
                columna = columna + 1
            Loop


            ' Moves to the next row and drops down one line. The column counter is reset below so
            ' the next row starts again at column 0.
            reglon = reglon + 1

            ' incremetar cuantas filas llevamos ya recorridas 
            incre = incre + 20

            incre2 = incre2 + 1

            '   resetear la columna a 0
            columna = 0
        End While
        ' The footer sits at fixed positions, y 1000 and 1020, whatever the paper size or
        ' orientation.
        pag = pag + 1
        e.Graphics.DrawLine(Pens.Black, 43, 1000, 800, 1000)
        e.Graphics.DrawString("Cybeno - Cuenta Fácil ", fTitulo, System.Drawing.Brushes.Black, 43, 1020)
        e.Graphics.DrawString("Página " & pag.ToString, fTitulo, System.Drawing.Brushes.Black, 350, 1020)
        ' total is minus the number of group heading lines printed on this page. For example, 3
        ' headings make total -3: the page held 31 rows, and another page is requested while more
        ' than 31 rows remained.
        If conteofilas > 34 + total Then
            e.HasMorePages = True
            ' 34 + total is the number of rows this page printed, so subtracting it leaves the
            ' count that the next page's test compares against.
            conteofilas = conteofilas - (34 + total)
        Else
            e.HasMorePages = False
            ' Resetting the position and the page number lets a later preview or print, such as the
            ' preview's own print button, start again from the first row on page 1.
            reglon = 0
            columna = 0
            pag = 0
            conteofilas = conteofilas2
        End If

    End Sub

End Class
