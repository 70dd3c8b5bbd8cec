Public Class ConsultaporUsuario
    ''' <summary>
    ''' Toma el folio y la fecha de emisión de inicial; imprimetodo los imprime en cada página.
    ''' </summary>
    Private Sub ConsultaporUsuario_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Label_factura.Text = inicial.Label3.Text
        Label_fec_emision.Text = inicial.ComboBox1.Text
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        imprimetodo.Show()
    End Sub

    ''' <summary>
    ''' Segundos como hh:mm:ss, con las horas sin tope y de al menos dos cifras: 3725 da
    ''' "01:02:05" y 360000 da "100:00:00".
    ''' </summary>
    Public Function ahoras(ByVal segundos) As String
        Dim total As Long = CLng(segundos)
        Return Format(total \ 3600, "00") & ":" & Format((total Mod 3600) \ 60, "00") & ":" & Format(total Mod 60, "00")
    End Function
End Class
