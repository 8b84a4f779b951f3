<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSettings
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSettings))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtMaxDataSize = New System.Windows.Forms.TextBox
        Me.lblMaxDataSize = New System.Windows.Forms.Label
        Me.cmbLanguages = New System.Windows.Forms.ComboBox
        Me.lblLanguage = New System.Windows.Forms.Label
        Me.chkWakeUp = New System.Windows.Forms.CheckBox
        Me.cmdBrowse = New System.Windows.Forms.Button
        Me.lblSoundFile = New System.Windows.Forms.Label
        Me.chkAudibleWarning = New System.Windows.Forms.CheckBox
        Me.chkAutoAdjust = New System.Windows.Forms.CheckBox
        Me.txtSoundFile = New System.Windows.Forms.TextBox
        Me.chkGSMnone = New System.Windows.Forms.RadioButton
        Me.chkGSM = New System.Windows.Forms.RadioButton
        Me.chkSameGSM = New System.Windows.Forms.RadioButton
        Me.cmbGSMport = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmbDevice = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmbComPort = New System.Windows.Forms.ComboBox
        Me.lblComPort = New System.Windows.Forms.Label
        Me.dlgOpen = New System.Windows.Forms.OpenFileDialog
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.grpInit = New System.Windows.Forms.GroupBox
        Me.GroupBox1.SuspendLayout()
        Me.grpInit.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.AccessibleDescription = Nothing
        Me.GroupBox1.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.BackgroundImage = Nothing
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtMaxDataSize)
        Me.GroupBox1.Controls.Add(Me.lblMaxDataSize)
        Me.GroupBox1.Controls.Add(Me.cmbLanguages)
        Me.GroupBox1.Controls.Add(Me.lblLanguage)
        Me.GroupBox1.Controls.Add(Me.chkWakeUp)
        Me.GroupBox1.Controls.Add(Me.cmdBrowse)
        Me.GroupBox1.Controls.Add(Me.lblSoundFile)
        Me.GroupBox1.Controls.Add(Me.chkAudibleWarning)
        Me.GroupBox1.Controls.Add(Me.chkAutoAdjust)
        Me.GroupBox1.Controls.Add(Me.txtSoundFile)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'Label2
        '
        Me.Label2.AccessibleDescription = Nothing
        Me.Label2.AccessibleName = Nothing
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'txtMaxDataSize
        '
        Me.txtMaxDataSize.AccessibleDescription = Nothing
        Me.txtMaxDataSize.AccessibleName = Nothing
        resources.ApplyResources(Me.txtMaxDataSize, "txtMaxDataSize")
        Me.txtMaxDataSize.BackgroundImage = Nothing
        Me.txtMaxDataSize.Font = Nothing
        Me.txtMaxDataSize.Name = "txtMaxDataSize"
        '
        'lblMaxDataSize
        '
        Me.lblMaxDataSize.AccessibleDescription = Nothing
        Me.lblMaxDataSize.AccessibleName = Nothing
        resources.ApplyResources(Me.lblMaxDataSize, "lblMaxDataSize")
        Me.lblMaxDataSize.Font = Nothing
        Me.lblMaxDataSize.Name = "lblMaxDataSize"
        '
        'cmbLanguages
        '
        Me.cmbLanguages.AccessibleDescription = Nothing
        Me.cmbLanguages.AccessibleName = Nothing
        resources.ApplyResources(Me.cmbLanguages, "cmbLanguages")
        Me.cmbLanguages.BackgroundImage = Nothing
        Me.cmbLanguages.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLanguages.Name = "cmbLanguages"
        '
        'lblLanguage
        '
        Me.lblLanguage.AccessibleDescription = Nothing
        Me.lblLanguage.AccessibleName = Nothing
        resources.ApplyResources(Me.lblLanguage, "lblLanguage")
        Me.lblLanguage.Name = "lblLanguage"
        '
        'chkWakeUp
        '
        Me.chkWakeUp.AccessibleDescription = Nothing
        Me.chkWakeUp.AccessibleName = Nothing
        resources.ApplyResources(Me.chkWakeUp, "chkWakeUp")
        Me.chkWakeUp.BackColor = System.Drawing.SystemColors.Control
        Me.chkWakeUp.BackgroundImage = Nothing
        Me.chkWakeUp.Name = "chkWakeUp"
        Me.chkWakeUp.UseVisualStyleBackColor = False
        '
        'cmdBrowse
        '
        Me.cmdBrowse.AccessibleDescription = Nothing
        Me.cmdBrowse.AccessibleName = Nothing
        resources.ApplyResources(Me.cmdBrowse, "cmdBrowse")
        Me.cmdBrowse.BackgroundImage = Nothing
        Me.cmdBrowse.Name = "cmdBrowse"
        '
        'lblSoundFile
        '
        Me.lblSoundFile.AccessibleDescription = Nothing
        Me.lblSoundFile.AccessibleName = Nothing
        resources.ApplyResources(Me.lblSoundFile, "lblSoundFile")
        Me.lblSoundFile.Name = "lblSoundFile"
        '
        'chkAudibleWarning
        '
        Me.chkAudibleWarning.AccessibleDescription = Nothing
        Me.chkAudibleWarning.AccessibleName = Nothing
        resources.ApplyResources(Me.chkAudibleWarning, "chkAudibleWarning")
        Me.chkAudibleWarning.BackgroundImage = Nothing
        Me.chkAudibleWarning.Checked = True
        Me.chkAudibleWarning.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAudibleWarning.Name = "chkAudibleWarning"
        '
        'chkAutoAdjust
        '
        Me.chkAutoAdjust.AccessibleDescription = Nothing
        Me.chkAutoAdjust.AccessibleName = Nothing
        resources.ApplyResources(Me.chkAutoAdjust, "chkAutoAdjust")
        Me.chkAutoAdjust.BackColor = System.Drawing.SystemColors.Control
        Me.chkAutoAdjust.BackgroundImage = Nothing
        Me.chkAutoAdjust.Name = "chkAutoAdjust"
        Me.chkAutoAdjust.UseVisualStyleBackColor = False
        '
        'txtSoundFile
        '
        Me.txtSoundFile.AccessibleDescription = Nothing
        Me.txtSoundFile.AccessibleName = Nothing
        resources.ApplyResources(Me.txtSoundFile, "txtSoundFile")
        Me.txtSoundFile.BackgroundImage = Nothing
        Me.txtSoundFile.Name = "txtSoundFile"
        '
        'chkGSMnone
        '
        Me.chkGSMnone.AccessibleDescription = Nothing
        Me.chkGSMnone.AccessibleName = Nothing
        resources.ApplyResources(Me.chkGSMnone, "chkGSMnone")
        Me.chkGSMnone.BackgroundImage = Nothing
        Me.chkGSMnone.Font = Nothing
        Me.chkGSMnone.Name = "chkGSMnone"
        Me.chkGSMnone.TabStop = True
        Me.chkGSMnone.UseVisualStyleBackColor = True
        '
        'chkGSM
        '
        Me.chkGSM.AccessibleDescription = Nothing
        Me.chkGSM.AccessibleName = Nothing
        resources.ApplyResources(Me.chkGSM, "chkGSM")
        Me.chkGSM.BackgroundImage = Nothing
        Me.chkGSM.Font = Nothing
        Me.chkGSM.Name = "chkGSM"
        Me.chkGSM.TabStop = True
        Me.chkGSM.UseVisualStyleBackColor = True
        '
        'chkSameGSM
        '
        Me.chkSameGSM.AccessibleDescription = Nothing
        Me.chkSameGSM.AccessibleName = Nothing
        resources.ApplyResources(Me.chkSameGSM, "chkSameGSM")
        Me.chkSameGSM.BackgroundImage = Nothing
        Me.chkSameGSM.Font = Nothing
        Me.chkSameGSM.Name = "chkSameGSM"
        Me.chkSameGSM.TabStop = True
        Me.chkSameGSM.UseVisualStyleBackColor = True
        '
        'cmbGSMport
        '
        Me.cmbGSMport.AccessibleDescription = Nothing
        Me.cmbGSMport.AccessibleName = Nothing
        resources.ApplyResources(Me.cmbGSMport, "cmbGSMport")
        Me.cmbGSMport.BackgroundImage = Nothing
        Me.cmbGSMport.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGSMport.Font = Nothing
        Me.cmbGSMport.Name = "cmbGSMport"
        '
        'Label4
        '
        Me.Label4.AccessibleDescription = Nothing
        Me.Label4.AccessibleName = Nothing
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Font = Nothing
        Me.Label4.Name = "Label4"
        '
        'cmbDevice
        '
        Me.cmbDevice.AccessibleDescription = Nothing
        Me.cmbDevice.AccessibleName = Nothing
        resources.ApplyResources(Me.cmbDevice, "cmbDevice")
        Me.cmbDevice.BackgroundImage = Nothing
        Me.cmbDevice.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDevice.Items.AddRange(New Object() {resources.GetString("cmbDevice.Items"), resources.GetString("cmbDevice.Items1"), resources.GetString("cmbDevice.Items2"), resources.GetString("cmbDevice.Items3"), resources.GetString("cmbDevice.Items4"), resources.GetString("cmbDevice.Items5"), resources.GetString("cmbDevice.Items6"), resources.GetString("cmbDevice.Items7"), resources.GetString("cmbDevice.Items8"), resources.GetString("cmbDevice.Items9"), resources.GetString("cmbDevice.Items10")})
        Me.cmbDevice.Name = "cmbDevice"
        '
        'Label3
        '
        Me.Label3.AccessibleDescription = Nothing
        Me.Label3.AccessibleName = Nothing
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'cmbComPort
        '
        Me.cmbComPort.AccessibleDescription = Nothing
        Me.cmbComPort.AccessibleName = Nothing
        resources.ApplyResources(Me.cmbComPort, "cmbComPort")
        Me.cmbComPort.BackgroundImage = Nothing
        Me.cmbComPort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbComPort.Name = "cmbComPort"
        '
        'lblComPort
        '
        Me.lblComPort.AccessibleDescription = Nothing
        Me.lblComPort.AccessibleName = Nothing
        resources.ApplyResources(Me.lblComPort, "lblComPort")
        Me.lblComPort.Name = "lblComPort"
        '
        'dlgOpen
        '
        resources.ApplyResources(Me.dlgOpen, "dlgOpen")
        '
        'cmdSave
        '
        Me.cmdSave.AccessibleDescription = Nothing
        Me.cmdSave.AccessibleName = Nothing
        resources.ApplyResources(Me.cmdSave, "cmdSave")
        Me.cmdSave.BackgroundImage = Nothing
        Me.cmdSave.Name = "cmdSave"
        '
        'cmdClose
        '
        Me.cmdClose.AccessibleDescription = Nothing
        Me.cmdClose.AccessibleName = Nothing
        resources.ApplyResources(Me.cmdClose, "cmdClose")
        Me.cmdClose.BackgroundImage = Nothing
        Me.cmdClose.Name = "cmdClose"
        '
        'grpInit
        '
        Me.grpInit.AccessibleDescription = Nothing
        Me.grpInit.AccessibleName = Nothing
        resources.ApplyResources(Me.grpInit, "grpInit")
        Me.grpInit.BackgroundImage = Nothing
        Me.grpInit.Controls.Add(Me.Label4)
        Me.grpInit.Controls.Add(Me.cmbComPort)
        Me.grpInit.Controls.Add(Me.cmbDevice)
        Me.grpInit.Controls.Add(Me.cmbGSMport)
        Me.grpInit.Controls.Add(Me.chkSameGSM)
        Me.grpInit.Controls.Add(Me.Label3)
        Me.grpInit.Controls.Add(Me.chkGSM)
        Me.grpInit.Controls.Add(Me.lblComPort)
        Me.grpInit.Controls.Add(Me.chkGSMnone)
        Me.grpInit.Name = "grpInit"
        Me.grpInit.TabStop = False
        '
        'frmSettings
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.grpInit)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdClose)
        Me.Font = Nothing
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = Nothing
        Me.Name = "frmSettings"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.grpInit.ResumeLayout(False)
        Me.grpInit.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbComPort As System.Windows.Forms.ComboBox
    Friend WithEvents lblComPort As System.Windows.Forms.Label
    Friend WithEvents cmdBrowse As System.Windows.Forms.Button
    Friend WithEvents dlgOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents chkWakeUp As System.Windows.Forms.CheckBox
    Friend WithEvents lblLanguage As System.Windows.Forms.Label
    Friend WithEvents cmbLanguages As System.Windows.Forms.ComboBox
    Friend WithEvents lblMaxDataSize As System.Windows.Forms.Label
    Friend WithEvents txtMaxDataSize As System.Windows.Forms.TextBox
    Friend WithEvents chkAutoAdjust As System.Windows.Forms.CheckBox
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbDevice As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbGSMport As System.Windows.Forms.ComboBox
    Friend WithEvents chkGSM As System.Windows.Forms.RadioButton
    Friend WithEvents chkSameGSM As System.Windows.Forms.RadioButton
    Friend WithEvents chkGSMnone As System.Windows.Forms.RadioButton
    Friend WithEvents lblSoundFile As System.Windows.Forms.Label
    Friend WithEvents chkAudibleWarning As System.Windows.Forms.CheckBox
    Friend WithEvents txtSoundFile As System.Windows.Forms.TextBox
    Friend WithEvents grpInit As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
