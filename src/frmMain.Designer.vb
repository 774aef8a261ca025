<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripProgressBar1 = New System.Windows.Forms.ToolStripProgressBar()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.cboDevices = New System.Windows.Forms.ComboBox()
        Me.lblFindNewDevice = New System.Windows.Forms.Label()
        Me.cmdSearchNewDevice = New System.Windows.Forms.Button()
        Me.lblLanguage = New System.Windows.Forms.Label()
        Me.cboLanguages = New System.Windows.Forms.ComboBox()
        Me.cmdGetPicture = New System.Windows.Forms.Button()
        Me.cmdPrgEnd = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.cmdCopyrightWindow = New System.Windows.Forms.Button()
        Me.cmdParameterWindow = New System.Windows.Forms.Button()
        Me.lblOutputPath = New System.Windows.Forms.Label()
        Me.txtOutputPath = New System.Windows.Forms.TextBox()
        Me.cmdFindPath = New System.Windows.Forms.Button()
        Me.lblLoginData = New System.Windows.Forms.Label()
        Me.txtID = New System.Windows.Forms.TextBox()
        Me.txtPW = New System.Windows.Forms.TextBox()
        Me.rbtUserRoot = New System.Windows.Forms.RadioButton()
        Me.rbtUserStandard = New System.Windows.Forms.RadioButton()
        Me.grbUserDefinition = New System.Windows.Forms.GroupBox()
        Me.dgvConnectionTable = New System.Windows.Forms.DataGridView()
        Me.ColumnIP = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnUser = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnPassword = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblConnectionTabelle = New System.Windows.Forms.Label()
        Me.StatusStrip1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grbUserDefinition.SuspendLayout()
        CType(Me.dgvConnectionTable, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripProgressBar1, Me.ToolStripStatusLabel1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 466)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(558, 22)
        Me.StatusStrip1.TabIndex = 0
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripProgressBar1
        '
        Me.ToolStripProgressBar1.Name = "ToolStripProgressBar1"
        Me.ToolStripProgressBar1.Size = New System.Drawing.Size(100, 16)
        Me.ToolStripProgressBar1.Visible = False
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(0, 17)
        '
        'cboDevices
        '
        Me.cboDevices.FormattingEnabled = True
        Me.cboDevices.Location = New System.Drawing.Point(12, 128)
        Me.cboDevices.Name = "cboDevices"
        Me.cboDevices.Size = New System.Drawing.Size(135, 21)
        Me.cboDevices.Sorted = True
        Me.cboDevices.TabIndex = 7
        '
        'lblFindNewDevice
        '
        Me.lblFindNewDevice.AutoSize = True
        Me.lblFindNewDevice.Location = New System.Drawing.Point(9, 112)
        Me.lblFindNewDevice.Name = "lblFindNewDevice"
        Me.lblFindNewDevice.Size = New System.Drawing.Size(80, 13)
        Me.lblFindNewDevice.TabIndex = 9
        Me.lblFindNewDevice.Text = "Choose Device"
        '
        'cmdSearchNewDevice
        '
        Me.cmdSearchNewDevice.Location = New System.Drawing.Point(12, 77)
        Me.cmdSearchNewDevice.Name = "cmdSearchNewDevice"
        Me.cmdSearchNewDevice.Size = New System.Drawing.Size(135, 30)
        Me.cmdSearchNewDevice.TabIndex = 8
        Me.cmdSearchNewDevice.Text = "Find Devices ..."
        Me.cmdSearchNewDevice.UseVisualStyleBackColor = True
        '
        'lblLanguage
        '
        Me.lblLanguage.AutoSize = True
        Me.lblLanguage.Location = New System.Drawing.Point(12, 11)
        Me.lblLanguage.Name = "lblLanguage"
        Me.lblLanguage.Size = New System.Drawing.Size(94, 13)
        Me.lblLanguage.TabIndex = 11
        Me.lblLanguage.Text = "Choose Language"
        '
        'cboLanguages
        '
        Me.cboLanguages.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLanguages.FormattingEnabled = True
        Me.cboLanguages.Location = New System.Drawing.Point(12, 27)
        Me.cboLanguages.Name = "cboLanguages"
        Me.cboLanguages.Size = New System.Drawing.Size(135, 21)
        Me.cboLanguages.Sorted = True
        Me.cboLanguages.TabIndex = 10
        '
        'cmdGetPicture
        '
        Me.cmdGetPicture.Location = New System.Drawing.Point(12, 290)
        Me.cmdGetPicture.Name = "cmdGetPicture"
        Me.cmdGetPicture.Size = New System.Drawing.Size(135, 30)
        Me.cmdGetPicture.TabIndex = 12
        Me.cmdGetPicture.Text = "Get Picture"
        Me.cmdGetPicture.UseVisualStyleBackColor = True
        '
        'cmdPrgEnd
        '
        Me.cmdPrgEnd.Location = New System.Drawing.Point(12, 423)
        Me.cmdPrgEnd.Name = "cmdPrgEnd"
        Me.cmdPrgEnd.Size = New System.Drawing.Size(135, 30)
        Me.cmdPrgEnd.TabIndex = 13
        Me.cmdPrgEnd.Text = "End Program"
        Me.cmdPrgEnd.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(165, 350)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(381, 30)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 15
        Me.PictureBox1.TabStop = False
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Location = New System.Drawing.Point(165, 312)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.ReadOnly = True
        Me.RichTextBox1.Size = New System.Drawing.Size(381, 32)
        Me.RichTextBox1.TabIndex = 16
        Me.RichTextBox1.Text = ""
        Me.RichTextBox1.Visible = False
        '
        'cmdCopyrightWindow
        '
        Me.cmdCopyrightWindow.Location = New System.Drawing.Point(12, 387)
        Me.cmdCopyrightWindow.Name = "cmdCopyrightWindow"
        Me.cmdCopyrightWindow.Size = New System.Drawing.Size(135, 30)
        Me.cmdCopyrightWindow.TabIndex = 17
        Me.cmdCopyrightWindow.Text = "Copyright"
        Me.cmdCopyrightWindow.UseVisualStyleBackColor = True
        '
        'cmdParameterWindow
        '
        Me.cmdParameterWindow.Location = New System.Drawing.Point(12, 350)
        Me.cmdParameterWindow.Name = "cmdParameterWindow"
        Me.cmdParameterWindow.Size = New System.Drawing.Size(135, 30)
        Me.cmdParameterWindow.TabIndex = 18
        Me.cmdParameterWindow.Text = "Parameter"
        Me.cmdParameterWindow.UseVisualStyleBackColor = True
        '
        'lblOutputPath
        '
        Me.lblOutputPath.AutoSize = True
        Me.lblOutputPath.Location = New System.Drawing.Point(162, 11)
        Me.lblOutputPath.Name = "lblOutputPath"
        Me.lblOutputPath.Size = New System.Drawing.Size(100, 13)
        Me.lblOutputPath.TabIndex = 19
        Me.lblOutputPath.Text = "Picture Output Path"
        Me.lblOutputPath.Visible = False
        '
        'txtOutputPath
        '
        Me.txtOutputPath.Location = New System.Drawing.Point(165, 28)
        Me.txtOutputPath.Name = "txtOutputPath"
        Me.txtOutputPath.ReadOnly = True
        Me.txtOutputPath.Size = New System.Drawing.Size(300, 20)
        Me.txtOutputPath.TabIndex = 20
        Me.txtOutputPath.Visible = False
        '
        'cmdFindPath
        '
        Me.cmdFindPath.Location = New System.Drawing.Point(471, 25)
        Me.cmdFindPath.Name = "cmdFindPath"
        Me.cmdFindPath.Size = New System.Drawing.Size(75, 23)
        Me.cmdFindPath.TabIndex = 21
        Me.cmdFindPath.Text = "Search"
        Me.cmdFindPath.UseVisualStyleBackColor = True
        Me.cmdFindPath.Visible = False
        '
        'lblLoginData
        '
        Me.lblLoginData.AutoSize = True
        Me.lblLoginData.Location = New System.Drawing.Point(9, 222)
        Me.lblLoginData.Name = "lblLoginData"
        Me.lblLoginData.Size = New System.Drawing.Size(59, 13)
        Me.lblLoginData.TabIndex = 22
        Me.lblLoginData.Text = "Login Data"
        '
        'txtID
        '
        Me.txtID.Location = New System.Drawing.Point(12, 238)
        Me.txtID.Name = "txtID"
        Me.txtID.ReadOnly = True
        Me.txtID.Size = New System.Drawing.Size(135, 20)
        Me.txtID.TabIndex = 23
        '
        'txtPW
        '
        Me.txtPW.Location = New System.Drawing.Point(12, 264)
        Me.txtPW.Name = "txtPW"
        Me.txtPW.ReadOnly = True
        Me.txtPW.Size = New System.Drawing.Size(135, 20)
        Me.txtPW.TabIndex = 24
        '
        'rbtUserRoot
        '
        Me.rbtUserRoot.AutoSize = True
        Me.rbtUserRoot.Location = New System.Drawing.Point(6, 40)
        Me.rbtUserRoot.Name = "rbtUserRoot"
        Me.rbtUserRoot.Size = New System.Drawing.Size(48, 17)
        Me.rbtUserRoot.TabIndex = 25
        Me.rbtUserRoot.TabStop = True
        Me.rbtUserRoot.Text = "Root"
        Me.rbtUserRoot.UseVisualStyleBackColor = True
        '
        'rbtUserStandard
        '
        Me.rbtUserStandard.AutoSize = True
        Me.rbtUserStandard.Location = New System.Drawing.Point(6, 17)
        Me.rbtUserStandard.Name = "rbtUserStandard"
        Me.rbtUserStandard.Size = New System.Drawing.Size(68, 17)
        Me.rbtUserStandard.TabIndex = 26
        Me.rbtUserStandard.TabStop = True
        Me.rbtUserStandard.Text = "Standard"
        Me.rbtUserStandard.UseVisualStyleBackColor = True
        '
        'grbUserDefinition
        '
        Me.grbUserDefinition.Controls.Add(Me.rbtUserRoot)
        Me.grbUserDefinition.Controls.Add(Me.rbtUserStandard)
        Me.grbUserDefinition.Location = New System.Drawing.Point(12, 155)
        Me.grbUserDefinition.Name = "grbUserDefinition"
        Me.grbUserDefinition.Size = New System.Drawing.Size(135, 61)
        Me.grbUserDefinition.TabIndex = 27
        Me.grbUserDefinition.TabStop = False
        Me.grbUserDefinition.Text = "Login User"
        '
        'dgvConnectionTable
        '
        Me.dgvConnectionTable.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvConnectionTable.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColumnIP, Me.ColumnUser, Me.ColumnPassword})
        Me.dgvConnectionTable.Location = New System.Drawing.Point(165, 77)
        Me.dgvConnectionTable.Name = "dgvConnectionTable"
        Me.dgvConnectionTable.Size = New System.Drawing.Size(381, 150)
        Me.dgvConnectionTable.TabIndex = 28
        Me.dgvConnectionTable.Visible = False
        '
        'ColumnIP
        '
        Me.ColumnIP.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.ColumnIP.HeaderText = "IP Address"
        Me.ColumnIP.Name = "ColumnIP"
        '
        'ColumnUser
        '
        Me.ColumnUser.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.ColumnUser.HeaderText = "Login Root User Name"
        Me.ColumnUser.Name = "ColumnUser"
        '
        'ColumnPassword
        '
        Me.ColumnPassword.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.ColumnPassword.HeaderText = "Login Root Password"
        Me.ColumnPassword.Name = "ColumnPassword"
        '
        'lblConnectionTabelle
        '
        Me.lblConnectionTabelle.AutoSize = True
        Me.lblConnectionTabelle.Location = New System.Drawing.Point(162, 61)
        Me.lblConnectionTabelle.Name = "lblConnectionTabelle"
        Me.lblConnectionTabelle.Size = New System.Drawing.Size(91, 13)
        Me.lblConnectionTabelle.TabIndex = 29
        Me.lblConnectionTabelle.Text = "Connection Table"
        Me.lblConnectionTabelle.Visible = False
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(558, 488)
        Me.Controls.Add(Me.lblConnectionTabelle)
        Me.Controls.Add(Me.dgvConnectionTable)
        Me.Controls.Add(Me.grbUserDefinition)
        Me.Controls.Add(Me.txtPW)
        Me.Controls.Add(Me.txtID)
        Me.Controls.Add(Me.lblLoginData)
        Me.Controls.Add(Me.cmdFindPath)
        Me.Controls.Add(Me.txtOutputPath)
        Me.Controls.Add(Me.lblOutputPath)
        Me.Controls.Add(Me.cmdParameterWindow)
        Me.Controls.Add(Me.cmdCopyrightWindow)
        Me.Controls.Add(Me.RichTextBox1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.cmdPrgEnd)
        Me.Controls.Add(Me.cmdGetPicture)
        Me.Controls.Add(Me.lblLanguage)
        Me.Controls.Add(Me.cboLanguages)
        Me.Controls.Add(Me.lblFindNewDevice)
        Me.Controls.Add(Me.cmdSearchNewDevice)
        Me.Controls.Add(Me.cboDevices)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Name = "frmMain"
        Me.Text = "txtScreenShooter"
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grbUserDefinition.ResumeLayout(False)
        Me.grbUserDefinition.PerformLayout()
        CType(Me.dgvConnectionTable, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripProgressBar1 As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents cboDevices As System.Windows.Forms.ComboBox
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblFindNewDevice As System.Windows.Forms.Label
    Friend WithEvents cmdSearchNewDevice As System.Windows.Forms.Button
    Friend WithEvents lblLanguage As System.Windows.Forms.Label
    Friend WithEvents cboLanguages As System.Windows.Forms.ComboBox
    Friend WithEvents cmdGetPicture As System.Windows.Forms.Button
    Friend WithEvents cmdPrgEnd As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents cmdCopyrightWindow As System.Windows.Forms.Button
    Friend WithEvents cmdParameterWindow As System.Windows.Forms.Button
    Friend WithEvents lblOutputPath As System.Windows.Forms.Label
    Friend WithEvents txtOutputPath As System.Windows.Forms.TextBox
    Friend WithEvents cmdFindPath As System.Windows.Forms.Button
    Friend WithEvents lblLoginData As System.Windows.Forms.Label
    Friend WithEvents txtID As System.Windows.Forms.TextBox
    Friend WithEvents txtPW As System.Windows.Forms.TextBox
    Friend WithEvents rbtUserRoot As System.Windows.Forms.RadioButton
    Friend WithEvents rbtUserStandard As System.Windows.Forms.RadioButton
    Friend WithEvents grbUserDefinition As System.Windows.Forms.GroupBox
    Friend WithEvents dgvConnectionTable As System.Windows.Forms.DataGridView
    Friend WithEvents lblConnectionTabelle As System.Windows.Forms.Label
    Friend WithEvents ColumnIP As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnUser As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnPassword As System.Windows.Forms.DataGridViewTextBoxColumn

End Class
