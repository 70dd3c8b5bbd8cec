' Reemplazo de System.Data.OleDb.OleDbDataAdapter, cuyo Fill no está implementado en Mono: solo el
' constructor y Fill(DataSet, Object, String), que copia un Recordset de ADODB a una tabla nueva.
' Se compila dentro del programa para que este tipo gane al de System.Data.
Namespace Global.System.Data.OleDb
    Public Class OleDbDataAdapter
        ''' <summary>
        ''' Las columnas de números quedan como Double y las demás como String. El Recordset queda en
        ''' EOF. Devuelve el número de filas copiadas.
        ''' </summary>
        Public Function Fill(ByVal dataSet As DataSet, ByVal ADODBRecordSet As Object, ByVal srcTable As String) As Integer
            Dim registros As ADODB.Recordset = ADODBRecordSet
            Dim tabla As DataTable = dataSet.Tables.Add(srcTable)
            For i As Integer = 0 To registros.Fields.Count - 1
                tabla.Columns.Add(registros.Fields(i).Name, If(registros.Fields(i).Type = ADODB.DataTypeEnum.adDouble, GetType(Double), GetType(String)))
            Next
            While Not registros.EOF
                Dim fila As DataRow = tabla.NewRow()
                For i As Integer = 0 To registros.Fields.Count - 1
                    fila(i) = registros.Fields(i).Value
                Next
                tabla.Rows.Add(fila)
                registros.MoveNext()
            End While
            Return tabla.Rows.Count
        End Function
    End Class
End Namespace
