<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uc__tod
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.components = New System.ComponentModel.Container()
        Me.lTime = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'lTime
        '
        Me.lTime.BackColor = System.Drawing.Color.Transparent
        Me.lTime.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lTime.Location = New System.Drawing.Point(0, 0)
        Me.lTime.Margin = New System.Windows.Forms.Padding(0)
        Me.lTime.Name = "lTime"
        Me.lTime.Size = New System.Drawing.Size(380, 33)
        Me.lTime.TabIndex = 0
        Me.lTime.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'uc__tod
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lTime)
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "uc__tod"
        Me.Size = New System.Drawing.Size(380, 33)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lTime As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer

End Class
