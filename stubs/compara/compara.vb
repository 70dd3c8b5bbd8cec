' Reemplazo de compara.exe, el programa auxiliar que el Mantenedor ejecuta por cada carga como
' compara.exe "<carpeta>\" DB<id>. A través de ADODB agrega a centroco las columnas nombre y
' usuario cuando faltan, y luego un registro por cada CELULAR de la factura que centroco aún no
' tiene, con sus dígitos en numero. Si falta alguna de las dos tablas no hace nada.
Module compara
    Sub Main(ByVal args As String())
        Dim carpeta As String = args(0).TrimEnd("\"c, "/"c, """"c)
        Dim condbf As New ADODB.Connection
        Dim comdbf As New ADODB.Command
        Dim rs As ADODB.Recordset
        Try
            condbf.ConnectionString = "DefaultDir=" & carpeta & ";Driver={Microsoft dBASE Driver (*.dbf)};SourceType=DBF;SourceDB=" & carpeta
            condbf.Open()
            comdbf.ActiveConnection = condbf
            comdbf.CommandText = "select distinct CELULAR from " & args(1)
            Dim celulares As ADODB.Recordset = comdbf.Execute
            comdbf.CommandText = "select * from centroco"
            rs = comdbf.Execute
            Dim columnas As New List(Of String)
            For i As Integer = 0 To rs.Fields.Count - 1
                columnas.Add(rs.Fields(i).Name.ToLower)
            Next
            Dim numeros As New HashSet(Of String)
            While Not rs.EOF
                numeros.Add(rs.Fields("numero").Value.ToString)
                rs.MoveNext()
            End While
            For Each columna As String In {"nombre", "usuario"}
                If Not columnas.Contains(columna) Then
                    comdbf.CommandText = "alter table centroco add column " & columna & " varchar(50)"
                    comdbf.Execute()
                End If
            Next

            Dim marcas As New List(Of String)
            Dim inserta As New ADODB.Command
            inserta.ActiveConnection = condbf
            While Not celulares.EOF
                Dim celular As Object = celulares.Fields("CELULAR").Value
                If Not IsDBNull(celular) AndAlso numeros.Add(Format(CDbl(celular), "0")) Then
                    marcas.Add("(?)")
                    inserta.Parameters.Append(inserta.CreateParameter("numero", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 15, Format(CDbl(celular), "0")))
                End If
                celulares.MoveNext()
            End While
            If marcas.Count > 0 Then
                inserta.CommandText = "insert into centroco (numero) values " & String.Join(", ", marcas)
                inserta.Execute()
            End If
        Catch ex As Exception
            Console.Error.WriteLine(ex.Message)
        End Try
        condbf.Close()
    End Sub
End Module
