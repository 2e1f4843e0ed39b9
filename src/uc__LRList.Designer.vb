<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uc__LRList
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
        Me.components = New System.ComponentModel.Container
        Me.lText = New System.Windows.Forms.Label
        Me.btnLeft = New System.Windows.Forms.Label
        Me.btnRight = New System.Windows.Forms.Label
        Me.tlp = New System.Windows.Forms.TableLayoutPanel
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.tlp.SuspendLayout()
        Me.SuspendLayout()
        '
        'lText
        '
        Me.lText.BackColor = System.Drawing.Color.Transparent
        Me.lText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lText.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lText.ForeColor = System.Drawing.Color.Black
        Me.lText.Location = New System.Drawing.Point(48, 0)
        Me.lText.Margin = New System.Windows.Forms.Padding(0)
        Me.lText.Name = "lText"
        Me.lText.Size = New System.Drawing.Size(171, 46)
        Me.lText.TabIndex = 5
        Me.lText.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnLeft
        '
        Me.btnLeft.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLeft.Image = Global.EvdeNix.My.Resources.Resources.btn_arrowLeft
        Me.btnLeft.Location = New System.Drawing.Point(0, 0)
        Me.btnLeft.Margin = New System.Windows.Forms.Padding(0)
        Me.btnLeft.Name = "btnLeft"
        Me.btnLeft.Size = New System.Drawing.Size(48, 46)
        Me.btnLeft.TabIndex = 4
        Me.btnLeft.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnRight
        '
        Me.btnRight.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRight.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRight.Image = Global.EvdeNix.My.Resources.Resources.btn_arrowRight
        Me.btnRight.Location = New System.Drawing.Point(219, 0)
        Me.btnRight.Margin = New System.Windows.Forms.Padding(0)
        Me.btnRight.Name = "btnRight"
        Me.btnRight.Size = New System.Drawing.Size(48, 46)
        Me.btnRight.TabIndex = 3
        Me.btnRight.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tlp
        '
        Me.tlp.ColumnCount = 3
        Me.tlp.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 48.0!))
        Me.tlp.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 48.0!))
        Me.tlp.Controls.Add(Me.lText, 1, 0)
        Me.tlp.Controls.Add(Me.btnRight, 2, 0)
        Me.tlp.Controls.Add(Me.btnLeft, 0, 0)
        Me.tlp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp.Location = New System.Drawing.Point(0, 0)
        Me.tlp.Margin = New System.Windows.Forms.Padding(0)
        Me.tlp.Name = "tlp"
        Me.tlp.RowCount = 1
        Me.tlp.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp.Size = New System.Drawing.Size(267, 46)
        Me.tlp.TabIndex = 6
        '
        'Timer1
        '
        Me.Timer1.Interval = 30
        '
        'uc__LRList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.tlp)
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "uc__LRList"
        Me.Size = New System.Drawing.Size(267, 46)
        Me.tlp.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lText As System.Windows.Forms.Label
    Friend WithEvents btnLeft As System.Windows.Forms.Label
    Friend WithEvents btnRight As System.Windows.Forms.Label
    Friend WithEvents tlp As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Timer1 As System.Windows.Forms.Timer

End Class
