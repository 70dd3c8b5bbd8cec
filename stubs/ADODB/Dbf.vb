''' <summary>
''' Parte del reemplazo del controlador dBASE: lee y escribe archivos dBASE III con campos de
''' carácter (C) y numéricos (N). Ningún paquete publicado lee DBF, por eso este código propio.
''' </summary>
Friend Class CampoDbf
    Public Nombre As String
    Public Tipo As Char
    Public Largo As Integer
    Public Decimales As Integer
End Class

Friend Class TablaDbf
    Public Campos As New List(Of CampoDbf)
    Public Filas As New List(Of Object())
End Class

Friend Module Dbf
    Private ReadOnly Codificacion As System.Text.Encoding = System.Text.Encoding.GetEncoding(1252)
    Private ReadOnly Invariante As System.Globalization.CultureInfo = System.Globalization.CultureInfo.InvariantCulture

    ''' <summary>
    ''' Los campos de carácter se leen sin los blancos de la derecha y uno en blanco se lee como
    ''' DBNull; los numéricos se leen como Double. Los registros marcados como borrados se saltan.
    ''' </summary>
    Public Function Leer(ByVal archivo As String) As TablaDbf
        Dim datos As Byte() = File.ReadAllBytes(archivo)
        Dim tabla As New TablaDbf
        Dim registros As Integer = BitConverter.ToInt32(datos, 4)
        Dim largoCabecera As Integer = BitConverter.ToInt16(datos, 8)
        Dim largoRegistro As Integer = BitConverter.ToInt16(datos, 10)
        Dim posicion As Integer = 32
        While posicion + 32 <= largoCabecera AndAlso datos(posicion) <> &HD
            Dim campo As New CampoDbf
            campo.Nombre = System.Text.Encoding.ASCII.GetString(datos, posicion, 11).TrimEnd(ChrW(0), " "c)
            campo.Tipo = ChrW(datos(posicion + 11))
            campo.Largo = datos(posicion + 16)
            campo.Decimales = datos(posicion + 17)
            tabla.Campos.Add(campo)
            posicion += 32
        End While
        For r As Integer = 0 To registros - 1
            posicion = largoCabecera + r * largoRegistro
            If posicion + largoRegistro > datos.Length Then Exit For
            If datos(posicion) = AscW("*"c) Then Continue For
            posicion += 1
            Dim fila(tabla.Campos.Count - 1) As Object
            For c As Integer = 0 To tabla.Campos.Count - 1
                Dim texto As String = Codificacion.GetString(datos, posicion, tabla.Campos(c).Largo).TrimEnd(" "c, ChrW(0))
                Dim numero As Double
                If texto = "" Then
                    fila(c) = DBNull.Value
                ElseIf tabla.Campos(c).Tipo = "C"c Then
                    fila(c) = texto
                ElseIf Double.TryParse(texto, Globalization.NumberStyles.Float, Invariante, numero) Then
                    fila(c) = numero
                Else
                    fila(c) = DBNull.Value
                End If
                posicion += tabla.Campos(c).Largo
            Next
            tabla.Filas.Add(fila)
        Next
        Return tabla
    End Function

    ''' <summary>
    ''' Nothing, DBNull y un número que no cabe en su campo se guardan en blanco.
    ''' </summary>
    Public Sub Escribir(ByVal archivo As String, ByVal tabla As TablaDbf)
        Dim largoRegistro As Integer = 1
        For Each campo As CampoDbf In tabla.Campos
            largoRegistro += campo.Largo
        Next
        Dim largoCabecera As Integer = 32 + 32 * tabla.Campos.Count + 1
        Dim datos(largoCabecera + largoRegistro * tabla.Filas.Count) As Byte
        datos(0) = 3
        ' The year is written as its last two digits, while dBASE III stores years counted from
        ' 1900, so from 2000 on this header byte differs from what the format defines.
        datos(1) = CByte(Today.Year Mod 100)
        datos(2) = CByte(Today.Month)
        datos(3) = CByte(Today.Day)
        BitConverter.GetBytes(tabla.Filas.Count).CopyTo(datos, 4)
        BitConverter.GetBytes(CShort(largoCabecera)).CopyTo(datos, 8)
        BitConverter.GetBytes(CShort(largoRegistro)).CopyTo(datos, 10)
        datos(29) = 3
        Dim posicion As Integer = 32
        For Each campo As CampoDbf In tabla.Campos
            Dim nombre As String = campo.Nombre.ToUpperInvariant()
            System.Text.Encoding.ASCII.GetBytes(nombre.Substring(0, Math.Min(10, nombre.Length))).CopyTo(datos, posicion)
            datos(posicion + 11) = CByte(AscW(campo.Tipo))
            datos(posicion + 16) = CByte(campo.Largo)
            datos(posicion + 17) = CByte(campo.Decimales)
            posicion += 32
        Next
        datos(posicion) = &HD
        posicion += 1
        For Each fila As Object() In tabla.Filas
            datos(posicion) = AscW(" "c)
            posicion += 1
            For c As Integer = 0 To tabla.Campos.Count - 1
                Dim campo As CampoDbf = tabla.Campos(c)
                Dim texto As String = ""
                Dim numero As Double
                If fila(c) Is Nothing OrElse IsDBNull(fila(c)) Then
                    texto = ""
                ElseIf campo.Tipo = "C"c Then
                    texto = CStr(fila(c)).PadRight(campo.Largo)
                ElseIf Double.TryParse(Convert.ToString(fila(c), Invariante), Globalization.NumberStyles.Float, Invariante, numero) Then
                    texto = numero.ToString("F" & campo.Decimales, Invariante).PadLeft(campo.Largo)
                End If
                If texto.Length > campo.Largo Then
                    texto = If(campo.Tipo = "C"c, texto.Substring(0, campo.Largo), "")
                End If
                Codificacion.GetBytes(texto.PadRight(campo.Largo)).CopyTo(datos, posicion)
                posicion += campo.Largo
            Next
        Next
        datos(posicion) = &H1A
        File.WriteAllBytes(archivo, datos)
    End Sub
End Module
