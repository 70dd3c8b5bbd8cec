''' <summary>
''' Drives the main form inicial: its invoice list and the client labels it fills, the buttons that
''' open each screen with the chosen invoice's data, and the Salir items that close those screens
''' again. Screens are read back through Formas after each click. Load handlers attached before the
''' clicks record whether the Progreso window is showing while the Mantenedor and Resumen General
''' load.
''' </summary>
Public Class InicialTests
    <Fact>
    Public Sub EligeClienteYFactura()
        EnProceso(Me, Sub()
                          Dim principal = AbreInicial()
                          Assert.Equal({"05/10/2026", "05/11/2026"}, principal.ComboBox1.Items.Cast(Of Object).Select(Function(f) f.ToString).ToArray())
                          Assert.Equal("Comercial Los Andes Ltda.", principal.Label2.Text)
                          Assert.Equal("76.543.210-K", principal.Label5.Text)
                          Assert.Equal("1001", principal.Label3.Text)
                          ' Selecting the second invoice updates Label3 to that invoice's number,
                          ' 1002.
                          principal.ComboBox1.SelectedIndex = 1
                          Assert.Equal("1002", principal.Label3.Text)
                      End Sub)
    End Sub

    <Fact>
    Public Sub AbreCadaPantallaConLosDatosDeLaFactura()
        EnProceso(Me, Sub()
                          Dim principal = AbreInicial()
                          ' Progreso está a la vista mientras cargan el Mantenedor y Resumen General.
                          Dim conProgreso As New List(Of String)
                          ' Each Load handler records its screen only if a visible Progreso form
                          ' exists at that moment, so the list shows which loads ran behind the
                          ' progress window.
                          AddHandler Formas.NuevoMantenedor.Load, Sub() If Application.OpenForms.OfType(Of CuentaFacilFijo.Progreso).Any(Function(p) p.Visible) Then conProgreso.Add("Mantenedor")
                          AddHandler Formas.nuevoXXX.Load, Sub() If Application.OpenForms.OfType(Of CuentaFacilFijo.Progreso).Any(Function(p) p.Visible) Then conProgreso.Add("Resumen")
                          Using dialogos As New Dialogos
                              principal.Button4.PerformClick()
                              principal.Button3.PerformClick()
                          End Using
                          Assert.True(Formas.NuevoMantenedor.Visible)
                          Assert.True(Formas.nuevoXXX.Visible)
                          ' The order follows the clicks: Button4 opens the Mantenedor and Button3
                          ' Resumen General.
                          Assert.Equal({"Mantenedor", "Resumen"}, conProgreso.ToArray())

                          principal.Button1.PerformClick()
                          Assert.Equal("Comercial Los Andes Ltda.", Formas.ConsumoGeneral.Label2.Text)
                          Assert.Equal("76.543.210-K", Formas.ConsumoGeneral.Label5.Text)
                          Formas.ConsumoGeneral.Button1.PerformClick()
                          Assert.True(Formas.Form7.Visible)
                          principal.Button2.PerformClick()
                          Assert.Equal("1001", Formas.ConsultaporUsuario.Label_factura.Text)
                          Assert.Equal("05/10/2026", Formas.ConsultaporUsuario.Label_fec_emision.Text)
                          Formas.ConsultaporUsuario.Button1.PerformClick()
                          Assert.True(Formas.imprimetodo.Visible)
                          ' After every screen has opened, no Progreso window is left among the
                          ' open forms.
                          Assert.False(Application.OpenForms.OfType(Of CuentaFacilFijo.Progreso).Any())
                      End Sub)
    End Sub

    <Fact>
    Public Sub SalirCierraCadaPantalla()
        EnProceso(Me, Sub()
                          Dim principal = AbreInicial()
                          Using dialogos As New Dialogos
                              principal.Button4.PerformClick()
                              principal.Button3.PerformClick()
                          End Using
                          Formas.Form7.Show()
                          Formas.Form7.SalirToolStripMenuItem.PerformClick()
                          Formas.NuevoMantenedor.Button9.PerformClick()
                          Formas.nuevoXXX.SalirToolStripMenuItem1.PerformClick()
                          ' Form names, not titles, are compared; only inicial may remain open.
                          Assert.Equal({"inicial"}, Application.OpenForms.Cast(Of Form).Select(Function(f) f.Name).ToArray())
                      End Sub)
    End Sub
End Class
