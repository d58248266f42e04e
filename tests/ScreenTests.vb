''' <summary>
''' Checks the buy-now, nag and please-wait screens: the text each builds from the app's vendor,
''' trial and progress values, and the IsFinished and IsToRegister flags their buttons leave behind.
''' Modal screens are answered through DialogScript, with each result kept in a local until
''' ShowDialog returns. The please-wait screen is shown modelessly and read directly.
''' </summary>
Public Class ScreenTests
    ''' <summary>
    ''' The buy-now text is expected with Environment.NewLine but the nag text with vbCrLf; under
    ''' Mono on Linux these two differ.
    ''' </summary>
    Private Shared ReadOnly NL As String = Environment.NewLine

    ''' <summary>
    ''' VendorPhone is left unset, and the expected text has no phone line between "via:" and the
    ''' email line, so an unset contact is left out.
    ''' </summary>
    Private Shared Function App() As AEPApp
        Return New AEPApp With {.Name = "WELBENEX", .Version = "1.0", .VendorName = "Acme",
                                .VendorEmail = "sales@acme.example", .VendorWebsite = "www.acme.example"}
    End Function

    <Fact>
    Public Sub BuyNowScreen_NamesTheVendorAndEachContact_AndCloseFinishes()
        Dim text As String = Nothing
        Using buyNow As New TAGBuyNowScreen With {.AEPApp = App()}, script As New DialogScript
            script.On("WELBENEX Registration", Sub(f)
                                                   text = DialogScript.Find(Of Label)(f, "lblInstrux").Text
                                                   DialogScript.Click(f, "Close")
                                               End Sub)
            buyNow.ShowDialog()
            script.AssertDone()
            ' Closing the buy-now screen counts as finishing it.
            Assert.True(buyNow.IsFinished)
        End Using
        Assert.Contains("contacting" & NL & "Acme" & NL & "via: " & NL & "email at sales@acme.example" & NL &
                        "internet at www.acme.example" & NL & NL & "Once", text)
    End Sub

    <Fact>
    Public Sub NagScreen_ShowsTheTrialText_AndItsButtonsSetTheFlags()
        ' Gives the nag screen a new, empty application-data folder for this run.
        DialogScript.FreshIniFile()
        Dim text As String = Nothing
        ' DaysLeft 12 and TrialRecords 50 are expected in the text as "12 days" and "50 records".
        Using nag As New TAGNagScreen With {.AEPApp = App(), .DaysLeft = 12, .TrialRecords = 50}, script As New DialogScript
            script.On("WELBENEX v1.0", Sub(f)
                                           text = DialogScript.Find(Of Label)(f, "lblScrollingText").Text
                                           DialogScript.Click(f, "I like what I see - I want to BUY now")
                                       End Sub) _
                .On("WELBENEX Registration", Sub(f) DialogScript.Click(f, "Close"))
            nag.ShowDialog()
            ' Going to buy and closing the registration screen leaves the nag unfinished.
            Assert.False(nag.IsFinished)

            ' Click compares the button text exactly, so the double space in the caption must
            ' stay.
            script.On("WELBENEX v1.0", Sub(f) DialogScript.Click(f, "I want to keep testing -  I'll register later"))
            nag.ShowDialog()
            Assert.True(nag.IsFinished)
            ' The same nag instance is reused for each run. Keep testing finishes it without
            ' asking to register; the third run is expected to set IsToRegister.
            Assert.False(nag.IsToRegister)

            script.On("WELBENEX v1.0", Sub(f) DialogScript.Click(f, "I have my registration code -I want to register NOW"))
            nag.ShowDialog()
            script.AssertDone()
            Assert.True(nag.IsToRegister)
        End Using
        Assert.Equal("The New Galbedex Group" & vbCrLf & "thanks you for trying" & vbCrLf & " -- WELBENEX --" & vbCrLf & vbCrLf &
                     "This limited-version program will operate for " & vbCrLf & "12 days " & vbCrLf & "on no more than" & vbCrLf &
                     "50 records" & vbCrLf & "until registered." & vbCrLf, text)
    End Sub

    <Fact>
    Public Sub PleaseWaitScreen_ShowsTheRecordAndTheBar()
        Using wait As New TAGPleaseWaitScreen With {.AEPName = "WELBENEX", .Total = 4}
            wait.Show()
            ' Show returns at once, so the labels and bar can be read as soon as Current is set;
            ' record 3 of Total 4 gives "3 of 4" and a bar value of 3.
            wait.Current = 3
            Assert.Equal("WELBENEX is processing record", DialogScript.Find(Of Label)(wait, "lblAEPIsProcessing").Text)
            Assert.Equal("3 of 4", DialogScript.Find(Of Label)(wait, "lblCurrentOfTotal").Text)
            Assert.Equal(3, DialogScript.Find(Of ProgressBar)(wait, "pbAEPProgress").Value)
        End Using
    End Sub
End Class
