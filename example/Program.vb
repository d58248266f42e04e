' The add-on's part at start-up: checks the licence through WELBENEX, then processes a few
' records on the please-wait screen.
Module Program
    Sub Main()
        Dim source As New AppSource("WELBENEX")
        Dim app As New AEPApp
        With app
            .Name = "WELBENEX"
            .Version = "1.0"
            .VendorName = source.Company
            .VendorEmail = source.EmailAddress
            .VendorPhone = source.Phone
            .VendorWebsite = source.Website
        End With

        If Not New TAGRegistration(app).IsOKToRun() Then Return

        Const Records As Integer = 5
        Using wait As New TAGPleaseWaitScreen
            wait.AEPName = app.Name
            wait.Total = Records
            wait.Show()
            ' Paints the whole screen once; the loop below holds the UI thread.
            System.Windows.Forms.Application.DoEvents()
            For record As Integer = 1 To Records
                wait.Current = record
                Threading.Thread.Sleep(300)
            Next
        End Using
    End Sub
End Module
