' Drives the registration screen against the stub licence, which refuses every install and reports
' every code as not valid. Each test queues dialog steps, opens the screen modally and checks the
' flags afterwards. The steps run while the dialog is open, so what they observe is kept in locals
' and asserted once ShowDialog returns.
Imports Desaware.MachineLicense20

Public Class RegisterScreenTests
    ''' <summary>
    ''' Takes stored as key and value pairs, so ("FirstName", "Ann") stores Ann under FirstName;
    ''' StringDictionary ignores the case of keys, so "lastname" and "LastName" name the same entry.
    ''' </summary>
    Private Shared Function App(ByVal ParamArray stored() As String) As AEPApp
        Dim license As New ClientLicense("WELBENEX", Nothing)
        For i = 0 To stored.Length - 1 Step 2
            license.CustomData.Add(stored(i), stored(i + 1))
        Next
        Return New AEPApp With {.Name = "WELBENEX", .Version = "1.0", .DesawareClientLicense = license}
    End Function

    ''' <summary>
    ''' Types into a field and moves the focus on, as a user does.
    ''' </summary>
    Private Shared Sub Type(ByVal f As Form, ByVal field As String, ByVal text As String)
        ' Moving the focus to txtCompany afterwards makes the typed field lose focus, so whatever
        ' the screen does when a field is left has run before the next check.
        Dim box = DialogScript.Find(Of Control)(f, field)
        box.Focus()
        box.Text = text
        DialogScript.Find(Of Control)(f, "txtCompany").Focus()
    End Sub

    ''' <summary>
    ''' Gives the Enabled states of cmdRegister and cmdRegisterDemo in that order, for example
    ''' "False,True" when only cmdRegisterDemo is on.
    ''' </summary>
    Private Shared Function Enabled(ByVal f As Form) As String
        Return DialogScript.Find(Of Button)(f, "cmdRegister").Enabled & "," & DialogScript.Find(Of Button)(f, "cmdRegisterDemo").Enabled
    End Function

    <Fact>
    Public Sub RegisterButtons_WaitForTheRequiredFields_AndCloseAsksFirst()
        Dim states As New List(Of String)
        Using screen As New TAGRegisterScreen(App()), script As New DialogScript
            script.On("WELBENEX Registration", Sub(f)
                                                   Type(f, "txtFirstName", "Ann")
                                                   Type(f, "txtLastName", "Lee")
                                                   Type(f, "txtPhone", "555-0100")
                                                   ' Names and phone alone leave both buttons off:
                                                   ' "False,False".
                                                   states.Add(Enabled(f))
                                                   Type(f, "txtEmail", "@lee.example")
                                                   ' An email with nothing before the @ is not
                                                   ' accepted, so the state stays "False,False".
                                                   states.Add(Enabled(f))
                                                   Type(f, "txtEmail", "a@lee.example")
                                                   ' With a full email the trial button comes on:
                                                   ' "False,True".
                                                   states.Add(Enabled(f))
                                                   DialogScript.Find(Of CodeEntryControl)(f, "codeEntryControl").InstallCode = "CODE-1234"
                                                   Type(f, "txtPhone", "555-0101")
                                                   ' Register stays off even with a code entered,
                                                   ' because the stub's code box reports every code as
                                                   ' not valid.
                                                   states.Add(Enabled(f))
                                                   Type(f, "txtPhone", "")
                                                   ' Emptying a required field turns the trial button
                                                   ' off again.
                                                   states.Add(Enabled(f))
                                                   ' Buy License opens a form whose caption also holds
                                                   ' "WELBENEX Registration". This screen is already
                                                   ' among the handled forms, so it is that new form
                                                   ' that the second step answers.
                                                   DialogScript.Click(f, "Buy License")
                                                   DialogScript.Click(f, "Close")
                                               End Sub) _
                .On("WELBENEX Registration", Sub(f) DialogScript.Click(f, "Close")) _
                .On("Are you sure you want to cancel?", Sub(f) DialogScript.Click(f, "No"))
            screen.ShowDialog()
            script.AssertDone()
            ' Answering No to the cancel question leaves IsFinished false.
            Assert.False(screen.IsFinished)
        End Using
        Assert.Equal({"False,False", "False,False", "False,True", "False,True", "False,False"}, states)
    End Sub

    <Fact>
    Public Sub StoredDataFillsTheFields_AndRegisterTrialIsRefusedByTheLicence()
        Dim app = RegisterScreenTests.App("FirstName", "Ann", "lastname", "Lee", "Phone", "555-0100", "Email", "ann@lee.example")
        Dim filled As String = Nothing
        Using screen As New TAGRegisterScreen(app), script As New DialogScript
            script.On("WELBENEX Registration", Sub(f)
                                                   ' The last name was stored under "lastname" yet
                                                   ' fills txtLastName, since the dictionary ignores
                                                   ' case. The stored names, phone and email are enough
                                                   ' to enable the trial button.
                                                   filled = DialogScript.Find(Of TextBox)(f, "txtLastName").Text & "," & Enabled(f)
                                                   Type(f, "txtCity", "Springfield")
                                                   ' The stub's InstallDemo throws with its refusal
                                                   ' text, and that text is expected after "Can't
                                                   ' register trial:" in the results box.
                                                   DialogScript.Click(f, "Register Trial")
                                               End Sub) _
                .On("WELBENEX Registration Results" & vbLf & "Can't register trial:The licence service refused",
                    Sub(f) DialogScript.Click(f, "OK"))
            screen.ShowDialog()
            script.AssertDone()
            Assert.False(screen.IsFinished)
            ' A refused trial leaves the app unregistered and the screen unfinished.
            Assert.False(app.IsRegistered)
        End Using
        Assert.Equal("Lee,False,True", filled)
        ' City was typed only on the screen, yet it reaches CustomData, so the fields are copied
        ' into the licence's contact data even though the install fails.
        Assert.Equal("Springfield", app.DesawareClientLicense.CustomData("City"))
        Assert.Equal("ann@lee.example", app.DesawareClientLicense.CustomData("Email"))
    End Sub

    <Fact>
    Public Sub TrialRegisteredAndLicensed_ShowTheirState_AndCloseWithoutAsking()
        Dim app = RegisterScreenTests.App("FirstName", "Ann", "LastName", "Lee", "Phone", "555-0100", "Email", "ann@lee.example")
        Dim seen As New List(Of String)
        ' Records the label's first sentence, the trial button's caption and whether the code box
        ' is enabled, then closes the screen.
        Dim look = Sub(f As Form)
                       seen.Add(DialogScript.Find(Of Label)(f, "lblFillInTheBlanks").Text.Split("."c)(0) & "|" &
                                DialogScript.Find(Of Button)(f, "cmdRegisterDemo").Text & "|" &
                                DialogScript.Find(Of CodeEntryControl)(f, "codeEntryControl").Enabled)
                       DialogScript.Click(f, "Close")
                   End Sub
        Using screen As New TAGRegisterScreen(app), script As New DialogScript
            ' Set after the screen is built, so the screen reads the state when it is shown, not
            ' when it is constructed.
            app.IsRegistered = True
            script.On("WELBENEX Registration", look)
            screen.ShowDialog()
            ' In the registered state, Close finishes the screen without the cancel question. An
            ' unexpected question would go unanswered and end the run after 20 seconds.
            Assert.True(screen.IsFinished)

            ' The same screen is shown again, now licensed, which is expected to disable the code
            ' box.
            app.IsLicensed = True
            script.On("WELBENEX Registration", look)
            screen.ShowDialog()
            script.AssertDone()
        End Using
        Assert.Equal({"WELBENEX is registered for trial|Update|True", "WELBENEX is already licensed|Update|False"}, seen)
    End Sub
End Class
