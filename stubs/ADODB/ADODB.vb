' Reemplazo de ADO (ADODB) con el controlador dBASE de Microsoft (*.dbf), que aquí no existen.
' Cada archivo .dbf de la carpeta de la conexión es una tabla con el nombre del archivo, sin
' distinguir mayúsculas. Cada sentencia lee desde el disco las tablas que nombra, SQLite
' (Mono.Data.Sqlite) la ejecuta tal como viene, y una sentencia que crea o cambia tablas las
' escribe de vuelta a sus archivos antes de volver.
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Public Enum DataTypeEnum
    adDouble = 5
    adVarChar = 200
End Enum

Public Enum ParameterDirectionEnum
    adParamInput = 1
End Enum

Public Class Connection
    Public Property ConnectionString As String
    Private abierta As Boolean
    Friend Carpeta As String

    Public Sub Open()
        If abierta Then Throw New InvalidOperationException("La operación no está permitida si el objeto está abierto.")
        ' Only DefaultDir is read, and it must name an existing folder; Driver, SourceType and
        ' SourceDB are ignored, whereas ADO passes the whole string to the named ODBC driver.
        Dim carpetaTexto As String = Regex.Match(ConnectionString, "DefaultDir=([^;]*)", RegexOptions.IgnoreCase).Groups(1).Value
        Carpeta = carpetaTexto.Replace("\"c, Path.DirectorySeparatorChar)
        If Not Directory.Exists(Carpeta) Then Throw New DirectoryNotFoundException("No existe la carpeta " & Carpeta)
        abierta = True
    End Sub

    Public Sub Close()
        ' Closing a connection that is already closed does nothing here, while ADO raises an error
        ' for it.
        abierta = False
    End Sub

    Friend Function Ejecutar(ByVal sql As String, ByVal valores As List(Of Object)) As Recordset
        If Not abierta Then Throw New InvalidOperationException("La operación no está permitida si el objeto está cerrado.")
        ' "tabla.dbf" nombra la tabla; TO, que dBASE acepta como alias, es palabra reservada en SQLite.
        sql = Regex.Replace(sql, "\b(\w+)\.dbf\b", "$1", RegexOptions.IgnoreCase)
        sql = Regex.Replace(sql, "\bas\s+(to)\b", "as [$1]", RegexOptions.IgnoreCase)
        Using db As New SqliteConnection("Data Source=:memory:")
            db.Open()
            Dim archivos As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            For Each archivo As String In Directory.GetFiles(Carpeta)
                Dim tabla As String = Path.GetFileNameWithoutExtension(archivo)
                If Path.GetExtension(archivo).ToLowerInvariant() = ".dbf" AndAlso Not archivos.ContainsKey(tabla) _
                   AndAlso Regex.IsMatch(sql, "(?<![\w.])" & Regex.Escape(tabla) & "(?!\w)", RegexOptions.IgnoreCase) Then
                    Cargar(db, tabla, Dbf.Leer(archivo))
                    archivos(tabla) = archivo
                End If
            Next
            Using comando As New SqliteCommand(sql, db)
                For Each valor As Object In valores
                    comando.Parameters.Add(New SqliteParameter With {.Value = valor})
                Next
                If Regex.IsMatch(sql, "^\s*select\b", RegexOptions.IgnoreCase) Then
                    Using lector As SqliteDataReader = comando.ExecuteReader()
                        Return New Recordset(lector)
                    End Using
                End If
                comando.ExecuteNonQuery()
            End Using
            ' Every table loaded for the statement is written back to its file, even one that was
            ' only read. Such a file gets a new header date and loses its records marked as
            ' deleted, while the dBASE driver leaves tables the statement does not change
            ' untouched.
            For Each tabla As String In Tablas(db)
                Dim archivo As String = Nothing
                If Not archivos.TryGetValue(tabla, archivo) Then archivo = Path.Combine(Carpeta, tabla & ".dbf")
                Dbf.Escribir(archivo, Leer(db, tabla))
            Next
        End Using
        ' A statement that returns no rows gives an open Recordset with EOF True, whereas ADO
        ' returns a closed Recordset whose properties raise an error when read.
        Return New Recordset(Nothing)
    End Function

    ''' <summary>
    ''' C(n) pasa a VARCHAR(n) y N(l,d) a NUMERIC(l,d), de modo que Leer rehace los mismos campos.
    ''' </summary>
    Private Sub Cargar(ByVal db As SqliteConnection, ByVal tabla As String, ByVal datos As TablaDbf)
        Dim columnas As New List(Of String)
        Dim marcas As New List(Of String)
        For Each campo As CampoDbf In datos.Campos
            columnas.Add("[" & campo.Nombre & "] " & If(campo.Tipo = "C"c, "VARCHAR(" & campo.Largo & ")", "NUMERIC(" & campo.Largo & "," & campo.Decimales & ")"))
            marcas.Add("?")
        Next
        Using comando As New SqliteCommand("CREATE TABLE [" & tabla & "] (" & String.Join(", ", columnas) & ")", db)
            comando.ExecuteNonQuery()
        End Using
        Using transaccion As SqliteTransaction = db.BeginTransaction()
            For Each fila As Object() In datos.Filas
                Using comando As New SqliteCommand("INSERT INTO [" & tabla & "] VALUES (" & String.Join(",", marcas) & ")", db)
                    For Each valor As Object In fila
                        comando.Parameters.Add(New SqliteParameter With {.Value = valor})
                    Next
                    comando.ExecuteNonQuery()
                End Using
            Next
            transaccion.Commit()
        End Using
    End Sub

    Private Function Tablas(ByVal db As SqliteConnection) As List(Of String)
        Dim nombres As New List(Of String)
        Using comando As New SqliteCommand("SELECT name FROM sqlite_master WHERE type = 'table'", db)
            Using lector As SqliteDataReader = comando.ExecuteReader()
                While lector.Read()
                    nombres.Add(lector.GetString(0))
                End While
            End Using
        End Using
        Return nombres
    End Function

    ''' <summary>
    ''' Los tipos declarados VARCHAR(n), CHAR(n) y TEXT dan campos C; cualquier otro (NUMBER,
    ''' NUMERIC(l,d)...) da un campo N, de 19 con 4 decimales cuando no dice su largo.
    ''' </summary>
    Private Function Leer(ByVal db As SqliteConnection, ByVal tabla As String) As TablaDbf
        Dim datos As New TablaDbf
        Using comando As New SqliteCommand("PRAGMA table_info([" & tabla & "])", db)
            Using lector As SqliteDataReader = comando.ExecuteReader()
                While lector.Read()
                    Dim tipo As String = lector("type").ToString().ToUpperInvariant()
                    Dim medidas As Match = Regex.Match(tipo, "\((\d+)\s*(?:,\s*(\d+))?\)")
                    Dim campo As New CampoDbf With {.Nombre = lector("name").ToString(), .Tipo = "N"c, .Largo = 19, .Decimales = 4}
                    If tipo.Contains("CHAR") OrElse tipo.Contains("TEXT") Then
                        campo.Tipo = "C"c
                        campo.Largo = If(medidas.Success, Math.Min(254, CInt(medidas.Groups(1).Value)), 254)
                        campo.Decimales = 0
                    ElseIf medidas.Success Then
                        campo.Largo = CInt(medidas.Groups(1).Value)
                        campo.Decimales = If(medidas.Groups(2).Success, CInt(medidas.Groups(2).Value), 0)
                    End If
                    datos.Campos.Add(campo)
                End While
            End Using
        End Using
        Using comando As New SqliteCommand("SELECT * FROM [" & tabla & "]", db)
            Using lector As SqliteDataReader = comando.ExecuteReader()
                While lector.Read()
                    Dim fila(lector.FieldCount - 1) As Object
                    lector.GetValues(fila)
                    datos.Filas.Add(fila)
                End While
            End Using
        End Using
        Return datos
    End Function
End Class

Public Class Parameter
    Public Property Value As Object
End Class

Public Class Parameters
    Friend ReadOnly Lista As New List(Of Parameter)

    Public Sub Append(ByVal parametro As Parameter)
        Lista.Add(parametro)
    End Sub
End Class

Public Class Command
    Public Property CommandText As String
    Public Property ActiveConnection As Connection
    Public ReadOnly Property Parameters As New Parameters

    ''' <summary>Los valores van a los signos ? del texto en el orden en que se agregan.</summary>
    Public Function CreateParameter(ByVal Name As String, ByVal Type As DataTypeEnum, ByVal Direction As ParameterDirectionEnum, ByVal Size As Integer, ByVal Value As Object) As Parameter
        ' Name, Type, Direction and Size are ignored and the value is bound exactly as given,
        ' whereas ADO types and sizes the parameter from them.
        Return New Parameter With {.Value = Value}
    End Function

    Public Function Execute() As Recordset
        If ActiveConnection Is Nothing Then Throw New InvalidOperationException("El comando no tiene conexión.")
        Dim valores As New List(Of Object)
        For Each parametro As Parameter In Parameters.Lista
            valores.Add(parametro.Value)
        Next
        Return ActiveConnection.Ejecutar(CommandText, valores)
    End Function
