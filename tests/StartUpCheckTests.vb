' Runs IsOKToRun end to end for three start-up cases, answering each dialog it shows, and checks
' the stage it records as OKToRunStage in the app's section of a fresh ini file. An unlicensed app
' and an expired beta both stop at stage 25. A snap-in passes at stage 23 when its ACTVersion
' matches the ACT! install that ACTSage.exe records, and is refused when its version is older.
Imports Microsoft.Win32

Public Class StartUpCheckTests
    Private Shared Function Stage(ByVal iniFile As String) As String
        Return New IniEntry With {.IniFile = iniFile}.ReadIniFile("WELBENEX", "OKToRunStage")
    End Function

    <Fact>
    Public Sub Unlicensed_OpensTheRegisterScreen_ThenRefusesAtStage25()
        Dim iniFile = DialogScript.FreshIniFile()
        Dim registration As New TAGRegistration(New AEPApp With {.Name = "WELBENEX"})
        Using script As New DialogScript
            script.On("WELBENEX Registration", Sub(f) DialogScript.Click(f, "Close")) _
                .On("Are you sure you want to cancel?", Sub(f) DialogScript.Click(f, "Yes")) _
                .On("WELBENEX won't function until properly registered or licensed." & vbCrLf & vbCrLf &
                    "When you're ready, choose the ""Help"" menu", Sub(f) DialogScript.Click(f, "OK"))
            ' Closing the register screen and confirming the cancel makes IsOKToRun false once the
            ' warning has been answered.
            Assert.False(registration.IsOKToRun())
            script.AssertDone()
        End Using
        Assert.Equal("25", Stage(iniFile))
    End Sub

    <Fact>
    Public Sub ExpiredBeta_ShowsItsMessage_ThenTheSecondDecisionRefuses()
        Dim iniFile = DialogScript.FreshIniFile()
        ' A BetaExpirationDate of today already counts as expired. Because IsManagerUser is set,
        ' the closing message points to the Manager option.
        Dim app As New AEPApp With {.Name = "WELBENEX", .IsBeta = True, .IsManagerUser = True,
                                    .BetaExpirationDate = Today}
        Using script As New DialogScript
            script.On("The beta testing period for WELBENEX has expired.", Sub(f) DialogScript.Click(f, "OK")) _
                .On("""WELBENEX Manager"" option then the " & vbCrLf & "WELBENEX Manager ""Help"" menu",
                    Sub(f) DialogScript.Click(f, "OK"))
            Assert.False(New TAGRegistration(app).IsOKToRun())
            script.AssertDone()
        End Using
        Assert.Equal("25", Stage(iniFile))
    End Sub

    <Fact>
    Public Sub SnapIn_RunsUpToItsACTVersion_AndRefusesANewerACT()
        Dim iniFile = DialogScript.FreshIniFile()
        ' Runs ACTSage.exe in this process so that HKLM\Software\ACT\Install holds an InstallPath.
        AppDomain.CurrentDomain.ExecuteAssembly(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ACTSage.exe"))
        Try
            Dim app As New AEPApp With {.Name = "WELBENEX", .IsSITG = True, .ACTVersion = 20}
            Using script As New DialogScript
                ' No step is queued, so any dialog shown here would end the run after 20 seconds;
                ' passing also shows that no dialog appears.
                Assert.True(New TAGRegistration(app).IsOKToRun())
            End Using
            Assert.Equal("23", Stage(iniFile))

            app.ACTVersion = 19
            Using script As New DialogScript
                ' The message names v20 as the ACT! version found, against the app's v19.
                script.On("WELBENEX is installed as a SnapIn Tool, for ACT! v19" & vbCrLf &
                          "and will not operate with this version of ACT! (v20).", Sub(f) DialogScript.Click(f, "OK"))
                Assert.False(New TAGRegistration(app).IsOKToRun())
                script.AssertDone()
            End Using
        Finally
            ' Removes the key ACTSage wrote, even when an assert fails, so later runs start
            ' without it.
            Registry.LocalMachine.DeleteSubKeyTree("Software\ACT")
        End Try
    End Sub
End Class
