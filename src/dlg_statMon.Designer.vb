<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlg_statMon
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
        Me.lFontSize = New System.Windows.Forms.Label()
        Me.lrFontSize = New EvdeNix.uc__LRList()
        Me.lColumns = New System.Windows.Forms.Label()
        Me.lrColumns = New EvdeNix.uc__LRList()
        Me.lOrder = New System.Windows.Forms.Label()
        Me.lrOrder = New EvdeNix.uc__LRList()
        Me.lNameOrder = New System.Windows.Forms.Label()
        Me.lrNameOrder = New EvdeNix.uc__LRList()
        Me.lFN = New System.Windows.Forms.Label()
        Me.lrFN = New EvdeNix.uc__LRList()
        Me.lMN = New System.Windows.Forms.Label()
        Me.lrMN = New EvdeNix.uc__LRList()
        Me.btnPause = New System.Windows.Forms.PictureBox()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        CType(Me.btnPause, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lFontSize
        '
        Me.lFontSize.Location = New System.Drawing.Point(12, 12)
        Me.lFontSize.Name = "lFontSize"
        Me.lFontSize.Size = New System.Drawing.Size(120, 32)
        Me.lFontSize.TabIndex = 0
        Me.lFontSize.Text = "Font Size"
        Me.lFontSize.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lrFontSize
        '
        Me.lrFontSize.Location = New System.Drawing.Point(140, 12)
        Me.lrFontSize.Margin = New System.Windows.Forms.Padding(0)
        Me.lrFontSize.Name = "lrFontSize"
        Me.lrFontSize.Size = New System.Drawing.Size(260, 32)
        Me.lrFontSize.TabIndex = 1
        '
        'lColumns
        '
        Me.lColumns.Location = New System.Drawing.Point(12, 52)
        Me.lColumns.Name = "lColumns"
        Me.lColumns.Size = New System.Drawing.Size(120, 32)
        Me.lColumns.TabIndex = 2
        Me.lColumns.Text = "Columns"
        Me.lColumns.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lrColumns
        '
        Me.lrColumns.Location = New System.Drawing.Point(140, 52)
        Me.lrColumns.Margin = New System.Windows.Forms.Padding(0)
        Me.lrColumns.Name = "lrColumns"
        Me.lrColumns.Size = New System.Drawing.Size(260, 32)
        Me.lrColumns.TabIndex = 3
        '
        'lOrder
        '
        Me.lOrder.Location = New System.Drawing.Point(12, 92)
        Me.lOrder.Name = "lOrder"
        Me.lOrder.Size = New System.Drawing.Size(120, 32)
        Me.lOrder.TabIndex = 4
        Me.lOrder.Text = "Order"
        Me.lOrder.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lrOrder
        '
        Me.lrOrder.Location = New System.Drawing.Point(140, 92)
        Me.lrOrder.Margin = New System.Windows.Forms.Padding(0)
        Me.lrOrder.Name = "lrOrder"
        Me.lrOrder.Size = New System.Drawing.Size(260, 32)
        Me.lrOrder.TabIndex = 5
        '
        'lNameOrder
        '
        Me.lNameOrder.Location = New System.Drawing.Point(12, 132)
        Me.lNameOrder.Name = "lNameOrder"
        Me.lNameOrder.Size = New System.Drawing.Size(120, 32)
        Me.lNameOrder.TabIndex = 6
        Me.lNameOrder.Text = "Name Order"
        Me.lNameOrder.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lrNameOrder
        '
        Me.lrNameOrder.Location = New System.Drawing.Point(140, 132)
        Me.lrNameOrder.Margin = New System.Windows.Forms.Padding(0)
        Me.lrNameOrder.Name = "lrNameOrder"
        Me.lrNameOrder.Size = New System.Drawing.Size(260, 32)
        Me.lrNameOrder.TabIndex = 7
        '
        'lFN
        '
        Me.lFN.Location = New System.Drawing.Point(12, 172)
        Me.lFN.Name = "lFN"
        Me.lFN.Size = New System.Drawing.Size(120, 32)
        Me.lFN.TabIndex = 8
        Me.lFN.Text = "Family Name"
        Me.lFN.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lrFN
        '
        Me.lrFN.Location = New System.Drawing.Point(140, 172)
        Me.lrFN.Margin = New System.Windows.Forms.Padding(0)
        Me.lrFN.Name = "lrFN"
        Me.lrFN.Size = New System.Drawing.Size(260, 32)
        Me.lrFN.TabIndex = 9
        '
        'lMN
        '
        Me.lMN.Location = New System.Drawing.Point(12, 212)
        Me.lMN.Name = "lMN"
        Me.lMN.Size = New System.Drawing.Size(120, 32)
        Me.lMN.TabIndex = 10
        Me.lMN.Text = "Middle Name"
        Me.lMN.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lrMN
        '
        Me.lrMN.Location = New System.Drawing.Point(140, 212)
        Me.lrMN.Margin = New System.Windows.Forms.Padding(0)
        Me.lrMN.Name = "lrMN"
        Me.lrMN.Size = New System.Drawing.Size(260, 32)
        Me.lrMN.TabIndex = 11
        '
        'btnPause
        '
        Me.btnPause.Image = My.Resources.Resources.btn_scroll_pause
        Me.btnPause.Location = New System.Drawing.Point(12, 263)
        Me.btnPause.Margin = New System.Windows.Forms.Padding(0)
        Me.btnPause.Name = "btnPause"
        Me.btnPause.Size = New System.Drawing.Size(23, 19)
        Me.btnPause.TabIndex = 12
        Me.btnPause.TabStop = False
        Me.btnPause.Tag = "pause"
        '
        'btnExit
        '
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Abort
        Me.btnExit.Location = New System.Drawing.Point(190, 256)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(100, 32)
        Me.btnExit.TabIndex = 13
        Me.btnExit.Text = "Exit"
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnClose.Location = New System.Drawing.Point(300, 256)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(100, 32)
        Me.btnClose.TabIndex = 14
        Me.btnClose.Text = "Close"
        '
        'dlg_statMon
        '
        Me.AcceptButton = Me.btnClose
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ClientSize = New System.Drawing.Size(412, 320)
        Me.ControlBox = False
        Me.Controls.Add(Me.lFontSize)
        Me.Controls.Add(Me.lrFontSize)
        Me.Controls.Add(Me.lColumns)
        Me.Controls.Add(Me.lrColumns)
        Me.Controls.Add(Me.lOrder)
        Me.Controls.Add(Me.lrOrder)
        Me.Controls.Add(Me.lNameOrder)
        Me.Controls.Add(Me.lrNameOrder)
        Me.Controls.Add(Me.lFN)
        Me.Controls.Add(Me.lrFN)
        Me.Controls.Add(Me.lMN)
        Me.Controls.Add(Me.lrMN)
        Me.Controls.Add(Me.btnPause)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "dlg_statMon"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Status Display Options"
        CType(Me.btnPause, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lFontSize As System.Windows.Forms.Label
    Friend WithEvents lrFontSize As EvdeNix.uc__LRList
    Friend WithEvents lColumns As System.Windows.Forms.Label
    Friend WithEvents lrColumns As EvdeNix.uc__LRList
    Friend WithEvents lOrder As System.Windows.Forms.Label
    Friend WithEvents lrOrder As EvdeNix.uc__LRList
    Friend WithEvents lNameOrder As System.Windows.Forms.Label
    Friend WithEvents lrNameOrder As EvdeNix.uc__LRList
    Friend WithEvents lFN As System.Windows.Forms.Label
    Friend WithEvents lrFN As EvdeNix.uc__LRList
    Friend WithEvents lMN As System.Windows.Forms.Label
    Friend WithEvents lrMN As EvdeNix.uc__LRList
    Friend WithEvents btnPause As System.Windows.Forms.PictureBox
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button

End Class