End Class

''' <summary>
''' Guarda todas las filas del resultado. Los números se leen como Double y leer un campo en EOF
''' produce un error, como en ADO.
''' </summary>
Public Class Recordset
    Private ReadOnly columnas As New List(Of String)
    Private ReadOnly filas As New List(Of Object())
    Private posicion As Integer
    Public ReadOnly Property Fields As Fields

    Friend Sub New(ByVal lector As SqliteDataReader)
        Fields = New Fields(Me)
        If lector Is Nothing Then Return
        For i As Integer = 0 To lector.FieldCount - 1
            columnas.Add(lector.GetName(i))
        Next
        While lector.Read()
            Dim fila(lector.FieldCount - 1) As Object
            For i As Integer = 0 To lector.FieldCount - 1
                Dim valor As Object = lector.GetValue(i)
                If TypeOf valor Is Long OrElse TypeOf valor Is Integer OrElse TypeOf valor Is Decimal OrElse TypeOf valor Is Single Then valor = CDbl(valor)
                fila(i) = valor
            Next
            filas.Add(fila)
        End While
    End Sub

    Public ReadOnly Property EOF As Boolean
        Get
            Return posicion >= filas.Count
        End Get
    End Property

    Public Sub MoveNext()
        If EOF Then Throw New InvalidOperationException("BOF o EOF es True, o el registro actual se eliminó.")
        posicion += 1
    End Sub

    Public Sub MoveFirst()
        posicion = 0
    End Sub

    Default Public ReadOnly Property Item(ByVal indice As Object) As Field
        Get
            Return Fields(indice)
        End Get
    End Property

    Friend ReadOnly Property Nombres As List(Of String)
        Get
            Return columnas
        End Get
    End Property

    Friend Function Valor(ByVal columna As Integer) As Object
        If EOF Then Throw New InvalidOperationException("BOF o EOF es True, o el registro actual se eliminó.")
        Return filas(posicion)(columna)
    End Function

    ''' <summary>adDouble cuando la columna trae algún número, adVarChar si no.</summary>
    Friend Function Tipo(ByVal columna As Integer) As DataTypeEnum
        ' The type comes from the stored values, not from the declared column, so a numeric column
        ' that is empty or all null reports adVarChar, where ADO reports the column's declared
        ' type.
        For Each fila As Object() In filas
            If TypeOf fila(columna) Is Double Then Return DataTypeEnum.adDouble
        Next
        Return DataTypeEnum.adVarChar
    End Function
End Class

Public Class Fields
    Private ReadOnly registros As Recordset

    Friend Sub New(ByVal registros As Recordset)
        Me.registros = registros
    End Sub

    Public ReadOnly Property Count As Integer
        Get
            Return registros.Nombres.Count
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal indice As Object) As Field
        Get
            Dim columna As Integer
            If TypeOf indice Is String Then
                columna = registros.Nombres.FindIndex(Function(n) String.Equals(n, CStr(indice), StringComparison.OrdinalIgnoreCase))
                If columna < 0 Then Throw New IndexOutOfRangeException("No se encontró el elemento " & CStr(indice) & " en la colección.")
            Else
                columna = CInt(indice)
            End If
            Return New Field(registros, columna)
        End Get
    End Property
End Class

Public Class Field
    Private ReadOnly registros As Recordset
    Private ReadOnly columna As Integer

    Friend Sub New(ByVal registros As Recordset, ByVal columna As Integer)
        Me.registros = registros
        Me.columna = columna
    End Sub

    Public ReadOnly Property Name As String
        Get
            Return registros.Nombres(columna)
        End Get
    End Property

    Public ReadOnly Property Type As DataTypeEnum
        Get
            Return registros.Tipo(columna)
        End Get
    End Property

    Public ReadOnly Property Value As Object
        Get
            Return registros.Valor(columna)
        End Get
    End Property
End Class
