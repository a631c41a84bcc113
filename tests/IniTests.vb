''' <summary>
''' Exercises both ini helpers: INI keeps program settings in selvania.ini beside the program, while
''' BINI works on a named file, replacing values in place and reading an empty string for anything
''' absent.
''' </summary>
Public Class IniTests
    Inherits InProgramFolder

    <Fact>
    Public Sub IniKeepsValuesInSelvaniaIniBesideTheProgram()
        INI.WriteIni("Files", "WBild1", "bild.png")
        Assert.Equal("bild.png", INI.ReadIni("Files", "WBild1"))
        Assert.Equal({"[Files]", "WBild1=bild.png"}, File.ReadAllLines(Path.Combine(Application.StartupPath, "selvania.ini")))
    End Sub

    <Fact>
    Public Sub BiniReplacesAValueAndKeepsTheOthers()
        Dim name = Prefix & "bini.ini"
        BINI.WriteIni(name, "Colors", "ff0000", "5")
        BINI.WriteIni(name, "Colors", "0000ff", "9")
        BINI.WriteIni(name, "Global", "Filename", "bild.png")
        BINI.WriteIni(name, "Colors", "ff0000", "7")
        Assert.Equal("7", BINI.ReadIni(name, "Colors", "ff0000"))
        Assert.Equal("9", BINI.ReadIni(name, "Colors", "0000ff"))
        Assert.Equal("bild.png", BINI.ReadIni(name, "Global", "Filename"))
        ' A replaced key keeps its line, and sections appear in the order first written.
        Assert.Equal({"[Colors]", "ff0000=7", "0000ff=9", "[Global]", "Filename=bild.png"}, File.ReadAllLines(name))
    End Sub

    <Fact>
    Public Sub MissingSectionKeyOrFileReadsEmpty()
        Dim name = Prefix & "missing.ini"
        ' Reading before the file exists returns empty as well.
        Assert.Equal("", BINI.ReadIni(name, "Colors", "ff0000"))
        BINI.WriteIni(name, "Colors", "ff0000", "5")
        Assert.Equal("", BINI.ReadIni(name, "Colors", "00ff00"))
        Assert.Equal("", BINI.ReadIni(name, "Global", "ff0000"))
    End Sub
End Class
