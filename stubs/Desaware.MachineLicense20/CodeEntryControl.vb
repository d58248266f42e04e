' Stand-in for Desaware.MachineLicense20.CodeEntryControl: a text box for the licence code that
' reports every code it is given as not valid, since the refusing licence accepts none.

Public Class CodeEntryEventArgs
    Inherits EventArgs

    Private ReadOnly m_IsValid As Boolean

    Public Sub New(ByVal isValid As Boolean)
        m_IsValid = isValid
    End Sub

    Public ReadOnly Property IsValid() As Boolean
        Get
            Return m_IsValid
        End Get
    End Property
End Class

Public Class CodeEntryControl
    Inherits UserControl

    Private WithEvents txtCode As New TextBox
    Private ReadOnly tipCode As New ToolTip
    Private m_ToolTip As String

    Public Event LicenseCodeEntered(ByVal sender As Object, ByVal e As CodeEntryEventArgs)

    Public Sub New()
        txtCode.Dock = DockStyle.Fill
        Controls.Add(txtCode)
    End Sub

    Public Property License() As ClientLicense

    Public Property InstallCode() As String
        Get
            Return txtCode.Text
        End Get
        Set(ByVal value As String)
            txtCode.Text = value
        End Set
    End Property

    Public Property ToolTip() As String
        Get
            Return m_ToolTip
        End Get
        Set(ByVal value As String)
            m_ToolTip = value
            tipCode.SetToolTip(txtCode, value)
        End Set
    End Property

    Private Sub txtCode_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtCode.TextChanged
        RaiseEvent LicenseCodeEntered(Me, New CodeEntryEventArgs(False))
    End Sub
End Class
