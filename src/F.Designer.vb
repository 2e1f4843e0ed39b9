<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlMon = New EvdeNix.uc_statusMonitor
        Me.SuspendLayout()
        '
        'pnlMon
        '
        Me.pnlMon.BackColor = System.Drawing.Color.LightSteelBlue
        Me.pnlMon.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMon.Location = New System.Drawing.Point(0, 0)
        Me.pnlMon.Name = "pnlMon"
        Me.pnlMon.Size = New System.Drawing.Size(994, 365)
        Me.pnlMon.TabIndex = 22
        '
        'F
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(994, 365)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlMon)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "F"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "TEAM5 Status Display"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlMon As EvdeNix.uc_statusMonitor

End Class
