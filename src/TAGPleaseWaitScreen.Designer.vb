<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TAGPleaseWaitScreen
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TAGPleaseWaitScreen))
        Me.bpMain = New VbPowerPack.BlendPanel()
        Me.lblAEPIsProcessing = New System.Windows.Forms.Label()
        Me.lblCurrentOfTotal = New System.Windows.Forms.Label()
        Me.pbAEPProgress = New System.Windows.Forms.ProgressBar()
        Me.bpMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'bpMain
        '
        Me.bpMain.Blend = New VbPowerPack.BlendFill(CType(1, VbPowerPack.BlendStyle), System.Drawing.SystemColors.Window, System.Drawing.SystemColors.InactiveCaption)
        Me.bpMain.Controls.Add(Me.lblAEPIsProcessing)
        Me.bpMain.Controls.Add(Me.lblCurrentOfTotal)
        Me.bpMain.Controls.Add(Me.pbAEPProgress)
        Me.bpMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.bpMain.Location = New System.Drawing.Point(0, 0)
        Me.bpMain.Name = "bpMain"
        Me.bpMain.Size = New System.Drawing.Size(292, 64)
        Me.bpMain.TabIndex = 0
        '
        'lblAEPIsProcessing
        '
        Me.lblAEPIsProcessing.BackColor = System.Drawing.Color.Transparent
        Me.lblAEPIsProcessing.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblAEPIsProcessing.Location = New System.Drawing.Point(2, 0)
        Me.lblAEPIsProcessing.Name = "lblAEPIsProcessing"
        Me.lblAEPIsProcessing.Size = New System.Drawing.Size(290, 16)
        Me.lblAEPIsProcessing.TabIndex = 8
        Me.lblAEPIsProcessing.Text = "AEP is processing record"
        Me.lblAEPIsProcessing.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCurrentOfTotal
        '
        Me.lblCurrentOfTotal.BackColor = System.Drawing.Color.Transparent
        Me.lblCurrentOfTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrentOfTotal.Location = New System.Drawing.Point(56, 46)
        Me.lblCurrentOfTotal.Name = "lblCurrentOfTotal"
        Me.lblCurrentOfTotal.Size = New System.Drawing.Size(184, 16)
        Me.lblCurrentOfTotal.TabIndex = 7
        Me.lblCurrentOfTotal.Text = "n of m"
        Me.lblCurrentOfTotal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pbAEPProgress
        '
        Me.pbAEPProgress.Location = New System.Drawing.Point(12, 19)
        Me.pbAEPProgress.Name = "pbAEPProgress"
        Me.pbAEPProgress.Size = New System.Drawing.Size(268, 24)
        Me.pbAEPProgress.Step = 100
        Me.pbAEPProgress.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.pbAEPProgress.TabIndex = 6
        '
        'frmPleaseWait
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(292, 64)
        Me.Controls.Add(Me.bpMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmPleaseWait"
        Me.Text = "Please wait ..."
        Me.bpMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents bpMain As VbPowerPack.BlendPanel
    Friend WithEvents lblAEPIsProcessing As System.Windows.Forms.Label
    Friend WithEvents lblCurrentOfTotal As System.Windows.Forms.Label
    Friend WithEvents pbAEPProgress As System.Windows.Forms.ProgressBar

End Class
