Option Strict Off

''' <summary>
''' Decides at start-up whether the add-on may run, and leaves the answer in the shared AEPApp
''' object. The constructor builds the Desaware client licence, verifies it, and copies the days
''' left, the DemoVersion and Licensed flags and the installation serial into AEPApp. IsOKToRun
''' must be called after the constructor, because every branch reads those copies. IsOKToRun
''' first picks a verdict from the SITG, licensed, beta and trial flags, and may then show the
''' nag and register dialogs. It then decides again from the flags and writes the last stage it
''' reached to an ini file.
''' </summary>
Public Class TAGRegistration

    ''' <summary>
    ''' Shared with the dialogs: the constructor writes the licence results into it, and
    ''' IsOKToRun reads them and sets its IsOKToRun flag.
    ''' </summary>
    Dim MyAEPApp As AEPApp

    ''' <summary>
    ''' Set only by the trial branch of IsOKToRun and read by the second decision, so a trial
    ''' found expired stays refused after the dialogs close.
    ''' </summary>
    Dim IsExpired As Boolean
    Dim ValidationStatus As Desaware.MachineLicense20.ValidationStatus

    Public Sub New(ByVal AEPApp As WELBENEX.AEPApp)

        MyAEPApp = AEPApp

        ' Failures in either Try are only shown in a message box; the constructor then goes on
        ' to read the licence properties below.
        Try
            ' Both the licence name and the reflection-only assembly are the app name with
            ' spaces removed, so "My Tool" gives "MyTool".
            MyAEPApp.DesawareClientLicense = New Desaware.MachineLicense20.ClientLicense(MyAEPApp.Name.Replace(" ", ""), System.Reflection.Assembly.ReflectionOnlyLoad(MyAEPApp.Name.Replace(" ", "")))
        Catch ex As Exception
            MsgBox("Can't create DCL:" & ex.Message & vbCrLf & vbCrLf & ex.ToString, MsgBoxStyle.Critical)
        End Try


        Try

            ValidationStatus = MyAEPApp.DesawareClientLicense.VerifyLicense(True)

        Catch ex As Exception
            MsgBox("Can't validate license: " & ex.Message & vbCrLf & vbCrLf & ex.ToString, MsgBoxStyle.Critical)
        End Try

        MyAEPApp.DaysLeft = MyAEPApp.DesawareClientLicense.DemoDaysRemaining
        ' IsRegistered takes the DemoVersion flag, so the IsRegistered branches in IsOKToRun
        ' handle the trial case.
        MyAEPApp.IsRegistered = MyAEPApp.DesawareClientLicense.DemoVersion
        MyAEPApp.IsLicensed = MyAEPApp.DesawareClientLicense.Licensed
        MyAEPApp.SerialNumber = MyAEPApp.DesawareClientLicense.InstallationSerial

    End Sub

    Public Function IsOKToRun() As Boolean

        Dim SageInstallPath As String
        Dim SageExePath As String
        Dim SageVersionInfo As FileVersionInfo
        Dim SageMajorVersion As Integer

        Dim Msg As String

        ' debug
        Dim IniData As New IniEntry
        ' Raised as the checks progress and written to the ini file at the end, to show where
        ' the last run stopped.
        Dim OkToRunStage As Integer = 1
        ' end debug

        MyAEPApp.IsOKToRun = False

        Dim DoNagScreen As Boolean = False
        Dim DoRegisterScreen As Boolean = False

        ' The stage log sits under the user's roaming application-data folder.
        IniData.IniFile = System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\VALNETIA\VALNETIA.ini"

        If MyAEPApp.IsSITG Then

            SageMajorVersion = 0
            OkToRunStage = 2

            ' A missing registry value gives a single space, and because the file name is
            ' appended directly, InstallPath must end in a path separator.
            SageInstallPath = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\Software\ACT\Install", "InstallPath", " ").ToString
            SageExePath = SageInstallPath & "ACTSage.exe"

            OkToRunStage = 3

            SageVersionInfo = FileVersionInfo.GetVersionInfo(SageExePath)


            Dim ProductVersion As String = SageVersionInfo.ProductVersion
            Dim SageMajorVersionString As String = ProductVersion.Substring(0, ProductVersion.IndexOf("."))
            Try
                SageMajorVersion = CInt(SageMajorVersionString)
            Catch ex As Exception
                ' A part that doesn't parse falls back to 100, which fails the check below
                ' whenever ACTVersion is lower.
                SageMajorVersion = 100
            End Try

            OkToRunStage = 4

            ' Only a host newer than ACTVersion is refused: with ACTVersion 19, version 20 is
            ' refused and 19 or 18 are allowed.
            If SageMajorVersion > MyAEPApp.ACTVersion Then

                OkToRunStage = 5
                MsgBox(MyAEPApp.Name & " is installed as a SnapIn Tool, for ACT! v" & CStr(MyAEPApp.ACTVersion) & vbCrLf & _
                       "and will not operate with this version of ACT! (v" & CStr(SageMajorVersion) & "). " & vbCrLf & vbCrLf & _
                       "Contact the ACT! Certified Consultant who installed it for you for an update.")

            Else

                OkToRunStage = 6
                MyAEPApp.IsOKToRun = True

            End If

        ElseIf MyAEPApp.IsLicensed Then
            OkToRunStage = 7
            MyAEPApp.IsOKToRun = True

        ElseIf MyAEPApp.IsBeta Then
            OkToRunStage = 8
            ' Allowed only while DateDiff counts at least one day to the expiration date; a
            ' count of 0 or less refuses.
            If DateDiff(DateInterval.Day, Now, MyAEPApp.BetaExpirationDate) > 0 Then
                OkToRunStage = 9
                MyAEPApp.IsOKToRun = True
            Else
                OkToRunStage = 10
                MsgBox("The beta testing period for " & MyAEPApp.Name & " has expired." & vbCrLf & _
                       vbCrLf & _
                       "Please contact Sample Software Partners " & vbCrLf & _
                       "at 555-555-0100" & vbCrLf & _
                       "to arrange further testing," & vbCrLf & _
                       "or to obtain the production version.")
            End If

        ElseIf MyAEPApp.IsRegistered Then
            OkToRunStage = 11

            ' A DaysLeft of 0 or less counts as expired and goes to the register screen; 5
            ' shows the nag screen.
            If MyAEPApp.DaysLeft < 1 Then

                OkToRunStage = 12
                IsExpired = True
                ' if expired, and not registered/licensed, then call the Register screen
                DoRegisterScreen = True

            Else

                ' if days left and not expired call the nag screen
                OkToRunStage = 13
                IsExpired = False
                DoNagScreen = True

            End If

        Else
            OkToRunStage = 14
            DoRegisterScreen = True
        End If

        OkToRunStage = 15
        If DoNagScreen Then

            OkToRunStage = 16
            Dim TAGNagScreen As New TAGNagScreen

            OkToRunStage = 17
            With TAGNagScreen
                .AEPApp = MyAEPApp
                .DaysLeft = MyAEPApp.DaysLeft
                .TrialRecords = MyAEPApp.TrialRecords
                .TopMost = True

                OkToRunStage = 18
                ' The dialog is shown again until it reports IsFinished, so closing it early
                ' doesn't skip it.
                Do
                    .ShowDialog()
                    If .IsFinished = True Then Exit Do
                Loop

                OkToRunStage = 19
                ' The nag screen can hand the user on to the register screen in the same run.
                If .IsToRegister Then DoRegisterScreen = True

            End With

        End If


        OkToRunStage = 20
        If DoRegisterScreen Then

            Dim TAGRegisterScreen As New TAGRegisterScreen(MyAEPApp)
            OkToRunStage = 21
            With TAGRegisterScreen
                .TopMost = True
                OkToRunStage = 22
                Do
                    .ShowDialog()
                    If .IsFinished = True Then Exit Do
                Loop

            End With
            ' Closing a dialog shown with ShowDialog doesn't dispose it, and under Mono its
            ' undisposed message boxes crash the program at exit.
            TAGRegisterScreen.Dispose()

        End If

        ' The flags are read again after the dialogs, so any change they make to MyAEPApp
        ' decides the result; the SITG verdict from the first pass is kept.
        If MyAEPApp.IsSITG Then

            ' there's a separate IsOK logic for ACTSage.

            OkToRunStage = 23

        ElseIf MyAEPApp.IsLicensed Then

            OkToRunStage = 24
            MyAEPApp.IsOKToRun = True

        ElseIf MyAEPApp.IsRegistered And Not IsExpired Then

            ' No stage is set here, so a trial with days left logs 20, or 22 if the register
            ' screen was shown.
            MyAEPApp.IsOKToRun = True

        Else

            OkToRunStage = 25

            Msg = MyAEPApp.Name & " won't function until properly registered or licensed." & vbCrLf & vbCrLf & _
                 "When you're ready, "

            ' Manager users are sent through the Manager option's own Help menu; others are
            ' told to choose the Help menu's Register option directly.
            If MyAEPApp.IsManagerUser Then

                Msg = Msg & "use the ACT! ""Tools"" menu and choose the" & vbCrLf & _
                            """" & MyAEPApp.Name & " Manager"" option then the " & vbCrLf & MyAEPApp.Name & " Manager "

            Else

                Msg = Msg & "choose the "

            End If

            Msg = Msg & """Help"" menu " & vbCrLf
            Msg = Msg & """Register"" option to register or license" & vbCrLf & _
                    MyAEPApp.Name

            MsgBox(Msg, MsgBoxStyle.Information, "When you're ready...")

            MyAEPApp.IsOKToRun = False

        End If

        IniData.WriteIniFile(MyAEPApp.Name, "OKToRunStage", OkToRunStage.ToString)

        Return MyAEPApp.IsOKToRun

    End Function

End Class
