<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' InProgramFolder runs each test in the program folder and, on Dispose, closes all forms and
''' deletes the prefixed files and the program's ini.
''' </summary>
Public Class AnalyseTests
    Inherits InProgramFolder

    <Fact>
    Public Sub StartOpensTheAnalyseWindowWithItsResources()
        Dim shown As Analyse = Nothing
        ' Invoke blocks until the program's window closes, so this timer, ticking on the same
        ' thread, closes the Analyse form once it is visible and lets Invoke return.
        Using timer As New Timer With {.Interval = 50}
            AddHandler timer.Tick, Sub()
                                       shown = Application.OpenForms.OfType(Of Analyse).FirstOrDefault()
                                       If shown IsNot Nothing AndAlso shown.Visible Then shown.Close()
                                   End Sub
            timer.Start()
            GetType(Analyse).Assembly.EntryPoint.Invoke(Nothing, Nothing)
        End Using
        Assert.NotNull(shown)
        Assert.NotNull(shown.FBW1.Image)
    End Sub

    <Fact>
    Public Sub BrowseWritesTheChosenNameIntoTheFieldAndTheIni()
        ' The dialog gets the full path, but the field and the ini must keep each name as Picture
        ' returned it: relative in the program folder and the subfolder, combined with
        ' BaseDirectory otherwise.
        Dim inFolder = Picture(Prefix & "browse.png", 300, 300, Color.Red)
        Dim inSubfolder = Picture(Path.Combine(Directory.CreateDirectory(Prefix & "dir").Name, "browse.png"), 300, 300, Color.Red)
        Dim elsewhere = Picture(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, Prefix & "browse.png"), 300, 300, Color.Red)
        For Each expected In {inFolder, inSubfolder, elsewhere}
            Dim chosen = Path.GetFullPath(expected)
            Dim form As New Analyse
            form.Show()
            Answering(Sub() form.FBW1.PerformClick(),
                      Sub(dialog)
                          ' The exact-type test skips derived combo boxes, leaving the empty plain
                          ' one that takes the file name.
                          dialog.Controls.OfType(Of ComboBox).First(Function(c) c.GetType Is GetType(ComboBox) AndAlso c.Text = "").Text = chosen
                          Click(dialog, "Open")
                      End Sub)
            Assert.Equal(expected, form.WBild1.Text)
            Assert.Equal(expected, INI.ReadIni("Files", "WBild1"))
        Next
        ' Dispose removes only prefixed files directly in the program folder, so this file and the
        ' subfolder are deleted here.
        File.Delete(elsewhere)
        Directory.Delete(Prefix & "dir", True)
    End Sub

    <Fact>
    Public Sub ReopenShowsTheStoredPictureName()
        ' The name is stored before the form exists, so it must reach the field by the time Show
        ' returns.
        INI.WriteIni("Files", "WBild1", Prefix & "stored.png")
        Dim form As New Analyse
        form.Show()
        Assert.Equal(Prefix & "stored.png", form.WBild1.Text)
    End Sub

    <Fact>
    Public Sub LadenLoadsPicturesInRangeAndRefusesOthers()
        Dim form As New Analyse
        form.Show()
        GlobalVar.Picsize = 500
        form.KEB1.PerformClick()
        Assert.Null(form.W_Bild.Image)

        ' 300 by 320 is inside the 300 to 500 range: the picture loads, Picsize becomes 300 and
        ' the picture's own ini records its name.
        form.WBild1.Text = Picture(Prefix & "laden.png", 300, 320, Color.Red)
        form.KEB1.PerformClick()
        Assert.NotNull(form.W_Bild.Image)
        Assert.Equal("300", form.Psize_txt.Text)
        Assert.Equal(300, GlobalVar.Picsize)
        Assert.Equal(form.WBild1.Text, BINI.ReadIni(form.WBild1.Text & ".ini", "Global", "Filename"))

        Dim messages As New List(Of String)
        form.WBild1.Text = Picture(Prefix & "small.png", 200, 200, Color.Red)
        ' The 200 pixel picture is refused with one message; Psize_txt shows 200 while Picsize
        ' keeps the last accepted 300.
        Answering(Sub() form.KEB1.PerformClick(),
                  Sub(box)
                      messages.Add(MessageOf(box))
                      box.Close()
                  End Sub)
        Assert.Equal({"Picture Size not in Range (300 - 500 Pixel)"}, messages)
        Assert.Equal("200", form.Psize_txt.Text)
        Assert.Equal(300, GlobalVar.Picsize)
    End Sub

    <Fact>
    Public Sub AnalyseAsksEachColourOnceAndWritesTheValues()
        ' Red fills columns 0 to 149 and blue 150 to 299, as the second band starts at 1 * 300 \
        ' 2.
        Dim name = Picture(Prefix & "analyse.png", 300, 300, Color.Red, Color.Blue)
        Dim answers As New Dictionary(Of String, String) From {{"ff0000", "5"}, {"0000ff", "9"}}
        Dim asked As New List(Of String)
        Dim messages As New List(Of String)
        ' A dialog with a TextBox is an input box asking about one colour; any other dialog is the
        ' closing message box.
        Dim analyse = Sub(reply As Func(Of String, String, String))
                          Dim form As New Analyse
                          form.Show()
                          form.WBild1.Text = name
                          form.KEB1.PerformClick()
                          Answering(Sub() form.B_Start.PerformClick(),
                                    Sub(dialog)
                                        Dim box = dialog.Controls.OfType(Of TextBox).FirstOrDefault()
                                        If box Is Nothing Then
                                            messages.Add(MessageOf(dialog))
                                            dialog.Close()
                                            Return
                                        End If
                                        Dim prompt = dialog.Controls.OfType(Of Label).First().Text
                                        ' In "neue Farbe ff0000 gefunden" the third word is the
                                        ' colour, "ff0000".
                                        Dim colour = prompt.Split(" "c)(2)
                                        asked.Add(prompt)
                                        box.Text = reply(colour, box.Text)
                                        Click(dialog, "OK")
                                    End Sub)
                      End Sub

        analyse(Function(colour, value) answers(colour))
        Assert.Equal({"neue Farbe ff0000 gefunden", "neue Farbe 0000ff gefunden"}, asked)
        Assert.Equal({"Analyse abgeschlossen"}, messages)
        ' The colour values go into the same picture ini that loading wrote the file name into.
        Dim ini = Application.StartupPath & "\" & name & ".ini"
        Assert.Equal("5", BINI.ReadIni(ini, "Colors", "ff0000"))
        Assert.Equal("9", BINI.ReadIni(ini, "Colors", "0000ff"))
        Dim lines = File.ReadAllLines(name & ".txt")
        ' Lines are x;y;value: 0;0 lies in the red band, 150;0 in the blue band's first column.
        Assert.All(lines, Sub(line) Assert.Matches("^\d+;\d+;[59]$", line))
        Assert.Contains("0;0;5", lines)
        Assert.Contains("150;0;9", lines)

        Dim proposed As New List(Of String)
        ' On a second run the input box proposes the stored values, so echoing them gives 5 then
        ' 9.
        analyse(Function(colour, value)
                    proposed.Add(value)
                    Return value
                End Function)
        Assert.Equal({"5", "9"}, proposed)
    End Sub
End Class
