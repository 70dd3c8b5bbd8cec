''' <summary>
''' Pantalla principal. Lista los clientes de cargas.dbf y sus facturas; la factura elegida en
''' ComboBox1 es la que leen todas las demás pantallas.
''' </summary>
Public Class inicial
    Private condbf As New ADODB.Connection
    Private comdbf As New ADODB.Command
    Private ruta As String
    Private rs As ADODB.Recordset

    Private Sub inicial_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ruta = Application.StartupPath
        condbf.ConnectionString = "DefaultDir=" + ruta + ";Driver={Microsoft dBASE Driver (*.dbf)};SourceType=DBF;SourceDB=" + ruta
        Try
            condbf.Open()
            comdbf.CommandText = "select distinct CODIGO from cargas.dbf"
            comdbf.ActiveConnection = condbf
            rs = comdbf.Execute
            While Not rs.EOF
                ComboBox2.Items.Add(rs.Fields("CODIGO").Value.ToString)
                rs.MoveNext()
            End While
            condbf.Close()
        Catch ex As Exception
            condbf.Close()
            MsgBox("No existe información cargada en el sistema", MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' Llena ComboBox1 con las facturas del cliente elegido, cada una con su fecha de emisión, y
    ''' elige la primera.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        Dim comando As New ADODB.Command
        ComboBox1.Items.Clear()
        condbf.Open()
        comando.ActiveConnection = condbf
        comando.CommandText = "select ID_ARCHIVO, FECHA from cargas.dbf where CODIGO = ?"
        comando.Parameters.Append(comando.CreateParameter("codigo", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 50, ComboBox2.SelectedItem.ToString))
        rs = comando.Execute
        While Not rs.EOF
            Dim factura As New item
            factura.Value = "DB" & rs.Fields("ID_ARCHIVO").Value.ToString
            factura.Texto = rs.Fields("FECHA").Value.ToString
            ComboBox1.Items.Add(factura)
            rs.MoveNext()
        End While
        condbf.Close()
        If ComboBox1.Items.Count > 0 Then
            ComboBox1.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Muestra el nombre y el RUT del cliente y el folio, tomados de la tabla de la factura.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        Dim factura As item = ComboBox1.SelectedItem
        Try
            condbf.Open()
            comdbf.CommandText = "select NOMBRE, RUT, FOLIO from " & factura.Value
            comdbf.ActiveConnection = condbf
            rs = comdbf.Execute
            Label2.Text = rs.Fields("NOMBRE").Value.ToString
            Label5.Text = rs.Fields("RUT").Value.ToString
            Label3.Text = rs.Fields("FOLIO").Value.ToString
            condbf.Close()
        Catch ex As Exception
            condbf.Close()
            MsgBox("No se pudo leer la factura " & factura.Value, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ConsumoGeneral.Show()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ConsultaporUsuario.Show()
    End Sub

    ''' <summary>
    ''' Resumen General y el Mantenedor ejecutan los programas auxiliares al cargar, por eso
    ''' Progreso queda a la vista mientras cargan.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Progreso.Show()
        Progreso.Refresh()
        nuevoXXX.Show()
        Progreso.Close()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Progreso.Show()
        Progreso.Refresh()
        NuevoMantenedor.Show()
        Progreso.Close()
    End Sub
End Class
