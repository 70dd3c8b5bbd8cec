<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class nuevoXXX
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(nuevoXXX))
        Dim DataGridViewCellStyle66 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle67 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle68 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle69 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle70 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle71 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle72 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle73 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle74 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle58 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle59 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle60 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle61 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle62 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle63 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle64 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle65 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.SalirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportarAXLSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImprimirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConfigurarPáginaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VistaPreliminarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImprimirToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SeleccioneCampoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalirToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.CELULAR = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.USUARIO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CENTRO_DE_COSTO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MIN_FAMILIARES = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MIN_INCLUIDOS = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MIN_ADICIONALES = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MENSAJERIA = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.KB_ADICIONALES = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MIN_LDI = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MIN_ROAMING = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CARGO_FIJO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MIN_FACTURADOS = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SERV_ESPECIALES = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SERV_MENSAJERIA = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BOLSAS_MOVISTAR = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SERV_INTERNET = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LDI = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ROAMING = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.OTROS_CARGOS = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DESCUENTOS = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TOTAL = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CELULAR, Me.USUARIO, Me.CENTRO_DE_COSTO, Me.MIN_FAMILIARES, Me.MIN_INCLUIDOS, Me.MIN_ADICIONALES, Me.MENSAJERIA, Me.KB_ADICIONALES, Me.MIN_LDI, Me.MIN_ROAMING, Me.CARGO_FIJO, Me.MIN_FACTURADOS, Me.SERV_ESPECIALES, Me.SERV_MENSAJERIA, Me.BOLSAS_MOVISTAR, Me.SERV_INTERNET, Me.LDI, Me.ROAMING, Me.OTROS_CARGOS, Me.DESCUENTOS, Me.TOTAL})
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Location = New System.Drawing.Point(3, 16)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.Size = New System.Drawing.Size(797, 355)
        Me.DataGridView1.TabIndex = 19
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SalirToolStripMenuItem, Me.ImprimirToolStripMenuItem, Me.SeleccioneCampoToolStripMenuItem, Me.SalirToolStripMenuItem1})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(803, 24)
        Me.MenuStrip1.TabIndex = 25
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'SalirToolStripMenuItem
        '
        Me.SalirToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExportarAXLSToolStripMenuItem})
        Me.SalirToolStripMenuItem.ForeColor = System.Drawing.Color.Navy
        Me.SalirToolStripMenuItem.Name = "SalirToolStripMenuItem"
        Me.SalirToolStripMenuItem.Size = New System.Drawing.Size(71, 20)
        Me.SalirToolStripMenuItem.Text = "Exportar..."
        '
        'ExportarAXLSToolStripMenuItem
        '
        Me.ExportarAXLSToolStripMenuItem.Name = "ExportarAXLSToolStripMenuItem"
        Me.ExportarAXLSToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.ExportarAXLSToolStripMenuItem.Text = "Exportar a XLS"
        '
        'ImprimirToolStripMenuItem
        '
        Me.ImprimirToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConfigurarPáginaToolStripMenuItem, Me.VistaPreliminarToolStripMenuItem, Me.ImprimirToolStripMenuItem1})
        Me.ImprimirToolStripMenuItem.Name = "ImprimirToolStripMenuItem"
        Me.ImprimirToolStripMenuItem.Size = New System.Drawing.Size(74, 20)
        Me.ImprimirToolStripMenuItem.Text = "Imprimir..."
        '
        'ConfigurarPáginaToolStripMenuItem
        '
        Me.ConfigurarPáginaToolStripMenuItem.Name = "ConfigurarPáginaToolStripMenuItem"
        Me.ConfigurarPáginaToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.ConfigurarPáginaToolStripMenuItem.Text = "Configurar Página"
        '
        'VistaPreliminarToolStripMenuItem
        '
        Me.VistaPreliminarToolStripMenuItem.Name = "VistaPreliminarToolStripMenuItem"
        Me.VistaPreliminarToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.VistaPreliminarToolStripMenuItem.Text = "Vista Preliminar"
        '
        'ImprimirToolStripMenuItem1
        '
        Me.ImprimirToolStripMenuItem1.Name = "ImprimirToolStripMenuItem1"
        Me.ImprimirToolStripMenuItem1.Size = New System.Drawing.Size(170, 22)
        Me.ImprimirToolStripMenuItem1.Text = "Imprimir..."
        '
        'SeleccioneCampoToolStripMenuItem
        '
        Me.SeleccioneCampoToolStripMenuItem.Name = "SeleccioneCampoToolStripMenuItem"
        Me.SeleccioneCampoToolStripMenuItem.Size = New System.Drawing.Size(117, 20)
        Me.SeleccioneCampoToolStripMenuItem.Text = "Seleccione Campo"
        '
        'SalirToolStripMenuItem1
        '
        Me.SalirToolStripMenuItem1.ForeColor = System.Drawing.Color.Navy
        Me.SalirToolStripMenuItem1.Name = "SalirToolStripMenuItem1"
        Me.SalirToolStripMenuItem1.Size = New System.Drawing.Size(41, 20)
        Me.SalirToolStripMenuItem1.Text = "Salir"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.DataGridView1)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(0, 24)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(803, 374)
        Me.GroupBox1.TabIndex = 26
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Resumen"
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.AddExtension = False
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
        '
        'PrintDocument1
        '
        '
        'PageSetupDialog1
        '
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.Visible = False
        '
        'CELULAR
        '
        Me.CELULAR.HeaderText = "CELULAR"
        Me.CELULAR.Name = "CELULAR"
        Me.CELULAR.ReadOnly = True
        Me.CELULAR.Width = 79
        '
        'USUARIO
        '
        Me.USUARIO.HeaderText = "USUARIO"
        Me.USUARIO.Name = "USUARIO"
        Me.USUARIO.ReadOnly = True
        '
        'CENTRO_DE_COSTO
        '
        Me.CENTRO_DE_COSTO.HeaderText = "CENTRO DE COSTO"
        Me.CENTRO_DE_COSTO.Name = "CENTRO_DE_COSTO"
        Me.CENTRO_DE_COSTO.ReadOnly = True
        '
        'MIN_FAMILIARES
        '
        Me.MIN_FAMILIARES.HeaderText = "MIN. FAMILIARES"
        Me.MIN_FAMILIARES.Name = "MIN_FAMILIARES"
        Me.MIN_FAMILIARES.ReadOnly = True
        '
        'MIN_INCLUIDOS
        '
        DataGridViewCellStyle66.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        Me.MIN_INCLUIDOS.DefaultCellStyle = DataGridViewCellStyle66
        Me.MIN_INCLUIDOS.HeaderText = "MIN. INCLUIDOS"
        Me.MIN_INCLUIDOS.Name = "MIN_INCLUIDOS"
        Me.MIN_INCLUIDOS.ReadOnly = True
        '
        'MIN_ADICIONALES
        '
        DataGridViewCellStyle67.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        Me.MIN_ADICIONALES.DefaultCellStyle = DataGridViewCellStyle67
        Me.MIN_ADICIONALES.HeaderText = "MIN. ADICIONALES"
        Me.MIN_ADICIONALES.Name = "MIN_ADICIONALES"
        Me.MIN_ADICIONALES.ReadOnly = True
        '
        'MENSAJERIA
        '
        DataGridViewCellStyle68.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        Me.MENSAJERIA.DefaultCellStyle = DataGridViewCellStyle68
        Me.MENSAJERIA.HeaderText = "MENSAJERIA"
        Me.MENSAJERIA.Name = "MENSAJERIA"
        Me.MENSAJERIA.ReadOnly = True
        '
        'KB_ADICIONALES
        '
        DataGridViewCellStyle69.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        Me.KB_ADICIONALES.DefaultCellStyle = DataGridViewCellStyle69
        Me.KB_ADICIONALES.HeaderText = "KB ADICIONALES"
        Me.KB_ADICIONALES.Name = "KB_ADICIONALES"
        Me.KB_ADICIONALES.ReadOnly = True
        '
        'MIN_LDI
        '
        DataGridViewCellStyle70.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        Me.MIN_LDI.DefaultCellStyle = DataGridViewCellStyle70
        Me.MIN_LDI.HeaderText = "MIN. LDI"
        Me.MIN_LDI.Name = "MIN_LDI"
        Me.MIN_LDI.ReadOnly = True
        '
        'MIN_ROAMING
        '
        DataGridViewCellStyle71.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        Me.MIN_ROAMING.DefaultCellStyle = DataGridViewCellStyle71
        Me.MIN_ROAMING.HeaderText = "MIN. ROAMING"
        Me.MIN_ROAMING.Name = "MIN_ROAMING"
        Me.MIN_ROAMING.ReadOnly = True
        '
        'CARGO_FIJO
        '
        DataGridViewCellStyle72.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        DataGridViewCellStyle72.Format = "N0"
        DataGridViewCellStyle72.NullValue = Nothing
        Me.CARGO_FIJO.DefaultCellStyle = DataGridViewCellStyle72
        Me.CARGO_FIJO.HeaderText = "CARGO FIJO ($)"
        Me.CARGO_FIJO.Name = "CARGO_FIJO"
        Me.CARGO_FIJO.ReadOnly = True
        Me.CARGO_FIJO.Width = 80
        '
        'MIN_FACTURADOS
        '
        DataGridViewCellStyle73.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        DataGridViewCellStyle73.Format = "N0"
        DataGridViewCellStyle73.NullValue = Nothing
        Me.MIN_FACTURADOS.DefaultCellStyle = DataGridViewCellStyle73
        Me.MIN_FACTURADOS.HeaderText = "MIN. FACTURADOS ($)"
        Me.MIN_FACTURADOS.Name = "MIN_FACTURADOS"
        Me.MIN_FACTURADOS.ReadOnly = True
        Me.MIN_FACTURADOS.Width = 79
        '
        'SERV_ESPECIALES
        '
        DataGridViewCellStyle74.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        DataGridViewCellStyle74.Format = "N0"
        DataGridViewCellStyle74.NullValue = Nothing
        Me.SERV_ESPECIALES.DefaultCellStyle = DataGridViewCellStyle74
        Me.SERV_ESPECIALES.HeaderText = "SERV. ESPECIALES ($)"
        Me.SERV_ESPECIALES.Name = "SERV_ESPECIALES"
        Me.SERV_ESPECIALES.ReadOnly = True
        Me.SERV_ESPECIALES.Width = 79
        '
        'SERV_MENSAJERIA
        '
        DataGridViewCellStyle58.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        DataGridViewCellStyle58.Format = "N0"
        DataGridViewCellStyle58.NullValue = Nothing
        Me.SERV_MENSAJERIA.DefaultCellStyle = DataGridViewCellStyle58
        Me.SERV_MENSAJERIA.HeaderText = "SERV. DE MENSAJERIA ($)"
        Me.SERV_MENSAJERIA.Name = "SERV_MENSAJERIA"
        Me.SERV_MENSAJERIA.ReadOnly = True
        Me.SERV_MENSAJERIA.Width = 80
        '
        'BOLSAS_MOVISTAR
        '
        DataGridViewCellStyle59.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        DataGridViewCellStyle59.Format = "N0"
        DataGridViewCellStyle59.NullValue = Nothing
        Me.BOLSAS_MOVISTAR.DefaultCellStyle = DataGridViewCellStyle59
        Me.BOLSAS_MOVISTAR.HeaderText = "BOLSAS MOVISTAR ($)"
        Me.BOLSAS_MOVISTAR.Name = "BOLSAS_MOVISTAR"
        Me.BOLSAS_MOVISTAR.ReadOnly = True
        Me.BOLSAS_MOVISTAR.Width = 79
        '
        'SERV_INTERNET
        '
        DataGridViewCellStyle60.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        DataGridViewCellStyle60.Format = "N0"
        DataGridViewCellStyle60.NullValue = Nothing
        Me.SERV_INTERNET.DefaultCellStyle = DataGridViewCellStyle60
        Me.SERV_INTERNET.HeaderText = "SERV. DE INTERNET ($)"
        Me.SERV_INTERNET.Name = "SERV_INTERNET"
        Me.SERV_INTERNET.ReadOnly = True
        Me.SERV_INTERNET.Width = 79
        '
        'LDI
        '
        DataGridViewCellStyle61.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        DataGridViewCellStyle61.Format = "N0"
        DataGridViewCellStyle61.NullValue = Nothing
        Me.LDI.DefaultCellStyle = DataGridViewCellStyle61
        Me.LDI.HeaderText = "LDI ($)"
        Me.LDI.Name = "LDI"
        Me.LDI.ReadOnly = True
        Me.LDI.Width = 80
        '
        'ROAMING
        '
        DataGridViewCellStyle62.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        DataGridViewCellStyle62.Format = "N0"
        DataGridViewCellStyle62.NullValue = Nothing
        Me.ROAMING.DefaultCellStyle = DataGridViewCellStyle62
        Me.ROAMING.HeaderText = "ROAMING ($)"
        Me.ROAMING.Name = "ROAMING"
        Me.ROAMING.ReadOnly = True
        Me.ROAMING.Width = 79
        '
        'OTROS_CARGOS
        '
        DataGridViewCellStyle63.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        DataGridViewCellStyle63.Format = "N0"
        Me.OTROS_CARGOS.DefaultCellStyle = DataGridViewCellStyle63
        Me.OTROS_CARGOS.HeaderText = "OTROS CARGOS ($)"
        Me.OTROS_CARGOS.Name = "OTROS_CARGOS"
        Me.OTROS_CARGOS.ReadOnly = True
        '
        'DESCUENTOS
        '
        DataGridViewCellStyle64.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        DataGridViewCellStyle64.Format = "N0"
        DataGridViewCellStyle64.NullValue = Nothing
        Me.DESCUENTOS.DefaultCellStyle = DataGridViewCellStyle64
        Me.DESCUENTOS.HeaderText = "DESCUENTO ($)"
        Me.DESCUENTOS.Name = "DESCUENTOS"
        Me.DESCUENTOS.ReadOnly = True
        '
        'TOTAL
        '
        DataGridViewCellStyle65.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        DataGridViewCellStyle65.Format = "N0"
        DataGridViewCellStyle65.NullValue = Nothing
        Me.TOTAL.DefaultCellStyle = DataGridViewCellStyle65
        Me.TOTAL.HeaderText = "TOTAL ($)"
        Me.TOTAL.Name = "TOTAL"
        Me.TOTAL.ReadOnly = True
        '
        'nuevoXXX
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(237, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(803, 398)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "nuevoXXX"
        Me.Text = "Resumen General por Usuario"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents SalirToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportarAXLSToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SalirToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents ImprimirToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConfigurarPáginaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VistaPreliminarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImprimirToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SeleccioneCampoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CELULAR As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents USUARIO As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CENTRO_DE_COSTO As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MIN_FAMILIARES As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MIN_INCLUIDOS As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MIN_ADICIONALES As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MENSAJERIA As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents KB_ADICIONALES As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MIN_LDI As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MIN_ROAMING As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CARGO_FIJO As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MIN_FACTURADOS As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SERV_ESPECIALES As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SERV_MENSAJERIA As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BOLSAS_MOVISTAR As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SERV_INTERNET As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LDI As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ROAMING As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OTROS_CARGOS As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DESCUENTOS As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TOTAL As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
