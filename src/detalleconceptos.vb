''' <summary>
''' Las filas de la factura elegida en inicial con el concepto y el subgrupo (ITEM) en que se hizo
''' doble clic en Form7 (Label1 y Label2).
''' </summary>
Public Class detalleconceptos
    Private condbf As New ADODB.Connection
    Private comdbf As New ADODB.Command
    Private ruta As String
    Private rs As ADODB.Recordset
    Private factura As New item

    Private Sub detalleconceptos_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ruta = Application.StartupPath
        condbf.ConnectionString = "DefaultDir=" + ruta + ";Driver={Microsoft dBASE Driver (*.dbf)};SourceType=DBF;SourceDB=" + ruta
        condbf.Open()
        factura = inicial.ComboBox1.Items(inicial.ComboBox1.SelectedIndex)
        comdbf.CommandText = "select * from " & factura.Value & " where CONCEPTO = ? and ITEM = ?"
        comdbf.ActiveConnection = condbf
        comdbf.Parameters.Append(comdbf.CreateParameter("concepto", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 50, Form7.Label1.Text))
        comdbf.Parameters.Append(comdbf.CreateParameter("item", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 50, Form7.Label2.Text))
        rs = comdbf.Execute

        Dim dataAdapter As New System.Data.OleDb.OleDbDataAdapter()
        Dim dataSet As New System.Data.DataSet("MyTable")
        dataAdapter.Fill(dataSet, rs, "MyTable")
        DataGridView1.DataSource = dataSet.Tables(0)
        condbf.Close()
    End Sub
End Class
