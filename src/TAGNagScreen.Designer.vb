<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TAGNagScreen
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
        Me.components = New System.ComponentModel.Container()
        Me.tmrScrollingText = New System.Windows.Forms.Timer(Me.components)
        Me.btnBuyNow = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnRegister = New System.Windows.Forms.Button()
        Me.lblScrollingText = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'tmrScrollingText
        '
        Me.tmrScrollingText.Enabled = True
        '
        'btnBuyNow
        '
        Me.btnBuyNow.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnBuyNow.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnBuyNow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBuyNow.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.btnBuyNow.Location = New System.Drawing.Point(272, 77)
        Me.btnBuyNow.Name = "btnBuyNow"
        Me.btnBuyNow.Size = New System.Drawing.Size(137, 46)
        Me.btnBuyNow.TabIndex = 8
        Me.btnBuyNow.Text = "I like what I see - I want to BUY now"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(272, 138)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(137, 46)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "I want to keep testing -  I'll register later"
        '
        'btnRegister
        '
        Me.btnRegister.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnRegister.Location = New System.Drawing.Point(272, 12)
        Me.btnRegister.Name = "btnRegister"
        Me.btnRegister.Size = New System.Drawing.Size(137, 50)
        Me.btnRegister.TabIndex = 7
        Me.btnRegister.Text = "I have my registration code -I want to register NOW"
        '
        'lblScrollingText
        '
        Me.lblScrollingText.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblScrollingText.BackColor = System.Drawing.Color.Transparent
        Me.lblScrollingText.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblScrollingText.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblScrollingText.Location = New System.Drawing.Point(15, 10)
        Me.lblScrollingText.Name = "lblScrollingText"
        Me.lblScrollingText.Size = New System.Drawing.Size(232, 177)
        Me.lblScrollingText.TabIndex = 6
        Me.lblScrollingText.Text = "Label1"
        Me.lblScrollingText.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'TAGNagScreen
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackgroundImage = Global.WELBENEX.My.Resources.Resources.BuyNowBkgrd1
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(425, 196)
        Me.Controls.Add(Me.btnBuyNow)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnRegister)
        Me.Controls.Add(Me.lblScrollingText)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(300, 134)
        Me.Name = "TAGNagScreen"
        Me.Text = "ACT! Enhancement Products"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnBuyNow As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnRegister As System.Windows.Forms.Button
    Friend WithEvents lblScrollingText As System.Windows.Forms.Label
    Friend WithEvents tmrScrollingText As System.Windows.Forms.Timer

End Class
