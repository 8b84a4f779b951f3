Partial Class ctlDigitalDate
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    Friend WithEvents tmrColon As System.Windows.Forms.Timer
    Friend WithEvents lblColon1 As System.Windows.Forms.Label
    Friend WithEvents lblColon2 As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.tmrColon = New System.Windows.Forms.Timer(Me.components)
        Me.lblColon1 = New System.Windows.Forms.Label
        Me.lblColon2 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'tmrColon
        '
        Me.tmrColon.Interval = 500
        '
        'lblColon1
        '
        Me.lblColon1.AutoSize = True
        Me.lblColon1.BackColor = System.Drawing.Color.Black
        Me.lblColon1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.lblColon1.ForeColor = System.Drawing.Color.Red
        Me.lblColon1.Location = New System.Drawing.Point(56, 16)
        Me.lblColon1.Name = "lblColon1"
        Me.lblColon1.Size = New System.Drawing.Size(7, 16)
        Me.lblColon1.TabIndex = 0
        Me.lblColon1.Text = "."
        '
        'lblColon2
        '
        Me.lblColon2.AutoSize = True
        Me.lblColon2.BackColor = System.Drawing.Color.Black
        Me.lblColon2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.lblColon2.ForeColor = System.Drawing.Color.Red
        Me.lblColon2.Location = New System.Drawing.Point(109, 16)
        Me.lblColon2.Name = "lblColon2"
        Me.lblColon2.Size = New System.Drawing.Size(7, 16)
        Me.lblColon2.TabIndex = 1
        Me.lblColon2.Text = "."
        '
        'ctlDigitalDate
        '
        Me.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Controls.Add(Me.lblColon2)
        Me.Controls.Add(Me.lblColon1)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Name = "ctlDigitalDate"
        Me.Size = New System.Drawing.Size(224, 48)
        Me.ResumeLayout(False)

    End Sub

End Class
