''' <summary>
''' Prints a consumption summary per cell line from dBASE tables, either to a print preview or
''' straight to a printer, one line per page and more pages when a line's rows do not fit. Both
''' print buttons open a connection on the startup folder, run the same grouped query over the
''' invoice table chosen on inicial and store the rows in rs. PrintPage then reads rs across calls,
''' using celular, grupo and incremento as shared state between pages. Page settings edited through
''' Button2 feed the page height that PrintPage uses to decide when to break.
''' </summary>
Public Class imprimetodo
    ''' <summary>
    ''' Opened at the start of each print button handler and closed at its end; rs reads through it,
    ''' so it must stay open while PrintPage runs.
    ''' </summary>
    Private condbf As New ADODB.Connection
    Private comdbf As New ADODB.Command
    Private ruta As String
    Private rs As ADODB.Recordset
    ''' <summary>
    ''' Cell number of the line being printed; PrintPage keeps drawing rows while the current row
    ''' still has this number.
    ''' </summary>
    Private celular As String = " "
    ' Indexes 0 to 3 hold neto, descto, iva and total of the line being printed.
    Private incremento(3) As Integer
    ''' <summary>
    ''' Last group heading drawn, so a run of rows with the same grupo gets one heading.
    ''' </summary>
    Private grupo As String = " "
    ''' <summary>
    ''' Entry picked in inicial.ComboBox1; its Value is put into the query as the table name.
    ''' </summary>
    Dim factura As New item
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ruta = Application.StartupPath
        ' The dBASE ODBC driver treats each .dbf file in the startup folder as a table, so
        ' factura.Value and centroco name files there.
        condbf.ConnectionString = "DefaultDir=" & ruta & ";Driver={Microsoft dBASE Driver (*.dbf)};SourceType=DBF;SourceDB=" & ruta
        condbf.Open()
        ' Needs an entry selected in inicial.ComboBox1; with SelectedIndex at -1 the Items lookup
        ' throws before the Try below.
        factura = inicial.ComboBox1.Items.Item(inicial.ComboBox1.SelectedIndex)
        ' One row per user, cost centre, cell, group, item and concept, with summed amounts; for
        ' valor 1000 and descue 0 the row gets IVA 190 and TOTAL 1190.
        comdbf.CommandText = "select b.usuario, b.nombre, CELULAR, GRUPO, ITEM , concepto,sum(durac) as [UNIDADES UTILIZADAS],sum(valor) as NETO,sum(descue) as DESCTO, sum((valor+descue)*0.19) as IVA, sum((valor+descue)*1.19) as TOTAL from " & factura.Value & " a, centroco b where a.celular=b.numero group by b.usuario, b.nombre, celular, grupo, item, concepto"
        comdbf.ActiveConnection = condbf
        Me.rs = comdbf.Execute
        Try
            ' Indica que el texto en el formulario a presentar como documento
            ' a la vista preliminar lo proporciona el objeto PrintDocument1.
            Me.PrintPreviewDialog1.Document = Me.PrintDocument1
            'Despliega el cuadro y ubica el documento en la vista preliminar
            'para iniciar la impresión.
            Me.PrintPreviewDialog1.ShowDialog()
        Catch ex As Exception
            MsgBox("Se produjo un error al intentar cargar el documento para la vista preliminar. " & _
            "Asegúrese de que usted tiene actualmente acceso a una impresora. Una impresora debe estar conectada y accesible para la vista preliminar para trabajar.", MsgBoxStyle.OkOnly, Me.Text)

        End Try
        ' ShowDialog is modal, so the connection closes only after the preview window is shut.
        condbf.Close()
    End Sub

    ''' <summary>
    ''' Each call prints one line's summary, or the part of it that fits the page. rs is shared across
    ''' calls and must already sit on the row to print; it is left on the next row, or back on the
    ''' first row after the last page. The query must return at least one row.
    ''' </summary>
    Private Sub pdoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim fuente As New Font("Microsoft Sans Serif", 10)
        Dim fuente1 As New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
        Dim fuente2 As New Font("Microsoft Sans Serif", 8)
        Dim fuente3 As New Font("Microsoft Sans Serif", 8, FontStyle.Bold)
        Dim centrar As Drawing.StringFormat
        'para la configuracion del documento----------
        Dim Pag As System.Drawing.Printing.PageSettings = PrintDocument1.DefaultPageSettings
        ' PaperSize and Margins are in hundredths of an inch: 1100-high paper with 100 margins top
        ' and bottom gives 900.
        Dim altoHoja_imprc As Integer = Pag.PaperSize.Height - Pag.Margins.Top - Pag.Margins.Bottom
        Dim anchoHoja_imprc As Integer = Pag.PaperSize.Width - Pag.Margins.Left - Pag.Margins.Right
        Dim margenArri As Integer = Pag.Margins.Top
        Pag = Nothing
        ' Orientación de hoja para memorizar la altura
        If PrintDocument1.DefaultPageSettings.Landscape Then
            Dim TempJ As Integer = altoHoja_imprc
            altoHoja_imprc = anchoHoja_imprc
            anchoHoja_imprc = TempJ
        End If

        '------------

        e.Graphics.DrawString("RESUMEN DE CONSUMO", fuente1, Brushes.Black, 40, 40)
        e.Graphics.DrawString("Fecha Reporte", fuente, Brushes.Black, 40, 60)
        ' Today's date in the culture's short format, such as dd/MM/yyyy.
        e.Graphics.DrawString(": " & Date.Today.ToShortDateString, fuente, Brushes.Black, 150, 60)
        e.Graphics.DrawString("Cliente", fuente, Brushes.Black, 40, 80)
        ' These header values come from the inicial and ConsultaporUsuario forms, which must
        ' already be filled.
        e.Graphics.DrawString(": " & inicial.Label2.Text, fuente, Brushes.Black, 150, 80)
        e.Graphics.DrawString("Código Cliente", fuente, Brushes.Black, 40, 100)
        e.Graphics.DrawString(": " & inicial.ComboBox2.Text, fuente, Brushes.Black, 150, 100)
        e.Graphics.DrawString("Usuario", fuente, Brushes.Black, 40, 120)
        ' Usuario, celular and nombre come from the current row, which is the first row of the
        ' line on this page.
        e.Graphics.DrawString(": " & rs.Fields("usuario").Value.ToString, fuente, Brushes.Black, 150, 120)
        e.Graphics.DrawString("Celular", fuente, Brushes.Black, 40, 140)
        e.Graphics.DrawString(": " & rs.Fields("celular").Value.ToString, fuente, Brushes.Black, 150, 140)
        e.Graphics.DrawString("Centro de Costo", fuente, Brushes.Black, 300, 140)
        e.Graphics.DrawString(": " & rs.Fields("nombre").Value.ToString, fuente, Brushes.Black, 410, 140)
        e.Graphics.DrawString("Factura N°", fuente, Brushes.Black, 40, 160)
        e.Graphics.DrawString(": " & ConsultaporUsuario.Label_factura.Text, fuente, Brushes.Black, 150, 160)
        e.Graphics.DrawString("Fecha Emisión", fuente, Brushes.Black, 300, 160)
        e.Graphics.DrawString(": " & ConsultaporUsuario.Label_fec_emision.Text, fuente, Brushes.Black, 410, 160)
        e.Graphics.DrawLine(Pens.Black, 43, 180, 800, 180)
        Dim primer_y As Integer = 240
        Dim columnas As Integer = 0
        centrar = New Drawing.StringFormat
        ' Far alignment ends each text at the given x, so the numbers line up on their right edge
        ' at 530, 620, 680, 740 and 800.
        centrar.Alignment = Drawing.StringAlignment.Far
        e.Graphics.DrawString("UNIDADES", fuente3, Brushes.Black, 530, primer_y - 40, centrar)
        e.Graphics.DrawString("NETO", fuente3, Brushes.Black, 620, primer_y - 40, centrar)
        e.Graphics.DrawString("DESCTO", fuente3, Brushes.Black, 680, primer_y - 40, centrar)
        e.Graphics.DrawString("IVA", fuente3, Brushes.Black, 740, primer_y - 40, centrar)
        e.Graphics.DrawString("TOTAL", fuente3, Brushes.Black, 800, primer_y - 40, centrar)
        ' Resetting grupo on every page makes the first group heading always print. Later headings
        ' print only when grupo changes.
        grupo = " "
        celular = rs.Fields("celular").Value.ToString
        While (celular = rs.Fields("celular").Value.ToString)
            ' A line with more rows than the page holds goes on on the next page, where the sums
            ' carry on.
            If primer_y + 60 > margenArri + altoHoja_imprc Then
                e.HasMorePages = True
                Exit Sub
            End If
            ' Columns 0 to 7 draw one row; case 0 may push primer_y down 20 first, so the row sits
            ' under its new heading.
            While (columnas < 8)
                Select Case columnas
                    Case 0
                        If grupo <> rs.Fields("grupo").Value.ToString Then
                            e.Graphics.DrawString(rs.Fields("grupo").Value.ToString, fuente3, Brushes.Black, 45, primer_y)
                            grupo = rs.Fields("grupo").Value.ToString
                            primer_y = primer_y + 20
                        End If
                    Case 1
                        e.Graphics.DrawString(rs.Fields("item").Value.ToString, fuente2, Brushes.Black, 50, primer_y)
                    Case 2
                        e.Graphics.DrawString(rs.Fields("concepto").Value.ToString, fuente2, Brushes.Black, 250, primer_y)
                    Case 3
                        ' A null count draws the ToString of DBNull.
                        If rs.Fields("UNIDADES UTILIZADAS").Value Is DBNull.Value Then
                            e.Graphics.DrawString(rs.Fields("UNIDADES UTILIZADAS").Value.ToString, fuente2, Brushes.Black, 530, primer_y, centrar)
                        Else
                            Dim texto As String = rs.Fields("concepto").Value.ToString
                            Dim busqueda As String = "MEN"
                            Dim vuelta As Integer

                            ' InStr returns 0 when the text is not found, and Text compare ignores
                            ' case; a concepto containing MEN or MMS shows the raw count, any
                            ' other goes through ConsultaporUsuario.ahoras.
                            vuelta = InStr(1, texto, busqueda, CompareMethod.Text)
                            If vuelta = 0 Then
                                vuelta = InStr(1, texto, "MMS", CompareMethod.Text)
                            End If

                            If vuelta > 0 Then
                                e.Graphics.DrawString(rs.Fields("UNIDADES UTILIZADAS").Value.ToString, fuente2, Brushes.Black, 530, primer_y, centrar)
                            Else
                                ' CInt rounds the summed units to a whole number before they are
                                ' passed to ahoras.
                                e.Graphics.DrawString(ConsultaporUsuario.ahoras(CInt(rs.Fields("UNIDADES UTILIZADAS").Value)), fuente2, Brushes.Black, 530, primer_y, centrar)
                            End If
                        End If
                    Case 4
                        ' The "##,##0" pattern adds the culture's group separators: 1234567.6
                        ' rounds to 1234568 and prints as 1,234,568 in en-US.
                        e.Graphics.DrawString(Format(Math.Round(rs.Fields("neto").Value), "##,##0"), fuente2, Brushes.Black, 620, primer_y, centrar)
                        ' incremento holds Integers, so each addition is rounded back to a whole
                        ' number: 10 plus 2.6 stores 13.
                        incremento(0) += rs.Fields("neto").Value
                    Case 5
                        e.Graphics.DrawString(Format(Math.Round(rs.Fields("descto").Value), "##,##0"), fuente2, Brushes.Black, 680, primer_y, centrar)
                        incremento(1) += rs.Fields("descto").Value
                    Case 6
                        e.Graphics.DrawString(Format(Math.Round(rs.Fields("iva").Value), "##,##0"), fuente2, Brushes.Black, 740, primer_y, centrar)
                        incremento(2) += rs.Fields("iva").Value
                    Case 7
                        e.Graphics.DrawString(Format(Math.Round(rs.Fields("total").Value), "##,##0"), fuente2, Brushes.Black, 800, primer_y, centrar)
                        incremento(3) += rs.Fields("total").Value
                End Select
                columnas = columnas + 1
            End While
            ' Moving on before the celular test lets the While condition see the next row's
            ' number.
            rs.MoveNext()
            If rs.EOF Then
                e.HasMorePages = False
                ' Jumps to the totals after the last row, since the loop test cannot read fields
                ' at EOF.
                GoTo linea
            End If
            primer_y = primer_y + 20
            columnas = 0
        End While

' Reached either when the next row has another celular or when the rows run out.
linea:
        primer_y = primer_y + 20
        ' The totals row sits 20 below the last data row and uses the bold small font.
        e.Graphics.DrawString("TOTAL", fuente3, Brushes.Black, 45, primer_y)
        e.Graphics.DrawString(Format(Math.Round(incremento(0)), "##,##0"), fuente3, Brushes.Black, 620, primer_y, centrar)
        e.Graphics.DrawString(Format(Math.Round(incremento(1)), "##,##0"), fuente3, Brushes.Black, 680, primer_y, centrar)
        e.Graphics.DrawString(Format(Math.Round(incremento(2)), "##,##0"), fuente3, Brushes.Black, 740, primer_y, centrar)
        e.Graphics.DrawString(Format(Math.Round(incremento(3)), "##,##0"), fuente3, Brushes.Black, 800, primer_y, centrar)
        ' The sums restart for each line.
        ReDim incremento(3)
        If Not rs.EOF Then
            ' The row now current starts the next line, which gets its own page.
            celular = rs.Fields("celular").Value.ToString
            e.HasMorePages = True
            columnas = 0
            primer_y = 200
        Else
            e.HasMorePages = False
            ' Back on the first row, so the preview's own print button prints every line again.
            rs.MoveFirst()
        End If
        ' Puts back the normal cursor after the WaitCursor set at the start.
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' The dialog starts from the document's current settings, and OK writes them back, so
        ' later page-break checks in PrintPage use the new margins and orientation.
        With PageSetupDialog1
            .Document = PrintDocument1
            .PageSettings = PrintDocument1.DefaultPageSettings
        End With
        If PageSetupDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            PrintDocument1.DefaultPageSettings = PageSetupDialog1.PageSettings
        End If
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Builds the same connection and query as Button1, so a print shows the same rows as the
        ' preview.
        ruta = Application.StartupPath
        condbf.ConnectionString = "DefaultDir=" & ruta & ";Driver={Microsoft dBASE Driver (*.dbf)};SourceType=DBF;SourceDB=" & ruta
        condbf.Open()
        factura = inicial.ComboBox1.Items.Item(inicial.ComboBox1.SelectedIndex)
        comdbf.CommandText = "select b.usuario, b.nombre, CELULAR, GRUPO, ITEM , concepto,sum(durac) as [UNIDADES UTILIZADAS],sum(valor) as NETO,sum(descue) as DESCTO, sum((valor+descue)*0.19) as IVA, sum((valor+descue)*1.19) as TOTAL from " & factura.Value & " a, centroco b where a.celular=b.numero group by b.usuario, b.nombre, celular, grupo, item, concepto"
        comdbf.ActiveConnection = condbf
        Me.rs = comdbf.Execute
        ' The print dialog's printer choice goes onto PrintDocument1's PrinterSettings.
        PrintDialog1.Document = PrintDocument1

        Try
            If PrintDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' Mono's preview leaves its own print controller on the document; this one prints.
                PrintDocument1.PrintController = New System.Drawing.Printing.StandardPrintController
                ' Print raises PrintPage once per page until a call leaves HasMorePages False.
                PrintDocument1.Print()
            End If
        Catch ex As Exception
            MsgBox("Se produjo un error al intentar cargar el documento para la Impresión. " & _
            "Asegúrese de que usted tiene actualmente acceso a una impresora. Una impresora debe estar conectada y accesible para la vista preliminar para trabajar.", MsgBoxStyle.OkOnly, Me.Text)
        End Try
        ' Print runs the PrintPage calls before returning, so the connection is closed only
        ' afterwards, also when printing fails.
        condbf.Close()
    End Sub
End Class
