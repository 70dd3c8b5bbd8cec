' Reemplazo de resumen.exe, el programa auxiliar que Resumen General ejecuta como
' resumen.exe "<carpeta>\DB<id>" "<carpeta>\RESUMEN". A través de ADODB escribe <carpeta>\RESUMEN.DBF
' con una fila por CELULAR de la factura: CELULAR y las sumas SUM_EXP_3 a SUM_EXP_19 que lee
' nuevoXXX. Cada fila de la factura se clasifica por la primera palabra de Palabras que aparece en
' su GRUPO, ITEM o CONCEPTO; SUM_EXP_16 suma VALOR+DESCUE y SUM_EXP_17 DESCUE de todas las filas.
Module resumen
    Private ReadOnly Palabras As String()() = {New String() {"CARGO FIJO"}, New String() {"ROAMING"}, New String() {"LDI", "INTERNACIONAL"}, New String() {"MEN", "MMS", "SMS"}, New String() {"INTERNET", "KB"}, New String() {"BOLSA"}, New String() {"ESPECIAL"}, New String() {"FAMILIA"}, New String() {"INCLUID"}, New String() {"ADICIONAL"}}
    ' Columnas que reciben DURAC y la que recibe VALOR, para cada grupo de Palabras.
    Private ReadOnly ColumnasDurac As Integer()() = {New Integer() {}, New Integer() {7}, New Integer() {6}, New Integer() {5}, New Integer() {18}, New Integer() {}, New Integer() {}, New Integer() {19, 3}, New Integer() {3}, New Integer() {4}}
    Private ReadOnly ColumnaValor As Integer() = {8, 15, 14, 11, 13, 12, 10, 9, 9, 9}

    Sub Main(ByVal args As String())
        Dim entrada As String = args(0).Replace("\"c, "/"c)
        Dim salida As String = args(1).Replace("\"c, "/"c)
        Dim carpeta As String = Path.GetDirectoryName(entrada)
        Dim condbf As New ADODB.Connection
        Dim comdbf As New ADODB.Command
        Dim rs As ADODB.Recordset
        Dim lineas As New SortedDictionary(Of Double, Double())

        condbf.ConnectionString = "DefaultDir=" & carpeta & ";Driver={Microsoft dBASE Driver (*.dbf)};SourceType=DBF;SourceDB=" & carpeta
        condbf.Open()
        comdbf.ActiveConnection = condbf
        comdbf.CommandText = "select CELULAR, GRUPO, ITEM, CONCEPTO, DURAC, VALOR, DESCUE from " & Path.GetFileName(entrada)
        rs = comdbf.Execute
        While Not rs.EOF
            If Not IsDBNull(rs("CELULAR").Value) Then
                If Not lineas.ContainsKey(rs("CELULAR").Value) Then
                    lineas(rs("CELULAR").Value) = New Double(19) {}
                End If
                Dim suma As Double() = lineas(rs("CELULAR").Value)
                Dim texto As String = (rs("GRUPO").Value.ToString & " " & rs("ITEM").Value.ToString & " " & rs("CONCEPTO").Value.ToString).ToUpper
                Dim durac As Double = Val(rs("DURAC").Value.ToString)
                Dim valor As Double = Val(rs("VALOR").Value.ToString)
                Dim descue As Double = Val(rs("DESCUE").Value.ToString)
                suma(16) += valor + descue
                suma(17) += descue
                For regla As Integer = 0 To Palabras.Length - 1
                    If Array.Exists(Palabras(regla), Function(palabra) texto.Contains(palabra)) Then
                        For Each columna As Integer In ColumnasDurac(regla)
                            suma(columna) += durac
                        Next
                        suma(ColumnaValor(regla)) += valor
                        Exit For
                    End If
                Next
            End If
            rs.MoveNext()
        End While

        ' La tabla se crea con el nombre de la salida y queda en la salida con extensión .DBF, en
        ' lugar de la que hubiera.
        Dim tabla As String = Path.GetFileName(salida)
        File.Delete(salida & ".DBF")
        Dim columnas As String = "CELULAR NUMBER"
        For i As Integer = 3 To 19
            columnas &= ", SUM_EXP_" & i & " NUMBER"
        Next
        comdbf.CommandText = "create table " & tabla & " (" & columnas & ")"
        comdbf.Execute()
        If lineas.Count > 0 Then
            Dim inserta As New ADODB.Command
            Dim marcas As New List(Of String)
            inserta.ActiveConnection = condbf
            For Each linea As KeyValuePair(Of Double, Double()) In lineas
                marcas.Add("(?" & New String(","c, 17).Replace(",", ",?") & ")")
                inserta.Parameters.Append(inserta.CreateParameter("celular", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, linea.Key))
                For i As Integer = 3 To 19
                    inserta.Parameters.Append(inserta.CreateParameter("suma", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, linea.Value(i)))
                Next
            Next
            inserta.CommandText = "insert into " & tabla & " values " & String.Join(", ", marcas)
            inserta.Execute()
        End If
        condbf.Close()
        File.Move(Path.Combine(carpeta, tabla & ".dbf"), salida & ".DBF")
    End Sub
End Module
