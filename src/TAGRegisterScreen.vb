Imports System.Collections.Specialized

Public Class TAGRegisterScreen

#Region "  General Methods  "

#Region "  Private Members  "
    ''' <summary>
    ''' Set only by the LicenseCodeEntered event of the code-entry control; ValidData enables the
    ''' Licence Retail button only while this is True, so a code typed in but not reported valid
    ''' keeps that button disabled.
    ''' </summary>
    Private IsCodeValid As Boolean
    ''' <summary>
    ''' Raised by any contact-field edit made after the form has loaded; edits made while Load fills
    ''' the fields from stored data do not raise it.
    ''' </summary>
    Private IsDataDirty As Boolean
    ''' <summary>
    ''' False while Load copies stored license data into the text boxes, so those programmatic
    ''' TextChanged events are not counted as user edits.
    ''' </summary>
    Private IsLoadFinished As Boolean
    ''' <summary>
    ''' A default instance that the constructor or the AEPApp property replaces; Load and every
    ''' handler read Name, license flags and the client license from whichever instance is current.
    ''' </summary>
    Private m_AEPApp As New AEPApp
    ''' <summary>
    ''' Becomes True only when the user confirms closing, the product is already licensed or
    ''' registered, or an install call returns without an exception; callers read it through
    ''' IsFinished.
    ''' </summary>
    Private m_IsFinished As Boolean

#End Region

#Region "  Public Members  "
    Public Property AEPApp() As AEPApp
        Get
            Return m_AEPApp
        End Get
        Set(ByVal Value As AEPApp)
            m_AEPApp = Value
            ' The caption set here is replaced by the "Registration" caption when the form's Load
            ' event runs.
            Me.Text = m_AEPApp.Name & " v" & m_AEPApp.Version
        End Set
    End Property

    ''' <summary>
    ''' Lets a caller that shows this form modally tell a finished registration or confirmed close
    ''' apart from a dialog that merely closed.
    ''' </summary>
    Public ReadOnly Property IsFinished() As Boolean
        Get
            Return m_IsFinished
        End Get
    End Property
#End Region

#Region "  Overriden Methods  "

#End Region

#Region "  Delegates  "

#End Region

#End Region

#Region "  Constructors  "
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Chains to the parameterless constructor first so the controls exist before the caption is
    ''' set from the application's name and version.
    ''' </summary>
    Public Sub New(ByVal AEPApp As AEPApp)
        Me.New()

        ' Add any initialization after the InitializeComponent() call.
        m_AEPApp = AEPApp
        Me.Text = m_AEPApp.Name & " v" & m_AEPApp.Version
    End Sub

#End Region

