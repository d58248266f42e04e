<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TAGBuyNowScreen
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TAGBuyNowScreen))
        Me.btnClose = New System.Windows.Forms.Button()
        Me.lblInstrux = New System.Windows.Forms.Label()
        Me.pbMain = New System.Windows.Forms.PictureBox()
        CType(Me.pbMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Location = New System.Drawing.Point(357, 319)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(88, 23)
        Me.btnClose.TabIndex = 0
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'lblInstrux
        '
        Me.lblInstrux.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInstrux.BackColor = System.Drawing.Color.Transparent
        Me.lblInstrux.Font = New System.Drawing.Font("MS Reference Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInstrux.Image = My.Resources.Resources.BuyNowBkgrd
        Me.lblInstrux.Location = New System.Drawing.Point(12, 42)
        Me.lblInstrux.Name = "lblInstrux"
        Me.lblInstrux.Size = New System.Drawing.Size(433, 274)
        Me.lblInstrux.TabIndex = 2
        Me.lblInstrux.Text = "Label1"
        Me.lblInstrux.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pbMain
        '
        Me.pbMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pbMain.ErrorImage = Nothing
        Me.pbMain.Image = My.Resources.Resources.BuyNowBkgrd1
        Me.pbMain.InitialImage = Nothing
        Me.pbMain.Location = New System.Drawing.Point(0, 0)
        Me.pbMain.Name = "pbMain"
        Me.pbMain.Size = New System.Drawing.Size(457, 354)
        Me.pbMain.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbMain.TabIndex = 1
        Me.pbMain.TabStop = False
        '
        'TAGBuyNowScreen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(457, 354)
        Me.Controls.Add(Me.lblInstrux)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.pbMain)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "TAGBuyNowScreen"
        Me.Text = "TAGBuyNowScreen"
        CType(Me.pbMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents pbMain As System.Windows.Forms.PictureBox
    Friend WithEvents lblInstrux As System.Windows.Forms.Label
End Class
