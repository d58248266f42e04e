''' <summary>
''' Exercises IniEntry on a fresh file and AppSource on top of it. A write returns 0 on success, or
''' 1 after a message box on failure. Reads ignore the case of section and key and give Nothing for
''' missing or empty values. AppSource seeds a default source section on first use, follows the app
''' section's Source key and saves its fields under a new name.
''' </summary>
Public Class SettingsTests
    <Fact>
    Public Sub IniEntry_RoundTripsValues_AndGivesNothingForMissingOrEmptyKeys()
        Dim ini As New IniEntry With {.IniFile = DialogScript.FreshIniFile()}
        Assert.Equal(0L, ini.WriteIniFile("Main", "Key", "first"))
        Assert.Equal(0L, ini.WriteIniFile("Main", "Key", "second  "))
        Assert.Equal(0L, ini.WriteIniFile("Other", "Key", "other"))
        Assert.Equal(0L, ini.WriteIniFile("Main", "Empty", ""))
        ' The second write replaced the first, and the trailing spaces written with it are gone on
        ' reading.
        Assert.Equal("second", ini.ReadIniFile("main", "KEY"))
        Assert.Equal("other", ini.ReadIniFile("Other", "Key"))
        Assert.Null(ini.ReadIniFile("Main", "Missing"))
        Assert.Null(ini.ReadIniFile("Missing", "Key"))
        ' An empty value reads as Nothing, just like a missing key.
        Assert.Null(ini.ReadIniFile("Main", "Empty"))
        Assert.Equal("ab", ini.StripTerminator("ab" & ChrW(0) & "  "))
    End Sub

    <Fact>
    Public Sub IniEntry_FailedWrite_ReturnsOneAfterItsMessage()
        DialogScript.FreshIniFile()
        Dim ini As New IniEntry With {.IniFile = "/no-such-folder/VALNETIA.ini"}
        Using script As New DialogScript
            script.On("3 : Unable to Write entry for /no-such-folder/VALNETIA.ini[Main]:Key=v", Sub(f) DialogScript.Click(f, "OK"))
            Assert.Equal(1L, ini.WriteIniFile("Main", "Key", "v"))
            script.AssertDone()
        End Using
    End Sub

    <Fact>
    Public Sub AppSource_WritesDefaultsOnFirstUse_ReadsTheNamedSource_AndSaves()
        Dim ini As New IniEntry With {.IniFile = DialogScript.FreshIniFile()}
        Dim defaults As New AppSource("Tool")
        Assert.Equal("The New Galbedex Group", defaults.Company)
        Assert.Equal("www.valnetia.example", ini.ReadIniFile("Source:VALNETIA", "WebSite"))

        ini.WriteIniFile("Tool", "Source", "Acme")
        ini.WriteIniFile("Source:Acme", "Company", "Acme Ltd")
        ini.WriteIniFile("Source:Acme", "WebSite", "www.acme.example")
        Dim named As New AppSource("Tool")
        Assert.Equal("Acme Ltd", named.Company)
        Assert.Equal("www.acme.example", named.Website)
        Assert.Null(named.Phone)

        Assert.Equal(0L, named.Save("Copy"))
        Dim section = IO.File.ReadAllLines(ini.IniFile).SkipWhile(Function(l) l <> "[Source:Copy]").Skip(1).TakeWhile(Function(l) Not l.StartsWith("["))
        ' Counts the nine lines between [Source:Copy] and the next header, so every field is
        ' written, Phone included.
        Assert.Equal(9, section.Count())
        Assert.Equal("Acme Ltd", ini.ReadIniFile("Source:Copy", "Company"))
        ' Phone was written empty, so it reads back as Nothing.
        Assert.Null(ini.ReadIniFile("Source:Copy", "Phone"))
    End Sub
End Class