#Region "  Event Handlers  "
    ''' <summary>
    ''' Opens the purchase screen for the same application object this form holds, so both screens
    ''' read the same product details.
    ''' </summary>
    Private Sub cmdBuyNow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBuyNow.Click
        Dim BuyNowScreen As New TAGBuyNowScreen()

        BuyNowScreen.TopMost = True
        BuyNowScreen.AEPApp = m_AEPApp
        ' ShowDialog blocks until the purchase screen closes, and the loop shows it again each
        ' time until that screen reports IsFinished as True.
        Do
            BuyNowScreen.ShowDialog()
        Loop While BuyNowScreen.IsFinished = False
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        'Form can be run by the user - or can be called by the AEPAppManager class
        'as part of initial registration.  If they haven't registered, give them a chance
        'to re-register again before closing, and cancelling the application
        If Not m_AEPApp.IsLicensed And Not m_AEPApp.IsRegistered Then
            ' Critical and Question are combined into one style value; only a Yes answer sets the
            ' finished flag and closes, and any other answer falls out of the Select with the flag
            ' still False.
            Select Case MsgBox(m_AEPApp.Name & " will not operate until registered, either as a Trial" & vbCrLf & _
                    "or fully licensed.  Are you sure you want to cancel, and not use " & vbCrLf & _
                   m_AEPApp.Name & "?", MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, _
                   "Are you sure you want to cancel?")
                Case MsgBoxResult.Yes
                    'Exit the application - MAtching VBA application which exits App.  
                    'THis is the default behavior
                    m_IsFinished = True
                    Me.Close()
            End Select
        Else
            'The product is Trial registered, or Licensed; close without asking - no harm done.
            m_IsFinished = True
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Serves both the retail and the trial button; the sender decides whether a license code or a
    ''' demo is installed, and the shared contact data is written to the license either way.
    ''' </summary>
    Private Sub cmdRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRegister.Click, cmdRegisterDemo.Click
        Dim Result As Desaware.MachineLicense20.InstallErrorResults
        Dim btn As Button
        Dim ErrorText As String = Nothing
        Dim DialogStates As MsgBoxStyle
        Dim CustomData As StringDictionary = New StringDictionary

        ' The form is hidden before validation and install, so only message boxes show from here
        ' on; it closes at the end only if the finished flag was set.
        Me.Hide()
        If Not ValidData() Then
            DialogStates = MsgBoxStyle.Critical
            MsgBox("Please provide all required fields to register", DialogStates, "Data Entry Error")
            ' Both buttons stay disabled until a later ValidData call, made when a required field
            ' or the code entry loses focus, enables them again.
            cmdRegister.Enabled = False
            cmdRegisterDemo.Enabled = False
            Exit Sub
        End If

        ' Keys must match the names Load looks for, compared there in lower case; an empty field
        ' adds no key, so a value cleared by the user is not carried into the new data.
        If txtLastName.Text <> "" Then CustomData.Add("LastName", txtLastName.Text)
        If txtFirstName.Text <> "" Then CustomData.Add("FirstName", txtFirstName.Text)
        If txtCompany.Text <> "" Then CustomData.Add("Company", txtCompany.Text)
        If txtAddress.Text <> "" Then CustomData.Add("Address", txtAddress.Text)
        If txtCity.Text <> "" Then CustomData.Add("City", txtCity.Text)
        If txtState.Text <> "" Then CustomData.Add("State", txtState.Text)
        If txtZipCode.Text <> "" Then CustomData.Add("Zip", txtZipCode.Text)
        If txtCountry.Text <> "" Then CustomData.Add("Country", txtCountry.Text)
        If txtPhone.Text <> "" Then CustomData.Add("Phone", txtPhone.Text)
        If txtEmail.Text <> "" Then CustomData.Add("Email", txtEmail.Text)
        ' The code is stored with the contact details, so Load can refill the code-entry control
        ' from the license data next time the form opens.
        If codeEntryControl.InstallCode <> "" Then CustomData.Add("LicenseKey", codeEntryControl.InstallCode)
        Try
            ' Contact data is attached before either install call so that the install carries it;
            ' a failure here shows a warning, but the install is still attempted.
            codeEntryControl.License.CustomData = CustomData
        Catch ex As Exception
            MsgBox("Can't set Custom Data: " & ex.Message & vbCrLf & vbCrLf & ex.ToString, MsgBoxStyle.Exclamation, "Warning!")
        End Try

        ErrorText = ""
        ' Relies on implicit conversion from Object; if the sender is not a Button the outer Catch
        ' reports it and neither install runs.
        btn = sender

        Try
            If btn Is cmdRegister Then
                Try
                    ' OnNextRun defers activation, which is why the success messages say the
                    ' change applies on the next start.
                    Result = codeEntryControl.License.InstallLicense(codeEntryControl.InstallCode, Desaware.MachineLicense20.InstallationModes.OnNextRun)
                    DialogStates = MsgBoxStyle.Information
                    ErrorText = "try succeeded"
                    ' The application's flags are set as soon as the call returns without an
                    ' exception, whatever result code it gave; the Select below only chooses the
                    ' message.
                    m_AEPApp.IsLicensed = True
                    m_IsFinished = True
                Catch ex As Exception
                    If btn.Text = "Update" Then
                        ErrorText = "Can't update licensing information: " & ex.Message & vbCrLf & vbCrLf & ex.ToString()
                    Else
                        ErrorText = "Can't register license:" & ex.Message & vbCrLf & vbCrLf & ex.ToString()
                    End If
                    DialogStates = MsgBoxStyle.Critical
                End Try
            Else
                Try
                    Result = codeEntryControl.License.InstallDemo(Desaware.MachineLicense20.InstallationModes.OnNextRun)
                    DialogStates = MsgBoxStyle.Information
                    ErrorText = "try succeeded"
                    m_AEPApp.IsRegistered = True
                    m_IsFinished = True
                Catch ex As Exception
                    If btn.Text = "Update" Then
                        ErrorText = "Can't update registration information: " & ex.Message & vbCrLf & vbCrLf & ex.ToString()
                    Else
                        ErrorText = "Can't register trial:" & ex.Message & vbCrLf & vbCrLf & ex.ToString()
                    End If
                    DialogStates = MsgBoxStyle.Critical
                End Try
            End If
        Catch ex As Exception
            ErrorText = "Unable to check which button was clicked: " & ex.Message & vbCrLf & vbCrLf & ex.ToString()
            DialogStates = MsgBoxStyle.Critical
        End Try

        ' The literal is a marker meaning no exception occurred; every failure path has already
        ' replaced it with its own message text.
        If ErrorText = "try succeeded" Then
            Select Case Result
                ' All five results are reported as success; the wording depends on whether the
                ' clicked button reads Update and, if not, on which button it was.
                Case Desaware.MachineLicense20.InstallErrorResults.Success, _
                Desaware.MachineLicense20.InstallErrorResults.AlreadyLicensed, _
                Desaware.MachineLicense20.InstallErrorResults.ChangeMade, _
                Desaware.MachineLicense20.InstallErrorResults.DeferredSuccess, _
                Desaware.MachineLicense20.InstallErrorResults.NoChangeNeeded
                    If btn.Text = "Update" Then
                        ErrorText = "Contact information update completed successfully"
                    Else
                        If btn Is cmdRegister Then
                            ErrorText = "License registration completed successfully!" & vbCrLf
                        Else
                            ErrorText = "Trial registration completed successfully!" & vbCrLf
                        End If
                        ErrorText += vbCrLf
                        ErrorText += "Registration change will take effect the next time ACT! is started." & vbCrLf
                        ErrorText += vbCrLf & "Thanks for using " & m_AEPApp.Name & "!  We appreciate your business!"
                        DialogStates = MsgBoxStyle.Information
                    End If
                ' The text is rewritten, but the message style stays Information, as set when the
                ' install call returned.
                Case Desaware.MachineLicense20.InstallErrorResults.InstallationsExceeded
                    ErrorText = "License registration completed successfully, and will take effect" & vbCrLf
                    ErrorText += "the next time that ACT! is restarted.  However," & vbCrLf
                    ErrorText += "the installation code you have specified has been used on multiple systems." & vbCrLf
                    ErrorText += vbCrLf
                    ErrorText += "The installation has been allowed, but you should verify the terms on your license" & vbCrLf
                    ErrorText += "and check that you are in compliance."
                    ErrorText += "Please contact " & m_AEPApp.VendorName & " for information on purchasing additional licenses."
                ' Style changes to Exclamation, yet the finished flag set earlier still closes the
                ' form after the message.
                Case Desaware.MachineLicense20.InstallErrorResults.AccessTypesExceeded
                    ErrorText = "The number of systems on which this installation code can be use has been exceeded." & vbCrLf
                    ErrorText += vbCrLf
                    ErrorText += "Please contact " & m_AEPApp.VendorName & " for information on purchasing additional licenses."
                    DialogStates = MsgBoxStyle.Exclamation
                Case Else
                    ' Only when the license is not deferred and the result code is 100 or more is
                    ' the library's own description shown; otherwise the marker text stays in
                    ' place.
                    If Not codeEntryControl.License.DeferredLicense And Result >= 100 Then
                        ErrorText = "Error occurred during installation: "
                        ErrorText += vbCrLf
                        ErrorText += codeEntryControl.License.GetResultDescription(Result)
                        DialogStates = MsgBoxStyle.Critical
                    End If
            End Select
        End If

        ' One message box reports every outcome, using the style chosen by whichever branch ran
        ' last.
        MsgBox(ErrorText, DialogStates, m_AEPApp.Name & " Registration Results")

        ' Close happens only after an install call returned without an exception, so a failed
        ' attempt leaves the form hidden but not closed.
        If m_IsFinished Then Me.Close()

    End Sub

    ''' <summary>
    ''' Re-runs ValidData so that a code reported valid while typing enables the retail button once
    ''' focus moves off the control; the Boolean result is ignored.
    ''' </summary>
    Private Sub codeEntryControl_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles codeEntryControl.Leave
        'The user may try to register / install (or they may cancel).  Either way,
        'we need to handle the exiting of the form... 
        ValidData()
    End Sub

    ''' <summary>
    ''' Records only the validity flag; the button state changes at the next ValidData call, not
    ''' here.
    ''' </summary>
    Private Sub codeEntryControl_LicenseCodeEntered(ByVal Sender As Object, ByVal e As Desaware.MachineLicense20.CodeEntryEventArgs) Handles codeEntryControl.LicenseCodeEntered
        IsCodeValid = e.IsValid
    End Sub
    ''' <summary>
    ''' Resets state, binds the application's client license to the code-entry control, prefills the
    ''' fields from the license's stored data and then lets ValidData set the buttons.
    ''' </summary>
    Private Sub TAGRegisterScreen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim CustomData As StringDictionary = New StringDictionary
        Dim RegistrationFields As System.Collections.DictionaryEntry
        Dim LicenseError As Exception

        ' Clearing the flag lets the same form instance be loaded again without it reporting the
        ' previous run as finished.
        m_IsFinished = False
        IsLoadFinished = False
        Me.Text = m_AEPApp.Name & " Registration"
        cmdRegister.Enabled = False
        cmdRegisterDemo.Enabled = False

        ' Must come before CustomData is read, because the control's license starts as Nothing.
        codeEntryControl.License = m_AEPApp.DesawareClientLicense

        ' An exception while reading stored data is held and the data treated as missing, so the
        ' form opens with empty fields and both buttons disabled.
        Try
            CustomData = codeEntryControl.License.CustomData
        Catch ex As Exception
            LicenseError = ex
            CustomData = Nothing
        End Try

        If CustomData IsNot Nothing Then
            For Each RegistrationFields In CustomData
                ' Lower-casing the key lets "LastName" written by the register handler match the
                ' "lastname" case; unknown keys are skipped.
                Select Case RegistrationFields.Key.ToString.ToLower 'makes like like an incase-insensitve Select Case
                    Case "lastname"
                        txtLastName.Text = RegistrationFields.Value.ToString
                    Case "firstname"
                        txtFirstName.Text = RegistrationFields.Value.ToString
                    Case "company"
                        txtCompany.Text = RegistrationFields.Value.ToString
                    Case "address"
                        txtAddress.Text = RegistrationFields.Value.ToString
                    Case "city"
                        txtCity.Text = RegistrationFields.Value.ToString
                    Case "state"
                        txtState.Text = RegistrationFields.Value.ToString
                    Case "zip"
                        txtZipCode.Text = RegistrationFields.Value.ToString
                    Case "country"
                        txtCountry.Text = RegistrationFields.Value.ToString
                    Case "phone"
                        txtPhone.Text = RegistrationFields.Value.ToString
                    Case "email"
                        txtEmail.Text = RegistrationFields.Value.ToString
                    Case "licensekey"
                        codeEntryControl.InstallCode = RegistrationFields.Value.ToString
                End Select
            Next
            'Run through the data - if the license has data, then enable the Register button
            ValidData()
        End If

        ' Set last so that the TextChanged events raised by the prefill above do not mark the data
        ' as edited.
        IsLoadFinished = True

    End Sub
