<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWaiting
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
        Me.components = New System.ComponentModel.Container
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.lblConnected = New System.Windows.Forms.ToolStripStatusLabel
        Me.lblHomeCount = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.lblAwayCount = New System.Windows.Forms.ToolStripStatusLabel
        Me.pbarSimulation = New System.Windows.Forms.ToolStripProgressBar
        Me.grpHome = New System.Windows.Forms.GroupBox
        Me.lstHome = New System.Windows.Forms.ListBox
        Me.txtHome = New System.Windows.Forms.TextBox
        Me.grpAway = New System.Windows.Forms.GroupBox
        Me.lstAway = New System.Windows.Forms.ListBox
        Me.txtAway = New System.Windows.Forms.TextBox
        Me.btnStart = New System.Windows.Forms.Button
        Me.btnRead = New System.Windows.Forms.Button
        Me.ofdLoadXML = New System.Windows.Forms.OpenFileDialog
        Me.fbdSetPaths = New System.Windows.Forms.FolderBrowserDialog
        Me.btnConfig = New System.Windows.Forms.Button
        Me.btnWait = New System.Windows.Forms.Button
        Me.tmrProgress = New System.Windows.Forms.Timer(Me.components)
        Me.chbResultOnly = New System.Windows.Forms.CheckBox
        Me.ofdLoadJAR = New System.Windows.Forms.OpenFileDialog
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox
        Me.PlayerBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.StatusStrip1.SuspendLayout()
        Me.grpHome.SuspendLayout()
        Me.grpAway.SuspendLayout()
        CType(Me.PlayerBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblConnected, Me.lblHomeCount, Me.ToolStripStatusLabel1, Me.lblAwayCount, Me.pbarSimulation})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 340)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(439, 22)
        Me.StatusStrip1.TabIndex = 0
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'lblConnected
        '
        Me.lblConnected.Name = "lblConnected"
        Me.lblConnected.Size = New System.Drawing.Size(42, 17)
        Me.lblConnected.Text = "Placar:"
        '
        'lblHomeCount
        '
        Me.lblHomeCount.Name = "lblHomeCount"
        Me.lblHomeCount.Size = New System.Drawing.Size(13, 17)
        Me.lblHomeCount.Text = "0"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(12, 17)
        Me.ToolStripStatusLabel1.Text = "x"
        '
        'lblAwayCount
        '
        Me.lblAwayCount.Name = "lblAwayCount"
        Me.lblAwayCount.Size = New System.Drawing.Size(13, 17)
        Me.lblAwayCount.Text = "0"
        '
        'pbarSimulation
        '
        Me.pbarSimulation.Maximum = 5400
        Me.pbarSimulation.Name = "pbarSimulation"
        Me.pbarSimulation.Size = New System.Drawing.Size(100, 16)
        '
        'grpHome
        '
        Me.grpHome.Controls.Add(Me.lstHome)
        Me.grpHome.Controls.Add(Me.txtHome)
        Me.grpHome.Location = New System.Drawing.Point(13, 13)
        Me.grpHome.Name = "grpHome"
        Me.grpHome.Size = New System.Drawing.Size(200, 286)
        Me.grpHome.TabIndex = 1
        Me.grpHome.TabStop = False
        Me.grpHome.Text = "Time da Casa"
        '
        'lstHome
        '
        Me.lstHome.FormattingEnabled = True
        Me.lstHome.Location = New System.Drawing.Point(7, 47)
        Me.lstHome.Name = "lstHome"
        Me.lstHome.Size = New System.Drawing.Size(187, 225)
        Me.lstHome.TabIndex = 1
        '
        'txtHome
        '
        Me.txtHome.Location = New System.Drawing.Point(7, 20)
        Me.txtHome.Name = "txtHome"
        Me.txtHome.ReadOnly = True
        Me.txtHome.Size = New System.Drawing.Size(187, 20)
        Me.txtHome.TabIndex = 0
        '
        'grpAway
        '
        Me.grpAway.Controls.Add(Me.lstAway)
        Me.grpAway.Controls.Add(Me.txtAway)
        Me.grpAway.Location = New System.Drawing.Point(225, 13)
        Me.grpAway.Name = "grpAway"
        Me.grpAway.Size = New System.Drawing.Size(200, 286)
        Me.grpAway.TabIndex = 2
        Me.grpAway.TabStop = False
        Me.grpAway.Text = "Time Visitante"
        '
        'lstAway
        '
        Me.lstAway.FormattingEnabled = True
        Me.lstAway.Location = New System.Drawing.Point(6, 47)
        Me.lstAway.Name = "lstAway"
        Me.lstAway.Size = New System.Drawing.Size(187, 225)
        Me.lstAway.TabIndex = 2
        '
        'txtAway
        '
        Me.txtAway.Location = New System.Drawing.Point(6, 19)
        Me.txtAway.Name = "txtAway"
        Me.txtAway.ReadOnly = True
        Me.txtAway.Size = New System.Drawing.Size(187, 20)
        Me.txtAway.TabIndex = 1
        '
        'btnStart
        '
        Me.btnStart.Enabled = False
        Me.btnStart.Location = New System.Drawing.Point(350, 306)
        Me.btnStart.Name = "btnStart"
        Me.btnStart.Size = New System.Drawing.Size(75, 23)
        Me.btnStart.TabIndex = 3
        Me.btnStart.Text = "&Começar"
        Me.btnStart.UseVisualStyleBackColor = True
        '
        'btnRead
        '
        Me.btnRead.Enabled = False
        Me.btnRead.Location = New System.Drawing.Point(94, 306)
        Me.btnRead.Name = "btnRead"
        Me.btnRead.Size = New System.Drawing.Size(75, 23)
        Me.btnRead.TabIndex = 4
        Me.btnRead.Text = "&Importar"
        Me.btnRead.UseVisualStyleBackColor = True
        '
        'ofdLoadXML
        '
        Me.ofdLoadXML.FileName = "simInit.xml"
        Me.ofdLoadXML.Filter = "XML Files|*.xml"
        '
        'fbdSetPaths
        '
        Me.fbdSetPaths.Description = "Select Input Path"
        '
        'btnConfig
        '
        Me.btnConfig.Location = New System.Drawing.Point(13, 305)
        Me.btnConfig.Name = "btnConfig"
        Me.btnConfig.Size = New System.Drawing.Size(75, 23)
        Me.btnConfig.TabIndex = 5
        Me.btnConfig.Text = "C&onfigurar"
        Me.btnConfig.UseVisualStyleBackColor = True
        '
        'btnWait
        '
        Me.btnWait.Enabled = False
        Me.btnWait.Location = New System.Drawing.Point(269, 306)
        Me.btnWait.Name = "btnWait"
        Me.btnWait.Size = New System.Drawing.Size(75, 23)
        Me.btnWait.TabIndex = 6
        Me.btnWait.Text = "&Esperar"
        Me.btnWait.UseVisualStyleBackColor = True
        '
        'tmrProgress
        '
        Me.tmrProgress.Interval = 10
        '
        'chbResultOnly
        '
        Me.chbResultOnly.AutoSize = True
        Me.chbResultOnly.Location = New System.Drawing.Point(178, 309)
        Me.chbResultOnly.Name = "chbResultOnly"
        Me.chbResultOnly.Size = New System.Drawing.Size(85, 17)
        Me.chbResultOnly.TabIndex = 7
        Me.chbResultOnly.Text = "Só resultado"
        Me.chbResultOnly.UseVisualStyleBackColor = True
        '
        'ofdLoadJAR
        '
        Me.ofdLoadJAR.FileName = "muassim.jar"
        Me.ofdLoadJAR.Filter = "JAR Files|*.jar"
        '
        'RichTextBox1
        '
        Me.RichTextBox1.DetectUrls = False
        Me.RichTextBox1.Location = New System.Drawing.Point(446, 12)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Size = New System.Drawing.Size(315, 286)
        Me.RichTextBox1.TabIndex = 8
        Me.RichTextBox1.Text = ""
        '
        'PlayerBindingSource
        '
        Me.PlayerBindingSource.DataSource = GetType(Player)
        '
        'frmWaiting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(439, 362)
        Me.Controls.Add(Me.RichTextBox1)
        Me.Controls.Add(Me.chbResultOnly)
        Me.Controls.Add(Me.btnWait)
        Me.Controls.Add(Me.btnConfig)
        Me.Controls.Add(Me.btnRead)
        Me.Controls.Add(Me.btnStart)
        Me.Controls.Add(Me.grpAway)
        Me.Controls.Add(Me.grpHome)
        Me.Controls.Add(Me.StatusStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.Name = "frmWaiting"
        Me.Text = "Configuração da Partida"
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.grpHome.ResumeLayout(False)
        Me.grpHome.PerformLayout()
        Me.grpAway.ResumeLayout(False)
        Me.grpAway.PerformLayout()
        CType(Me.PlayerBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents lblConnected As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents grpHome As System.Windows.Forms.GroupBox
    Friend WithEvents lstHome As System.Windows.Forms.ListBox
    Friend WithEvents txtHome As System.Windows.Forms.TextBox
    Friend WithEvents grpAway As System.Windows.Forms.GroupBox
    Friend WithEvents lstAway As System.Windows.Forms.ListBox
    Friend WithEvents txtAway As System.Windows.Forms.TextBox
    Friend WithEvents btnStart As System.Windows.Forms.Button
    Friend WithEvents btnRead As System.Windows.Forms.Button
    Friend WithEvents ofdLoadXML As System.Windows.Forms.OpenFileDialog
    Friend WithEvents fbdSetPaths As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents btnConfig As System.Windows.Forms.Button
    Friend WithEvents btnWait As System.Windows.Forms.Button
    Friend WithEvents lblHomeCount As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblAwayCount As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents PlayerBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents tmrProgress As System.Windows.Forms.Timer
    Friend WithEvents chbResultOnly As System.Windows.Forms.CheckBox
    Friend WithEvents pbarSimulation As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents ofdLoadJAR As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
End Class
