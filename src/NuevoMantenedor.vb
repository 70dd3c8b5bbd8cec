' Manages up to six user-named descriptive fields for phone numbers, kept in dBASE tables in the
' application folder, plus one text file of allowed values per field. traducci maps the fixed
' centroco columns campo1 to campo6 to the names the user gives them, and centroco holds one row
' per numero with those six columns. Every handler sets the shared condbf connection string from
' the folder, opens it, runs comdbf and closes it again. After centroco is created or reloaded,
' the external compara program is restarted for each ID_ARCHIVO in CARGAS.dbf, and queries on
' centroco can fail while it runs. A bulk load from an Excel sheet replaces centroco and rebuilds
' the value files, and a reset deletes the tables and files so the next load starts from scratch.
Imports ADODB.Connection
Imports ADODB.Command
Imports ADODB.Recordset
Imports ADODB.DataTypeEnum
Imports System.Text
Imports Microsoft.Office.Interop
Imports Microsoft.VisualBasic

Public Class NuevoMantenedor
    ''' <summary>
    ''' Application folder, used as both the directory for the dBASE driver and the folder of the
    ''' value files. Most handlers assign it again before use, but Button2_Click, actualiza_grilla
    ''' and the file deletions at the start of Button7_Click rely on the value set by an earlier
    ''' handler, first of all the form load.
    ''' </summary>
    Private ruta As String
    ''' <summary>
    ''' Cursor over the distinct ID_ARCHIVO values of CARGAS.dbf when compara is launched, or over
    ''' distinct folio values during the reset.
    ''' </summary>
    Private recorre_carga As ADODB.Recordset
    ''' <summary>
    ''' General recordset for most queries; each Execute replaces it. It is also public, so other
    ''' code can read the last result.
    ''' </summary>
    Public lector As ADODB.Recordset
    ''' <summary>
    ''' Second recordset, needed in Button7_Click because lector is still being walked when the
    ''' per-column distinct query runs.
    ''' </summary>
    Public lector2 As ADODB.Recordset
    ''' <summary>
    ''' The single ADO connection shared by every handler. Opening it while it is already open
    ''' raises an error, so each handler closes it before the next one opens it, and the error paths
    ''' close it too.
    ''' </summary>
    Private condbf As New ADODB.Connection
    ''' <summary>
    ''' Shared command; its ActiveConnection and CommandText are set again before each use because
    ''' several handlers reuse it.
    ''' </summary>
    Private comdbf As New ADODB.Command

    ''' <summary>
    ''' Prepares a value for use inside a quoted SQL literal by doubling each single quote, so
    ''' O'Brien becomes O''Brien. Nothing and DBNull both become an empty string, and numbers become
    ''' their text through CStr.
    ''' </summary>
    Private Function escapaTexto(ByVal valor As Object) As String
        If valor Is Nothing OrElse IsDBNull(valor) Then
            Return ""
        End If
        Return CStr(valor).Replace("'", "''")
    End Function

    ''' <summary>
    ''' Creates an empty campoN.txt for each of the six traducci slots, but only when the file is
    ''' missing. The existence check matters because a StreamWriter opened with append False
    ''' truncates the file, which would wipe a slot's value list. The readers in
    ''' ComboBox1_SelectedIndexChanged depend on these files existing.
    ''' </summary>
    Private Sub creaArchivosTexto()
        Dim stw As System.IO.StreamWriter
        If Not System.IO.File.Exists(Application.StartupPath & "\campo1.txt") Then
            stw = New System.IO.StreamWriter(Application.StartupPath & "\campo1.txt", False)
            stw.Dispose()
        End If
        If Not System.IO.File.Exists(Application.StartupPath & "\campo2.txt") Then
            stw = New System.IO.StreamWriter(Application.StartupPath & "\campo2.txt", False)
            stw.Dispose()
        End If
        If Not System.IO.File.Exists(Application.StartupPath & "\campo3.txt") Then
            stw = New System.IO.StreamWriter(Application.StartupPath & "\campo3.txt", False)
            stw.Dispose()
        End If
        If Not System.IO.File.Exists(Application.StartupPath & "\campo4.txt") Then
            stw = New System.IO.StreamWriter(Application.StartupPath & "\campo4.txt", False)
            stw.Dispose()
        End If
        If Not System.IO.File.Exists(Application.StartupPath & "\campo5.txt") Then
            stw = New System.IO.StreamWriter(Application.StartupPath & "\campo5.txt", False)
            stw.Dispose()
        End If
        If Not System.IO.File.Exists(Application.StartupPath & "\campo6.txt") Then
            stw = New System.IO.StreamWriter(Application.StartupPath & "\campo6.txt", False)
            stw.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Runs when the form opens. It creates traducci and centroco on first use, restarts compara
    ''' for every loaded file, and fills ListBox1 with the field names already assigned. Any failure
    ''' along the way, such as a missing CARGAS.dbf, falls into the single Catch and shows one
    ''' generic message.
    ''' </summary>
    Private Sub NuevoMantenedor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim comando As String
            Dim comando2 As String
            ruta = Application.StartupPath

            Dim nombre As Object
            ' The files are created first, so that each traducci slot has a value file before any
            ' handler reads one.
            Call creaArchivosTexto()
            ' On first run, traducci gets exactly six rows, campo1 to campo6, with nombre left
            ' null. These rows are the only slots the form ever uses: Button1_Click fills an empty
            ' nombre and Button2_Click blanks it again.
            If Not (System.IO.File.Exists(Application.StartupPath & "\traducci.dbf")) Then
                condbf.ConnectionString = "DefaultDir=" + ruta + ";Driver={Microsoft dBASE Driver (*.dbf)};SourceType=DBF;SourceDB=" + ruta
                condbf.Open()
                comdbf.CommandText = "create table traducci (campo varchar(50), nombre varchar(50))"
                comdbf.ActiveConnection = condbf
                comdbf.Execute()

                comdbf.CommandText = "insert into traducci(campo) values('campo1')"
                comdbf.Execute()
                comdbf.CommandText = "insert into traducci(campo) values('campo2')"
                comdbf.Execute()
                comdbf.CommandText = "insert into traducci(campo) values('campo3')"
                comdbf.Execute()
                comdbf.CommandText = "insert into traducci(campo) values('campo4')"
                comdbf.Execute()
                comdbf.CommandText = "insert into traducci(campo) values('campo5')"
                comdbf.Execute()
                comdbf.CommandText = "insert into traducci(campo) values('campo6')"
                comdbf.Execute()
                ' The connection is closed here because it is opened again below with the same
                ' string, whether or not this block ran.
                condbf.Close()

            End If
            ruta = Application.StartupPath
            condbf.ConnectionString = "DefaultDir=" + ruta + ";Driver={Microsoft dBASE Driver (*.dbf)};SourceType=DBF;SourceDB=" + ruta
            condbf.Open()
            ' centroco has numero plus one column per traducci slot. The column names must match
            ' the traducci campo values, because other handlers put those values straight into SQL
            ' as column names.
            If Not System.IO.File.Exists(Application.StartupPath & "\centroco.dbf") Then
                comdbf.CommandText = "create table centroco (numero VARCHAR(15), campo1 varchar(50), campo2 varchar(50), campo3 varchar(50), campo4 varchar(50), campo5 varchar(50), campo6 varchar(50))"
                comdbf.ActiveConnection = condbf
                comdbf.Execute()
                ' CARGAS.dbf is not created anywhere in this class; if it is absent, this query
                ' throws and the load ends in the Catch.
                comdbf.CommandText = "select distinct ID_ARCHIVO from CARGAS.dbf"
                comdbf.ActiveConnection = condbf
                recorre_carga = comdbf.Execute
                ' For each distinct load id, any running compara is killed and a new hidden one is
                ' started with the folder in quotes and "DB" plus the id. For example, with the
                ' folder C:\App and ID_ARCHIVO 7, the command is compara.exe "C:\App\" DB7. With
                ' the kill before each launch, one compara runs at a time.
                While (Not recorre_carga.EOF)
                    mata_compara()
                    comando = "compara.exe " & """" & ruta & "\" & """ DB" & recorre_carga.Fields("ID_ARCHIVO").Value.ToString
                    Shell(comando, vbHide)
                    System.Threading.Thread.Sleep(1000)
                    recorre_carga.MoveNext()
                End While
            Else
                ' Same launch loop as above for when centroco already exists; only the table
                ' creation differs.
                comdbf.CommandText = "select distinct ID_ARCHIVO from CARGAS.dbf"
                comdbf.ActiveConnection = condbf
                recorre_carga = comdbf.Execute
                While (Not recorre_carga.EOF)
                    mata_compara()
                    comando2 = "compara.exe " & """" & ruta & "\" & """ DB" & recorre_carga.Fields("ID_ARCHIVO").Value.ToString
                    Shell(comando2, vbHide)
                    System.Threading.Thread.Sleep(1000)
                    recorre_carga.MoveNext()
                End While

            End If
            ' The connection is closed and reopened before the final query, so that the recordset
            ' left by the compara loop is dropped.
            condbf.Close()
            condbf.ConnectionString = "DefaultDir=" + ruta + ";Driver={Microsoft dBASE Driver (*.dbf)};SourceType=DBF;SourceDB=" + ruta
            condbf.Open()
            comdbf.CommandText = "select nombre from traducci.dbf"
            comdbf.ActiveConnection = condbf
            lector = comdbf.Execute
            ' Only slots with a name are listed, in table order. A null nombre gives an empty
            ' string through DBNull.ToString, so it is skipped as well. ListBox1's count is the
            ' number of used slots that Button1_Click checks against six.
            While (Not lector.EOF)
                nombre = lector.Fields("nombre").Value.ToString
                If nombre <> "" Then
                    Me.ListBox1.Items.Add(nombre)
                End If
                lector.MoveNext()
            End While
            condbf.Close()
        Catch ex As Exception
            ' Reached on any failure in the load; the form stays open with whatever was filled
            ' before the error.
            condbf.Close()
            MsgBox("Existen Problemas para continuar, verifique si cuenta con información cargada previamente en el sistema", vbCritical)

        End Try
    End Sub
    ''' <summary>
    ''' Adds a field name. The name is appended to campos.txt, shown in ListBox1, and written into
    ''' the first traducci row whose nombre is empty, which gives it a campo column in centroco.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim stw2 As System.IO.StreamWriter
        Dim i As Object
        ' The count limit is 6, one name for each traducci slot; the loop below gives the name the
        ' first empty one.
        If Me.ListBox1.Items.Count < 6 Then
            If Trim(Me.TextBox1.Text) <> "" Then
                ' Append mode creates campos.txt if it is absent and keeps earlier names in it.
                stw2 = New System.IO.StreamWriter(Application.StartupPath & "\campos.txt", True)
                stw2.WriteLine(TextBox1.Text)
                ListBox1.Items.Add(TextBox1.Text)
                stw2.Dispose()

                ruta = Application.StartupPath
                condbf.ConnectionString = "DefaultDir=" + ruta + ";Driver={Microsoft dBASE Driver (*.dbf)};SourceType=DBF;SourceDB=" + ruta
                condbf.Open()
                comdbf.ActiveConnection = condbf
                comdbf.CommandText = "select CAMPO, NOMBRE from traducci"
                lector = comdbf.Execute()
                ' i is a stop flag: it becomes 0 once the name has been stored, so only one slot
                ' is taken.
                i = 1

                ' The rows are scanned in table order. For example, with campo1 and campo2 named
                ' and campo3 empty, the new name goes to campo3 and the scan stops there.
                While Not lector.EOF And i = 1
                    Dim n As Object
                    Dim f As Object
                    n = lector.Fields("NOMBRE").Value.ToString
                    f = lector.Fields("CAMPO").Value.ToString
                    ' A null nombre reads as "" through DBNull.ToString, so rows never named and
                    ' rows blanked by Button2_Click are both treated as free.
                    If n = "" Then
                        comdbf.CommandText = "update traducci set NOMBRE = '" + escapaTexto(TextBox1.Text) + "' where CAMPO ='" & f & "'"
                        comdbf.Execute()
                        i = 0

                    End If
                    lector.MoveNext()
                End While

                ' The text box is cleared only on this path, so an empty or rejected name stays
                ' visible.
                condbf.Close()
                Me.TextBox1.Text = ""

            Else
                MessageBox.Show("Campo Vacío")
            End If
        Else
            MessageBox.Show("No puede agregar más campos")
        End If

    End Sub
    ''' <summary>
    ''' Removes a field name. It looks up the name's traducci slot, blanks nombre there, blanks that
    ''' column in every centroco row with a numero, and truncates the slot's value file. This leaves
    ''' the slot clean for the next name Button1_Click assigns.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Try
            If ListBox1.SelectedIndex <> -1 Then
                Dim nombre As String

                nombre = ""
                ' nombre keeps the last removed item, and the database and file steps below act
                ' on that one name. The indexes are copied first: under Mono, removing an item
                ' while enumerating SelectedIndices throws.
                For Each i As Integer In Me.ListBox1.SelectedIndices.Cast(Of Integer).ToArray()
                    nombre = ListBox1.Items.Item(i)
                    Me.ListBox1.Items.RemoveAt(i)
                Next

                ' ruta is not assigned here; it keeps the value set by the form load or an earlier
                ' handler.
                Me.ListBox1.Update()
                condbf.ConnectionString = "DefaultDir=" + ruta + ";Driver={Microsoft dBASE Driver (*.dbf)};SourceType=DBF;SourceDB=" + ruta
                condbf.Open()
                ' If no traducci row holds the name, the recordset is at EOF, reading Fields
                ' throws, and the Catch reports the error after the item has already left
                ' ListBox1.
                comdbf.CommandText = "select CAMPO from traducci.dbf WHERE NOMBRE = '" + escapaTexto(nombre) + "'"
                comdbf.ActiveConnection = condbf
                lector = comdbf.Execute()
                Dim centro As Object

                ' centro holds the column name itself (campo1 to campo6). It is used as an
                ' identifier in the UPDATE below and as the value file name.
                centro = lector.Fields("CAMPO").Value.ToString
                comdbf.CommandText = "UPDATE traducci SET NOMBRE = '' WHERE CAMPO = '" & centro & "'"
                comdbf.Execute()
                comdbf.CommandText = "UPDATE centroco SET " & centro & " = '' WHERE NUMERO <> '' "
                comdbf.Execute()

                condbf.Close()
                Dim stw3 As System.IO.StreamWriter
                ' Opening with append False truncates campoN.txt to empty, so the next name given
                ' to this slot starts with no values.
                stw3 = New System.IO.StreamWriter(Application.StartupPath & "\" & centro + ".txt", False)
                stw3.Dispose()


            Else
                MessageBox.Show("Sin Seleccion")
            End If
        Catch ex As Exception
            ' Shared error path for a failed lookup or update; the connection is closed so later
            ' handlers can open it.
            condbf.Close()
            MessageBox.Show("Error al Eliminar Campo Seleccionado")
        End Try
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ruta = Application.StartupPath
        condbf.ConnectionString = "DefaultDir=" + ruta + ";Driver={Microsoft dBASE Driver (*.dbf)};SourceType=DBF;SourceDB=" + ruta
        condbf.Open()
        comdbf.ActiveConnection = condbf
        comdbf.CommandText = "update traducci set nombre = ''"
        comdbf.Execute()

        Dim i As Object
        For i = 2 To Me.ListBox1.Items.Count - 1

            comdbf.CommandText = "update traducci set nombre = '" & escapaTexto(Me.ListBox1.Items(i)) & "' where campo = 'campo" & i - 1 & "'"
            comdbf.Execute()
        Next
        condbf.Close()
    End Sub

    ''' <summary>
    ''' Rebuilt on every entry to the tab, so names added or removed on the first tab show up. Mono
    ''' also raises TabPage2.Enter when the focus moves inside the tab, which cleared the chosen
    ''' field, so the rebuild follows the tab selection instead.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        ' All other tabs are ignored, so the combo is rebuilt only when the second tab becomes the
        ' selected one.
        If TabControl1.SelectedTab IsNot TabPage2 Then Exit Sub
        Dim centro As Object
        'ARMA LOS COMBOS 
        Me.ComboBox1.Items.Clear()
        ruta = Application.StartupPath
        condbf.ConnectionString = "DefaultDir=" + ruta + ";Driver={Microsoft dBASE Driver (*.dbf)};SourceType=DBF;SourceDB=" + ruta
        condbf.Open()
        comdbf.CommandText = "select * from traducci.dbf "
        comdbf.ActiveConnection = condbf
        ' Selecting every traducci column, but only nombre is read below.
        lector = comdbf.Execute()

        ' The combo gets the same non-empty names as ListBox1, in traducci order. Their positions
        ' matter to the grid query in ComboBox1_SelectedIndexChanged, which adds every item in the
        ' combo as a column.
        While Not lector.EOF
            centro = lector.Fields("nombre").Value.ToString
            If centro <> "" Then
                Me.ComboBox1.Items.Add(centro)
            End If
            lector.MoveNext()
        End While

        condbf.Close()
    End Sub

    ''' <summary>
    ''' Shows the selected field's value list in ListBox2 and ComboBox2. It then loads the grid with
    ''' numero, the selected field and every other field. Each campo column is aliased to its user
    ''' name, and the selected field is always placed at grid column 1.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' With no field selected there is nothing to show.
        If Me.ComboBox1.SelectedIndex = -1 Then Exit Sub
        ruta = Application.StartupPath
        condbf.ConnectionString = "DefaultDir=" + ruta + ";Driver={Microsoft dBASE Driver (*.dbf)};SourceType=DBF;SourceDB=" + ruta
        condbf.Open()
        comdbf.ActiveConnection = condbf
        Dim CampoAux As String
        Dim NombreCampo As Object
        Dim dataAdapter As System.Data.OleDb.OleDbDataAdapter
        Dim [set] As DataSet

        Dim table As DataTable
        Dim centro As String
        Dim str As System.IO.StreamReader
        Dim dato As String
        If Me.ComboBox1.SelectedIndex = 99 Then
            str = New System.IO.StreamReader(Application.StartupPath & "\centrocosto.txt", System.Text.Encoding.Default, True)
            ListBox2.Items.Clear()
            While Not str.EndOfStream
                dato = str.ReadLine
                ListBox2.Items.Add(dato)
            End While
            str.Dispose()
        End If
        Dim stra As System.IO.StreamReader
        Dim datoa As String
        If Me.ComboBox1.SelectedIndex = 99 Then

            stra = New System.IO.StreamReader(Application.StartupPath & "\usuario.txt", System.Text.Encoding.Default, True)
            ListBox2.Items.Clear()
            While Not stra.EndOfStream
                datoa = stra.ReadLine
                ListBox2.Items.Add(datoa)
            End While
            stra.Dispose()

        End If

        ' The selected name is resolved to its campo slot, and campoN.txt is read line by line
        ' into ListBox2. If the name has no traducci row, reading Fields at EOF throws, and
        ' nothing in this handler catches it.
        If (Me.ComboBox1.SelectedIndex >= 0) Then
            Dim dato3 As Object
            Dim stra3 As System.IO.StreamReader
            Dim datoa3, centr As String
            dato3 = Me.ComboBox1.Items.Item(Me.ComboBox1.SelectedIndex)
            comdbf.CommandText = "select CAMPO from traducci.dbf WHERE NOMBRE = '" & escapaTexto(dato3) & "'"
            lector = comdbf.Execute
            centr = lector.Fields("CAMPO").Value.ToString
            stra3 = New System.IO.StreamReader(Application.StartupPath & "\" & centr + ".txt", System.Text.Encoding.Default, True)
            ListBox2.Items.Clear()
            While Not stra3.EndOfStream
                datoa3 = stra3.ReadLine
                ListBox2.Items.Add(datoa3)

            End While
            stra3.Dispose()
        End If
        ' ComboBox2 is refilled from the new ListBox2 contents, so the value picker matches the
        ' selected field.
        Call actualizaCombo()
        Dim cadena As Object
        cadena = Me.ComboBox1.Items.Item(Me.ComboBox1.SelectedIndex)
        ' "Centro de Costo" and "Usuario" are not looked up in traducci; they go into the column
        ' list as they are. The Replace further down turns "Centro de Costo" into "nombre as
        ' [Centro de Costo]", and "Usuario" stays as a bare column name.
        If cadena <> "Centro de Costo" And cadena <> "Usuario" Then
            comdbf.CommandText = "select campo,nombre from traducci.dbf where nombre = '" & escapaTexto(cadena) & "'"
            lector = comdbf.Execute
            ' For a normal field this gives, for example, campo2 as [Zona] when Zona is stored in
            ' campo2.
            CampoAux = lector.Fields("campo").Value.ToString & " as [" & lector.Fields("nombre").Value.ToString & "]"

        Else
            CampoAux = cadena
        End If

        ' Every other combo item is appended in combo order, each after its own traducci lookup.
        ' For example, with Zona selected in campo2 and Area in campo1, CampoAux becomes campo2 as
        ' [Zona],campo1 as [Area].
        For Each centro In Me.ComboBox1.Items
            If (centro <> cadena) Then
                If ((centro <> "Centro de Costo") And (centro <> "Usuario")) Then
                    comdbf.CommandText = "select campo from traducci.dbf where nombre = '" + escapaTexto(centro) + "'"
                    lector = comdbf.Execute
                    NombreCampo = lector.Fields("campo").Value.ToString
                    CampoAux = CampoAux & "," & NombreCampo & " as [" & centro & "]"
                Else
                    CampoAux = CampoAux + "," + centro

                End If
            End If
        Next

        Dim s As String
        ' Only the literal "Centro de Costo" is rewritten. A user field whose alias contains that
        ' text would be rewritten too, because Replace works on the whole string.
        s = CampoAux.Replace("Centro de Costo", "nombre as [Centro de Costo]")

        dataAdapter = New System.Data.OleDb.OleDbDataAdapter
        [set] = New DataSet("MyTable")

        Try
            ' The finished query has the form select Numero,campo2 as [Zona],campo1 as [Area] from
            ' centroco.dbf, so numero is grid column 0 and the selected field is column 1.
            comdbf.CommandText = "select Numero," & s & " from centroco.dbf"
            lector = comdbf.Execute()
        Catch ex As Exception
            condbf.Close()
            MsgBox("Aun se estan comparando los Datos, favor vuelva a intentarlo", MsgBoxStyle.OkOnly, "")
            Exit Sub
        End Try
        ' This OleDbDataAdapter.Fill overload copies an ADO Recordset into a DataTable, so no
        ' OleDb connection is needed.
        dataAdapter.Fill([set], lector, "MyTable")

        table = [set].Tables(0)
        ' The data source is cleared first, so the grid drops the old columns and takes the new
        ' column set.
        Me.grid.DataSource = Nothing
        Me.grid.DataSource = table
        Me.grid.Refresh()
        condbf.Close()
    End Sub
    ''' <summary>
    ''' Copies ListBox2 into ComboBox2 in the same order. Every handler that changes ListBox2 calls
    ''' it afterwards, so the picker used by ComboBox2_SelectedIndexChanged never falls behind.
    ''' </summary>
    Private Sub actualizaCombo()
        Me.ComboBox2.Items.Clear()
        Dim i As Integer
        For i = 0 To ListBox2.Items.Count - 1

            Me.ComboBox2.Items.Add(Me.ListBox2.Items(i))
        Next
    End Sub
    ''' <summary>
    ''' Adds a value to the selected field's list. The field name is resolved to its campo slot, and
    ''' the text is appended to that slot's file and to ListBox2.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim archi As String = ""
        Dim stw3 As System.IO.StreamWriter
        Dim centro As Object
        If Me.ComboBox1.SelectedIndex >= 0 Then
            Dim centro2 As String
            centro = Me.ComboBox1.Items.Item(Me.ComboBox1.SelectedIndex)
            ruta = Application.StartupPath
            condbf.ConnectionString = "DefaultDir=" + ruta + ";Driver={Microsoft dBASE Driver (*.dbf)};SourceType=DBF;SourceDB=" + ruta
            condbf.Open()
            comdbf.CommandText = "select CAMPO from traducci.dbf WHERE NOMBRE = '" & escapaTexto(centro) & "'"
            comdbf.ActiveConnection = condbf
            lector = comdbf.Execute
            centro2 = lector.Fields("CAMPO").Value.ToString
            ' For example, a field stored in campo3 gives \campo3.txt, which is joined to the
            ' application folder below.
            archi = "\" + centro2 + ".txt"
            condbf.Close()
        End If

        If Trim(Me.TextBox2.Text) <> "" Then
            ' The file is opened in append mode, so values are added at the end and repeated
            ' entries are kept.
            stw3 = New System.IO.StreamWriter(Application.StartupPath & archi, True)
            stw3.WriteLine(TextBox2.Text)
            ListBox2.Items.Add(TextBox2.Text)
            stw3.Dispose()
            Call actualizaCombo()
        Else
            MessageBox.Show("Campo Vacío")
        End If
    End Sub

    ''' <summary>
    ''' Removes the selected values from ListBox2, then rewrites the selected field's value file
    ''' from what remains. The file therefore always matches the list, in the same order.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Dim stw3 As System.IO.StreamWriter
        If ListBox2.SelectedIndex <> -1 Then
            ' Copied first, as in Button2_Click.
            For Each i As Integer In Me.ListBox2.SelectedIndices.Cast(Of Integer).ToArray()
                Me.ListBox2.Items.RemoveAt(i)

            Next

            Me.ListBox2.Update()

            Dim archi As String
            archi = ""
            If Me.ComboBox1.SelectedIndex >= 0 Then
                Dim centro As Object
                Dim centro2 As String
                centro = Me.ComboBox1.Items.Item(Me.ComboBox1.SelectedIndex)
                ruta = Application.StartupPath
                condbf.ConnectionString = "DefaultDir=" + ruta + ";Driver={Microsoft dBASE Driver (*.dbf)};SourceType=DBF;SourceDB=" + ruta
                condbf.Open()
                comdbf.CommandText = "select CAMPO from traducci.dbf WHERE NOMBRE = '" & escapaTexto(centro) & "'"
                comdbf.ActiveConnection = condbf
                lector = comdbf.Execute
                centro2 = lector.Fields("CAMPO").Value.ToString
                archi = "\" + centro2 + ".txt"

                condbf.Close()
            End If
            ' Append False replaces the whole file with the current ListBox2 items, one per line.
            stw3 = New System.IO.StreamWriter(Application.StartupPath & archi, False)
            For i = 0 To Me.ListBox2.Items.Count - 1
                stw3.WriteLine(Me.ListBox2.Items.Item(i))

            Next
            stw3.Dispose()
            Call actualizaCombo()
        Else
            MessageBox.Show("Sin Seleccion")
        End If
    End Sub

    ''' <summary>
    ''' Writes the picked value into column 1 of every row that has a selected cell. Column 1 is the
    ''' selected field because of the column order the grid query uses. Each write raises
    ''' grid_CellValueChanged for column 1, which asks whether to save that row to centroco.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        For I = 0 To Me.grid.SelectedCells.Count - 1
            Me.grid.Item(1, Me.grid.SelectedCells.Item(I).RowIndex).Value = Me.ComboBox2.Text
        Next
    End Sub

    '''Carga masiva

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click

        ' This only chooses the workbook path into TextBox3; Button7_Click does the loading, and
        ' reads the path from the text box.
        OpenFileDialog1.Filter = "Libro de Microsoft Excel (*.xls)|*.xls|Libro de Microsoft Excel 2007 (*.xlsx)|*.xlsx"
        OpenFileDialog1.Title = "Seleccione Archivo"
        OpenFileDialog1.FileName = ""
        If (OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            TextBox3.Text = OpenFileDialog1.FileName
        End If

    End Sub
    ''' <summary>
    ''' Checks column A of a worksheet, from row 1 down to the first empty cell. It returns 0 as
    ''' soon as a cell contains an ASCII letter and 1 otherwise; for example, 56912345678 passes and
    ''' 569A234 fails. Cells below the first empty one are not checked.
    ''' </summary>
    Public Function validarExcel(ByVal HojaExcel As Excel.Worksheet)
        Dim linea As Double
        Dim oRegEx As New System.Text.RegularExpressions.Regex("[a-z]|[A-Z]")
        linea = 1
        While (CStr(HojaExcel.Cells(linea, 1).value) <> "")
            If (oRegEx.IsMatch(HojaExcel.Cells(linea, 1).value)) Then
                Return 0
            End If
            linea = linea + 1
        End While
        Return 1
    End Function
    ''' <summary>
    ''' Releases the runtime callable wrapper of an Excel COM object, so the Excel process can end.
    ''' Setting obj to Nothing only clears this ByVal copy, so callers clear their own variable, as
    ''' Button7_Click does for app. The Finally runs GC.Collect whether or not the release
    ''' succeeded.
    ''' </summary>
    Private Sub releaseObject(ByVal obj As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception

            obj = Nothing

        Finally

            GC.Collect()

        End Try

    End Sub
    ''' <summary>
    ''' Returns 2 plus the number of traducci slots with a non-empty name; for example, three named
    ''' slots give 5. Button7_Click's Select Case relies on this offset: case n fills n minus 2
    ''' value columns, and cases 1 and 2 mean no named fields.
    ''' </summary>
    Private Function NumCam()
        Dim centro As Object
        Dim result As Integer
        ruta = Application.StartupPath
        condbf.ConnectionString = "DefaultDir=" + ruta + ";Driver={Microsoft dBASE Driver (*.dbf)};SourceType=DBF;SourceDB=" + ruta
        condbf.Open()
        ' The SQL filter drops nulls and the loop below drops empty strings, so blanked slots are
        ' not counted either.
        comdbf.CommandText = "select nombre from traducci where nombre is not null"
        comdbf.ActiveConnection = condbf
        lector = comdbf.Execute
        result = 2
        While Not lector.EOF
            centro = lector.Fields("nombre").Value.ToString
            If centro <> "" Then
                result = result + 1
            End If
            lector.MoveNext()
        End While

        condbf.Close()

        Return result
    End Function

    ''' <summary>
    ''' Bulk load. It clears the value files, rebuilds centroco from the first sheet of the chosen
    ''' workbook, and restarts compara. It then refreshes the grid, reports rows not in the file,
    ''' and rebuilds each named field's value file from the loaded data.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click

        ' The value lists are deleted only when the chosen path exists. creaArchivosTexto then
        ' recreates empty campo1 to campo6 files, which the load refills.
        If (System.IO.File.Exists(Me.TextBox3.Text)) Then
            If (System.IO.File.Exists(ruta & "\usuario.txt")) Then
                System.IO.File.Delete(ruta & "\usuario.txt")
            End If

            If (System.IO.File.Exists(ruta & "\centrocosto.txt")) Then
                System.IO.File.Delete(ruta & "\centrocosto.txt")
            End If

            If (System.IO.File.Exists(ruta & "\campo1.txt")) Then
                System.IO.File.Delete(ruta & "\campo1.txt")
            End If

            If (System.IO.File.Exists(ruta & "\campo2.txt")) Then
                System.IO.File.Delete(ruta & "\campo2.txt")
            End If
            If (System.IO.File.Exists(ruta & "\campo3.txt")) Then
                System.IO.File.Delete(ruta & "\campo3.txt")
            End If
            If (System.IO.File.Exists(ruta & "\campo4.txt")) Then
                System.IO.File.Delete(ruta & "\campo4.txt")
            End If
            If (System.IO.File.Exists(ruta & "\campo5.txt")) Then
                System.IO.File.Delete(ruta & "\campo5.txt")
            End If
            If (System.IO.File.Exists(ruta & "\campo6.txt")) Then
                System.IO.File.Delete(ruta & "\campo6.txt")
            End If
            Call creaArchivosTexto()

            ' compara is stopped before centroco.dbf is deleted and rebuilt.
            mata_compara()
            Dim cam As String
            Dim var2, var3, var4, var5, var6, var7, var8, var9, var10 As String
            Cursor.Current = Cursors.WaitCursor
            Dim dataAdapter As New System.Data.OleDb.OleDbDataAdapter()
            Dim app As New Excel.Application
            Dim workBk As Excel.Workbook
            Dim workSheet As Excel.Worksheet
            Dim linea As Object
            Dim CamB As String
            Dim numCampos As Integer
            ' Excel is started as a new COM Application, which is not visible by default. Only the
            ' first sheet is read.
            workBk = app.Workbooks.Open(TextBox3.Text)

            workSheet = workBk.Sheets(1)

            Label3.Text = "Archivo Cargado:" & OpenFileDialog1.FileName

            ' LO VUELVO A CARGAR
            ruta = Application.StartupPath
            condbf.ConnectionString = "DefaultDir=" + ruta + ";Driver={Microsoft dBASE Driver (*.dbf)};SourceType=DBF;SourceDB=" + ruta
            condbf.Open()
            ' The table file is deleted and created again empty, so every row and value from
            ' earlier loads is dropped before the sheet is read.
            System.IO.File.Delete(Application.StartupPath & "\centroco.dbf")
            comdbf.CommandText = "create table centroco (numero VARCHAR(15), campo1 varchar(50), campo2 varchar(50), campo3 varchar(50), campo4 varchar(50), campo5 varchar(50), campo6 varchar(50))"
            comdbf.ActiveConnection = condbf
            comdbf.Execute()
            linea = 1
            ' The connection is closed because NumCam opens the same shared connection itself.
            condbf.Close()
            numCampos = NumCam()
            condbf.ConnectionString = "DefaultDir=" + ruta + ";Driver={Microsoft dBASE Driver (*.dbf)};SourceType=DBF;SourceDB=" + ruta
            condbf.Open()



            ' CamB collects the named campo columns with a leading comma, in table order, such as
            ' ,campo1,campo2. The sheet's columns B, C and so on are matched to these columns in
            ' that order.
            comdbf.CommandText = "select campo from traducci where nombre <> ''"
            comdbf.ActiveConnection = condbf
            lector = comdbf.Execute
            CamB = ""
            var10 = ""
            While Not lector.EOF
                Dim Campo As Object
                Campo = lector.Fields("campo").Value.ToString
                CamB = CamB & "," & Campo
                lector.MoveNext()
            End While
            'There is data in there

            While CStr(workSheet.Cells(linea, 1).value) <> "" 'This tests for blank!
                ' Column A becomes numero. Assigning a cell's Value to a String converts numbers
                ' to text, and an empty cell gives Nothing.
                cam = workSheet.Cells(linea, 1).value
                var2 = workSheet.Cells(linea, 2).value
                var3 = workSheet.Cells(linea, 3).value
                var4 = workSheet.Cells(linea, 4).value
                var5 = workSheet.Cells(linea, 5).value
                var6 = workSheet.Cells(linea, 6).value
                var7 = workSheet.Cells(linea, 7).value
                var8 = workSheet.Cells(linea, 8).value
                var9 = workSheet.Cells(linea, 9).value
                If var2 Is Nothing Then
                    var2 = ""
                End If
                If var3 Is Nothing Then
                    var3 = ""
                End If
                If var4 Is Nothing Then
                    var4 = ""
                End If
                If var5 Is Nothing Then
                    var5 = ""
                End If
                If var6 Is Nothing Then
                    var6 = ""
                End If
                If var7 Is Nothing Then
                    var7 = ""
                End If

                If var8 Is Nothing Then
                    var8 = ""
                End If
                If var9 Is Nothing Then
                    var9 = ""
                End If

                ' The number of values built must match the number of columns in CamB. For
                ' example, with two named fields numCampos is 4, and a row 56911, Norte, Ventas
                ' gives the values ,'Norte','Ventas'.
                Select Case numCampos

                    Case 2
                        var10 = ""


                    Case 3

                        var10 = ",'" & escapaTexto(var2) & "'"

                    Case 4

                        var10 = ",'" & escapaTexto(var2) & "'" & ",'" & escapaTexto(var3) & "'"

                    Case 5

                        var10 = ",'" & escapaTexto(var2) & "'" & ",'" & escapaTexto(var3) & "'" & ",'" & escapaTexto(var4) & "'"
                    Case 6

                        var10 = ",'" & escapaTexto(var2) & "'" & ",'" & escapaTexto(var3) & "'" & ",'" & escapaTexto(var4) & "'" & ",'" & escapaTexto(var5) & "'"

                    Case 7

                        var10 = ",'" & escapaTexto(var2) & "'" & ",'" & escapaTexto(var3) & "'" & ",'" & escapaTexto(var4) & "'" & ",'" & escapaTexto(var5) & "'" & ",'" & escapaTexto(var6) & "'"
                    Case 8

                        var10 = ",'" & escapaTexto(var2) & "'" & ",'" & escapaTexto(var3) & "'" & ",'" & escapaTexto(var4) & "'" & ",'" & escapaTexto(var5) & "'" & ",'" & escapaTexto(var6) & "','" & escapaTexto(var7) & "'"


                End Select


                ' Continuing the example, the statement is insert into centroco(numero
                ' ,campo1,campo2) values('56911','Norte','Ventas').
                comdbf.CommandText = "insert into centroco(numero " & CamB & ") values('" & escapaTexto(cam) & "'" & var10 & ")"
                comdbf.ActiveConnection = condbf
                comdbf.Execute()
                ' When the loop ends, linea is one past the last data row, so linea minus 1 is the
                ' number of rows inserted.
                linea = linea + 1
            End While

            ' compara is restarted for each load id in the same way as in the form load, now
            ' against the rebuilt centroco.
            comdbf.CommandText = "select distinct ID_ARCHIVO from CARGAS.dbf"
            comdbf.ActiveConnection = condbf
            recorre_carga = comdbf.Execute
            While (Not recorre_carga.EOF)
                Dim comando As String
                mata_compara()
                comando = "compara.exe " & """" & ruta & "\" & """ DB" & recorre_carga.Fields("ID_ARCHIVO").Value.ToString
                Shell(comando, vbHide)
                System.Threading.Thread.Sleep(1000)
                recorre_carga.MoveNext()
            End While

            condbf.Close()
            ' The grid is reloaded, and its row count is compared with the rows inserted. Any
            ' extra grid rows are reported as numbers the user must assign by hand.
            Call actualiza_grilla()
            If grid.RowCount - (linea - 1) = 0 Then
                MessageBox.Show("Todos los Telefono fueron asociados", "Mantenedor", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Else
                MessageBox.Show("Existen " & grid.RowCount - (linea - 1) & " Telefonos no considerados en su Archivo de Carga Masiva los que deberá asociar manualmente", "Mantenedor", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

            condbf.ConnectionString = "DefaultDir=" + ruta + ";Driver={Microsoft dBASE Driver (*.dbf)};SourceType=DBF;SourceDB=" + ruta
            condbf.Open()
            Dim stw3 As System.IO.StreamWriter
            Dim archi2 As String
            Dim desc As String
            ' For each named field, distinct non-empty values of its centroco column are appended
            ' to its campoN.txt. Those files were just recreated empty, so they end up holding
            ' only values from this load.
            Select Case numCampos
                Case 1
                Case 2
                Case Is > 2

                    comdbf.CommandText = "select campo,nombre from traducci.dbf where nombre <> ''"
                    comdbf.ActiveConnection = condbf
                    lector = comdbf.Execute
                    Do While (Not lector.EOF)

                        archi2 = "\" + lector.Fields("campo").Value.ToString + ".txt"
                        stw3 = New System.IO.StreamWriter(Application.StartupPath & archi2, True)
                        Try
                            ' The campo value is used as a column name in both the select list and
                            ' the WHERE clause.
                            comdbf.CommandText = "select distinct " & lector.Fields("campo").Value.ToString & " from CENTROCO.DBF where " & lector.Fields("campo").Value.ToString & " <> ''"
                            comdbf.ActiveConnection = condbf
                            lector2 = comdbf.Execute
                            Do While Not lector2.EOF
                                ' The inner recordset's field is read by the same campo name, so
                                ' the value goes to the file for that column.
                                desc = lector2.Fields(lector.Fields("campo").Value.ToString).Value.ToString
                                stw3.WriteLine(desc)
                                lector2.MoveNext()
                            Loop
                            stw3.Dispose()
                        Finally
                            ' The writer may already be disposed in the Try; a second Dispose on a
                            ' StreamWriter does nothing.
                            If Not stw3 Is Nothing Then
                                stw3.Dispose()
                            End If
                        End Try
                        lector.MoveNext()
                    Loop

            End Select

            ' If a field is selected, its value list is shown again from the rebuilt file. Centro
            ' de Costo maps to centrocosto.txt, Usuario to usuario.txt, and other names to their
            ' campo file.
            If Me.ComboBox1.SelectedIndex <> -1 Then
                Dim dato As String
                dato = Me.ComboBox1.Items.Item(Me.ComboBox1.SelectedIndex)
                If dato = "Centro de Costo" Then
                    dato = "centrocosto"
                Else
                    If dato <> "Usuario" Then
                        comdbf.CommandText = "select campo from traducci.dbf where nombre = '" + escapaTexto(dato) + "'"
                        lector = comdbf.Execute
                        dato = lector.Fields("campo").Value.ToString
                    End If
                End If
                Dim stra3 As System.IO.StreamReader
                Dim datoa3 As String
                stra3 = New System.IO.StreamReader(Application.StartupPath & "\" & dato & ".txt", System.Text.Encoding.Default, True)
                ListBox2.Items.Clear()
                While Not stra3.EndOfStream
                    datoa3 = stra3.ReadLine
                    ListBox2.Items.Add(datoa3)

                End While
                stra3.Dispose()
            End If

            condbf.Close()

            Call actualizaCombo()
            ' Excel is told to quit before its COM wrappers are released, so the process can end
            ' once the references are gone.
            app.Application.Quit()

            releaseObject(app)
            app = Nothing

            ' el libro y la hoja
            releaseObject(workBk)
            releaseObject(workSheet)
            Cursor = Cursors.Default
        Else
            MessageBox.Show("Archivo no Existe", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Private Sub TabPage3_Enter_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabPage3.Enter
        Dim centro As Object
        Dim cuenta, numi As Integer
        ruta = Application.StartupPath
        cuenta = NumCam() - 2
        condbf.ConnectionString = "DefaultDir=" + ruta + ";Driver={Microsoft dBASE Driver (*.dbf)};SourceType=DBF;SourceDB=" + ruta
        condbf.Open()
        comdbf.CommandText = "select nombre from traducci"
        comdbf.ActiveConnection = condbf
        lector = comdbf.Execute
        Dim msft(6) As String

        numi = 0
        While Not lector.EOF
            centro = lector.Fields("nombre").Value.ToString
            If centro <> "" Then
                msft(numi) = centro
                numi = numi + 1
            End If
            lector.MoveNext()
        End While
        condbf.Close()
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Close()

    End Sub

    ''' <summary>
    ''' Resets all data after a confirmation. It stops compara, empties base and historia, deletes
    ''' centroco, traducci, the value files, the per-load files and CARGAS, then clears this form's
    ''' lists and grids and some controls on the inicial form before closing. The next form load
    ''' recreates traducci, centroco and the value files.
    ''' </summary>
    Private Sub Button20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button20.Click
        ' compara is stopped even if the user then cancels the confirmation.
        Call mata_compara()


        If MessageBox.Show("Está seguro que desea eliminar?", "Eliminar", MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.OK Then
            Cursor.Current = Cursors.WaitCursor
            Dim ruta2 As Object

            ruta2 = Application.StartupPath

            'Elimina Base Actual y Recrea un Vacio
            If (System.IO.File.Exists(ruta2 & "\base.dbf")) Then
                ' base.dbf and historia.dbf are recreated empty with the same schema, but only
                ' when they existed before.
                System.IO.File.Delete(ruta2 & "\base.dbf")
                If Not (System.IO.File.Exists(Application.StartupPath & "\base.dbf")) Then

                    condbf.ConnectionString = "DefaultDir=" & ruta2 & ";Driver={Microsoft dBASE Driver (*.dbf)};SourceType=DBF;SourceDB=" & ruta2
                    condbf.Open()
                    comdbf.CommandText = "CREATE TABLE base (NOMBRE VARCHAR(50), CODIGO NUMBER,FOLIO NUMBER, RUT VARCHAR(15), CELULAR NUMBER, CICLO NUMBER,GRUPO VARCHAR(55) ,ITEM VARCHAR(50), PLAN VARCHAR(3), CONCEPTO VARCHAR(50), DISCADO VARCHAR(12) NULL, DESTINO VARCHAR(20) NULL, FECHA_LLAM VARCHAR(9), HORA_LLAM VARCHAR(8) ,HORARIO VARCHAR(1), DURAC VARCHAR(20) NULL, VALOR NUMBER,DESCUE NUMBER, SOBRECA NUMBER)"

                    comdbf.ActiveConnection = condbf
                    comdbf.Execute()
                    condbf.Close()
                End If
            End If
            ' Elimina Centro de Costo
            If (System.IO.File.Exists(ruta2 & "\centroco.dbf")) Then
                ' centroco and traducci are deleted without being recreated here; the form load
                ' creates them again.
                System.IO.File.Delete(ruta2 & "\centroco.dbf")
            End If
            ' Elimina Traduccion de Base Datos a Usuario
            If (System.IO.File.Exists(ruta2 & "\traducci.dbf")) Then
                System.IO.File.Delete(ruta2 & "\traducci.dbf")
            End If
            'Elimina Base Historica
            If (System.IO.File.Exists(ruta2 & "\historia.dbf")) Then
                System.IO.File.Delete(ruta2 & "\historia.dbf")
                If Not (System.IO.File.Exists(Application.StartupPath & "\historia.dbf")) Then
                    condbf.ConnectionString = "DefaultDir=" & ruta2 & ";Driver={Microsoft dBASE Driver (*.dbf)};SourceType=DBF;SourceDB=" & ruta2
                    condbf.Open()
                    comdbf.CommandText = "CREATE TABLE historia (NOMBRE VARCHAR(50), CODIGO NUMBER,FOLIO NUMBER, RUT VARCHAR(15), CELULAR NUMBER, CICLO NUMBER,GRUPO VARCHAR(55) ,ITEM VARCHAR(50), PLAN VARCHAR(3), CONCEPTO VARCHAR(50), DISCADO VARCHAR(12) NULL, DESTINO VARCHAR(20) NULL, FECHA_LLAM VARCHAR(9), HORA_LLAM VARCHAR(8) ,HORARIO VARCHAR(1), DURAC VARCHAR(20) NULL, VALOR NUMBER,DESCUE NUMBER, SOBRECA NUMBER)"
                    comdbf.ActiveConnection = condbf
                    comdbf.Execute()
                    condbf.Close()
                End If
            End If
            ' Elimina Usuario
            If (System.IO.File.Exists(ruta2 & "\usuario.txt")) Then
                System.IO.File.Delete(ruta2 & "\usuario.txt")
            End If

            ' Elimina centro de costo
            If (System.IO.File.Exists(ruta2 & "\centrocosto.txt")) Then
                System.IO.File.Delete(ruta2 & "\centrocosto.txt")
            End If

            If (System.IO.File.Exists(ruta2 & "\campo1.txt")) Then
                System.IO.File.Delete(ruta2 & "\campo1.txt")
            End If

            If (System.IO.File.Exists(ruta2 & "\campo2.txt")) Then
                System.IO.File.Delete(ruta2 & "\campo2.txt")
            End If
            If (System.IO.File.Exists(ruta2 & "\campo3.txt")) Then
                System.IO.File.Delete(ruta2 & "\campo3.txt")
            End If
            If (System.IO.File.Exists(ruta2 & "\campo4.txt")) Then
                System.IO.File.Delete(ruta2 & "\campo4.txt")
            End If
            If (System.IO.File.Exists(ruta2 & "\campo5.txt")) Then
                System.IO.File.Delete(ruta2 & "\campo5.txt")
            End If
            If (System.IO.File.Exists(ruta2 & "\campo6.txt")) Then
                System.IO.File.Delete(ruta2 & "\campo6.txt")
            End If
            inicial.Label5.Text = ""
            inicial.Label2.Text = ""
            Label7.Text = ""
            Label6.Text = ""
            inicial.Label3.Text = ""
            inicial.ComboBox1.Items.Clear()
            inicial.ComboBox2.Items.Clear()

            ComboBox1.Items.Clear()
            ComboBox2.Items.Clear()

            grid2.Columns.Clear()
            grid.Columns.Clear()
            ListBox1.Items.Clear()
            Dim intRowsCount As Integer
            intRowsCount = Me.grid2.Rows.Count
            If intRowsCount > 0 Then
                'Borrado desde la última fila , puesto que si lo borráramos desde la primera , las demás cambiarían su índice
                For j As Integer = intRowsCount - 1 To 0 Step -1
                    grid2.Rows.RemoveAt(j)
                Next
            End If

            intRowsCount = Me.grid.Rows.Count
            If intRowsCount > 0 Then
                'Borrado desde la última fila , puesto que si lo borráramos desde la primera , las demás cambiarían su índice
                For j As Integer = intRowsCount - 1 To 0 Step -1
                    grid.Rows.RemoveAt(j)
                Next
            End If
            condbf.ConnectionString = "DefaultDir=" & ruta2 & ";Driver={Microsoft dBASE Driver (*.dbf)};SourceType=DBF;SourceDB=" & ruta2
            condbf.Open()
            ' The per-load file names come from the distinct folio values in CARGAS.dbf, so this
            ' must run before cargas.dbf itself is deleted below. Each folio value is used as a
            ' file name in the application folder.
            comdbf.CommandText = "select distinct folio from CARGAS.dbf"
            comdbf.ActiveConnection = condbf
            recorre_carga = comdbf.Execute
            While (Not recorre_carga.EOF)

                If (System.IO.File.Exists(ruta2 & "\" & recorre_carga.Fields("folio").Value.ToString)) Then
                    System.IO.File.Delete(ruta2 & "\" & recorre_carga.Fields("folio").Value.ToString)
                End If

                recorre_carga.MoveNext()
            End While
            condbf.Close()
            If (System.IO.File.Exists(ruta2 & "\cargas.dbf")) Then
                System.IO.File.Delete(ruta2 & "\cargas.dbf")
            End If
            ListBox1.Items.Clear()
            ListBox2.Items.Clear()
            Cursor = Cursors.Default
            MessageBox.Show("Datos Eliminados, Bases Inicializadas, El Mantenedor debe Cerrarse", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' The form closes because its lists and the tables behind them no longer match.
            Close()

        End If
    End Sub

    ''' <summary>
    ''' Saves a grid edit to centroco. The selected combo name is resolved to a column: "Centro de
    ''' Costo" maps to nombre, "Usuario" is used as it is, and other names are looked up in
    ''' traducci. Only edits in column 1 are saved, after the user confirms.
    ''' </summary>
    Private Sub grid_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grid.CellValueChanged

        Cursor.Current = Cursors.WaitCursor
        ruta = Application.StartupPath
        condbf.ConnectionString = "DefaultDir=" + ruta + ";Driver={Microsoft dBASE Driver (*.dbf)};SourceType=DBF;SourceDB=" + ruta
        condbf.Open()
        comdbf.ActiveConnection = condbf
        Dim cadena As Object
        ' This reads the selected combo item directly, so it assumes a field is selected whenever
        ' the grid raises this event.
        cadena = Me.ComboBox1.Items.Item(Me.ComboBox1.SelectedIndex)
        If cadena = "Centro de Costo" Then
            cadena = "nombre"
        Else
            If cadena <> "Usuario" Then
                comdbf.CommandText = "select campo from traducci where nombre = '" & escapaTexto(cadena) & "'"
                lector = comdbf.Execute
                cadena = lector.Fields("campo").Value.ToString
            End If
        End If

        If (e.ColumnIndex = 1) Then
            If MsgBox("Desea Guardar este Cambio", MsgBoxStyle.OkCancel, "Mantenedor de Datos") = MsgBoxResult.Ok Then
                ' The row is found by its numero in grid column 0. For example, changing the Zona
                ' value of row 56911 to Sur, with Zona stored in campo2, gives update centroco set
                ' campo2 = ('Sur') where numero = '56911'.
                comdbf.CommandText = "update centroco set " & cadena & " = ('" & escapaTexto(grid.Item(e.ColumnIndex, e.RowIndex).Value) & "') where numero = '" & escapaTexto(grid.Item(0, e.RowIndex).Value) & "'"
                comdbf.ActiveConnection = condbf
                comdbf.Execute()
            Else
                ' On cancel the new text stays in the grid cell but not in centroco, until the
                ' grid is reloaded.
                MsgBox("Estos cambios no seran guardados")

            End If
        Else
            MsgBox("Debe Seleccionar el Campo antes de Editar, estos cambios no seran guardados")
        End If

        condbf.Close()

    End Sub

    ''' <summary>
    ''' Reloads the grid with the same column order as ComboBox1_SelectedIndexChanged, or with
    ''' numero alone when no field is selected. It always returns 0. On any error it closes the
    ''' connection, shows a wait message, sleeps five seconds and calls itself again. It retries
    ''' this way until the query succeeds, with each retry adding a nested call.
    ''' </summary>
    Public Function actualiza_grilla()

        Try
            ' ruta is used as it stands, so the form load or an earlier handler must already have
            ' set it.
            condbf.ConnectionString = "DefaultDir=" + ruta + ";Driver={Microsoft dBASE Driver (*.dbf)};SourceType=DBF;SourceDB=" + ruta
            condbf.Open()
            comdbf.ActiveConnection = condbf

            If (Me.ComboBox1.SelectedIndex <> -1) Then

                Dim cadena As Object
                Dim CampoAux As String
                Dim NombreCampo As Object
                Dim dataAdapter As System.Data.OleDb.OleDbDataAdapter
                Dim [set] As DataSet
                Dim centro As String
                cadena = Me.ComboBox1.Items.Item(Me.ComboBox1.SelectedIndex)
                If cadena <> "Centro de Costo" And cadena <> "Usuario" Then
                    comdbf.CommandText = "select campo from traducci.dbf where nombre = '" & escapaTexto(cadena) & "'"
                    lector = comdbf.Execute
                    ' The alias is taken from the combo text, which equals the traducci nombre
                    ' that was looked up.
                    CampoAux = lector.Fields("campo").Value.ToString & " as [" & cadena & "]"

                Else
                    CampoAux = cadena
                End If


                For Each centro In Me.ComboBox1.Items
                    If (centro <> cadena) Then
                        If ((centro <> "Centro de Costo") And (centro <> "Usuario")) Then
                            comdbf.CommandText = "select campo from traducci.dbf where nombre = '" + escapaTexto(centro) + "'"
                            lector = comdbf.Execute
                            NombreCampo = lector.Fields("campo").Value.ToString
                            CampoAux = CampoAux & "," & NombreCampo & " as [" & centro & "]"
                        Else
                            CampoAux = CampoAux + "," + centro

                        End If
                    End If
                Next

                Dim s As String
                s = CampoAux.Replace("Centro de Costo", "nombre as [Centro de Costo]")


                dataAdapter = New System.Data.OleDb.OleDbDataAdapter
                [set] = New DataSet("MyTable2")
                comdbf.CommandText = "select Numero," & s & " from centroco"
                comdbf.ActiveConnection = condbf
                lector = comdbf.Execute()

                dataAdapter.Fill([set], lector, "MyTable2")

                Dim table As DataTable


                table = [set].Tables(0)

                Me.grid.DataSource = Nothing
                Me.grid.DataSource = table
                Me.grid.Refresh()
            Else
                Dim dataAdapter As System.Data.OleDb.OleDbDataAdapter
                Dim [set] As DataSet

                dataAdapter = New System.Data.OleDb.OleDbDataAdapter
                [set] = New DataSet("MyTable2")
                ' With no field selected, only numero is shown, so the row count used by
                ' Button7_Click is the same either way.
                comdbf.CommandText = "select Numero from centroco"
                comdbf.ActiveConnection = condbf
                lector = comdbf.Execute()

                dataAdapter.Fill([set], lector, "MyTable2")

                Dim table As DataTable


                table = [set].Tables(0)

                Me.grid.DataSource = Nothing
                Me.grid.DataSource = table
                Me.grid.Refresh()

            End If

            condbf.Close()
        Catch ex As Exception
            condbf.Close()
            MsgBox("Favor espere unos minutos, la información está en proceso", MsgBoxStyle.OkOnly, "")
            System.Threading.Thread.Sleep(5000)
            Call actualiza_grilla()
        End Try

        Return 0

    End Function

    ''' <summary>
    ''' Kills every running process named compara, then waits one second before returning. Callers
    ''' run it before launching a new instance or before touching the dBASE files. It always returns
    ''' 0.
    ''' </summary>
    Public Function mata_compara()
        For Each Proceso As Process In System.Diagnostics.Process.GetProcessesByName("compara")

            Proceso.Kill()

        Next
        System.Threading.Thread.Sleep(1000)

        Return 0
    End Function

End Class
