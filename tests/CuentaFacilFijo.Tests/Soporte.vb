' Ayudas de las pruebas. El programa toma su carpeta de Application.StartupPath, que es la del
' ejecutable del proceso; por eso cada prueba corre en un proceso propio, este mismo ensamblado
' ejecutado con mono, y allí en un hilo STA donde My.Forms crea formularios nuevos, sobre las
' facturas de muestra recién copiadas. Dialogos contesta los cuadros modales y guarda sus textos.
Imports System.Reflection
Imports System.Runtime.CompilerServices
Imports System.Threading

Public Module Soporte
    Friend ReadOnly Property Carpeta As String
        Get
            Return Application.StartupPath
        End Get
    End Property

    Friend ReadOnly Property Formas As CuentaFacilFijo.My.MyProject.MyForms
        Get
            Return CuentaFacilFijo.My.MyProject.Forms
        End Get
    End Property

    ''' <summary>Corre la prueba (clase y método de los argumentos); devuelve 0 si pasa.</summary>
    Public Function Main(ByVal args As String()) As Integer
        Try
            Dim clase As Type = GetType(Soporte).Assembly.GetType(args(0))
            clase.GetMethod(args(1)).Invoke(Activator.CreateInstance(clase), Nothing)
            Return 0
        Catch ex As TargetInvocationException
            Console.Error.WriteLine(ex.InnerException.ToString())
            Return 1
        End Try
    End Function

    Friend Sub EnProceso(ByVal clase As Object, ByVal prueba As Action, <CallerMemberName> Optional ByVal nombre As String = "")
        If Environment.GetEnvironmentVariable("CUENTAFACIL_PRUEBA") = nombre Then
            EnHilo(prueba)
            Return
        End If
        Dim ejecutable As String = GetType(Soporte).Assembly.Location
        Dim inicio As New ProcessStartInfo("mono", """" & ejecutable & """ " & clase.GetType().FullName & " " & nombre)
        inicio.UseShellExecute = False
        inicio.RedirectStandardError = True
        inicio.WorkingDirectory = Path.GetDirectoryName(ejecutable)
        inicio.EnvironmentVariables("CUENTAFACIL_PRUEBA") = nombre
        Using proceso As Process = Process.Start(inicio)
            Dim errores As String = proceso.StandardError.ReadToEnd()
            proceso.WaitForExit()
            Assert.True(proceso.ExitCode = 0, errores)
        End Using
    End Sub

    Private Sub EnHilo(ByVal prueba As Action)
        Dim falla As Exception = Nothing
        Dim hilo As New Thread(Sub()
                                   Try
                                       For Each archivo As String In Directory.GetFiles(Carpeta)
                                           If {".dbf", ".txt", ".xls", ".xlsx"}.Contains(Path.GetExtension(archivo).ToLower) Then File.Delete(archivo)
                                       Next
                                       For Each archivo As String In Directory.GetFiles(Path.Combine(Carpeta, "datos"))
                                           File.Copy(archivo, Path.Combine(Carpeta, Path.GetFileName(archivo)))
                                       Next
                                       Environment.CurrentDirectory = Carpeta
                                       prueba()
                                   Catch ex As Exception
                                       falla = ex
                                   End Try
                               End Sub)
        hilo.SetApartmentState(ApartmentState.STA)
        hilo.Start()
        hilo.Join()
        If falla IsNot Nothing Then Throw New Exception(falla.ToString(), falla)
    End Sub

    ''' <summary>inicial abierta con el cliente de muestra y la factura indicada.</summary>
    Friend Function AbreInicial(Optional ByVal factura As Integer = 0) As CuentaFacilFijo.inicial
        Dim principal As CuentaFacilFijo.inicial = Formas.inicial
        principal.Show()
        principal.ComboBox2.SelectedIndex = 0
        principal.ComboBox1.SelectedIndex = factura
        Return principal
    End Function

    ''' <summary>Cuántos PDF dejó la impresora PDF (cups-pdf) en ~/PDF.</summary>
    Friend Function PdfsImpresos() As Integer
        Dim salida As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        Return If(Directory.Exists(salida), Directory.GetFiles(salida, "*.pdf").Length, 0)
    End Function

    ''' <summary>Espera hasta 30 segundos a que la impresora PDF deje un archivo más.</summary>
    Friend Sub EsperaPdf(ByVal antes As Integer)
        Dim limite As Date = Now.AddSeconds(30)
        While PdfsImpresos() <= antes AndAlso Now < limite
            Thread.Sleep(250)
        End While
        Assert.True(PdfsImpresos() > antes, "La impresora PDF no dejó ningún archivo")
    End Sub

    ''' <summary>Agrega a la factura DB1 de la línea 56912345671 los conceptos Cnn del grupo, de 100 cada uno.</summary>
    Friend Sub AgregaConceptos(ByVal grupo As String, ByVal conceptos As IEnumerable(Of Integer))
        BaseDatos("insert into DB1 (CELULAR, GRUPO, ITEM, CONCEPTO, VALOR, DESCUE) values " &
                  String.Join(",", conceptos.Select(Function(c) "(56912345671, '" & grupo & "', 'X', 'C" & c.ToString("00") & "', 100, 0)")))
    End Sub

    ''' <summary>Exporta con el cuadro de guardar apuntando a una carpeta que no existe.</summary>
    Friend Sub ExportaAUnaCarpetaInexistente(ByVal dialogo As SaveFileDialog, ByVal exportar As ToolStripItem)
        Dim otraCarpeta As System.ComponentModel.CancelEventHandler = Sub() dialogo.FileName = Path.Combine(Carpeta, "no-existe", "a.xls")
        AddHandler dialogo.FileOk, otraCarpeta
        exportar.PerformClick()
        RemoveHandler dialogo.FileOk, otraCarpeta
    End Sub

    ''' <summary>Ejecuta SQL con el mismo ADODB que usa el programa y da las filas de un select.</summary>
    Friend Function BaseDatos(ByVal texto As String) As List(Of Dictionary(Of String, Object))
        Dim conexion As New ADODB.Connection
        Dim comando As New ADODB.Command
        conexion.ConnectionString = "DefaultDir=" & Carpeta & ";Driver={Microsoft dBASE Driver (*.dbf)};SourceType=DBF;SourceDB=" & Carpeta
        conexion.Open()
        comando.ActiveConnection = conexion
        comando.CommandText = texto
        Dim registros As ADODB.Recordset = comando.Execute()
        Dim filas As New List(Of Dictionary(Of String, Object))
        While Not registros.EOF
            Dim fila As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
            For i As Integer = 0 To registros.Fields.Count - 1
                fila(registros.Fields(i).Name) = registros.Fields(i).Value
            Next
            filas.Add(fila)
            registros.MoveNext()
        End While
        conexion.Close()
        Return filas
    End Function
End Module

''' <summary>
''' Mientras existe, contesta cada cuadro modal: un mensaje con Respuesta, una vista preliminar
''' cerrándola y los cuadros de archivo, impresión y página con su botón de aceptar.
''' </summary>
Friend Class Dialogos
    Implements IDisposable
    Private WithEvents reloj As New System.Windows.Forms.Timer With {.Interval = 100}
    Public ReadOnly Mensajes As New List(Of String)
    Public Respuesta As DialogResult = DialogResult.OK
    Private Shared ReadOnly TipoMensaje As Type = GetType(Form).Assembly.GetType("System.Windows.Forms.MessageBox+MessageBoxForm")

    Public Sub New()
        reloj.Start()
    End Sub

    Private Sub reloj_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles reloj.Tick
        For Each forma As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not forma.Modal OrElse Not forma.Visible Then Continue For
            If TipoMensaje.IsInstanceOfType(forma) Then
                Mensajes.Add(CStr(TipoMensaje.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(forma)))
                forma.DialogResult = Respuesta
            ElseIf TypeOf forma Is PrintPreviewDialog Then
                ' Refresh pinta la vista y con eso la genera antes de cerrarla.
                Mensajes.Add(forma.Text)
                CType(forma, PrintPreviewDialog).PrintPreviewControl.Refresh()
                forma.Close()
            Else
                Mensajes.Add(forma.Text)
                Botones(forma).First(Function(b) {"OK", "Save", "Open"}.Contains(b.Text.Replace("&", ""))).PerformClick()
            End If
        Next
    End Sub

    Private Shared Function Botones(ByVal control As Control) As List(Of Button)
        Dim lista As New List(Of Button)
        For Each hijo As Control In control.Controls
            If TypeOf hijo Is Button Then lista.Add(hijo)
            lista.AddRange(Botones(hijo))
        Next
        Return lista
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        reloj.Dispose()
    End Sub
End Class
