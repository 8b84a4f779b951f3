Partial Class ctl705Status
    Inherits System.Windows.Forms.UserControl

    'UserControl burada kalıcıyı geçersiz kılmak resim bileşen listesini temizlemek için,
    'Dispose

    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Windows Forms Tasarımcısı için gerekli
    Private components As System.ComponentModel.IContainer

    Public WithEvents ShockwaveFlash1 As AxShockwaveFlashObjects.AxShockwaveFlash
    Public ToolTip1 As System.Windows.Forms.ToolTip
    'NOT: Aşağıdaki yordam Windows Forms Tasarımcısı için gerekli
    'Windows Form Tasarımcısı kullanılarak değiştirilebilir.  
    'Kod düzenleyicisi kullanarak değiştirmeyin.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ctl705Status))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.ShockwaveFlash1 = New AxShockwaveFlashObjects.AxShockwaveFlash
        CType(Me.ShockwaveFlash1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ShockwaveFlash1
        '
        Me.ShockwaveFlash1.Enabled = True
        Me.ShockwaveFlash1.Location = New System.Drawing.Point(0, 0)
        Me.ShockwaveFlash1.Name = "ShockwaveFlash1"
        Me.ShockwaveFlash1.OcxState = CType(resources.GetObject("ShockwaveFlash1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.ShockwaveFlash1.Size = New System.Drawing.Size(193, 137)
        Me.ShockwaveFlash1.TabIndex = 0
        '
        'ctl705Status
        '
        Me.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Controls.Add(Me.ShockwaveFlash1)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ctl705Status"
        Me.Size = New System.Drawing.Size(216, 40)
        CType(Me.ShockwaveFlash1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
