<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCalendario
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
        Me.mcCal = New System.Windows.Forms.MonthCalendar()
        Me.SuspendLayout()
        '
        'mcCal
        '
        Me.mcCal.CalendarDimensions = New System.Drawing.Size(2, 1)
        Me.mcCal.Location = New System.Drawing.Point(0, 0)
        Me.mcCal.MaxSelectionCount = 1
        Me.mcCal.Name = "mcCal"
        Me.mcCal.TabIndex = 60
        Me.mcCal.TrailingForeColor = System.Drawing.SystemColors.ControlDark
        '
        'frmCalendario
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(374, 173)
        Me.Controls.Add(Me.mcCal)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmCalendario"
        Me.Text = "frmCalendario"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents mcCal As System.Windows.Forms.MonthCalendar
End Class
