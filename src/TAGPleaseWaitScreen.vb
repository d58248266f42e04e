Public Class TAGPleaseWaitScreen

    Public WriteOnly Property AEPName() As String
        Set(ByVal Value As String)
            lblAEPIsProcessing.Text = Value & " is processing record"
        End Set
    End Property
    Public WriteOnly Property Current() As Integer
        Set(ByVal Value As Integer)
            ' Set Total first: a Value above Maximum makes the ProgressBar throw.
            pbAEPProgress.Value = Value
            pbAEPProgress.Refresh()
            ' Refresh repaints the bar and label at once, so "n of Maximum" shows even while a
            ' busy loop holds the UI thread.
            lblCurrentOfTotal.Text = Value.ToString & " of " & pbAEPProgress.Maximum.ToString
            lblCurrentOfTotal.Refresh()
        End Set
    End Property

    Public WriteOnly Property Total() As Integer
        Set(ByVal Value As Integer)
            pbAEPProgress.Maximum = Value
        End Set
    End Property

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

End Class
