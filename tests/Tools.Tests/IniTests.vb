Imports Quatevik.INI

''' <summary>
''' INI files through Quatevik_Ini and the IniRead/IniWrite functions.
''' </summary>
Public Class IniTests

    <Fact>
    Sub AnIniFileIsEditedSavedAndReadBack()
        ' GetTempFileName creates the file, which the next line overwrites.
        Dim f = Path.GetTempFileName()
        File.WriteAllText(f, "[db]" & vbCrLf & "host=localhost" & vbCrLf & "port=5432" & vbCrLf & "[ui]" & vbCrLf & "lang=fr" & vbCrLf)
        Dim ini As New Quatevik_Ini(f)
        Assert.Equal("localhost", ini.iniRead("db", "host"))
        Assert.True(ini.iniWrite("db", "user", "ann"))
        Assert.True(ini.deleteKey("db", "port"))
        ' Deleting "ui" removes the whole section, so only "db" is listed after reloading.
        Assert.True(ini.delete("ui"))
        Assert.True(ini.Save(f))
        ' This direct file write runs after Save, so the file read back next carries both the
        ' in-memory edits and this change.
        Assert.True(Fcts.IniWrite(f, "db", "host", "example.org"))

        Assert.Equal("example.org", Fcts.IniRead(f, "db", "host"))
        Dim back As New Quatevik_Ini(f)
        Assert.Equal({"db"}, back.getSections())
        Assert.Equal("ann", back.getValue("db", "user"))
        Assert.Equal("none", back.iniRead("db", "port", "none"))
        ' Save puts a comment line holding sQUATEVIK_INI_HEADER at the very top of the file.
        Assert.StartsWith(";" & sQUATEVIK_INI_HEADER, File.ReadAllText(f))
    End Sub

    <Fact>
    Sub MissingKeysGiveTheDefaultAndAnEmptyWriteDeletesTheKeyAndItsEmptySection()
        Dim ini As New Quatevik_Ini()
        Assert.True(ini.iniWrite("s", "k", "v"))
        ' A second write to the same key replaces the value rather than adding a key.
        Assert.True(ini.iniWrite("s", "k", "w"))
        Assert.Equal("w", ini.iniRead("s", "k", "d"))
        Assert.Equal("d", ini.iniRead("s", "missing", "d"))
        Assert.Equal("d", ini.iniRead("nosection", "k", "d"))
        ' A key containing brackets is refused.
        Assert.False(ini.iniWrite("s", "a[b]", "v"))
        Assert.True(ini.iniWrite("s", "other", "x"))
        ' An empty value deletes the key; the section survives because "other" is still in it.
        Assert.True(ini.iniWrite("s", "k", ""))
        Assert.Equal("d", ini.iniRead("s", "k", "d"))
        Assert.True(ini.hasSection("s"))
        ' A value of only whitespace also counts as empty, and removing the section's last key
        ' removes the section.
        Assert.True(ini.iniWrite("s", "other", " "))
        Assert.False(ini.hasSection("s"))
    End Sub

    <Fact>
    Sub LoadSplitsAKeyAtTheFirstEqualsSignAndSkipsComments()
        Dim f = Path.GetTempFileName()
        ' The padding around the key line, the comment lines and the second "=" inside the value
        ' are each checked below.
        File.WriteAllText(f, ";a note" & vbCrLf & "[urls]" & vbCrLf & ";home page" & vbCrLf & "  home=http://x/?a=1  " & vbCrLf)
        Dim ini As New Quatevik_Ini(f)
        Assert.Equal("http://x/?a=1", ini.getValue("urls", "home"))
        ' Comment lines are not counted as keys.
        Assert.Equal(1, ini.getNumberOfKeys())
    End Sub

    <Fact>
    Sub LoadingAMissingFileIsReportedAndLeavesTheIniEmpty()
        Ui.Run(Sub()
                   Ui.Answer("OK")
                   ' A missing file is reported rather than thrown; the ini then has no sections,
                   ' and reads fall back to their default.
                   Dim ini As New Quatevik_Ini(Path.Combine(Path.GetTempPath(), "no-such-file.ini"))
                   Assert.Equal(0, ini.getNumberOfSections())
                   Assert.Equal("d", ini.iniRead("s", "k", "d"))
               End Sub)
    End Sub
End Class
