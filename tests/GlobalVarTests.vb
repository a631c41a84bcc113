''' <summary>
''' Checks that Color_cut strips only the leading pair of an eight-digit colour, and that
''' create_search_pixel scales its offsets with Durchmesser.
''' </summary>
Public Class GlobalVarTests
    <Fact>
    Public Sub ColorCutDropsTheAlphaPrefixOnly()
        Assert.Equal("1a2b3c", GlobalVar.Color_cut("ff1a2b3c"))
        Assert.Equal("Red", GlobalVar.Color_cut("Red"))
    End Sub

    <Fact>
    Public Sub CreateSearchPixelFollowsDurchmesser()
        GlobalVar.create_search_pixel()
        Assert.Equal({0, 9, -9, 0, 0, 6, -6, -6, 6}, GlobalVar.circle_x.Take(9))
        Assert.Equal(1, GlobalVar.circle_y(49))
        Assert.Equal(-3, GlobalVar.circle_y(56))

        GlobalVar.Durchmesser = 30
        GlobalVar.create_search_pixel()
        ' Restoring 18 leaves the arrays as computed for 30, whose outer offset 15 is half the
        ' diameter.
        GlobalVar.Durchmesser = 18
        Assert.Equal({0, 15, -15, 0, 0, 11, -11, -11, 11}, GlobalVar.circle_x.Take(9))
        Assert.Equal(-5, GlobalVar.circle_y(56))
    End Sub
End Class
