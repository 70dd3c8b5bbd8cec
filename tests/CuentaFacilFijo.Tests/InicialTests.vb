Public Class InicialTests
    <Fact>
    Public Sub EligeClienteYFactura()
        EnProceso(Me, Sub()
                   Dim principal = AbreInicial()
                   Assert.Equal({"05/10/2026", "05/11/2026"}, principal.ComboBox1.Items.Cast(Of Object).Select(Function(f) f.ToString).ToArray())
                   Assert.Equal("Comercial Los Andes Ltda.", principal.Label2.Text)
                   Assert.Equal("76.543.210-K", principal.Label5.Text)
                   Assert.Equal("1001", principal.Label3.Text)
                   principal.ComboBox1.SelectedIndex = 1
                   Assert.Equal("1002", principal.Label3.Text)
               End Sub)
    End Sub
End Class
