<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEnviar
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.frEspera = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.tmrEspera = New System.Windows.Forms.Timer(Me.components)
        Me.tmrRetardo = New System.Windows.Forms.Timer(Me.components)
        Me.frEspera.SuspendLayout()
        Me.SuspendLayout()
        '
        'frEspera
        '
        Me.frEspera.BackColor = System.Drawing.Color.WhiteSmoke
        Me.frEspera.Controls.Add(Me.Label1)
        Me.frEspera.Controls.Add(Me.ProgressBar1)
        Me.frEspera.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frEspera.Location = New System.Drawing.Point(0, 0)
        Me.frEspera.Name = "frEspera"
        Me.frEspera.Size = New System.Drawing.Size(221, 49)
        Me.frEspera.TabIndex = 67
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(197, 21)
        Me.Label1.TabIndex = 64
        Me.Label1.Text = "Enviando.... espere por favor"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.ForeColor = System.Drawing.Color.Gray
        Me.ProgressBar1.Location = New System.Drawing.Point(7, 34)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(206, 5)
        Me.ProgressBar1.TabIndex = 21
        '
        'tmrEspera
        '
        Me.tmrEspera.Enabled = True
        '
        'tmrRetardo
        '
        Me.tmrRetardo.Interval = 1
        '
        'frmEnviar
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(5.0!, 10.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(221, 49)
        Me.Controls.Add(Me.frEspera)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmEnviar"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Enviando...."
        Me.frEspera.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents frEspera As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents ProgressBar1 As ProgressBar
    Friend WithEvents tmrEspera As Timer
    Friend WithEvents tmrRetardo As Timer
End Class
