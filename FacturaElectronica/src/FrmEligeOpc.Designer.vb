<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEligeOpc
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
        Me.components = New System.ComponentModel.Container
        Dim ListViewGroup1 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Consulta CAE", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup2 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Herramientas de mantenimiento", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewItem1 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Tramitar a partir de un lote de facturas"}, -1, System.Drawing.SystemColors.WindowText, System.Drawing.SystemColors.Window, New System.Drawing.Font("Microsoft Sans Serif", 8.25!))
        Dim ListViewItem2 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Retramitar comprobantes ya autorizados"}, -1, System.Drawing.SystemColors.WindowText, System.Drawing.SystemColors.Window, New System.Drawing.Font("Microsoft Sans Serif", 8.25!))
        Dim ListViewItem3 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Obtener último número de comprobante autorizado"}, -1, System.Drawing.SystemColors.WindowText, System.Drawing.SystemColors.Window, New System.Drawing.Font("Microsoft Sans Serif", 8.25!))
        Dim ListViewItem4 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Verificar puntos de venta válidos"}, -1, System.Drawing.SystemColors.WindowText, System.Drawing.SystemColors.Window, New System.Drawing.Font("Microsoft Sans Serif", 8.25!))
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEligeOpc))
        Me.lvOpciones = New System.Windows.Forms.ListView
        Me.lblServerState = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblEstadoApp = New System.Windows.Forms.Label
        Me.lblEstadoDB = New System.Windows.Forms.Label
        Me.lblEstadoAuth = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.pbServersOn = New System.Windows.Forms.PictureBox
        Me.cmdSiguiente = New System.Windows.Forms.Button
        Me.cmdSalir = New System.Windows.Forms.Button
        Me.pbServersOff = New System.Windows.Forms.PictureBox
        Me.tmrServerState = New System.Windows.Forms.Timer(Me.components)
        Me.cmdCompServer = New System.Windows.Forms.Button
        Me.pbEncabezado = New System.Windows.Forms.PictureBox
        Me.pbLogo = New System.Windows.Forms.PictureBox
        Me.lblEncabezado = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        CType(Me.pbServersOn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbServersOff, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbEncabezado, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lvOpciones
        '
        ListViewGroup1.Header = "Consulta CAE"
        ListViewGroup1.Name = "lvgConsultaCae"
        ListViewGroup2.Header = "Herramientas de mantenimiento"
        ListViewGroup2.Name = "lvgMantenimiento"
        Me.lvOpciones.Groups.AddRange(New System.Windows.Forms.ListViewGroup() {ListViewGroup1, ListViewGroup2})
        Me.lvOpciones.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        ListViewItem1.Group = ListViewGroup1
        ListViewItem1.Tag = "FEAuthRequest"
        ListViewItem2.Group = ListViewGroup1
        ListViewItem2.Tag = "ReobtenerCAE"
        ListViewItem3.Group = ListViewGroup2
        ListViewItem3.Tag = "UltNroCompAut"
        ListViewItem4.Group = ListViewGroup2
        ListViewItem4.Tag = "VerificaPtoVta"
        Me.lvOpciones.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem1, ListViewItem2, ListViewItem3, ListViewItem4})
        Me.lvOpciones.Location = New System.Drawing.Point(302, 176)
        Me.lvOpciones.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.lvOpciones.Name = "lvOpciones"
        Me.lvOpciones.Size = New System.Drawing.Size(503, 233)
        Me.lvOpciones.TabIndex = 1
        Me.lvOpciones.TileSize = New System.Drawing.Size(250, 18)
        Me.lvOpciones.UseCompatibleStateImageBehavior = False
        Me.lvOpciones.View = System.Windows.Forms.View.Tile
        '
        'lblServerState
        '
        Me.lblServerState.AutoSize = True
        Me.lblServerState.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblServerState.Location = New System.Drawing.Point(16, 151)
        Me.lblServerState.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblServerState.Name = "lblServerState"
        Me.lblServerState.Size = New System.Drawing.Size(157, 18)
        Me.lblServerState.TabIndex = 2
        Me.lblServerState.Text = "Estado del servicio:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.Label1.Location = New System.Drawing.Point(34, 188)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(101, 20)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Autorización:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.Label2.Location = New System.Drawing.Point(34, 212)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(116, 20)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Base de datos:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.Label3.Location = New System.Drawing.Point(34, 237)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(79, 20)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Procesos:"
        '
        'lblEstadoApp
        '
        Me.lblEstadoApp.AutoSize = True
        Me.lblEstadoApp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblEstadoApp.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblEstadoApp.Location = New System.Drawing.Point(151, 237)
        Me.lblEstadoApp.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblEstadoApp.Name = "lblEstadoApp"
        Me.lblEstadoApp.Size = New System.Drawing.Size(51, 20)
        Me.lblEstadoApp.TabIndex = 8
        Me.lblEstadoApp.Text = "Valor"
        '
        'lblEstadoDB
        '
        Me.lblEstadoDB.AutoSize = True
        Me.lblEstadoDB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblEstadoDB.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblEstadoDB.Location = New System.Drawing.Point(151, 212)
        Me.lblEstadoDB.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblEstadoDB.Name = "lblEstadoDB"
        Me.lblEstadoDB.Size = New System.Drawing.Size(51, 20)
        Me.lblEstadoDB.TabIndex = 7
        Me.lblEstadoDB.Text = "Valor"
        '
        'lblEstadoAuth
        '
        Me.lblEstadoAuth.AutoSize = True
        Me.lblEstadoAuth.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblEstadoAuth.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblEstadoAuth.Location = New System.Drawing.Point(151, 188)
        Me.lblEstadoAuth.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblEstadoAuth.Name = "lblEstadoAuth"
        Me.lblEstadoAuth.Size = New System.Drawing.Size(51, 20)
        Me.lblEstadoAuth.TabIndex = 6
        Me.lblEstadoAuth.Text = "Valor"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label4.Location = New System.Drawing.Point(277, 151)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(85, 18)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Opciones:"
        '
        'pbServersOn
        '
        Me.pbServersOn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.pbServersOn.Image = My.Resources.Resources.Ok
        Me.pbServersOn.Location = New System.Drawing.Point(61, 275)
        Me.pbServersOn.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pbServersOn.Name = "pbServersOn"
        Me.pbServersOn.Size = New System.Drawing.Size(120, 126)
        Me.pbServersOn.TabIndex = 10
        Me.pbServersOn.TabStop = False
        Me.pbServersOn.Visible = False
        '
        'cmdSiguiente
        '
        Me.cmdSiguiente.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmdSiguiente.Location = New System.Drawing.Point(458, 435)
        Me.cmdSiguiente.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmdSiguiente.Name = "cmdSiguiente"
        Me.cmdSiguiente.Size = New System.Drawing.Size(168, 51)
        Me.cmdSiguiente.TabIndex = 11
        Me.cmdSiguiente.Text = "Siguiente"
        Me.cmdSiguiente.UseVisualStyleBackColor = True
        '
        'cmdSalir
        '
        Me.cmdSalir.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmdSalir.Location = New System.Drawing.Point(638, 435)
        Me.cmdSalir.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmdSalir.Name = "cmdSalir"
        Me.cmdSalir.Size = New System.Drawing.Size(168, 51)
        Me.cmdSalir.TabIndex = 12
        Me.cmdSalir.Text = "Salir"
        Me.cmdSalir.UseVisualStyleBackColor = True
        '
        'pbServersOff
        '
        Me.pbServersOff.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.pbServersOff.Image = My.Resources.Resources.NotOK
        Me.pbServersOff.Location = New System.Drawing.Point(61, 275)
        Me.pbServersOff.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pbServersOff.Name = "pbServersOff"
        Me.pbServersOff.Size = New System.Drawing.Size(120, 126)
        Me.pbServersOff.TabIndex = 13
        Me.pbServersOff.TabStop = False
        Me.pbServersOff.Visible = False
        '
        'tmrServerState
        '
        Me.tmrServerState.Interval = 150000
        '
        'cmdCompServer
        '
        Me.cmdCompServer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmdCompServer.Location = New System.Drawing.Point(38, 424)
        Me.cmdCompServer.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmdCompServer.Name = "cmdCompServer"
        Me.cmdCompServer.Size = New System.Drawing.Size(168, 51)
        Me.cmdCompServer.TabIndex = 14
        Me.cmdCompServer.Text = "Verificar servicio"
        Me.cmdCompServer.UseVisualStyleBackColor = True
        '
        'pbEncabezado
        '
        Me.pbEncabezado.BackColor = System.Drawing.Color.White
        Me.pbEncabezado.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pbEncabezado.Location = New System.Drawing.Point(0, 0)
        Me.pbEncabezado.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pbEncabezado.Name = "pbEncabezado"
        Me.pbEncabezado.Size = New System.Drawing.Size(828, 121)
        Me.pbEncabezado.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbEncabezado.TabIndex = 15
        Me.pbEncabezado.TabStop = False
        '
        'pbLogo
        '
        Me.pbLogo.Image = My.Resources.Resources.nuevo_logo
        Me.pbLogo.ImageLocation = ""
        Me.pbLogo.Location = New System.Drawing.Point(9, 5)
        Me.pbLogo.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pbLogo.Name = "pbLogo"
        Me.pbLogo.Size = New System.Drawing.Size(165, 104)
        Me.pbLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbLogo.TabIndex = 60
        Me.pbLogo.TabStop = False
        '
        'lblEncabezado
        '
        Me.lblEncabezado.AutoSize = True
        Me.lblEncabezado.BackColor = System.Drawing.Color.White
        Me.lblEncabezado.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!)
        Me.lblEncabezado.Location = New System.Drawing.Point(173, 21)
        Me.lblEncabezado.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblEncabezado.Name = "lblEncabezado"
        Me.lblEncabezado.Size = New System.Drawing.Size(531, 40)
        Me.lblEncabezado.TabIndex = 61
        Me.lblEncabezado.Text = "WebService Factura Electrónica"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(180, 64)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(181, 16)
        Me.Label5.TabIndex = 62
        Me.Label5.Text = "RG 4291 – Proyecto FE v2.15 "
        '
        'frmEligeOpc
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(125.0!, 125.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(824, 501)
        Me.Controls.Add(Me.pbLogo)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.cmdCompServer)
        Me.Controls.Add(Me.pbServersOff)
        Me.Controls.Add(Me.cmdSalir)
        Me.Controls.Add(Me.cmdSiguiente)
        Me.Controls.Add(Me.pbServersOn)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblEstadoApp)
        Me.Controls.Add(Me.lblEstadoDB)
        Me.Controls.Add(Me.lblEstadoAuth)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblServerState)
        Me.Controls.Add(Me.lvOpciones)
        Me.Controls.Add(Me.lblEncabezado)
        Me.Controls.Add(Me.pbEncabezado)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEligeOpc"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Soltalia Group - Web Service Factura Electrónica"
        CType(Me.pbServersOn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbServersOff, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbEncabezado, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lvOpciones As System.Windows.Forms.ListView
    Friend WithEvents lblServerState As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblEstadoApp As System.Windows.Forms.Label
    Friend WithEvents lblEstadoDB As System.Windows.Forms.Label
    Friend WithEvents lblEstadoAuth As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents pbServersOn As System.Windows.Forms.PictureBox
    Friend WithEvents cmdSiguiente As System.Windows.Forms.Button
    Friend WithEvents cmdSalir As System.Windows.Forms.Button
    Friend WithEvents pbServersOff As System.Windows.Forms.PictureBox
    Friend WithEvents tmrServerState As System.Windows.Forms.Timer
    Friend WithEvents cmdCompServer As System.Windows.Forms.Button
    Friend WithEvents pbEncabezado As System.Windows.Forms.PictureBox
    Friend WithEvents pbLogo As System.Windows.Forms.PictureBox
    Friend WithEvents lblEncabezado As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
End Class
