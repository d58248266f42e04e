Imports System.ApplicationException
Imports System.Environment
Imports System.Object
Imports System.String
Imports System.Text
Imports Desaware.MachineLicense20

''' <summary>
''' Shows how to buy a licence code, using the product and vendor details of an AEPApp. The caller
''' assigns AEPApp before showing the form and can read IsFinished once it closes.
''' </summary>
Public Class TAGBuyNowScreen

    ''' <summary>
    ''' Must be assigned through the AEPApp property before the form loads, because Load_Form reads
    ''' its members without checking for Nothing.
    ''' </summary>
    Dim m_AEPApp As AEPApp
    ''' <summary>
    ''' Becomes True only through the Close button; closing from the title bar leaves it False.
    ''' </summary>
    Dim m_IsFinished As Boolean

    Private Sub Close_Click(ByVal sender As _
System.Object, ByVal e As System.EventArgs) _
Handles btnClose.Click

        m_IsFinished = True
        Me.Close()
    End Sub

    Private Sub Load_Form(ByVal sender As Object, _
ByVal e As System.EventArgs) Handles Me.Load

        Dim sb As New System.Text.StringBuilder

        Me.Text = m_AEPApp.Name & " v" & _
            m_AEPApp.Version

        ' Reset on every load, so a form instance that is shown again reports unfinished until
        ' Close is clicked again.
        m_IsFinished = False
        Me.Text = m_AEPApp.Name & _
        " Registration"

        With m_AEPApp
            sb.Append("To convert your Trial Registration of")
            sb.AppendLine()
            sb.Append(.Name)
            sb.AppendLine()
            sb.Append("to the fully functional product with " & _
                "no expiration date, ")
            sb.Append("you need to purchase a " & _
                "License code and enter it ")
            sb.Append("using the " & _
                "Registration screen.")
            sb.AppendLine()
            sb.AppendLine()
            sb.Append("You can purchase a license code by " & _
                "contacting")
            sb.AppendLine()
            sb.Append(.VendorName)
            sb.AppendLine()
            sb.Append("via: ")
            sb.AppendLine()
            ' Each contact line is added only for a non-empty value. VB's = treats Nothing as
            ' equal to an empty string, so unset fields are skipped as well. With an e-mail and a
            ' website but no phone, two lines follow "via:".
            If (Not .VendorEmail = "") Then
                sb.Append("email at ")
                sb.Append(.VendorEmail)
                sb.AppendLine()
            End If
            If (Not .VendorPhone = "") Then
                sb.Append("phone at ")
                sb.Append(.VendorPhone)
                sb.AppendLine()
            End If
            If (Not .VendorWebsite = "") Then
                sb.Append("internet at ")
                sb.Append(.VendorWebsite)
                sb.AppendLine()
            End If
            sb.AppendLine()
            sb.Append("Once you've received your License " & _
                "Code, return to the ")
            sb.Append("registration screen, copy/paste (or type, " & _
                "if necessary) ")
            sb.Append("that code at the bottom of the screen, " & _
                "then click")
            sb.AppendLine()
            sb.Append("the [License Retail] button.")
        End With
        lblInstrux.Text = sb.ToString()
        lblInstrux.Refresh()

    End Sub

    Public WriteOnly Property AEPApp() As AEPApp
        Set(ByVal value As AEPApp)
            m_AEPApp = value
        End Set
    End Property

    Public ReadOnly Property IsFinished() As Boolean
        Get
            Return m_IsFinished
        End Get
    End Property
End Class
