Public Class ConsumoGeneral
    ''' <summary>
    ''' Toma el cliente y su RUT de inicial; Form7 los imprime en su encabezado.
    ''' </summary>
    Private Sub ConsumoGeneral_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Label2.Text = inicial.Label2.Text
        Label5.Text = inicial.Label5.Text
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Form7.Show()
    End Sub
End Class
