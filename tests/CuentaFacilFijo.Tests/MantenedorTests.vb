''' <summary>
''' Covers the Mantenedor: the load that creates centroco and traducci and adds each invoice's
''' lines, naming and removing extra fields, keeping each field's value list in campoN.txt,
''' assigning values in the grid, bulk loading from a spreadsheet and deleting everything. State is
''' checked straight in the database through BaseDatos and in the text files in Carpeta, besides the
''' form's own controls. EligeArea builds on AbreMantenedor: it names Area and Cargo, which take
''' campo1 and campo2 in that order, and selects Area on the values tab, the starting point for
''' three tests. Messages collected by Dialogos are compared in full and in order.
''' </summary>
Public Class MantenedorTests
    Private Shared Function AbreMantenedor(ByVal dialogos As Dialogos) As CuentaFacilFijo.NuevoMantenedor
        AbreInicial().Button4.PerformClick()
        Return Formas.NuevoMantenedor
    End Function

    Private Shared Function Numeros() As String()
        ' Numbers are sorted so the checks do not depend on the order in which the table returns
        ' rows.
        Return BaseDatos("select numero from centroco").Select(Function(f) f("numero").ToString).OrderBy(Function(n) n).ToArray()
    End Function

    <Fact>
    Public Sub CargaCreaTablasYAgregaLasLineasDeCadaFactura()
        EnProceso(Me, Sub()
                          Using dialogos As New Dialogos
                              AbreMantenedor(dialogos).Close()
                              Assert.Equal({"56912345671", "56912345672", "56912345673", "56912345674"}, Numeros())
                              Assert.True(BaseDatos("select * from centroco")(0).ContainsKey("usuario"))
                              ' traducci holds one row per extra field, six in all, whether named
                              ' or not.
                              Assert.Equal(6, BaseDatos("select campo from traducci").Count)
                              ' Abierto otra vez encuentra sus tablas y no repite líneas.
                              Formas.inicial.Button4.PerformClick()
                              Assert.Equal(4, Numeros().Length)
                              Assert.Empty(dialogos.Mensajes)
                          End Using
                      End Sub)
    End Sub

    <Fact>
    Public Sub EditarCamposAgregaYQuita()
        EnProceso(Me, Sub()
                          Using dialogos As New Dialogos
                              Dim mantenedor = AbreMantenedor(dialogos)
                              ' Button2 removes the selected field; with nothing selected it
                              ' yields the "Sin Seleccion" message.
                              mantenedor.Button2.PerformClick()
                              ' A single space counts as empty and yields "Campo Vacío" instead of
                              ' naming a field.
                              mantenedor.TextBox1.Text = " "
                              mantenedor.Button1.PerformClick()
                              mantenedor.TextBox1.Text = "Area"
                              mantenedor.Button1.PerformClick()
                              mantenedor.TextBox1.Text = "Cargo"
                              mantenedor.Button1.PerformClick()
                              ' Names fill traducci rows in order, so Area and Cargo take the
                              ' first two and the third stays null.
                              Assert.Equal({"Area", "Cargo", Nothing}, BaseDatos("select nombre from traducci").Take(3).Select(Function(f) If(IsDBNull(f("nombre")), Nothing, f("nombre"))).ToArray())

                              BaseDatos("update centroco set campo1 = 'Ventas'")
                              File.WriteAllText(Path.Combine(Carpeta, "campo1.txt"), "Ventas" & vbCrLf)
                              ' Removing Area, the first item, must clear it everywhere: its
                              ' traducci name, the campo1 value of each line and the contents of
                              ' campo1.txt.
                              mantenedor.ListBox1.SelectedIndex = 0
                              mantenedor.Button2.PerformClick()
                              Assert.Equal({"Cargo"}, mantenedor.ListBox1.Items.Cast(Of String).ToArray())
                              Assert.True(IsDBNull(BaseDatos("select nombre from traducci where campo = 'campo1'")(0)("nombre")))
                              Assert.Empty(BaseDatos("select numero from centroco where campo1 <> ''"))
                              Assert.Equal("", File.ReadAllText(Path.Combine(Carpeta, "campo1.txt")))
                              ' El nombre siguiente ocupa el espacio libre.
                              mantenedor.TextBox1.Text = "Zona"
                              mantenedor.Button1.PerformClick()
                              ' The freed campo1 slot is reused while campo2 is still taken.
                              Assert.Equal("Zona", BaseDatos("select nombre from traducci where campo = 'campo1'")(0)("nombre"))
                              Assert.Equal({"Sin Seleccion", "Campo Vacío"}, dialogos.Mensajes.ToArray())
                          End Using
                      End Sub)
    End Sub

    ''' <summary>Nombra Area y Cargo y elige Area en Editar Valores.</summary>
    Private Shared Function EligeArea(ByVal dialogos As Dialogos) As CuentaFacilFijo.NuevoMantenedor
        Dim mantenedor = AbreMantenedor(dialogos)
        For Each nombre As String In {"Area", "Cargo"}
            mantenedor.TextBox1.Text = nombre
            mantenedor.Button1.PerformClick()
        Next
        ' On the values tab, ComboBox1 index 0 is Area, so the value list and the grid edits refer
        ' to campo1.
        mantenedor.TabControl1.SelectedTab = mantenedor.TabPage2
        mantenedor.ComboBox1.SelectedIndex = 0
        Return mantenedor
    End Function

    <Fact>
    Public Sub EditarValoresGuardaLaListaDelCampo()
        EnProceso(Me, Sub()
                          Using dialogos As New Dialogos
                              Dim mantenedor = EligeArea(dialogos)
                              ' The grid shows the number plus one column per named field, in
                              ' field order.
                              Assert.Equal({"NUMERO", "Area", "Cargo"}, mantenedor.grid.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.HeaderText).ToArray())
                              For Each valor As String In {"Ventas", "Finanzas", ""}
                                  mantenedor.TextBox2.Text = valor
                                  ' Button4 adds the value; the empty string adds nothing and
                                  ' raises "Campo Vacío".
                                  mantenedor.Button4.PerformClick()
                              Next
                              mantenedor.ListBox2.SelectedIndex = 0
                              ' Button6 removes the selected value, here Ventas, and the file
                              ' keeps only Finanzas.
                              mantenedor.Button6.PerformClick()
                              Assert.Equal({"Finanzas"}, File.ReadAllLines(Path.Combine(Carpeta, "campo1.txt")))
                              ' Elegido otra vez, el campo muestra la lista guardada.
                              mantenedor.ComboBox1.SelectedIndex = 1
                              ' Switching to Cargo and back reloads Area's list from campo1.txt
                              ' into both ListBox2 and ComboBox2.
                              mantenedor.ComboBox1.SelectedIndex = 0
                              Assert.Equal({"Finanzas"}, mantenedor.ListBox2.Items.Cast(Of String).ToArray())
                              Assert.Equal({"Finanzas"}, mantenedor.ComboBox2.Items.Cast(Of String).ToArray())
                              mantenedor.ListBox2.ClearSelected()
                              ' With nothing selected, Button6 only warns.
                              mantenedor.Button6.PerformClick()
                              Assert.Equal({"Campo Vacío", "Sin Seleccion"}, dialogos.Mensajes.ToArray())
                          End Using
                      End Sub)
    End Sub

    <Fact>
    Public Sub AsignaValoresSoloEnLaColumnaDelCampo()
        EnProceso(Me, Sub()
                          Using dialogos As New Dialogos
                              Dim mantenedor = EligeArea(dialogos)
                              mantenedor.TextBox2.Text = "Ventas"
                              mantenedor.Button4.PerformClick()
                              Dim fila As Integer = mantenedor.grid.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells(0).Value.ToString = "56912345672").Index
                              ' The number's cell becomes current so that the ComboBox2 choice
                              ' applies to that line.
                              mantenedor.grid.CurrentCell = mantenedor.grid(0, fila)
                              ' Choosing a value from ComboBox2 writes it at once to campo1 of the
                              ' current line.
                              mantenedor.ComboBox2.SelectedIndex = 0
                              Assert.Equal("Ventas", BaseDatos("select campo1 from centroco where numero = '56912345672'")(0)("campo1"))

                              ' A Cancel reply to the save prompt drops the edit to column 1, so
                              ' campo1 keeps Ventas.
                              dialogos.Respuesta = DialogResult.Cancel
                              mantenedor.grid(1, fila).Value = "Otra"
                              dialogos.Respuesta = DialogResult.OK
                              ' Column 2 belongs to Cargo, which is not the field chosen in
                              ' ComboBox1, so even with OK the edit is refused and campo2 stays
                              ' null.
                              mantenedor.grid(2, fila).Value = "Jefe"
                              Assert.Equal({"Ventas", Nothing}, BaseDatos("select campo1, campo2 from centroco where numero = '56912345672'").Select(Function(f) {f("campo1"), If(IsDBNull(f("campo2")), Nothing, f("campo2"))}).First())
                              Assert.Equal({"Desea Guardar este Cambio", "Desea Guardar este Cambio", "Estos cambios no seran guardados", "Debe Seleccionar el Campo antes de Editar, estos cambios no seran guardados"}, dialogos.Mensajes.ToArray())
                          End Using
                      End Sub)
    End Sub

    <Fact>
    Public Sub CargaMasivaRehaceLasAsignacionesDesdeLaPlanilla()
        EnProceso(Me, Sub()
                          Using dialogos As New Dialogos
                              Dim mantenedor = EligeArea(dialogos)
                              Dim planilla As String = Path.Combine(Carpeta, "carga.xlsx")
                              Dim excel As New Microsoft.Office.Interop.Excel.Application
                              Dim libro = excel.Workbooks.Add()
                              Dim hoja = libro.Sheets(1)
                              ' The first number goes in as a double and the second as text, so
                              ' both cell forms are read; row 2 has no third column.
                              hoja.Cells(1, 1) = 56912345671.0
                              hoja.Cells(1, 2) = "Ventas"
                              hoja.Cells(1, 3) = "Jefe"
                              hoja.Cells(2, 1) = "56912345673"
                              hoja.Cells(2, 2) = "Finanzas"
                              hoja.SaveAs(planilla)
                              ' validarExcel returns 1 for these rows, and adding a row whose
                              ' number is '569A' makes it return 0.
                              Assert.Equal(1, mantenedor.validarExcel(hoja))
                              ' Row 3 is added after SaveAs, so the file loaded below holds only
                              ' the first two rows.
                              hoja.Cells(3, 1) = "569A"
                              Assert.Equal(0, mantenedor.validarExcel(hoja))

                              mantenedor.TabControl1.SelectedTab = mantenedor.TabPage3
                              mantenedor.TextBox3.Text = planilla
                              ' Button7 runs the bulk load: values from sheet column 2 land in
                              ' campo1 and from column 3 in campo2 of the matching lines.
                              mantenedor.Button7.PerformClick()
                              Dim asignados = BaseDatos("select numero, campo1, campo2 from centroco where campo1 <> ''").ToDictionary(Function(f) f("numero").ToString, Function(f) f("campo1").ToString & "/" & If(IsDBNull(f("campo2")), "", f("campo2")))
                              Assert.Equal("Ventas/Jefe", asignados("56912345671"))
                              Assert.Equal("Finanzas/", asignados("56912345673"))
                              ' The load changes values only, so the line count stays at 4.
                              Assert.Equal(4, Numeros().Length)
                              ' campo1.txt and ListBox2 are rebuilt from the sheet's values in the
                              ' order they appear there.
                              Assert.Equal({"Ventas", "Finanzas"}, File.ReadAllLines(Path.Combine(Carpeta, "campo1.txt")))
                              Assert.Equal({"Ventas", "Finanzas"}, mantenedor.ListBox2.Items.Cast(Of String).ToArray())

                              mantenedor.TextBox3.Text = Path.Combine(Carpeta, "no-existe.xls")
                              mantenedor.Button7.PerformClick()
                              ' Una planilla que no existe no toca las listas de valores.
                              Assert.Equal({"Ventas", "Finanzas"}, File.ReadAllLines(Path.Combine(Carpeta, "campo1.txt")))
                              Assert.Equal({"Existen 2 Telefonos no considerados en su Archivo de Carga Masiva los que deberá asociar manualmente", "Archivo no Existe"}, dialogos.Mensajes.ToArray())
                          End Using
                      End Sub)
    End Sub

    <Fact>
    Public Sub EliminarTodoBorraLosDatosYRecreaBase()
        EnProceso(Me, Sub()
                          Using dialogos As New Dialogos
                              ' A base table with a row lets its clearing be checked, and the loop
                              ' repeats the whole delete to show that it works again on the
                              ' recreated base.
                              BaseDatos("create table base (NOMBRE VARCHAR(50), CELULAR NUMBER)")
                              For vez As Integer = 1 To 2
                                  BaseDatos("insert into base (NOMBRE) values ('vieja')")
                                  ' Invoice files from the datos folder are copied back on each
                                  ' pass so the Mantenedor has data to load before it is wiped.
                                  For Each archivo As String In Directory.GetFiles(Path.Combine(Carpeta, "datos"))
                                      File.Copy(archivo, Path.Combine(Carpeta, Path.GetFileName(archivo)), True)
                                  Next
                                  Dim mantenedor = AbreMantenedor(dialogos)
                                  mantenedor.TabControl1.SelectedTab = mantenedor.TabPage8
                                  ' Button20 on TabPage8 deletes the data and closes the
                                  ' Mantenedor.
                                  mantenedor.Button20.PerformClick()
                                  Assert.False(Formas.NuevoMantenedor.Visible)
                                  Assert.Empty(BaseDatos("select * from base"))
                                  ' Among .dbf and .txt files only DB1, DB2 and base remain;
                                  ' ordinal order puts the upper-case names first.
                                  Assert.Equal({"DB1.dbf", "DB2.dbf", "base.dbf"}, Directory.GetFiles(Carpeta).Select(Function(a) Path.GetFileName(a)).Where(Function(a) a.EndsWith(".dbf") OrElse a.EndsWith(".txt")).OrderBy(Function(a) a, StringComparer.Ordinal).ToArray())
                                  Assert.Empty(Formas.inicial.ComboBox2.Items)
                                  Assert.Equal("", Formas.inicial.Label2.Text)
                                  ' inicial is closed so that the next pass opens a fresh one.
                                  Formas.inicial.Close()
                              Next
                          End Using
                      End Sub)
    End Sub
End Class
