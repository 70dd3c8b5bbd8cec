' Reemplazo de Excel (Microsoft.Office.Interop.Excel), que aquí no existe: solo los miembros que
' el programa llama, sobre libros reales leídos y escritos con NPOI. Open lee .xls y .xlsx, y
' SaveAs escribe el formato que indica la extensión.
Imports NPOI.SS.UserModel
Imports NPOI.HSSF.UserModel
Imports NPOI.XSSF.UserModel

Public Class Application
    Public ReadOnly Property Workbooks As New Workbooks

    Public ReadOnly Property Application As Application
        Get
            Return Me
        End Get
    End Property

    Public Sub Quit()
    End Sub
End Class

Public Class Workbooks
    ''' <summary>Un libro nuevo con una hoja; se crea como .xls y SaveAs lo convierte si hace falta.</summary>
    Public Function Add(Optional ByVal Template As Object = Nothing) As Workbook
        Dim libro As New HSSFWorkbook
        libro.CreateSheet("Hoja1")
        Return New Workbook(libro)
    End Function

    Public Function Open(ByVal Filename As String) As Workbook
        Using archivo As New FileStream(Filename, FileMode.Open, FileAccess.Read)
            Return New Workbook(WorkbookFactory.Create(archivo))
        End Using
    End Function
End Class

Public Class Workbook
    Friend Libro As IWorkbook
    Private ReadOnly estilos As New Dictionary(Of String, ICellStyle)

    Friend Sub New(ByVal libro As IWorkbook)
        Me.Libro = libro
    End Sub

    ''' <summary>Las hojas se cuentan desde 1, como en Excel.</summary>
    Public ReadOnly Property Sheets(ByVal Index As Integer) As Worksheet
        Get
            Return New Worksheet(Me, Libro.GetSheetAt(Index - 1))
        End Get
    End Property

    Public Sub Close()
        Libro.Close()
    End Sub

    ''' <summary>Un estilo por combinación de negrita y formato, para no agotar los del libro.</summary>
    Friend Function Estilo(ByVal negrita As Boolean, ByVal formato As String) As ICellStyle
        Dim clave As String = negrita & "|" & formato
        If Not estilos.ContainsKey(clave) Then
            Dim nuevo As ICellStyle = Libro.CreateCellStyle()
            If negrita Then
                Dim fuente As IFont = Libro.CreateFont()
                fuente.IsBold = True
                nuevo.SetFont(fuente)
            End If
            If formato <> "" Then nuevo.DataFormat = Libro.CreateDataFormat().GetFormat(formato)
            estilos(clave) = nuevo
        End If
        Return estilos(clave)
    End Function
End Class

Public Class Worksheet
    Friend ReadOnly Libro As Workbook
    Friend Hoja As ISheet

    Friend Sub New(ByVal libro As Workbook, ByVal hoja As ISheet)
        Me.Libro = libro
        Me.Hoja = hoja
    End Sub

    Public ReadOnly Property Cells As Range
        Get
            Return New Range(Me, 0, 0)
        End Get
    End Property

    Public ReadOnly Property Columns(ByVal Index As Integer) As Range
        Get
            Return New Range(Me, 0, Index)
        End Get
    End Property

    ''' <summary>
    ''' Un libro creado con Add es .xls; guardado como .xlsx se copian sus celdas, con sus valores y
    ''' estilos, a un libro de ese formato.
    ''' </summary>
    Public Sub SaveAs(ByVal Filename As String)
        Dim libro As IWorkbook = Me.Libro.Libro
        If Path.GetExtension(Filename).ToLowerInvariant() = ".xlsx" AndAlso TypeOf libro Is HSSFWorkbook Then
            Dim copia As New Workbook(New XSSFWorkbook)
            Dim hojaCopia As ISheet = copia.Libro.CreateSheet(Hoja.SheetName)
            For Each fila As IRow In Hoja
                For Each celda As ICell In fila
                    Dim destino As New Range(New Worksheet(copia, hojaCopia), fila.RowNum + 1, celda.ColumnIndex + 1)
                    destino.Value = New Range(Me, fila.RowNum + 1, celda.ColumnIndex + 1).Value
                    destino.Celda(True).CellStyle = copia.Estilo(libro.GetFontAt(celda.CellStyle.FontIndex).IsBold, celda.CellStyle.GetDataFormatString())
                    hojaCopia.SetColumnWidth(celda.ColumnIndex, Hoja.GetColumnWidth(celda.ColumnIndex))
                Next
            Next
            libro = copia.Libro
        End If
        Using archivo As New FileStream(Filename, FileMode.Create, FileAccess.Write)
            libro.Write(archivo)
        End Using
    End Sub
End Class

''' <summary>
''' Una celda (fila y columna desde 1), una columna (fila 0) o la hoja entera (Cells, 0 y 0), de
''' la que Cells(fila, columna) toma una celda.
''' </summary>
Public Class Range
    Private ReadOnly hoja As Worksheet
    Private ReadOnly fila As Integer
    Private ReadOnly columna As Integer

    Friend Sub New(ByVal hoja As Worksheet, ByVal fila As Integer, ByVal columna As Integer)
        Me.hoja = hoja
        Me.fila = fila
        Me.columna = columna
    End Sub

    Default Public Property Item(ByVal RowIndex As Integer, ByVal ColumnIndex As Integer) As Object
        Get
            Return New Range(hoja, RowIndex, ColumnIndex)
        End Get
        Set(ByVal valor As Object)
            Dim celda As New Range(hoja, RowIndex, ColumnIndex)
            celda.Value = valor
        End Set
    End Property

    Friend Function Celda(ByVal crear As Boolean) As ICell
        Dim filaHoja As IRow = hoja.Hoja.GetRow(fila - 1)
        If filaHoja Is Nothing AndAlso crear Then filaHoja = hoja.Hoja.CreateRow(fila - 1)
        If filaHoja Is Nothing Then Return Nothing
        Dim resultado As ICell = filaHoja.GetCell(columna - 1)
        If resultado Is Nothing AndAlso crear Then resultado = filaHoja.CreateCell(columna - 1)
        Return resultado
    End Function

    ''' <summary>
    ''' Los números quedan como celdas numéricas y el texto como texto; un texto que se lee como
    ''' número queda como número, salvo que empiece con un apóstrofo, que no se guarda. Nothing y
    ''' DBNull dejan la celda en blanco. Al leer se obtiene un Double, un String o Nothing.
    ''' </summary>
    Public Property Value As Object
        Get
            Dim actual As ICell = Celda(False)
            If actual Is Nothing Then Return Nothing
            Dim tipo As CellType = If(actual.CellType = CellType.Formula, actual.CachedFormulaResultType, actual.CellType)
            Select Case tipo
                Case CellType.Numeric
                    Return actual.NumericCellValue
                Case CellType.String
                    Return If(actual.StringCellValue = "", Nothing, actual.StringCellValue)
                Case CellType.Boolean
                    Return actual.BooleanCellValue.ToString()
            End Select
            Return Nothing
        End Get
        Set(ByVal valor As Object)
            Dim actual As ICell = Celda(True)
            Dim numero As Double
            If valor Is Nothing OrElse IsDBNull(valor) Then
                actual.SetBlank()
            ElseIf TypeOf valor Is String AndAlso CStr(valor).StartsWith("'") Then
                actual.SetCellValue(CStr(valor).Substring(1))
            ElseIf TypeOf valor Is String AndAlso Not Double.TryParse(CStr(valor), numero) Then
                actual.SetCellValue(CStr(valor))
            ElseIf TypeOf valor Is String OrElse IsNumeric(valor) Then
                actual.SetCellValue(CDbl(valor))
            Else
                actual.SetCellValue(valor.ToString())
            End If
        End Set
    End Property

    Public ReadOnly Property Font As Font
        Get
            Return New Font(Me)
        End Get
    End Property

    Public WriteOnly Property NumberFormat As Object
        Set(ByVal formato As Object)
            Dim actual As ICell = Celda(True)
            actual.CellStyle = hoja.Libro.Estilo(Negrita, CStr(formato))
        End Set
    End Property

    Friend Property Negrita As Boolean
        Get
            Return hoja.Libro.Libro.GetFontAt(Celda(True).CellStyle.FontIndex).IsBold
        End Get
        Set(ByVal valor As Boolean)
            Dim actual As ICell = Celda(True)
            actual.CellStyle = hoja.Libro.Estilo(valor, actual.CellStyle.GetDataFormatString())
        End Set
    End Property

    Public Sub AutoFit()
        hoja.Hoja.AutoSizeColumn(columna - 1)
    End Sub
End Class

Public Class Font
    Private ReadOnly celda As Range

    Friend Sub New(ByVal celda As Range)
        Me.celda = celda
    End Sub

    Public WriteOnly Property Bold As Object
        Set(ByVal valor As Object)
            celda.Negrita = CBool(valor)
        End Set
    End Property
End Class
