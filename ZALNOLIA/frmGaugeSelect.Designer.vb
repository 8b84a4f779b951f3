<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGaugeSelect
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkNWVPR As System.Windows.Forms.CheckBox
    Friend WithEvents chkNWVPS As System.Windows.Forms.CheckBox
    Friend WithEvents chkNWVPT As System.Windows.Forms.CheckBox
    Friend WithEvents chkNWVPRS As System.Windows.Forms.CheckBox
    Friend WithEvents chkNWVPST As System.Windows.Forms.CheckBox
    Friend WithEvents chkNWVPTR As System.Windows.Forms.CheckBox
    Friend WithEvents chkGVPU As System.Windows.Forms.CheckBox
    Friend WithEvents chkGVPV As System.Windows.Forms.CheckBox
    Friend WithEvents chkGVPW As System.Windows.Forms.CheckBox
    Friend WithEvents chkGVPUV As System.Windows.Forms.CheckBox
    Friend WithEvents chkGVPVW As System.Windows.Forms.CheckBox
    Friend WithEvents chkGVPWU As System.Windows.Forms.CheckBox
    Friend WithEvents chkGCPU As System.Windows.Forms.CheckBox
    Friend WithEvents chkGCPV As System.Windows.Forms.CheckBox
    Friend WithEvents chkGCPW As System.Windows.Forms.CheckBox
    Friend WithEvents chkGF As System.Windows.Forms.CheckBox
    Friend WithEvents chkGTCP As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents chkAV As System.Windows.Forms.CheckBox
    Friend WithEvents chkWT As System.Windows.Forms.CheckBox
    Friend WithEvents chkOP As System.Windows.Forms.CheckBox
    Friend WithEvents chkFL As System.Windows.Forms.CheckBox
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdClear As System.Windows.Forms.Button
    Friend WithEvents cmdSelectAll As System.Windows.Forms.Button
    Friend WithEvents cmdDefault As System.Windows.Forms.Button
    Friend WithEvents cmdSettings As System.Windows.Forms.Button
    Friend WithEvents chkGTEH As System.Windows.Forms.CheckBox
    Friend WithEvents chkGTTSD As System.Windows.Forms.CheckBox
    Friend WithEvents chkGTTSEH As System.Windows.Forms.CheckBox
    Friend WithEvents chkboxDigitalDate As System.Windows.Forms.CheckBox
    Friend WithEvents chkboxDigitalClock As System.Windows.Forms.CheckBox
    Friend WithEvents chkGKW As System.Windows.Forms.CheckBox
    Friend WithEvents chkboxStatus As System.Windows.Forms.CheckBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmGaugeSelect))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.chkNWVPRS = New System.Windows.Forms.CheckBox
        Me.chkNWVPST = New System.Windows.Forms.CheckBox
        Me.chkNWVPTR = New System.Windows.Forms.CheckBox
        Me.chkNWVPR = New System.Windows.Forms.CheckBox
        Me.chkNWVPS = New System.Windows.Forms.CheckBox
        Me.chkNWVPT = New System.Windows.Forms.CheckBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.chkGTTSD = New System.Windows.Forms.CheckBox
        Me.chkGTEH = New System.Windows.Forms.CheckBox
        Me.chkGTTSEH = New System.Windows.Forms.CheckBox
        Me.chkGCPU = New System.Windows.Forms.CheckBox
        Me.chkGCPV = New System.Windows.Forms.CheckBox
        Me.chkGCPW = New System.Windows.Forms.CheckBox
        Me.chkGVPUV = New System.Windows.Forms.CheckBox
        Me.chkGVPVW = New System.Windows.Forms.CheckBox
        Me.chkGVPWU = New System.Windows.Forms.CheckBox
        Me.chkGF = New System.Windows.Forms.CheckBox
        Me.chkGKW = New System.Windows.Forms.CheckBox
        Me.chkGTCP = New System.Windows.Forms.CheckBox
        Me.chkGVPU = New System.Windows.Forms.CheckBox
        Me.chkGVPV = New System.Windows.Forms.CheckBox
        Me.chkGVPW = New System.Windows.Forms.CheckBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.chkboxStatus = New System.Windows.Forms.CheckBox
        Me.chkboxDigitalDate = New System.Windows.Forms.CheckBox
        Me.chkFL = New System.Windows.Forms.CheckBox
        Me.chkOP = New System.Windows.Forms.CheckBox
        Me.chkboxDigitalClock = New System.Windows.Forms.CheckBox
        Me.chkAV = New System.Windows.Forms.CheckBox
        Me.chkWT = New System.Windows.Forms.CheckBox
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdClear = New System.Windows.Forms.Button
        Me.cmdSelectAll = New System.Windows.Forms.Button
        Me.cmdDefault = New System.Windows.Forms.Button
        Me.cmdSettings = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.AccessibleDescription = resources.GetString("GroupBox1.AccessibleDescription")
        Me.GroupBox1.AccessibleName = resources.GetString("GroupBox1.AccessibleName")
        Me.GroupBox1.Anchor = CType(resources.GetObject("GroupBox1.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackgroundImage = CType(resources.GetObject("GroupBox1.BackgroundImage"), System.Drawing.Image)
        Me.GroupBox1.Controls.Add(Me.chkNWVPRS)
        Me.GroupBox1.Controls.Add(Me.chkNWVPST)
        Me.GroupBox1.Controls.Add(Me.chkNWVPTR)
        Me.GroupBox1.Controls.Add(Me.chkNWVPR)
        Me.GroupBox1.Controls.Add(Me.chkNWVPS)
        Me.GroupBox1.Controls.Add(Me.chkNWVPT)
        Me.GroupBox1.Dock = CType(resources.GetObject("GroupBox1.Dock"), System.Windows.Forms.DockStyle)
        Me.GroupBox1.Enabled = CType(resources.GetObject("GroupBox1.Enabled"), Boolean)
        Me.GroupBox1.Font = CType(resources.GetObject("GroupBox1.Font"), System.Drawing.Font)
        Me.GroupBox1.ImeMode = CType(resources.GetObject("GroupBox1.ImeMode"), System.Windows.Forms.ImeMode)
        Me.GroupBox1.Location = CType(resources.GetObject("GroupBox1.Location"), System.Drawing.Point)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.RightToLeft = CType(resources.GetObject("GroupBox1.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.GroupBox1.Size = CType(resources.GetObject("GroupBox1.Size"), System.Drawing.Size)
        Me.GroupBox1.TabIndex = CType(resources.GetObject("GroupBox1.TabIndex"), Integer)
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = resources.GetString("GroupBox1.Text")
        Me.GroupBox1.Visible = CType(resources.GetObject("GroupBox1.Visible"), Boolean)
        '
        'chkNWVPRS
        '
        Me.chkNWVPRS.AccessibleDescription = resources.GetString("chkNWVPRS.AccessibleDescription")
        Me.chkNWVPRS.AccessibleName = resources.GetString("chkNWVPRS.AccessibleName")
        Me.chkNWVPRS.Anchor = CType(resources.GetObject("chkNWVPRS.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.chkNWVPRS.Appearance = CType(resources.GetObject("chkNWVPRS.Appearance"), System.Windows.Forms.Appearance)
        Me.chkNWVPRS.BackgroundImage = CType(resources.GetObject("chkNWVPRS.BackgroundImage"), System.Drawing.Image)
        Me.chkNWVPRS.CheckAlign = CType(resources.GetObject("chkNWVPRS.CheckAlign"), System.Drawing.ContentAlignment)
        Me.chkNWVPRS.Dock = CType(resources.GetObject("chkNWVPRS.Dock"), System.Windows.Forms.DockStyle)
        Me.chkNWVPRS.Enabled = CType(resources.GetObject("chkNWVPRS.Enabled"), Boolean)
        Me.chkNWVPRS.FlatStyle = CType(resources.GetObject("chkNWVPRS.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.chkNWVPRS.Font = CType(resources.GetObject("chkNWVPRS.Font"), System.Drawing.Font)
        Me.chkNWVPRS.Image = CType(resources.GetObject("chkNWVPRS.Image"), System.Drawing.Image)
        Me.chkNWVPRS.ImageAlign = CType(resources.GetObject("chkNWVPRS.ImageAlign"), System.Drawing.ContentAlignment)
        Me.chkNWVPRS.ImageIndex = CType(resources.GetObject("chkNWVPRS.ImageIndex"), Integer)
        Me.chkNWVPRS.ImeMode = CType(resources.GetObject("chkNWVPRS.ImeMode"), System.Windows.Forms.ImeMode)
        Me.chkNWVPRS.Location = CType(resources.GetObject("chkNWVPRS.Location"), System.Drawing.Point)
        Me.chkNWVPRS.Name = "chkNWVPRS"
        Me.chkNWVPRS.RightToLeft = CType(resources.GetObject("chkNWVPRS.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.chkNWVPRS.Size = CType(resources.GetObject("chkNWVPRS.Size"), System.Drawing.Size)
        Me.chkNWVPRS.TabIndex = CType(resources.GetObject("chkNWVPRS.TabIndex"), Integer)
        Me.chkNWVPRS.Text = resources.GetString("chkNWVPRS.Text")
        Me.chkNWVPRS.TextAlign = CType(resources.GetObject("chkNWVPRS.TextAlign"), System.Drawing.ContentAlignment)
        Me.chkNWVPRS.Visible = CType(resources.GetObject("chkNWVPRS.Visible"), Boolean)
        '
        'chkNWVPST
        '
        Me.chkNWVPST.AccessibleDescription = resources.GetString("chkNWVPST.AccessibleDescription")
        Me.chkNWVPST.AccessibleName = resources.GetString("chkNWVPST.AccessibleName")
        Me.chkNWVPST.Anchor = CType(resources.GetObject("chkNWVPST.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.chkNWVPST.Appearance = CType(resources.GetObject("chkNWVPST.Appearance"), System.Windows.Forms.Appearance)
        Me.chkNWVPST.BackgroundImage = CType(resources.GetObject("chkNWVPST.BackgroundImage"), System.Drawing.Image)
        Me.chkNWVPST.CheckAlign = CType(resources.GetObject("chkNWVPST.CheckAlign"), System.Drawing.ContentAlignment)
        Me.chkNWVPST.Dock = CType(resources.GetObject("chkNWVPST.Dock"), System.Windows.Forms.DockStyle)
        Me.chkNWVPST.Enabled = CType(resources.GetObject("chkNWVPST.Enabled"), Boolean)
        Me.chkNWVPST.FlatStyle = CType(resources.GetObject("chkNWVPST.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.chkNWVPST.Font = CType(resources.GetObject("chkNWVPST.Font"), System.Drawing.Font)
        Me.chkNWVPST.Image = CType(resources.GetObject("chkNWVPST.Image"), System.Drawing.Image)
        Me.chkNWVPST.ImageAlign = CType(resources.GetObject("chkNWVPST.ImageAlign"), System.Drawing.ContentAlignment)
        Me.chkNWVPST.ImageIndex = CType(resources.GetObject("chkNWVPST.ImageIndex"), Integer)
        Me.chkNWVPST.ImeMode = CType(resources.GetObject("chkNWVPST.ImeMode"), System.Windows.Forms.ImeMode)
        Me.chkNWVPST.Location = CType(resources.GetObject("chkNWVPST.Location"), System.Drawing.Point)
        Me.chkNWVPST.Name = "chkNWVPST"
        Me.chkNWVPST.RightToLeft = CType(resources.GetObject("chkNWVPST.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.chkNWVPST.Size = CType(resources.GetObject("chkNWVPST.Size"), System.Drawing.Size)
        Me.chkNWVPST.TabIndex = CType(resources.GetObject("chkNWVPST.TabIndex"), Integer)
        Me.chkNWVPST.Text = resources.GetString("chkNWVPST.Text")
        Me.chkNWVPST.TextAlign = CType(resources.GetObject("chkNWVPST.TextAlign"), System.Drawing.ContentAlignment)
        Me.chkNWVPST.Visible = CType(resources.GetObject("chkNWVPST.Visible"), Boolean)
        '
        'chkNWVPTR
        '
        Me.chkNWVPTR.AccessibleDescription = resources.GetString("chkNWVPTR.AccessibleDescription")
        Me.chkNWVPTR.AccessibleName = resources.GetString("chkNWVPTR.AccessibleName")
        Me.chkNWVPTR.Anchor = CType(resources.GetObject("chkNWVPTR.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.chkNWVPTR.Appearance = CType(resources.GetObject("chkNWVPTR.Appearance"), System.Windows.Forms.Appearance)
        Me.chkNWVPTR.BackgroundImage = CType(resources.GetObject("chkNWVPTR.BackgroundImage"), System.Drawing.Image)
        Me.chkNWVPTR.CheckAlign = CType(resources.GetObject("chkNWVPTR.CheckAlign"), System.Drawing.ContentAlignment)
        Me.chkNWVPTR.Dock = CType(resources.GetObject("chkNWVPTR.Dock"), System.Windows.Forms.DockStyle)
        Me.chkNWVPTR.Enabled = CType(resources.GetObject("chkNWVPTR.Enabled"), Boolean)
        Me.chkNWVPTR.FlatStyle = CType(resources.GetObject("chkNWVPTR.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.chkNWVPTR.Font = CType(resources.GetObject("chkNWVPTR.Font"), System.Drawing.Font)
        Me.chkNWVPTR.Image = CType(resources.GetObject("chkNWVPTR.Image"), System.Drawing.Image)
        Me.chkNWVPTR.ImageAlign = CType(resources.GetObject("chkNWVPTR.ImageAlign"), System.Drawing.ContentAlignment)
        Me.chkNWVPTR.ImageIndex = CType(resources.GetObject("chkNWVPTR.ImageIndex"), Integer)
        Me.chkNWVPTR.ImeMode = CType(resources.GetObject("chkNWVPTR.ImeMode"), System.Windows.Forms.ImeMode)
        Me.chkNWVPTR.Location = CType(resources.GetObject("chkNWVPTR.Location"), System.Drawing.Point)
        Me.chkNWVPTR.Name = "chkNWVPTR"
        Me.chkNWVPTR.RightToLeft = CType(resources.GetObject("chkNWVPTR.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.chkNWVPTR.Size = CType(resources.GetObject("chkNWVPTR.Size"), System.Drawing.Size)
        Me.chkNWVPTR.TabIndex = CType(resources.GetObject("chkNWVPTR.TabIndex"), Integer)
        Me.chkNWVPTR.Text = resources.GetString("chkNWVPTR.Text")
        Me.chkNWVPTR.TextAlign = CType(resources.GetObject("chkNWVPTR.TextAlign"), System.Drawing.ContentAlignment)
        Me.chkNWVPTR.Visible = CType(resources.GetObject("chkNWVPTR.Visible"), Boolean)
        '
        'chkNWVPR
        '
        Me.chkNWVPR.AccessibleDescription = resources.GetString("chkNWVPR.AccessibleDescription")
        Me.chkNWVPR.AccessibleName = resources.GetString("chkNWVPR.AccessibleName")
        Me.chkNWVPR.Anchor = CType(resources.GetObject("chkNWVPR.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.chkNWVPR.Appearance = CType(resources.GetObject("chkNWVPR.Appearance"), System.Windows.Forms.Appearance)
        Me.chkNWVPR.BackgroundImage = CType(resources.GetObject("chkNWVPR.BackgroundImage"), System.Drawing.Image)
        Me.chkNWVPR.CheckAlign = CType(resources.GetObject("chkNWVPR.CheckAlign"), System.Drawing.ContentAlignment)
        Me.chkNWVPR.Dock = CType(resources.GetObject("chkNWVPR.Dock"), System.Windows.Forms.DockStyle)
        Me.chkNWVPR.Enabled = CType(resources.GetObject("chkNWVPR.Enabled"), Boolean)
        Me.chkNWVPR.FlatStyle = CType(resources.GetObject("chkNWVPR.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.chkNWVPR.Font = CType(resources.GetObject("chkNWVPR.Font"), System.Drawing.Font)
        Me.chkNWVPR.Image = CType(resources.GetObject("chkNWVPR.Image"), System.Drawing.Image)
        Me.chkNWVPR.ImageAlign = CType(resources.GetObject("chkNWVPR.ImageAlign"), System.Drawing.ContentAlignment)
        Me.chkNWVPR.ImageIndex = CType(resources.GetObject("chkNWVPR.ImageIndex"), Integer)
        Me.chkNWVPR.ImeMode = CType(resources.GetObject("chkNWVPR.ImeMode"), System.Windows.Forms.ImeMode)
        Me.chkNWVPR.Location = CType(resources.GetObject("chkNWVPR.Location"), System.Drawing.Point)
        Me.chkNWVPR.Name = "chkNWVPR"
        Me.chkNWVPR.RightToLeft = CType(resources.GetObject("chkNWVPR.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.chkNWVPR.Size = CType(resources.GetObject("chkNWVPR.Size"), System.Drawing.Size)
        Me.chkNWVPR.TabIndex = CType(resources.GetObject("chkNWVPR.TabIndex"), Integer)
        Me.chkNWVPR.Text = resources.GetString("chkNWVPR.Text")
        Me.chkNWVPR.TextAlign = CType(resources.GetObject("chkNWVPR.TextAlign"), System.Drawing.ContentAlignment)
        Me.chkNWVPR.Visible = CType(resources.GetObject("chkNWVPR.Visible"), Boolean)
        '
        'chkNWVPS
        '
        Me.chkNWVPS.AccessibleDescription = resources.GetString("chkNWVPS.AccessibleDescription")
        Me.chkNWVPS.AccessibleName = resources.GetString("chkNWVPS.AccessibleName")
        Me.chkNWVPS.Anchor = CType(resources.GetObject("chkNWVPS.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.chkNWVPS.Appearance = CType(resources.GetObject("chkNWVPS.Appearance"), System.Windows.Forms.Appearance)
        Me.chkNWVPS.BackgroundImage = CType(resources.GetObject("chkNWVPS.BackgroundImage"), System.Drawing.Image)
        Me.chkNWVPS.CheckAlign = CType(resources.GetObject("chkNWVPS.CheckAlign"), System.Drawing.ContentAlignment)
        Me.chkNWVPS.Dock = CType(resources.GetObject("chkNWVPS.Dock"), System.Windows.Forms.DockStyle)
        Me.chkNWVPS.Enabled = CType(resources.GetObject("chkNWVPS.Enabled"), Boolean)
        Me.chkNWVPS.FlatStyle = CType(resources.GetObject("chkNWVPS.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.chkNWVPS.Font = CType(resources.GetObject("chkNWVPS.Font"), System.Drawing.Font)
        Me.chkNWVPS.Image = CType(resources.GetObject("chkNWVPS.Image"), System.Drawing.Image)
        Me.chkNWVPS.ImageAlign = CType(resources.GetObject("chkNWVPS.ImageAlign"), System.Drawing.ContentAlignment)
        Me.chkNWVPS.ImageIndex = CType(resources.GetObject("chkNWVPS.ImageIndex"), Integer)
        Me.chkNWVPS.ImeMode = CType(resources.GetObject("chkNWVPS.ImeMode"), System.Windows.Forms.ImeMode)
        Me.chkNWVPS.Location = CType(resources.GetObject("chkNWVPS.Location"), System.Drawing.Point)
        Me.chkNWVPS.Name = "chkNWVPS"
        Me.chkNWVPS.RightToLeft = CType(resources.GetObject("chkNWVPS.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.chkNWVPS.Size = CType(resources.GetObject("chkNWVPS.Size"), System.Drawing.Size)
        Me.chkNWVPS.TabIndex = CType(resources.GetObject("chkNWVPS.TabIndex"), Integer)
        Me.chkNWVPS.Text = resources.GetString("chkNWVPS.Text")
        Me.chkNWVPS.TextAlign = CType(resources.GetObject("chkNWVPS.TextAlign"), System.Drawing.ContentAlignment)
        Me.chkNWVPS.Visible = CType(resources.GetObject("chkNWVPS.Visible"), Boolean)
        '
        'chkNWVPT
        '
        Me.chkNWVPT.AccessibleDescription = resources.GetString("chkNWVPT.AccessibleDescription")
        Me.chkNWVPT.AccessibleName = resources.GetString("chkNWVPT.AccessibleName")
        Me.chkNWVPT.Anchor = CType(resources.GetObject("chkNWVPT.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.chkNWVPT.Appearance = CType(resources.GetObject("chkNWVPT.Appearance"), System.Windows.Forms.Appearance)
        Me.chkNWVPT.BackgroundImage = CType(resources.GetObject("chkNWVPT.BackgroundImage"), System.Drawing.Image)
        Me.chkNWVPT.CheckAlign = CType(resources.GetObject("chkNWVPT.CheckAlign"), System.Drawing.ContentAlignment)
        Me.chkNWVPT.Dock = CType(resources.GetObject("chkNWVPT.Dock"), System.Windows.Forms.DockStyle)
        Me.chkNWVPT.Enabled = CType(resources.GetObject("chkNWVPT.Enabled"), Boolean)
        Me.chkNWVPT.FlatStyle = CType(resources.GetObject("chkNWVPT.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.chkNWVPT.Font = CType(resources.GetObject("chkNWVPT.Font"), System.Drawing.Font)
        Me.chkNWVPT.Image = CType(resources.GetObject("chkNWVPT.Image"), System.Drawing.Image)
        Me.chkNWVPT.ImageAlign = CType(resources.GetObject("chkNWVPT.ImageAlign"), System.Drawing.ContentAlignment)
        Me.chkNWVPT.ImageIndex = CType(resources.GetObject("chkNWVPT.ImageIndex"), Integer)
        Me.chkNWVPT.ImeMode = CType(resources.GetObject("chkNWVPT.ImeMode"), System.Windows.Forms.ImeMode)
        Me.chkNWVPT.Location = CType(resources.GetObject("chkNWVPT.Location"), System.Drawing.Point)
        Me.chkNWVPT.Name = "chkNWVPT"
        Me.chkNWVPT.RightToLeft = CType(resources.GetObject("chkNWVPT.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.chkNWVPT.Size = CType(resources.GetObject("chkNWVPT.Size"), System.Drawing.Size)
        Me.chkNWVPT.TabIndex = CType(resources.GetObject("chkNWVPT.TabIndex"), Integer)
        Me.chkNWVPT.Text = resources.GetString("chkNWVPT.Text")
        Me.chkNWVPT.TextAlign = CType(resources.GetObject("chkNWVPT.TextAlign"), System.Drawing.ContentAlignment)
        Me.chkNWVPT.Visible = CType(resources.GetObject("chkNWVPT.Visible"), Boolean)
        '
        'GroupBox2
        '
        Me.GroupBox2.AccessibleDescription = resources.GetString("GroupBox2.AccessibleDescription")
        Me.GroupBox2.AccessibleName = resources.GetString("GroupBox2.AccessibleName")
        Me.GroupBox2.Anchor = CType(resources.GetObject("GroupBox2.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.BackgroundImage = CType(resources.GetObject("GroupBox2.BackgroundImage"), System.Drawing.Image)
        Me.GroupBox2.Controls.Add(Me.chkGTTSD)
        Me.GroupBox2.Controls.Add(Me.chkGTEH)
        Me.GroupBox2.Controls.Add(Me.chkGTTSEH)
        Me.GroupBox2.Controls.Add(Me.chkGCPU)
        Me.GroupBox2.Controls.Add(Me.chkGCPV)
        Me.GroupBox2.Controls.Add(Me.chkGCPW)
        Me.GroupBox2.Controls.Add(Me.chkGVPUV)
        Me.GroupBox2.Controls.Add(Me.chkGVPVW)
        Me.GroupBox2.Controls.Add(Me.chkGVPWU)
        Me.GroupBox2.Controls.Add(Me.chkGF)
        Me.GroupBox2.Controls.Add(Me.chkGKW)
        Me.GroupBox2.Controls.Add(Me.chkGTCP)
        Me.GroupBox2.Controls.Add(Me.chkGVPU)
        Me.GroupBox2.Controls.Add(Me.chkGVPV)
        Me.GroupBox2.Controls.Add(Me.chkGVPW)
        Me.GroupBox2.Dock = CType(resources.GetObject("GroupBox2.Dock"), System.Windows.Forms.DockStyle)
        Me.GroupBox2.Enabled = CType(resources.GetObject("GroupBox2.Enabled"), Boolean)
        Me.GroupBox2.Font = CType(resources.GetObject("GroupBox2.Font"), System.Drawing.Font)
        Me.GroupBox2.ImeMode = CType(resources.GetObject("GroupBox2.ImeMode"), System.Windows.Forms.ImeMode)
        Me.GroupBox2.Location = CType(resources.GetObject("GroupBox2.Location"), System.Drawing.Point)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.RightToLeft = CType(resources.GetObject("GroupBox2.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.GroupBox2.Size = CType(resources.GetObject("GroupBox2.Size"), System.Drawing.Size)
        Me.GroupBox2.TabIndex = CType(resources.GetObject("GroupBox2.TabIndex"), Integer)
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = resources.GetString("GroupBox2.Text")
        Me.GroupBox2.Visible = CType(resources.GetObject("GroupBox2.Visible"), Boolean)
        '
        'chkGTTSD
        '
        Me.chkGTTSD.AccessibleDescription = resources.GetString("chkGTTSD.AccessibleDescription")
        Me.chkGTTSD.AccessibleName = resources.GetString("chkGTTSD.AccessibleName")
        Me.chkGTTSD.Anchor = CType(resources.GetObject("chkGTTSD.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.chkGTTSD.Appearance = CType(resources.GetObject("chkGTTSD.Appearance"), System.Windows.Forms.Appearance)
        Me.chkGTTSD.BackgroundImage = CType(resources.GetObject("chkGTTSD.BackgroundImage"), System.Drawing.Image)
        Me.chkGTTSD.CheckAlign = CType(resources.GetObject("chkGTTSD.CheckAlign"), System.Drawing.ContentAlignment)
        Me.chkGTTSD.Dock = CType(resources.GetObject("chkGTTSD.Dock"), System.Windows.Forms.DockStyle)
        Me.chkGTTSD.Enabled = CType(resources.GetObject("chkGTTSD.Enabled"), Boolean)
        Me.chkGTTSD.FlatStyle = CType(resources.GetObject("chkGTTSD.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.chkGTTSD.Font = CType(resources.GetObject("chkGTTSD.Font"), System.Drawing.Font)
        Me.chkGTTSD.Image = CType(resources.GetObject("chkGTTSD.Image"), System.Drawing.Image)
        Me.chkGTTSD.ImageAlign = CType(resources.GetObject("chkGTTSD.ImageAlign"), System.Drawing.ContentAlignment)
        Me.chkGTTSD.ImageIndex = CType(resources.GetObject("chkGTTSD.ImageIndex"), Integer)
        Me.chkGTTSD.ImeMode = CType(resources.GetObject("chkGTTSD.ImeMode"), System.Windows.Forms.ImeMode)
        Me.chkGTTSD.Location = CType(resources.GetObject("chkGTTSD.Location"), System.Drawing.Point)
        Me.chkGTTSD.Name = "chkGTTSD"
        Me.chkGTTSD.RightToLeft = CType(resources.GetObject("chkGTTSD.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.chkGTTSD.Size = CType(resources.GetObject("chkGTTSD.Size"), System.Drawing.Size)
        Me.chkGTTSD.TabIndex = CType(resources.GetObject("chkGTTSD.TabIndex"), Integer)
        Me.chkGTTSD.Text = resources.GetString("chkGTTSD.Text")
        Me.chkGTTSD.TextAlign = CType(resources.GetObject("chkGTTSD.TextAlign"), System.Drawing.ContentAlignment)
        Me.chkGTTSD.Visible = CType(resources.GetObject("chkGTTSD.Visible"), Boolean)
        '
        'chkGTEH
        '
        Me.chkGTEH.AccessibleDescription = resources.GetString("chkGTEH.AccessibleDescription")
        Me.chkGTEH.AccessibleName = resources.GetString("chkGTEH.AccessibleName")
        Me.chkGTEH.Anchor = CType(resources.GetObject("chkGTEH.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.chkGTEH.Appearance = CType(resources.GetObject("chkGTEH.Appearance"), System.Windows.Forms.Appearance)
        Me.chkGTEH.BackgroundImage = CType(resources.GetObject("chkGTEH.BackgroundImage"), System.Drawing.Image)
        Me.chkGTEH.CheckAlign = CType(resources.GetObject("chkGTEH.CheckAlign"), System.Drawing.ContentAlignment)
        Me.chkGTEH.Dock = CType(resources.GetObject("chkGTEH.Dock"), System.Windows.Forms.DockStyle)
        Me.chkGTEH.Enabled = CType(resources.GetObject("chkGTEH.Enabled"), Boolean)
        Me.chkGTEH.FlatStyle = CType(resources.GetObject("chkGTEH.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.chkGTEH.Font = CType(resources.GetObject("chkGTEH.Font"), System.Drawing.Font)
        Me.chkGTEH.Image = CType(resources.GetObject("chkGTEH.Image"), System.Drawing.Image)
        Me.chkGTEH.ImageAlign = CType(resources.GetObject("chkGTEH.ImageAlign"), System.Drawing.ContentAlignment)
        Me.chkGTEH.ImageIndex = CType(resources.GetObject("chkGTEH.ImageIndex"), Integer)
        Me.chkGTEH.ImeMode = CType(resources.GetObject("chkGTEH.ImeMode"), System.Windows.Forms.ImeMode)
        Me.chkGTEH.Location = CType(resources.GetObject("chkGTEH.Location"), System.Drawing.Point)
        Me.chkGTEH.Name = "chkGTEH"
        Me.chkGTEH.RightToLeft = CType(resources.GetObject("chkGTEH.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.chkGTEH.Size = CType(resources.GetObject("chkGTEH.Size"), System.Drawing.Size)
        Me.chkGTEH.TabIndex = CType(resources.GetObject("chkGTEH.TabIndex"), Integer)
        Me.chkGTEH.Text = resources.GetString("chkGTEH.Text")
        Me.chkGTEH.TextAlign = CType(resources.GetObject("chkGTEH.TextAlign"), System.Drawing.ContentAlignment)
        Me.chkGTEH.Visible = CType(resources.GetObject("chkGTEH.Visible"), Boolean)
        '
        'chkGTTSEH
        '
        Me.chkGTTSEH.AccessibleDescription = resources.GetString("chkGTTSEH.AccessibleDescription")
        Me.chkGTTSEH.AccessibleName = resources.GetString("chkGTTSEH.AccessibleName")
        Me.chkGTTSEH.Anchor = CType(resources.GetObject("chkGTTSEH.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.chkGTTSEH.Appearance = CType(resources.GetObject("chkGTTSEH.Appearance"), System.Windows.Forms.Appearance)
        Me.chkGTTSEH.BackgroundImage = CType(resources.GetObject("chkGTTSEH.BackgroundImage"), System.Drawing.Image)
        Me.chkGTTSEH.CheckAlign = CType(resources.GetObject("chkGTTSEH.CheckAlign"), System.Drawing.ContentAlignment)
        Me.chkGTTSEH.Dock = CType(resources.GetObject("chkGTTSEH.Dock"), System.Windows.Forms.DockStyle)
        Me.chkGTTSEH.Enabled = CType(resources.GetObject("chkGTTSEH.Enabled"), Boolean)
        Me.chkGTTSEH.FlatStyle = CType(resources.GetObject("chkGTTSEH.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.chkGTTSEH.Font = CType(resources.GetObject("chkGTTSEH.Font"), System.Drawing.Font)
        Me.chkGTTSEH.Image = CType(resources.GetObject("chkGTTSEH.Image"), System.Drawing.Image)
        Me.chkGTTSEH.ImageAlign = CType(resources.GetObject("chkGTTSEH.ImageAlign"), System.Drawing.ContentAlignment)
        Me.chkGTTSEH.ImageIndex = CType(resources.GetObject("chkGTTSEH.ImageIndex"), Integer)
        Me.chkGTTSEH.ImeMode = CType(resources.GetObject("chkGTTSEH.ImeMode"), System.Windows.Forms.ImeMode)
        Me.chkGTTSEH.Location = CType(resources.GetObject("chkGTTSEH.Location"), System.Drawing.Point)
        Me.chkGTTSEH.Name = "chkGTTSEH"
        Me.chkGTTSEH.RightToLeft = CType(resources.GetObject("chkGTTSEH.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.chkGTTSEH.Size = CType(resources.GetObject("chkGTTSEH.Size"), System.Drawing.Size)
        Me.chkGTTSEH.TabIndex = CType(resources.GetObject("chkGTTSEH.TabIndex"), Integer)
        Me.chkGTTSEH.Text = resources.GetString("chkGTTSEH.Text")
        Me.chkGTTSEH.TextAlign = CType(resources.GetObject("chkGTTSEH.TextAlign"), System.Drawing.ContentAlignment)
        Me.chkGTTSEH.Visible = CType(resources.GetObject("chkGTTSEH.Visible"), Boolean)
        '
        'chkGCPU
        '
        Me.chkGCPU.AccessibleDescription = resources.GetString("chkGCPU.AccessibleDescription")
        Me.chkGCPU.AccessibleName = resources.GetString("chkGCPU.AccessibleName")
        Me.chkGCPU.Anchor = CType(resources.GetObject("chkGCPU.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.chkGCPU.Appearance = CType(resources.GetObject("chkGCPU.Appearance"), System.Windows.Forms.Appearance)
        Me.chkGCPU.BackgroundImage = CType(resources.GetObject("chkGCPU.BackgroundImage"), System.Drawing.Image)
        Me.chkGCPU.CheckAlign = CType(resources.GetObject("chkGCPU.CheckAlign"), System.Drawing.ContentAlignment)
        Me.chkGCPU.Dock = CType(resources.GetObject("chkGCPU.Dock"), System.Windows.Forms.DockStyle)
        Me.chkGCPU.Enabled = CType(resources.GetObject("chkGCPU.Enabled"), Boolean)
        Me.chkGCPU.FlatStyle = CType(resources.GetObject("chkGCPU.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.chkGCPU.Font = CType(resources.GetObject("chkGCPU.Font"), System.Drawing.Font)
        Me.chkGCPU.Image = CType(resources.GetObject("chkGCPU.Image"), System.Drawing.Image)
        Me.chkGCPU.ImageAlign = CType(resources.GetObject("chkGCPU.ImageAlign"), System.Drawing.ContentAlignment)
        Me.chkGCPU.ImageIndex = CType(resources.GetObject("chkGCPU.ImageIndex"), Integer)
        Me.chkGCPU.ImeMode = CType(resources.GetObject("chkGCPU.ImeMode"), System.Windows.Forms.ImeMode)
        Me.chkGCPU.Location = CType(resources.GetObject("chkGCPU.Location"), System.Drawing.Point)
        Me.chkGCPU.Name = "chkGCPU"
        Me.chkGCPU.RightToLeft = CType(resources.GetObject("chkGCPU.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.chkGCPU.Size = CType(resources.GetObject("chkGCPU.Size"), System.Drawing.Size)
        Me.chkGCPU.TabIndex = CType(resources.GetObject("chkGCPU.TabIndex"), Integer)
        Me.chkGCPU.Text = resources.GetString("chkGCPU.Text")
        Me.chkGCPU.TextAlign = CType(resources.GetObject("chkGCPU.TextAlign"), System.Drawing.ContentAlignment)
        Me.chkGCPU.Visible = CType(resources.GetObject("chkGCPU.Visible"), Boolean)
        '
        'chkGCPV
        '
        Me.chkGCPV.AccessibleDescription = resources.GetString("chkGCPV.AccessibleDescription")
        Me.chkGCPV.AccessibleName = resources.GetString("chkGCPV.AccessibleName")
        Me.chkGCPV.Anchor = CType(resources.GetObject("chkGCPV.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.chkGCPV.Appearance = CType(resources.GetObject("chkGCPV.Appearance"), System.Windows.Forms.Appearance)
        Me.chkGCPV.BackgroundImage = CType(resources.GetObject("chkGCPV.BackgroundImage"), System.Drawing.Image)
        Me.chkGCPV.CheckAlign = CType(resources.GetObject("chkGCPV.CheckAlign"), System.Drawing.ContentAlignment)
        Me.chkGCPV.Dock = CType(resources.GetObject("chkGCPV.Dock"), System.Windows.Forms.DockStyle)
        Me.chkGCPV.Enabled = CType(resources.GetObject("chkGCPV.Enabled"), Boolean)
        Me.chkGCPV.FlatStyle = CType(resources.GetObject("chkGCPV.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.chkGCPV.Font = CType(resources.GetObject("chkGCPV.Font"), System.Drawing.Font)
        Me.chkGCPV.Image = CType(resources.GetObject("chkGCPV.Image"), System.Drawing.Image)
        Me.chkGCPV.ImageAlign = CType(resources.GetObject("chkGCPV.ImageAlign"), System.Drawing.ContentAlignment)
        Me.chkGCPV.ImageIndex = CType(resources.GetObject("chkGCPV.ImageIndex"), Integer)
        Me.chkGCPV.ImeMode = CType(resources.GetObject("chkGCPV.ImeMode"), System.Windows.Forms.ImeMode)
        Me.chkGCPV.Location = CType(resources.GetObject("chkGCPV.Location"), System.Drawing.Point)
        Me.chkGCPV.Name = "chkGCPV"
        Me.chkGCPV.RightToLeft = CType(resources.GetObject("chkGCPV.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.chkGCPV.Size = CType(resources.GetObject("chkGCPV.Size"), System.Drawing.Size)
        Me.chkGCPV.TabIndex = CType(resources.GetObject("chkGCPV.TabIndex"), Integer)
        Me.chkGCPV.Text = resources.GetString("chkGCPV.Text")
        Me.chkGCPV.TextAlign = CType(resources.GetObject("chkGCPV.TextAlign"), System.Drawing.ContentAlignment)
        Me.chkGCPV.Visible = CType(resources.GetObject("chkGCPV.Visible"), Boolean)
        '
        'chkGCPW
        '
        Me.chkGCPW.AccessibleDescription = resources.GetString("chkGCPW.AccessibleDescription")
        Me.chkGCPW.AccessibleName = resources.GetString("chkGCPW.AccessibleName")
        Me.chkGCPW.Anchor = CType(resources.GetObject("chkGCPW.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.chkGCPW.Appearance = CType(resources.GetObject("chkGCPW.Appearance"), System.Windows.Forms.Appearance)
        Me.chkGCPW.BackgroundImage = CType(resources.GetObject("chkGCPW.BackgroundImage"), System.Drawing.Image)
        Me.chkGCPW.CheckAlign = CType(resources.GetObject("chkGCPW.CheckAlign"), System.Drawing.ContentAlignment)
        Me.chkGCPW.Dock = CType(resources.GetObject("chkGCPW.Dock"), System.Windows.Forms.DockStyle)
        Me.chkGCPW.Enabled = CType(resources.GetObject("chkGCPW.Enabled"), Boolean)
        Me.chkGCPW.FlatStyle = CType(resources.GetObject("chkGCPW.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.chkGCPW.Font = CType(resources.GetObject("chkGCPW.Font"), System.Drawing.Font)
        Me.chkGCPW.Image = CType(resources.GetObject("chkGCPW.Image"), System.Drawing.Image)
        Me.chkGCPW.ImageAlign = CType(resources.GetObject("chkGCPW.ImageAlign"), System.Drawing.ContentAlignment)
        Me.chkGCPW.ImageIndex = CType(resources.GetObject("chkGCPW.ImageIndex"), Integer)
        Me.chkGCPW.ImeMode = CType(resources.GetObject("chkGCPW.ImeMode"), System.Windows.Forms.ImeMode)
        Me.chkGCPW.Location = CType(resources.GetObject("chkGCPW.Location"), System.Drawing.Point)
        Me.chkGCPW.Name = "chkGCPW"
        Me.chkGCPW.RightToLeft = CType(resources.GetObject("chkGCPW.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.chkGCPW.Size = CType(resources.GetObject("chkGCPW.Size"), System.Drawing.Size)
        Me.chkGCPW.TabIndex = CType(resources.GetObject("chkGCPW.TabIndex"), Integer)
        Me.chkGCPW.Text = resources.GetString("chkGCPW.Text")
        Me.chkGCPW.TextAlign = CType(resources.GetObject("chkGCPW.TextAlign"), System.Drawing.ContentAlignment)
        Me.chkGCPW.Visible = CType(resources.GetObject("chkGCPW.Visible"), Boolean)
        '
        'chkGVPUV
        '
        Me.chkGVPUV.AccessibleDescription = resources.GetString("chkGVPUV.AccessibleDescription")
        Me.chkGVPUV.AccessibleName = resources.GetString("chkGVPUV.AccessibleName")
        Me.chkGVPUV.Anchor = CType(resources.GetObject("chkGVPUV.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.chkGVPUV.Appearance = CType(resources.GetObject("chkGVPUV.Appearance"), System.Windows.Forms.Appearance)
        Me.chkGVPUV.BackgroundImage = CType(resources.GetObject("chkGVPUV.BackgroundImage"), System.Drawing.Image)
        Me.chkGVPUV.CheckAlign = CType(resources.GetObject("chkGVPUV.CheckAlign"), System.Drawing.ContentAlignment)
        Me.chkGVPUV.Dock = CType(resources.GetObject("chkGVPUV.Dock"), System.Windows.Forms.DockStyle)
        Me.chkGVPUV.Enabled = CType(resources.GetObject("chkGVPUV.Enabled"), Boolean)
        Me.chkGVPUV.FlatStyle = CType(resources.GetObject("chkGVPUV.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.chkGVPUV.Font = CType(resources.GetObject("chkGVPUV.Font"), System.Drawing.Font)
        Me.chkGVPUV.Image = CType(resources.GetObject("chkGVPUV.Image"), System.Drawing.Image)
        Me.chkGVPUV.ImageAlign = CType(resources.GetObject("chkGVPUV.ImageAlign"), System.Drawing.ContentAlignment)
        Me.chkGVPUV.ImageIndex = CType(resources.GetObject("chkGVPUV.ImageIndex"), Integer)
        Me.chkGVPUV.ImeMode = CType(resources.GetObject("chkGVPUV.ImeMode"), System.Windows.Forms.ImeMode)
        Me.chkGVPUV.Location = CType(resources.GetObject("chkGVPUV.Location"), System.Drawing.Point)
        Me.chkGVPUV.Name = "chkGVPUV"
        Me.chkGVPUV.RightToLeft = CType(resources.GetObject("chkGVPUV.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.chkGVPUV.Size = CType(resources.GetObject("chkGVPUV.Size"), System.Drawing.Size)
        Me.chkGVPUV.TabIndex = CType(resources.GetObject("chkGVPUV.TabIndex"), Integer)
        Me.chkGVPUV.Text = resources.GetString("chkGVPUV.Text")
        Me.chkGVPUV.TextAlign = CType(resources.GetObject("chkGVPUV.TextAlign"), System.Drawing.ContentAlignment)
        Me.chkGVPUV.Visible = CType(resources.GetObject("chkGVPUV.Visible"), Boolean)
        '
        'chkGVPVW
        '
        Me.chkGVPVW.AccessibleDescription = resources.GetString("chkGVPVW.AccessibleDescription")
        Me.chkGVPVW.AccessibleName = resources.GetString("chkGVPVW.AccessibleName")
        Me.chkGVPVW.Anchor = CType(resources.GetObject("chkGVPVW.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.chkGVPVW.Appearance = CType(resources.GetObject("chkGVPVW.Appearance"), System.Windows.Forms.Appearance)
        Me.chkGVPVW.BackgroundImage = CType(resources.GetObject("chkGVPVW.BackgroundImage"), System.Drawing.Image)
        Me.chkGVPVW.CheckAlign = CType(resources.GetObject("chkGVPVW.CheckAlign"), System.Drawing.ContentAlignment)
        Me.chkGVPVW.Dock = CType(resources.GetObject("chkGVPVW.Dock"), System.Windows.Forms.DockStyle)
        Me.chkGVPVW.Enabled = CType(resources.GetObject("chkGVPVW.Enabled"), Boolean)
        Me.chkGVPVW.FlatStyle = CType(resources.GetObject("chkGVPVW.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.chkGVPVW.Font = CType(resources.GetObject("chkGVPVW.Font"), System.Drawing.Font)
        Me.chkGVPVW.Image = CType(resources.GetObject("chkGVPVW.Image"), System.Drawing.Image)
        Me.chkGVPVW.ImageAlign = CType(resources.GetObject("chkGVPVW.ImageAlign"), System.Drawing.ContentAlignment)
        Me.chkGVPVW.ImageIndex = CType(resources.GetObject("chkGVPVW.ImageIndex"), Integer)
        Me.chkGVPVW.ImeMode = CType(resources.GetObject("chkGVPVW.ImeMode"), System.Windows.Forms.ImeMode)
        Me.chkGVPVW.Location = CType(resources.GetObject("chkGVPVW.Location"), System.Drawing.Point)
        Me.chkGVPVW.Name = "chkGVPVW"
        Me.chkGVPVW.RightToLeft = CType(resources.GetObject("chkGVPVW.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.chkGVPVW.Size = CType(resources.GetObject("chkGVPVW.Size"), System.Drawing.Size)
        Me.chkGVPVW.TabIndex = CType(resources.GetObject("chkGVPVW.TabIndex"), Integer)
        Me.chkGVPVW.Text = resources.GetString("chkGVPVW.Text")
        Me.chkGVPVW.TextAlign = CType(resources.GetObject("chkGVPVW.TextAlign"), System.Drawing.ContentAlignment)
        Me.chkGVPVW.Visible = CType(resources.GetObject("chkGVPVW.Visible"), Boolean)
        '
        'chkGVPWU
        '
        Me.chkGVPWU.AccessibleDescription = resources.GetString("chkGVPWU.AccessibleDescription")
        Me.chkGVPWU.AccessibleName = resources.GetString("chkGVPWU.AccessibleName")
        Me.chkGVPWU.Anchor = CType(resources.GetObject("chkGVPWU.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.chkGVPWU.Appearance = CType(resources.GetObject("chkGVPWU.Appearance"), System.Windows.Forms.Appearance)
        Me.chkGVPWU.BackgroundImage = CType(resources.GetObject("chkGVPWU.BackgroundImage"), System.Drawing.Image)
        Me.chkGVPWU.CheckAlign = CType(resources.GetObject("chkGVPWU.CheckAlign"), System.Drawing.ContentAlignment)
        Me.chkGVPWU.Dock = CType(resources.GetObject("chkGVPWU.Dock"), System.Windows.Forms.DockStyle)
        Me.chkGVPWU.Enabled = CType(resources.GetObject("chkGVPWU.Enabled"), Boolean)
        Me.chkGVPWU.FlatStyle = CType(resources.GetObject("chkGVPWU.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.chkGVPWU.Font = CType(resources.GetObject("chkGVPWU.Font"), System.Drawing.Font)
        Me.chkGVPWU.Image = CType(resources.GetObject("chkGVPWU.Image"), System.Drawing.Image)
        Me.chkGVPWU.ImageAlign = CType(resources.GetObject("chkGVPWU.ImageAlign"), System.Drawing.ContentAlignment)
        Me.chkGVPWU.ImageIndex = CType(resources.GetObject("chkGVPWU.ImageIndex"), Integer)
        Me.chkGVPWU.ImeMode = CType(resources.GetObject("chkGVPWU.ImeMode"), System.Windows.Forms.ImeMode)
        Me.chkGVPWU.Location = CType(resources.GetObject("chkGVPWU.Location"), System.Drawing.Point)
        Me.chkGVPWU.Name = "chkGVPWU"
        Me.chkGVPWU.RightToLeft = CType(resources.GetObject("chkGVPWU.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.chkGVPWU.Size = CType(resources.GetObject("chkGVPWU.Size"), System.Drawing.Size)
        Me.chkGVPWU.TabIndex = CType(resources.GetObject("chkGVPWU.TabIndex"), Integer)
        Me.chkGVPWU.Text = resources.GetString("chkGVPWU.Text")
        Me.chkGVPWU.TextAlign = CType(resources.GetObject("chkGVPWU.TextAlign"), System.Drawing.ContentAlignment)
        Me.chkGVPWU.Visible = CType(resources.GetObject("chkGVPWU.Visible"), Boolean)
        '
        'chkGF
        '
        Me.chkGF.AccessibleDescription = resources.GetString("chkGF.AccessibleDescription")
        Me.chkGF.AccessibleName = resources.GetString("chkGF.AccessibleName")
        Me.chkGF.Anchor = CType(resources.GetObject("chkGF.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.chkGF.Appearance = CType(resources.GetObject("chkGF.Appearance"), System.Windows.Forms.Appearance)
        Me.chkGF.BackgroundImage = CType(resources.GetObject("chkGF.BackgroundImage"), System.Drawing.Image)
        Me.chkGF.CheckAlign = CType(resources.GetObject("chkGF.CheckAlign"), System.Drawing.ContentAlignment)
        Me.chkGF.Dock = CType(resources.GetObject("chkGF.Dock"), System.Windows.Forms.DockStyle)
        Me.chkGF.Enabled = CType(resources.GetObject("chkGF.Enabled"), Boolean)
        Me.chkGF.FlatStyle = CType(resources.GetObject("chkGF.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.chkGF.Font = CType(resources.GetObject("chkGF.Font"), System.Drawing.Font)
        Me.chkGF.Image = CType(resources.GetObject("chkGF.Image"), System.Drawing.Image)
        Me.chkGF.ImageAlign = CType(resources.GetObject("chkGF.ImageAlign"), System.Drawing.ContentAlignment)
        Me.chkGF.ImageIndex = CType(resources.GetObject("chkGF.ImageIndex"), Integer)
        Me.chkGF.ImeMode = CType(resources.GetObject("chkGF.ImeMode"), System.Windows.Forms.ImeMode)
        Me.chkGF.Location = CType(resources.GetObject("chkGF.Location"), System.Drawing.Point)
        Me.chkGF.Name = "chkGF"
        Me.chkGF.RightToLeft = CType(resources.GetObject("chkGF.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.chkGF.Size = CType(resources.GetObject("chkGF.Size"), System.Drawing.Size)
        Me.chkGF.TabIndex = CType(resources.GetObject("chkGF.TabIndex"), Integer)
        Me.chkGF.Text = resources.GetString("chkGF.Text")
        Me.chkGF.TextAlign = CType(resources.GetObject("chkGF.TextAlign"), System.Drawing.ContentAlignment)
        Me.chkGF.Visible = CType(resources.GetObject("chkGF.Visible"), Boolean)
        '
        'chkGKW
        '
        Me.chkGKW.AccessibleDescription = resources.GetString("chkGKW.AccessibleDescription")
        Me.chkGKW.AccessibleName = resources.GetString("chkGKW.AccessibleName")
        Me.chkGKW.Anchor = CType(resources.GetObject("chkGKW.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.chkGKW.Appearance = CType(resources.GetObject("chkGKW.Appearance"), System.Windows.Forms.Appearance)
        Me.chkGKW.BackgroundImage = CType(resources.GetObject("chkGKW.BackgroundImage"), System.Drawing.Image)
        Me.chkGKW.CheckAlign = CType(resources.GetObject("chkGKW.CheckAlign"), System.Drawing.ContentAlignment)
        Me.chkGKW.Dock = CType(resources.GetObject("chkGKW.Dock"), System.Windows.Forms.DockStyle)
        Me.chkGKW.Enabled = CType(resources.GetObject("chkGKW.Enabled"), Boolean)
        Me.chkGKW.FlatStyle = CType(resources.GetObject("chkGKW.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.chkGKW.Font = CType(resources.GetObject("chkGKW.Font"), System.Drawing.Font)
        Me.chkGKW.Image = CType(resources.GetObject("chkGKW.Image"), System.Drawing.Image)
        Me.chkGKW.ImageAlign = CType(resources.GetObject("chkGKW.ImageAlign"), System.Drawing.ContentAlignment)
        Me.chkGKW.ImageIndex = CType(resources.GetObject("chkGKW.ImageIndex"), Integer)
        Me.chkGKW.ImeMode = CType(resources.GetObject("chkGKW.ImeMode"), System.Windows.Forms.ImeMode)
        Me.chkGKW.Location = CType(resources.GetObject("chkGKW.Location"), System.Drawing.Point)
        Me.chkGKW.Name = "chkGKW"
        Me.chkGKW.RightToLeft = CType(resources.GetObject("chkGKW.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.chkGKW.Size = CType(resources.GetObject("chkGKW.Size"), System.Drawing.Size)
        Me.chkGKW.TabIndex = CType(resources.GetObject("chkGKW.TabIndex"), Integer)
        Me.chkGKW.Text = resources.GetString("chkGKW.Text")
        Me.chkGKW.TextAlign = CType(resources.GetObject("chkGKW.TextAlign"), System.Drawing.ContentAlignment)
        Me.chkGKW.Visible = CType(resources.GetObject("chkGKW.Visible"), Boolean)
        '
        'chkGTCP
        '
        Me.chkGTCP.AccessibleDescription = resources.GetString("chkGTCP.AccessibleDescription")
        Me.chkGTCP.AccessibleName = resources.GetString("chkGTCP.AccessibleName")
        Me.chkGTCP.Anchor = CType(resources.GetObject("chkGTCP.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.chkGTCP.Appearance = CType(resources.GetObject("chkGTCP.Appearance"), System.Windows.Forms.Appearance)
        Me.chkGTCP.BackgroundImage = CType(resources.GetObject("chkGTCP.BackgroundImage"), System.Drawing.Image)
        Me.chkGTCP.CheckAlign = CType(resources.GetObject("chkGTCP.CheckAlign"), System.Drawing.ContentAlignment)
        Me.chkGTCP.Dock = CType(resources.GetObject("chkGTCP.Dock"), System.Windows.Forms.DockStyle)
        Me.chkGTCP.Enabled = CType(resources.GetObject("chkGTCP.Enabled"), Boolean)
        Me.chkGTCP.FlatStyle = CType(resources.GetObject("chkGTCP.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.chkGTCP.Font = CType(resources.GetObject("chkGTCP.Font"), System.Drawing.Font)
        Me.chkGTCP.Image = CType(resources.GetObject("chkGTCP.Image"), System.Drawing.Image)
        Me.chkGTCP.ImageAlign = CType(resources.GetObject("chkGTCP.ImageAlign"), System.Drawing.ContentAlignment)
        Me.chkGTCP.ImageIndex = CType(resources.GetObject("chkGTCP.ImageIndex"), Integer)
        Me.chkGTCP.ImeMode = CType(resources.GetObject("chkGTCP.ImeMode"), System.Windows.Forms.ImeMode)
        Me.chkGTCP.Location = CType(resources.GetObject("chkGTCP.Location"), System.Drawing.Point)
        Me.chkGTCP.Name = "chkGTCP"
        Me.chkGTCP.RightToLeft = CType(resources.GetObject("chkGTCP.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.chkGTCP.Size = CType(resources.GetObject("chkGTCP.Size"), System.Drawing.Size)
        Me.chkGTCP.TabIndex = CType(resources.GetObject("chkGTCP.TabIndex"), Integer)
        Me.chkGTCP.Text = resources.GetString("chkGTCP.Text")
        Me.chkGTCP.TextAlign = CType(resources.GetObject("chkGTCP.TextAlign"), System.Drawing.ContentAlignment)
        Me.chkGTCP.Visible = CType(resources.GetObject("chkGTCP.Visible"), Boolean)
        '
        'chkGVPU
        '
        Me.chkGVPU.AccessibleDescription = resources.GetString("chkGVPU.AccessibleDescription")
        Me.chkGVPU.AccessibleName = resources.GetString("chkGVPU.AccessibleName")
        Me.chkGVPU.Anchor = CType(resources.GetObject("chkGVPU.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.chkGVPU.Appearance = CType(resources.GetObject("chkGVPU.Appearance"), System.Windows.Forms.Appearance)
        Me.chkGVPU.BackgroundImage = CType(resources.GetObject("chkGVPU.BackgroundImage"), System.Drawing.Image)
        Me.chkGVPU.CheckAlign = CType(resources.GetObject("chkGVPU.CheckAlign"), System.Drawing.ContentAlignment)
        Me.chkGVPU.Dock = CType(resources.GetObject("chkGVPU.Dock"), System.Windows.Forms.DockStyle)
        Me.chkGVPU.Enabled = CType(resources.GetObject("chkGVPU.Enabled"), Boolean)
        Me.chkGVPU.FlatStyle = CType(resources.GetObject("chkGVPU.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.chkGVPU.Font = CType(resources.GetObject("chkGVPU.Font"), System.Drawing.Font)
        Me.chkGVPU.Image = CType(resources.GetObject("chkGVPU.Image"), System.Drawing.Image)
        Me.chkGVPU.ImageAlign = CType(resources.GetObject("chkGVPU.ImageAlign"), System.Drawing.ContentAlignment)
        Me.chkGVPU.ImageIndex = CType(resources.GetObject("chkGVPU.ImageIndex"), Integer)
        Me.chkGVPU.ImeMode = CType(resources.GetObject("chkGVPU.ImeMode"), System.Windows.Forms.ImeMode)
        Me.chkGVPU.Location = CType(resources.GetObject("chkGVPU.Location"), System.Drawing.Point)
        Me.chkGVPU.Name = "chkGVPU"
        Me.chkGVPU.RightToLeft = CType(resources.GetObject("chkGVPU.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.chkGVPU.Size = CType(resources.GetObject("chkGVPU.Size"), System.Drawing.Size)
        Me.chkGVPU.TabIndex = CType(resources.GetObject("chkGVPU.TabIndex"), Integer)
        Me.chkGVPU.Text = resources.GetString("chkGVPU.Text")
        Me.chkGVPU.TextAlign = CType(resources.GetObject("chkGVPU.TextAlign"), System.Drawing.ContentAlignment)
        Me.chkGVPU.Visible = CType(resources.GetObject("chkGVPU.Visible"), Boolean)
        '
        'chkGVPV
        '
        Me.chkGVPV.AccessibleDescription = resources.GetString("chkGVPV.AccessibleDescription")
        Me.chkGVPV.AccessibleName = resources.GetString("chkGVPV.AccessibleName")
        Me.chkGVPV.Anchor = CType(resources.GetObject("chkGVPV.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.chkGVPV.Appearance = CType(resources.GetObject("chkGVPV.Appearance"), System.Windows.Forms.Appearance)
        Me.chkGVPV.BackgroundImage = CType(resources.GetObject("chkGVPV.BackgroundImage"), System.Drawing.Image)
        Me.chkGVPV.CheckAlign = CType(resources.GetObject("chkGVPV.CheckAlign"), System.Drawing.ContentAlignment)
        Me.chkGVPV.Dock = CType(resources.GetObject("chkGVPV.Dock"), System.Windows.Forms.DockStyle)
        Me.chkGVPV.Enabled = CType(resources.GetObject("chkGVPV.Enabled"), Boolean)
        Me.chkGVPV.FlatStyle = CType(resources.GetObject("chkGVPV.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.chkGVPV.Font = CType(resources.GetObject("chkGVPV.Font"), System.Drawing.Font)
        Me.chkGVPV.Image = CType(resources.GetObject("chkGVPV.Image"), System.Drawing.Image)
        Me.chkGVPV.ImageAlign = CType(resources.GetObject("chkGVPV.ImageAlign"), System.Drawing.ContentAlignment)
        Me.chkGVPV.ImageIndex = CType(resources.GetObject("chkGVPV.ImageIndex"), Integer)
        Me.chkGVPV.ImeMode = CType(resources.GetObject("chkGVPV.ImeMode"), System.Windows.Forms.ImeMode)
        Me.chkGVPV.Location = CType(resources.GetObject("chkGVPV.Location"), System.Drawing.Point)
        Me.chkGVPV.Name = "chkGVPV"
        Me.chkGVPV.RightToLeft = CType(resources.GetObject("chkGVPV.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.chkGVPV.Size = CType(resources.GetObject("chkGVPV.Size"), System.Drawing.Size)
        Me.chkGVPV.TabIndex = CType(resources.GetObject("chkGVPV.TabIndex"), Integer)
        Me.chkGVPV.Text = resources.GetString("chkGVPV.Text")
        Me.chkGVPV.TextAlign = CType(resources.GetObject("chkGVPV.TextAlign"), System.Drawing.ContentAlignment)
        Me.chkGVPV.Visible = CType(resources.GetObject("chkGVPV.Visible"), Boolean)
        '
        'chkGVPW
        '
        Me.chkGVPW.AccessibleDescription = resources.GetString("chkGVPW.AccessibleDescription")
        Me.chkGVPW.AccessibleName = resources.GetString("chkGVPW.AccessibleName")
        Me.chkGVPW.Anchor = CType(resources.GetObject("chkGVPW.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.chkGVPW.Appearance = CType(resources.GetObject("chkGVPW.Appearance"), System.Windows.Forms.Appearance)
        Me.chkGVPW.BackgroundImage = CType(resources.GetObject("chkGVPW.BackgroundImage"), System.Drawing.Image)
        Me.chkGVPW.CheckAlign = CType(resources.GetObject("chkGVPW.CheckAlign"), System.Drawing.ContentAlignment)
        Me.chkGVPW.Dock = CType(resources.GetObject("chkGVPW.Dock"), System.Windows.Forms.DockStyle)
        Me.chkGVPW.Enabled = CType(resources.GetObject("chkGVPW.Enabled"), Boolean)
        Me.chkGVPW.FlatStyle = CType(resources.GetObject("chkGVPW.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.chkGVPW.Font = CType(resources.GetObject("chkGVPW.Font"), System.Drawing.Font)
        Me.chkGVPW.Image = CType(resources.GetObject("chkGVPW.Image"), System.Drawing.Image)
        Me.chkGVPW.ImageAlign = CType(resources.GetObject("chkGVPW.ImageAlign"), System.Drawing.ContentAlignment)
        Me.chkGVPW.ImageIndex = CType(resources.GetObject("chkGVPW.ImageIndex"), Integer)
        Me.chkGVPW.ImeMode = CType(resources.GetObject("chkGVPW.ImeMode"), System.Windows.Forms.ImeMode)
        Me.chkGVPW.Location = CType(resources.GetObject("chkGVPW.Location"), System.Drawing.Point)
        Me.chkGVPW.Name = "chkGVPW"
        Me.chkGVPW.RightToLeft = CType(resources.GetObject("chkGVPW.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.chkGVPW.Size = CType(resources.GetObject("chkGVPW.Size"), System.Drawing.Size)
        Me.chkGVPW.TabIndex = CType(resources.GetObject("chkGVPW.TabIndex"), Integer)
        Me.chkGVPW.Text = resources.GetString("chkGVPW.Text")
        Me.chkGVPW.TextAlign = CType(resources.GetObject("chkGVPW.TextAlign"), System.Drawing.ContentAlignment)
        Me.chkGVPW.Visible = CType(resources.GetObject("chkGVPW.Visible"), Boolean)
        '
        'GroupBox3
        '
        Me.GroupBox3.AccessibleDescription = resources.GetString("GroupBox3.AccessibleDescription")
        Me.GroupBox3.AccessibleName = resources.GetString("GroupBox3.AccessibleName")
        Me.GroupBox3.Anchor = CType(resources.GetObject("GroupBox3.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.BackgroundImage = CType(resources.GetObject("GroupBox3.BackgroundImage"), System.Drawing.Image)
        Me.GroupBox3.Controls.Add(Me.chkboxStatus)
        Me.GroupBox3.Controls.Add(Me.chkboxDigitalDate)
        Me.GroupBox3.Controls.Add(Me.chkFL)
        Me.GroupBox3.Controls.Add(Me.chkOP)
        Me.GroupBox3.Controls.Add(Me.chkboxDigitalClock)
        Me.GroupBox3.Controls.Add(Me.chkAV)
        Me.GroupBox3.Controls.Add(Me.chkWT)
        Me.GroupBox3.Dock = CType(resources.GetObject("GroupBox3.Dock"), System.Windows.Forms.DockStyle)
        Me.GroupBox3.Enabled = CType(resources.GetObject("GroupBox3.Enabled"), Boolean)
        Me.GroupBox3.Font = CType(resources.GetObject("GroupBox3.Font"), System.Drawing.Font)
        Me.GroupBox3.ImeMode = CType(resources.GetObject("GroupBox3.ImeMode"), System.Windows.Forms.ImeMode)
        Me.GroupBox3.Location = CType(resources.GetObject("GroupBox3.Location"), System.Drawing.Point)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.RightToLeft = CType(resources.GetObject("GroupBox3.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.GroupBox3.Size = CType(resources.GetObject("GroupBox3.Size"), System.Drawing.Size)
        Me.GroupBox3.TabIndex = CType(resources.GetObject("GroupBox3.TabIndex"), Integer)
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = resources.GetString("GroupBox3.Text")
        Me.GroupBox3.Visible = CType(resources.GetObject("GroupBox3.Visible"), Boolean)
        '
        'chkboxStatus
        '
        Me.chkboxStatus.AccessibleDescription = resources.GetString("chkboxStatus.AccessibleDescription")
        Me.chkboxStatus.AccessibleName = resources.GetString("chkboxStatus.AccessibleName")
        Me.chkboxStatus.Anchor = CType(resources.GetObject("chkboxStatus.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.chkboxStatus.Appearance = CType(resources.GetObject("chkboxStatus.Appearance"), System.Windows.Forms.Appearance)
        Me.chkboxStatus.BackgroundImage = CType(resources.GetObject("chkboxStatus.BackgroundImage"), System.Drawing.Image)
        Me.chkboxStatus.CheckAlign = CType(resources.GetObject("chkboxStatus.CheckAlign"), System.Drawing.ContentAlignment)
        Me.chkboxStatus.Dock = CType(resources.GetObject("chkboxStatus.Dock"), System.Windows.Forms.DockStyle)
        Me.chkboxStatus.Enabled = CType(resources.GetObject("chkboxStatus.Enabled"), Boolean)
        Me.chkboxStatus.FlatStyle = CType(resources.GetObject("chkboxStatus.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.chkboxStatus.Font = CType(resources.GetObject("chkboxStatus.Font"), System.Drawing.Font)
        Me.chkboxStatus.Image = CType(resources.GetObject("chkboxStatus.Image"), System.Drawing.Image)
        Me.chkboxStatus.ImageAlign = CType(resources.GetObject("chkboxStatus.ImageAlign"), System.Drawing.ContentAlignment)
        Me.chkboxStatus.ImageIndex = CType(resources.GetObject("chkboxStatus.ImageIndex"), Integer)
        Me.chkboxStatus.ImeMode = CType(resources.GetObject("chkboxStatus.ImeMode"), System.Windows.Forms.ImeMode)
        Me.chkboxStatus.Location = CType(resources.GetObject("chkboxStatus.Location"), System.Drawing.Point)
        Me.chkboxStatus.Name = "chkboxStatus"
        Me.chkboxStatus.RightToLeft = CType(resources.GetObject("chkboxStatus.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.chkboxStatus.Size = CType(resources.GetObject("chkboxStatus.Size"), System.Drawing.Size)
        Me.chkboxStatus.TabIndex = CType(resources.GetObject("chkboxStatus.TabIndex"), Integer)
        Me.chkboxStatus.Text = resources.GetString("chkboxStatus.Text")
        Me.chkboxStatus.TextAlign = CType(resources.GetObject("chkboxStatus.TextAlign"), System.Drawing.ContentAlignment)
        Me.chkboxStatus.Visible = CType(resources.GetObject("chkboxStatus.Visible"), Boolean)
        '
        'chkboxDigitalDate
        '
        Me.chkboxDigitalDate.AccessibleDescription = resources.GetString("chkboxDigitalDate.AccessibleDescription")
        Me.chkboxDigitalDate.AccessibleName = resources.GetString("chkboxDigitalDate.AccessibleName")
        Me.chkboxDigitalDate.Anchor = CType(resources.GetObject("chkboxDigitalDate.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.chkboxDigitalDate.Appearance = CType(resources.GetObject("chkboxDigitalDate.Appearance"), System.Windows.Forms.Appearance)
        Me.chkboxDigitalDate.BackgroundImage = CType(resources.GetObject("chkboxDigitalDate.BackgroundImage"), System.Drawing.Image)
        Me.chkboxDigitalDate.CheckAlign = CType(resources.GetObject("chkboxDigitalDate.CheckAlign"), System.Drawing.ContentAlignment)
        Me.chkboxDigitalDate.Dock = CType(resources.GetObject("chkboxDigitalDate.Dock"), System.Windows.Forms.DockStyle)
        Me.chkboxDigitalDate.Enabled = CType(resources.GetObject("chkboxDigitalDate.Enabled"), Boolean)
        Me.chkboxDigitalDate.FlatStyle = CType(resources.GetObject("chkboxDigitalDate.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.chkboxDigitalDate.Font = CType(resources.GetObject("chkboxDigitalDate.Font"), System.Drawing.Font)
        Me.chkboxDigitalDate.Image = CType(resources.GetObject("chkboxDigitalDate.Image"), System.Drawing.Image)
        Me.chkboxDigitalDate.ImageAlign = CType(resources.GetObject("chkboxDigitalDate.ImageAlign"), System.Drawing.ContentAlignment)
        Me.chkboxDigitalDate.ImageIndex = CType(resources.GetObject("chkboxDigitalDate.ImageIndex"), Integer)
        Me.chkboxDigitalDate.ImeMode = CType(resources.GetObject("chkboxDigitalDate.ImeMode"), System.Windows.Forms.ImeMode)
        Me.chkboxDigitalDate.Location = CType(resources.GetObject("chkboxDigitalDate.Location"), System.Drawing.Point)
        Me.chkboxDigitalDate.Name = "chkboxDigitalDate"
        Me.chkboxDigitalDate.RightToLeft = CType(resources.GetObject("chkboxDigitalDate.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.chkboxDigitalDate.Size = CType(resources.GetObject("chkboxDigitalDate.Size"), System.Drawing.Size)
        Me.chkboxDigitalDate.TabIndex = CType(resources.GetObject("chkboxDigitalDate.TabIndex"), Integer)
        Me.chkboxDigitalDate.Text = resources.GetString("chkboxDigitalDate.Text")
        Me.chkboxDigitalDate.TextAlign = CType(resources.GetObject("chkboxDigitalDate.TextAlign"), System.Drawing.ContentAlignment)
        Me.chkboxDigitalDate.Visible = CType(resources.GetObject("chkboxDigitalDate.Visible"), Boolean)
        '
        'chkFL
        '
        Me.chkFL.AccessibleDescription = resources.GetString("chkFL.AccessibleDescription")
        Me.chkFL.AccessibleName = resources.GetString("chkFL.AccessibleName")
        Me.chkFL.Anchor = CType(resources.GetObject("chkFL.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.chkFL.Appearance = CType(resources.GetObject("chkFL.Appearance"), System.Windows.Forms.Appearance)
        Me.chkFL.BackgroundImage = CType(resources.GetObject("chkFL.BackgroundImage"), System.Drawing.Image)
        Me.chkFL.CheckAlign = CType(resources.GetObject("chkFL.CheckAlign"), System.Drawing.ContentAlignment)
        Me.chkFL.Dock = CType(resources.GetObject("chkFL.Dock"), System.Windows.Forms.DockStyle)
        Me.chkFL.Enabled = CType(resources.GetObject("chkFL.Enabled"), Boolean)
        Me.chkFL.FlatStyle = CType(resources.GetObject("chkFL.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.chkFL.Font = CType(resources.GetObject("chkFL.Font"), System.Drawing.Font)
        Me.chkFL.Image = CType(resources.GetObject("chkFL.Image"), System.Drawing.Image)
        Me.chkFL.ImageAlign = CType(resources.GetObject("chkFL.ImageAlign"), System.Drawing.ContentAlignment)
        Me.chkFL.ImageIndex = CType(resources.GetObject("chkFL.ImageIndex"), Integer)
        Me.chkFL.ImeMode = CType(resources.GetObject("chkFL.ImeMode"), System.Windows.Forms.ImeMode)
        Me.chkFL.Location = CType(resources.GetObject("chkFL.Location"), System.Drawing.Point)
        Me.chkFL.Name = "chkFL"
        Me.chkFL.RightToLeft = CType(resources.GetObject("chkFL.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.chkFL.Size = CType(resources.GetObject("chkFL.Size"), System.Drawing.Size)
        Me.chkFL.TabIndex = CType(resources.GetObject("chkFL.TabIndex"), Integer)
        Me.chkFL.Text = resources.GetString("chkFL.Text")
        Me.chkFL.TextAlign = CType(resources.GetObject("chkFL.TextAlign"), System.Drawing.ContentAlignment)
        Me.chkFL.Visible = CType(resources.GetObject("chkFL.Visible"), Boolean)
        '
        'chkOP
        '
        Me.chkOP.AccessibleDescription = resources.GetString("chkOP.AccessibleDescription")
        Me.chkOP.AccessibleName = resources.GetString("chkOP.AccessibleName")
        Me.chkOP.Anchor = CType(resources.GetObject("chkOP.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.chkOP.Appearance = CType(resources.GetObject("chkOP.Appearance"), System.Windows.Forms.Appearance)
        Me.chkOP.BackgroundImage = CType(resources.GetObject("chkOP.BackgroundImage"), System.Drawing.Image)
        Me.chkOP.CheckAlign = CType(resources.GetObject("chkOP.CheckAlign"), System.Drawing.ContentAlignment)
        Me.chkOP.Dock = CType(resources.GetObject("chkOP.Dock"), System.Windows.Forms.DockStyle)
        Me.chkOP.Enabled = CType(resources.GetObject("chkOP.Enabled"), Boolean)
        Me.chkOP.FlatStyle = CType(resources.GetObject("chkOP.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.chkOP.Font = CType(resources.GetObject("chkOP.Font"), System.Drawing.Font)
        Me.chkOP.Image = CType(resources.GetObject("chkOP.Image"), System.Drawing.Image)
        Me.chkOP.ImageAlign = CType(resources.GetObject("chkOP.ImageAlign"), System.Drawing.ContentAlignment)
        Me.chkOP.ImageIndex = CType(resources.GetObject("chkOP.ImageIndex"), Integer)
        Me.chkOP.ImeMode = CType(resources.GetObject("chkOP.ImeMode"), System.Windows.Forms.ImeMode)
        Me.chkOP.Location = CType(resources.GetObject("chkOP.Location"), System.Drawing.Point)
        Me.chkOP.Name = "chkOP"
        Me.chkOP.RightToLeft = CType(resources.GetObject("chkOP.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.chkOP.Size = CType(resources.GetObject("chkOP.Size"), System.Drawing.Size)
        Me.chkOP.TabIndex = CType(resources.GetObject("chkOP.TabIndex"), Integer)
        Me.chkOP.Text = resources.GetString("chkOP.Text")
        Me.chkOP.TextAlign = CType(resources.GetObject("chkOP.TextAlign"), System.Drawing.ContentAlignment)
        Me.chkOP.Visible = CType(resources.GetObject("chkOP.Visible"), Boolean)
        '
        'chkboxDigitalClock
        '
        Me.chkboxDigitalClock.AccessibleDescription = resources.GetString("chkboxDigitalClock.AccessibleDescription")
        Me.chkboxDigitalClock.AccessibleName = resources.GetString("chkboxDigitalClock.AccessibleName")
        Me.chkboxDigitalClock.Anchor = CType(resources.GetObject("chkboxDigitalClock.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.chkboxDigitalClock.Appearance = CType(resources.GetObject("chkboxDigitalClock.Appearance"), System.Windows.Forms.Appearance)
        Me.chkboxDigitalClock.BackgroundImage = CType(resources.GetObject("chkboxDigitalClock.BackgroundImage"), System.Drawing.Image)
        Me.chkboxDigitalClock.CheckAlign = CType(resources.GetObject("chkboxDigitalClock.CheckAlign"), System.Drawing.ContentAlignment)
        Me.chkboxDigitalClock.Dock = CType(resources.GetObject("chkboxDigitalClock.Dock"), System.Windows.Forms.DockStyle)
        Me.chkboxDigitalClock.Enabled = CType(resources.GetObject("chkboxDigitalClock.Enabled"), Boolean)
        Me.chkboxDigitalClock.FlatStyle = CType(resources.GetObject("chkboxDigitalClock.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.chkboxDigitalClock.Font = CType(resources.GetObject("chkboxDigitalClock.Font"), System.Drawing.Font)
        Me.chkboxDigitalClock.Image = CType(resources.GetObject("chkboxDigitalClock.Image"), System.Drawing.Image)
        Me.chkboxDigitalClock.ImageAlign = CType(resources.GetObject("chkboxDigitalClock.ImageAlign"), System.Drawing.ContentAlignment)
        Me.chkboxDigitalClock.ImageIndex = CType(resources.GetObject("chkboxDigitalClock.ImageIndex"), Integer)
        Me.chkboxDigitalClock.ImeMode = CType(resources.GetObject("chkboxDigitalClock.ImeMode"), System.Windows.Forms.ImeMode)
        Me.chkboxDigitalClock.Location = CType(resources.GetObject("chkboxDigitalClock.Location"), System.Drawing.Point)
        Me.chkboxDigitalClock.Name = "chkboxDigitalClock"
        Me.chkboxDigitalClock.RightToLeft = CType(resources.GetObject("chkboxDigitalClock.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.chkboxDigitalClock.Size = CType(resources.GetObject("chkboxDigitalClock.Size"), System.Drawing.Size)
        Me.chkboxDigitalClock.TabIndex = CType(resources.GetObject("chkboxDigitalClock.TabIndex"), Integer)
        Me.chkboxDigitalClock.Text = resources.GetString("chkboxDigitalClock.Text")
        Me.chkboxDigitalClock.TextAlign = CType(resources.GetObject("chkboxDigitalClock.TextAlign"), System.Drawing.ContentAlignment)
        Me.chkboxDigitalClock.Visible = CType(resources.GetObject("chkboxDigitalClock.Visible"), Boolean)
        '
        'chkAV
        '
        Me.chkAV.AccessibleDescription = resources.GetString("chkAV.AccessibleDescription")
        Me.chkAV.AccessibleName = resources.GetString("chkAV.AccessibleName")
        Me.chkAV.Anchor = CType(resources.GetObject("chkAV.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.chkAV.Appearance = CType(resources.GetObject("chkAV.Appearance"), System.Windows.Forms.Appearance)
        Me.chkAV.BackgroundImage = CType(resources.GetObject("chkAV.BackgroundImage"), System.Drawing.Image)
        Me.chkAV.CheckAlign = CType(resources.GetObject("chkAV.CheckAlign"), System.Drawing.ContentAlignment)
        Me.chkAV.Dock = CType(resources.GetObject("chkAV.Dock"), System.Windows.Forms.DockStyle)
        Me.chkAV.Enabled = CType(resources.GetObject("chkAV.Enabled"), Boolean)
        Me.chkAV.FlatStyle = CType(resources.GetObject("chkAV.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.chkAV.Font = CType(resources.GetObject("chkAV.Font"), System.Drawing.Font)
        Me.chkAV.Image = CType(resources.GetObject("chkAV.Image"), System.Drawing.Image)
        Me.chkAV.ImageAlign = CType(resources.GetObject("chkAV.ImageAlign"), System.Drawing.ContentAlignment)
        Me.chkAV.ImageIndex = CType(resources.GetObject("chkAV.ImageIndex"), Integer)
        Me.chkAV.ImeMode = CType(resources.GetObject("chkAV.ImeMode"), System.Windows.Forms.ImeMode)
        Me.chkAV.Location = CType(resources.GetObject("chkAV.Location"), System.Drawing.Point)
        Me.chkAV.Name = "chkAV"
        Me.chkAV.RightToLeft = CType(resources.GetObject("chkAV.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.chkAV.Size = CType(resources.GetObject("chkAV.Size"), System.Drawing.Size)
        Me.chkAV.TabIndex = CType(resources.GetObject("chkAV.TabIndex"), Integer)
        Me.chkAV.Text = resources.GetString("chkAV.Text")
        Me.chkAV.TextAlign = CType(resources.GetObject("chkAV.TextAlign"), System.Drawing.ContentAlignment)
        Me.chkAV.Visible = CType(resources.GetObject("chkAV.Visible"), Boolean)
        '
        'chkWT
        '
        Me.chkWT.AccessibleDescription = resources.GetString("chkWT.AccessibleDescription")
        Me.chkWT.AccessibleName = resources.GetString("chkWT.AccessibleName")
        Me.chkWT.Anchor = CType(resources.GetObject("chkWT.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.chkWT.Appearance = CType(resources.GetObject("chkWT.Appearance"), System.Windows.Forms.Appearance)
        Me.chkWT.BackgroundImage = CType(resources.GetObject("chkWT.BackgroundImage"), System.Drawing.Image)
        Me.chkWT.CheckAlign = CType(resources.GetObject("chkWT.CheckAlign"), System.Drawing.ContentAlignment)
        Me.chkWT.Dock = CType(resources.GetObject("chkWT.Dock"), System.Windows.Forms.DockStyle)
        Me.chkWT.Enabled = CType(resources.GetObject("chkWT.Enabled"), Boolean)
        Me.chkWT.FlatStyle = CType(resources.GetObject("chkWT.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.chkWT.Font = CType(resources.GetObject("chkWT.Font"), System.Drawing.Font)
        Me.chkWT.Image = CType(resources.GetObject("chkWT.Image"), System.Drawing.Image)
        Me.chkWT.ImageAlign = CType(resources.GetObject("chkWT.ImageAlign"), System.Drawing.ContentAlignment)
        Me.chkWT.ImageIndex = CType(resources.GetObject("chkWT.ImageIndex"), Integer)
        Me.chkWT.ImeMode = CType(resources.GetObject("chkWT.ImeMode"), System.Windows.Forms.ImeMode)
        Me.chkWT.Location = CType(resources.GetObject("chkWT.Location"), System.Drawing.Point)
        Me.chkWT.Name = "chkWT"
        Me.chkWT.RightToLeft = CType(resources.GetObject("chkWT.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.chkWT.Size = CType(resources.GetObject("chkWT.Size"), System.Drawing.Size)
        Me.chkWT.TabIndex = CType(resources.GetObject("chkWT.TabIndex"), Integer)
        Me.chkWT.Text = resources.GetString("chkWT.Text")
        Me.chkWT.TextAlign = CType(resources.GetObject("chkWT.TextAlign"), System.Drawing.ContentAlignment)
        Me.chkWT.Visible = CType(resources.GetObject("chkWT.Visible"), Boolean)
        '
        'cmdOK
        '
        Me.cmdOK.AccessibleDescription = resources.GetString("cmdOK.AccessibleDescription")
        Me.cmdOK.AccessibleName = resources.GetString("cmdOK.AccessibleName")
        Me.cmdOK.Anchor = CType(resources.GetObject("cmdOK.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.BackgroundImage = CType(resources.GetObject("cmdOK.BackgroundImage"), System.Drawing.Image)
        Me.cmdOK.Dock = CType(resources.GetObject("cmdOK.Dock"), System.Windows.Forms.DockStyle)
        Me.cmdOK.Enabled = CType(resources.GetObject("cmdOK.Enabled"), Boolean)
        Me.cmdOK.FlatStyle = CType(resources.GetObject("cmdOK.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.cmdOK.Font = CType(resources.GetObject("cmdOK.Font"), System.Drawing.Font)
        Me.cmdOK.Image = CType(resources.GetObject("cmdOK.Image"), System.Drawing.Image)
        Me.cmdOK.ImageAlign = CType(resources.GetObject("cmdOK.ImageAlign"), System.Drawing.ContentAlignment)
        Me.cmdOK.ImageIndex = CType(resources.GetObject("cmdOK.ImageIndex"), Integer)
        Me.cmdOK.ImeMode = CType(resources.GetObject("cmdOK.ImeMode"), System.Windows.Forms.ImeMode)
        Me.cmdOK.Location = CType(resources.GetObject("cmdOK.Location"), System.Drawing.Point)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = CType(resources.GetObject("cmdOK.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.cmdOK.Size = CType(resources.GetObject("cmdOK.Size"), System.Drawing.Size)
        Me.cmdOK.TabIndex = CType(resources.GetObject("cmdOK.TabIndex"), Integer)
        Me.cmdOK.Text = resources.GetString("cmdOK.Text")
        Me.cmdOK.TextAlign = CType(resources.GetObject("cmdOK.TextAlign"), System.Drawing.ContentAlignment)
        Me.cmdOK.Visible = CType(resources.GetObject("cmdOK.Visible"), Boolean)
        '
        'cmdCancel
        '
        Me.cmdCancel.AccessibleDescription = resources.GetString("cmdCancel.AccessibleDescription")
        Me.cmdCancel.AccessibleName = resources.GetString("cmdCancel.AccessibleName")
        Me.cmdCancel.Anchor = CType(resources.GetObject("cmdCancel.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.BackgroundImage = CType(resources.GetObject("cmdCancel.BackgroundImage"), System.Drawing.Image)
        Me.cmdCancel.Dock = CType(resources.GetObject("cmdCancel.Dock"), System.Windows.Forms.DockStyle)
        Me.cmdCancel.Enabled = CType(resources.GetObject("cmdCancel.Enabled"), Boolean)
        Me.cmdCancel.FlatStyle = CType(resources.GetObject("cmdCancel.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.cmdCancel.Font = CType(resources.GetObject("cmdCancel.Font"), System.Drawing.Font)
        Me.cmdCancel.Image = CType(resources.GetObject("cmdCancel.Image"), System.Drawing.Image)
        Me.cmdCancel.ImageAlign = CType(resources.GetObject("cmdCancel.ImageAlign"), System.Drawing.ContentAlignment)
        Me.cmdCancel.ImageIndex = CType(resources.GetObject("cmdCancel.ImageIndex"), Integer)
        Me.cmdCancel.ImeMode = CType(resources.GetObject("cmdCancel.ImeMode"), System.Windows.Forms.ImeMode)
        Me.cmdCancel.Location = CType(resources.GetObject("cmdCancel.Location"), System.Drawing.Point)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = CType(resources.GetObject("cmdCancel.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.cmdCancel.Size = CType(resources.GetObject("cmdCancel.Size"), System.Drawing.Size)
        Me.cmdCancel.TabIndex = CType(resources.GetObject("cmdCancel.TabIndex"), Integer)
        Me.cmdCancel.Text = resources.GetString("cmdCancel.Text")
        Me.cmdCancel.TextAlign = CType(resources.GetObject("cmdCancel.TextAlign"), System.Drawing.ContentAlignment)
        Me.cmdCancel.Visible = CType(resources.GetObject("cmdCancel.Visible"), Boolean)
        '
        'cmdClear
        '
        Me.cmdClear.AccessibleDescription = resources.GetString("cmdClear.AccessibleDescription")
        Me.cmdClear.AccessibleName = resources.GetString("cmdClear.AccessibleName")
        Me.cmdClear.Anchor = CType(resources.GetObject("cmdClear.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.cmdClear.BackgroundImage = CType(resources.GetObject("cmdClear.BackgroundImage"), System.Drawing.Image)
        Me.cmdClear.Dock = CType(resources.GetObject("cmdClear.Dock"), System.Windows.Forms.DockStyle)
        Me.cmdClear.Enabled = CType(resources.GetObject("cmdClear.Enabled"), Boolean)
        Me.cmdClear.FlatStyle = CType(resources.GetObject("cmdClear.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.cmdClear.Font = CType(resources.GetObject("cmdClear.Font"), System.Drawing.Font)
        Me.cmdClear.Image = CType(resources.GetObject("cmdClear.Image"), System.Drawing.Image)
        Me.cmdClear.ImageAlign = CType(resources.GetObject("cmdClear.ImageAlign"), System.Drawing.ContentAlignment)
        Me.cmdClear.ImageIndex = CType(resources.GetObject("cmdClear.ImageIndex"), Integer)
        Me.cmdClear.ImeMode = CType(resources.GetObject("cmdClear.ImeMode"), System.Windows.Forms.ImeMode)
        Me.cmdClear.Location = CType(resources.GetObject("cmdClear.Location"), System.Drawing.Point)
        Me.cmdClear.Name = "cmdClear"
        Me.cmdClear.RightToLeft = CType(resources.GetObject("cmdClear.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.cmdClear.Size = CType(resources.GetObject("cmdClear.Size"), System.Drawing.Size)
        Me.cmdClear.TabIndex = CType(resources.GetObject("cmdClear.TabIndex"), Integer)
        Me.cmdClear.Text = resources.GetString("cmdClear.Text")
        Me.cmdClear.TextAlign = CType(resources.GetObject("cmdClear.TextAlign"), System.Drawing.ContentAlignment)
        Me.cmdClear.Visible = CType(resources.GetObject("cmdClear.Visible"), Boolean)
        '
        'cmdSelectAll
        '
        Me.cmdSelectAll.AccessibleDescription = resources.GetString("cmdSelectAll.AccessibleDescription")
        Me.cmdSelectAll.AccessibleName = resources.GetString("cmdSelectAll.AccessibleName")
        Me.cmdSelectAll.Anchor = CType(resources.GetObject("cmdSelectAll.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.cmdSelectAll.BackgroundImage = CType(resources.GetObject("cmdSelectAll.BackgroundImage"), System.Drawing.Image)
        Me.cmdSelectAll.Dock = CType(resources.GetObject("cmdSelectAll.Dock"), System.Windows.Forms.DockStyle)
        Me.cmdSelectAll.Enabled = CType(resources.GetObject("cmdSelectAll.Enabled"), Boolean)
        Me.cmdSelectAll.FlatStyle = CType(resources.GetObject("cmdSelectAll.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.cmdSelectAll.Font = CType(resources.GetObject("cmdSelectAll.Font"), System.Drawing.Font)
        Me.cmdSelectAll.Image = CType(resources.GetObject("cmdSelectAll.Image"), System.Drawing.Image)
        Me.cmdSelectAll.ImageAlign = CType(resources.GetObject("cmdSelectAll.ImageAlign"), System.Drawing.ContentAlignment)
        Me.cmdSelectAll.ImageIndex = CType(resources.GetObject("cmdSelectAll.ImageIndex"), Integer)
        Me.cmdSelectAll.ImeMode = CType(resources.GetObject("cmdSelectAll.ImeMode"), System.Windows.Forms.ImeMode)
        Me.cmdSelectAll.Location = CType(resources.GetObject("cmdSelectAll.Location"), System.Drawing.Point)
        Me.cmdSelectAll.Name = "cmdSelectAll"
        Me.cmdSelectAll.RightToLeft = CType(resources.GetObject("cmdSelectAll.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.cmdSelectAll.Size = CType(resources.GetObject("cmdSelectAll.Size"), System.Drawing.Size)
        Me.cmdSelectAll.TabIndex = CType(resources.GetObject("cmdSelectAll.TabIndex"), Integer)
        Me.cmdSelectAll.Text = resources.GetString("cmdSelectAll.Text")
        Me.cmdSelectAll.TextAlign = CType(resources.GetObject("cmdSelectAll.TextAlign"), System.Drawing.ContentAlignment)
        Me.cmdSelectAll.Visible = CType(resources.GetObject("cmdSelectAll.Visible"), Boolean)
        '
        'cmdDefault
        '
        Me.cmdDefault.AccessibleDescription = resources.GetString("cmdDefault.AccessibleDescription")
        Me.cmdDefault.AccessibleName = resources.GetString("cmdDefault.AccessibleName")
        Me.cmdDefault.Anchor = CType(resources.GetObject("cmdDefault.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.cmdDefault.BackgroundImage = CType(resources.GetObject("cmdDefault.BackgroundImage"), System.Drawing.Image)
        Me.cmdDefault.Dock = CType(resources.GetObject("cmdDefault.Dock"), System.Windows.Forms.DockStyle)
        Me.cmdDefault.Enabled = CType(resources.GetObject("cmdDefault.Enabled"), Boolean)
        Me.cmdDefault.FlatStyle = CType(resources.GetObject("cmdDefault.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.cmdDefault.Font = CType(resources.GetObject("cmdDefault.Font"), System.Drawing.Font)
        Me.cmdDefault.Image = CType(resources.GetObject("cmdDefault.Image"), System.Drawing.Image)
        Me.cmdDefault.ImageAlign = CType(resources.GetObject("cmdDefault.ImageAlign"), System.Drawing.ContentAlignment)
        Me.cmdDefault.ImageIndex = CType(resources.GetObject("cmdDefault.ImageIndex"), Integer)
        Me.cmdDefault.ImeMode = CType(resources.GetObject("cmdDefault.ImeMode"), System.Windows.Forms.ImeMode)
        Me.cmdDefault.Location = CType(resources.GetObject("cmdDefault.Location"), System.Drawing.Point)
        Me.cmdDefault.Name = "cmdDefault"
        Me.cmdDefault.RightToLeft = CType(resources.GetObject("cmdDefault.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.cmdDefault.Size = CType(resources.GetObject("cmdDefault.Size"), System.Drawing.Size)
        Me.cmdDefault.TabIndex = CType(resources.GetObject("cmdDefault.TabIndex"), Integer)
        Me.cmdDefault.Text = resources.GetString("cmdDefault.Text")
        Me.cmdDefault.TextAlign = CType(resources.GetObject("cmdDefault.TextAlign"), System.Drawing.ContentAlignment)
        Me.cmdDefault.Visible = CType(resources.GetObject("cmdDefault.Visible"), Boolean)
        '
        'cmdSettings
        '
        Me.cmdSettings.AccessibleDescription = resources.GetString("cmdSettings.AccessibleDescription")
        Me.cmdSettings.AccessibleName = resources.GetString("cmdSettings.AccessibleName")
        Me.cmdSettings.Anchor = CType(resources.GetObject("cmdSettings.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.cmdSettings.BackgroundImage = CType(resources.GetObject("cmdSettings.BackgroundImage"), System.Drawing.Image)
        Me.cmdSettings.Dock = CType(resources.GetObject("cmdSettings.Dock"), System.Windows.Forms.DockStyle)
        Me.cmdSettings.Enabled = CType(resources.GetObject("cmdSettings.Enabled"), Boolean)
        Me.cmdSettings.FlatStyle = CType(resources.GetObject("cmdSettings.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.cmdSettings.Font = CType(resources.GetObject("cmdSettings.Font"), System.Drawing.Font)
        Me.cmdSettings.Image = CType(resources.GetObject("cmdSettings.Image"), System.Drawing.Image)
        Me.cmdSettings.ImageAlign = CType(resources.GetObject("cmdSettings.ImageAlign"), System.Drawing.ContentAlignment)
        Me.cmdSettings.ImageIndex = CType(resources.GetObject("cmdSettings.ImageIndex"), Integer)
        Me.cmdSettings.ImeMode = CType(resources.GetObject("cmdSettings.ImeMode"), System.Windows.Forms.ImeMode)
        Me.cmdSettings.Location = CType(resources.GetObject("cmdSettings.Location"), System.Drawing.Point)
        Me.cmdSettings.Name = "cmdSettings"
        Me.cmdSettings.RightToLeft = CType(resources.GetObject("cmdSettings.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.cmdSettings.Size = CType(resources.GetObject("cmdSettings.Size"), System.Drawing.Size)
        Me.cmdSettings.TabIndex = CType(resources.GetObject("cmdSettings.TabIndex"), Integer)
        Me.cmdSettings.Text = resources.GetString("cmdSettings.Text")
        Me.cmdSettings.TextAlign = CType(resources.GetObject("cmdSettings.TextAlign"), System.Drawing.ContentAlignment)
        Me.cmdSettings.Visible = CType(resources.GetObject("cmdSettings.Visible"), Boolean)
        '
        'frmGaugeSelect
        '
        Me.AccessibleDescription = resources.GetString("$this.AccessibleDescription")
        Me.AccessibleName = resources.GetString("$this.AccessibleName")
        Me.AutoScaleBaseSize = CType(resources.GetObject("$this.AutoScaleBaseSize"), System.Drawing.Size)
        Me.AutoScroll = CType(resources.GetObject("$this.AutoScroll"), Boolean)
        Me.AutoScrollMargin = CType(resources.GetObject("$this.AutoScrollMargin"), System.Drawing.Size)
        Me.AutoScrollMinSize = CType(resources.GetObject("$this.AutoScrollMinSize"), System.Drawing.Size)
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = CType(resources.GetObject("$this.ClientSize"), System.Drawing.Size)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdClear)
        Me.Controls.Add(Me.cmdSelectAll)
        Me.Controls.Add(Me.cmdDefault)
        Me.Controls.Add(Me.cmdSettings)
        Me.Enabled = CType(resources.GetObject("$this.Enabled"), Boolean)
        Me.Font = CType(resources.GetObject("$this.Font"), System.Drawing.Font)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.ImeMode = CType(resources.GetObject("$this.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Location = CType(resources.GetObject("$this.Location"), System.Drawing.Point)
        Me.MaximumSize = CType(resources.GetObject("$this.MaximumSize"), System.Drawing.Size)
        Me.MinimumSize = CType(resources.GetObject("$this.MinimumSize"), System.Drawing.Size)
        Me.Name = "frmGaugeSelect"
        Me.RightToLeft = CType(resources.GetObject("$this.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.ShowInTaskbar = False
        Me.StartPosition = CType(resources.GetObject("$this.StartPosition"), System.Windows.Forms.FormStartPosition)
        Me.Text = resources.GetString("$this.Text")
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
