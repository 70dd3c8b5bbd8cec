Module modulo
    ''' <summary>
    ''' Una factura en inicial.ComboBox1: Value es el nombre de su tabla (DB más ID_ARCHIVO) y el
    ''' combo muestra su fecha de emisión.
    ''' </summary>
    Public Class item
        Public Value As String
        Public Texto As String

        Public Overrides Function ToString() As String
            Return Texto
        End Function
    End Class
End Module