#End Region

#Region "  Private Methods  "
    ''' <summary>
    ''' Shared by all ten contact text boxes; the sender is cast to TextBox, so only text boxes may
    ''' be wired to it.
    ''' </summary>
    Private Sub txtField_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFirstName.Enter, txtLastName.Enter, txtEmail.Enter, txtCompany.Enter, txtCity.Enter, txtPhone.Enter, txtAddress.Enter, txtState.Enter, txtCountry.Enter, txtZipCode.Enter
        'SelectAll is added for ease of update - when you enter a field, hightlight all 
        'contents of the text box so that type-over replaces the contents
        Dim tb As TextBox = sender
        tb.SelectAll()
    End Sub

    ''' <summary>
    ''' Records user edits only after Load has finished its prefill.
    ''' </summary>
    Private Sub txtField_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtZipCode.TextChanged, txtFirstName.TextChanged, txtLastName.TextChanged, txtEmail.TextChanged, txtCompany.TextChanged, txtCity.TextChanged, txtCountry.TextChanged, txtPhone.TextChanged, txtAddress.TextChanged, txtState.TextChanged
        If IsLoadFinished Then
            IsDataDirty = True
        End If
    End Sub

    ''' <summary>
    ''' Wired only to the four fields ValidData requires, so the buttons update when one of them
    ''' loses focus after validation.
    ''' </summary>
    Private Sub txtField_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFirstName.Validated, txtLastName.Validated, txtEmail.Validated, txtPhone.Validated
        ValidData()
    End Sub

    'Ensure that the user has filled in all the required data to enable them to 
    'file the required registration information.
    Private Function ValidData() As Boolean
        ' InStr is 1-based and returns 0 when there is no match, so the email needs an "@" at
        ' position 2 or later: "a@b" gives 2 and passes, while "@b" gives 1 and "ab" gives 0, and
        ' both fail.
        If txtLastName.Text = "" Or _
            txtFirstName.Text = "" Or _
            txtPhone.Text = "" Or _
            txtEmail.Text = "" Or _
             InStr(txtEmail.Text, "@") < 2 Then

            'required data fields are not filled - don't allow the registration to continue
            'unless we don't have a license to worry about...
            cmdRegister.Enabled = False
            cmdRegisterDemo.Enabled = False
            Return False
        End If

        ' A licensed product disables code entry and both buttons and hides the trial button, so
        ' no further install can start from this form.
        If m_AEPApp.IsLicensed Then
            lblFillInTheBlanks.Text = m_AEPApp.Name & " is already licensed. "
            codeEntryControl.Enabled = False
            cmdRegister.Visible = True
            cmdRegister.Enabled = False
            cmdRegisterDemo.Visible = False
            Return True
        ElseIf m_AEPApp.IsRegistered Then
            ' For a trial-registered product the trial button is relabelled, and the register
            ' handler checks for that label to word its update messages.
            lblFillInTheBlanks.Text = m_AEPApp.Name & " is registered for trial.  " & _
                        "To convert the trial to full retail license, purchase your license using the [Buy License] button, " & _
                        "then enter your Registration Code and click [License Retail].  " & _
                        "To update your profile, make any corrections and click [Update]."
            cmdRegisterDemo.Text = "Update"
            lblFillInTheBlanks.Visible = True
            lblFillInTheBlanks.BringToFront()
        End If
        ' Reached whenever the required fields pass and the product is not licensed, so the trial
        ' or Update button is enabled even when no code has been entered.
        cmdRegisterDemo.Enabled = True
        cmdRegisterDemo.Refresh()

        ' Retail licensing needs both valid contact data and a code that the code-entry control
        ' reported as valid.
        If IsCodeValid Then
            cmdRegister.Enabled = True
        Else
            cmdRegister.Enabled = False
        End If

        Return True
    End Function

#End Region
End Class
