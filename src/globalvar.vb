''' <summary>
''' Holds the program's shared settings: a diameter, a point count, the INI file path and image
''' sizes. It also holds two arrays that create_search_pixel fills with whole-number x/y offsets of
''' a point pattern around a centre. The arrays stay all zero until create_search_pixel runs. That
''' method reads Durchmesser each time it is called, so a changed diameter needs another call.
''' Color_cut removes a leading "ff" from a colour string and keeps the last six characters.
''' </summary>
Public Class Definitions
End Class

Module GlobalVar
    '' Global Variables
    Public Durchmesser As Integer = 18        ' Durchmesser of circle in mm
    Public Messpunkte As Integer = 56         ' Measure Poinst
    ''' <summary>
    ''' The full path is built once, when the module is first used, in the startup folder, so
    ''' INI.WriteIni and INI.ReadIni always use this one file.
    ''' </summary>
    Public iniFile As String = Application.StartupPath & "\selvania.ini"
    '' Arrays of circle-points
    Public circle_x(Messpunkte) As Integer
    ''' <summary>
    ''' A VB array bound is the highest index, so each array has 57 entries, indices 0 to 56, which
    ''' are exactly the ones create_search_pixel sets. The size is fixed when the module
    ''' initialises, so changing Messpunkte later does not resize them.
    ''' </summary>
    Public circle_y(Messpunkte) As Integer
    '' factor of circle points
    Public drawfactor As Single = 0.04
    Public Picsize As Integer = 500  ' 500x500 pixel image size
    Public MaxPicsize As Integer = 500
    Public MinPicsize As Integer = 300

    ''' <summary>
    ''' Sets index 0 to the centre and the rest on concentric rings whose radius is a fraction of
    ''' half the diameter. With Durchmesser 18: 1 to 16 are on radius 9, 17 to 20 on 6.3, 21 to 24
    ''' on 3.6, 25 to 40 on 7.2, 41 to 48 on 5.4, 49 to 52 on 1.8, and 53 to 56 on 3.15.
    ''' </summary>
    Public Sub create_search_pixel()
        Dim Durchmesserklein, Durchmessergross As Integer
        ' Converts degrees to radians using 3.1415 for pi; the error is far smaller than the
        ' rounding to whole numbers that follows.
        Dim faktor As Single = 3.1415 / 180
        ' Kleiner Kreis
        Durchmesserklein = Durchmesser / 6
        ' Mittelkreis
        Durchmessergross = Durchmesser / 2

        ' Durchmessergross is a whole number: 18 / 2 gives 9, while an odd diameter such as 19
        ' gives 9.5, which rounds to the even 10.
        circle_x(0) = 0
        circle_y(0) = 0
        circle_x(1) = Durchmessergross
        circle_y(1) = 0
        circle_x(2) = -Durchmessergross
        circle_y(2) = 0
        circle_x(3) = 0
        circle_y(3) = Durchmessergross
        circle_x(4) = 0
        circle_y(4) = -Durchmessergross
        ' Each product is a Double that is rounded to the nearest integer on assignment. For
        ' example, cos(45°) × 9 ≈ 6.36, so 6 is stored in both circle_x(5) and circle_y(5).
        circle_x(5) = Math.Cos(faktor * 45) * Durchmessergross
        circle_y(5) = Math.Sin(faktor * 45) * Durchmessergross

        circle_x(6) = Math.Cos(faktor * 135) * Durchmessergross
        circle_y(6) = Math.Sin(faktor * 135) * Durchmessergross

        circle_x(7) = Math.Cos(faktor * 225) * Durchmessergross
        circle_y(7) = Math.Sin(faktor * 225) * Durchmessergross

        circle_x(8) = Math.Cos(faktor * 315) * Durchmessergross
        circle_y(8) = Math.Sin(faktor * 315) * Durchmessergross

        ' These eight angles fall between the axes and the diagonals, so with indices 1 to 8 the
        ' outer ring has 16 points about 22.5 degrees apart.
        circle_x(9) = Math.Cos(faktor * 22) * Durchmessergross
        circle_y(9) = Math.Sin(faktor * 22) * Durchmessergross

        circle_x(10) = Math.Cos(faktor * 67) * Durchmessergross
        circle_y(10) = Math.Sin(faktor * 67) * Durchmessergross

        circle_x(11) = Math.Cos(faktor * 112) * Durchmessergross
        circle_y(11) = Math.Sin(faktor * 112) * Durchmessergross

        circle_x(12) = Math.Cos(faktor * 157) * Durchmessergross
        circle_y(12) = Math.Sin(faktor * 157) * Durchmessergross

        circle_x(13) = Math.Cos(faktor * 202) * Durchmessergross
        circle_y(13) = Math.Sin(faktor * 202) * Durchmessergross

        circle_x(14) = Math.Cos(faktor * 247) * Durchmessergross
        circle_y(14) = Math.Sin(faktor * 247) * Durchmessergross

        circle_x(15) = Math.Cos(faktor * 292) * Durchmessergross
        circle_y(15) = Math.Sin(faktor * 292) * Durchmessergross

        circle_x(16) = Math.Cos(faktor * 337) * Durchmessergross
        circle_y(16) = Math.Sin(faktor * 337) * Durchmessergross

        ' 9 × 0.7 = 6.3 rounds to 6, giving (6,0), (0,6), (-6,0) and (0,-6). The tiny leftover
        ' sine or cosine at 90, 180 and 270 degrees, caused by the shortened pi, disappears in the
        ' rounding.
        circle_x(17) = Math.Cos(faktor * 0) * Durchmessergross * 0.7
        circle_y(17) = Math.Sin(faktor * 0) * Durchmessergross * 0.7

        circle_x(18) = Math.Cos(faktor * 90) * Durchmessergross * 0.7
        circle_y(18) = Math.Sin(faktor * 90) * Durchmessergross * 0.7

        circle_x(19) = Math.Cos(faktor * 180) * Durchmessergross * 0.7
        circle_y(19) = Math.Sin(faktor * 180) * Durchmessergross * 0.7

        circle_x(20) = Math.Cos(faktor * 270) * Durchmessergross * 0.7
        circle_y(20) = Math.Sin(faktor * 270) * Durchmessergross * 0.7

        ' 9 × 0.4 × cos(45°) ≈ 2.55 rounds to 3, so these diagonal points are (±3, ±3).
        circle_x(21) = Math.Cos(faktor * 45) * Durchmessergross * 0.4
        circle_y(21) = Math.Sin(faktor * 45) * Durchmessergross * 0.4

        circle_x(22) = Math.Cos(faktor * 135) * Durchmessergross * 0.4
        circle_y(22) = Math.Sin(faktor * 135) * Durchmessergross * 0.4

        circle_x(23) = Math.Cos(faktor * 225) * Durchmessergross * 0.4
        circle_y(23) = Math.Sin(faktor * 225) * Durchmessergross * 0.4

        circle_x(24) = Math.Cos(faktor * 315) * Durchmessergross * 0.4
        circle_y(24) = Math.Sin(faktor * 315) * Durchmessergross * 0.4

        ' A second 16-point ring at radius 7.2, stepping about 22.5 degrees from 12 degrees, so
        ' its points sit between those of the outer ring.
        circle_x(25) = Math.Cos(faktor * 12) * Durchmessergross * 0.8
        circle_y(25) = Math.Sin(faktor * 12) * Durchmessergross * 0.8

        circle_x(26) = Math.Cos(faktor * 34) * Durchmessergross * 0.8
        circle_y(26) = Math.Sin(faktor * 34) * Durchmessergross * 0.8

        circle_x(27) = Math.Cos(faktor * 57) * Durchmessergross * 0.8
        circle_y(27) = Math.Sin(faktor * 57) * Durchmessergross * 0.8

        circle_x(28) = Math.Cos(faktor * 79) * Durchmessergross * 0.8
        circle_y(28) = Math.Sin(faktor * 79) * Durchmessergross * 0.8

        circle_x(29) = Math.Cos(faktor * 102) * Durchmessergross * 0.8
        circle_y(29) = Math.Sin(faktor * 102) * Durchmessergross * 0.8

        circle_x(30) = Math.Cos(faktor * 124) * Durchmessergross * 0.8
        circle_y(30) = Math.Sin(faktor * 124) * Durchmessergross * 0.8

        circle_x(31) = Math.Cos(faktor * 147) * Durchmessergross * 0.8
        circle_y(31) = Math.Sin(faktor * 147) * Durchmessergross * 0.8

        circle_x(32) = Math.Cos(faktor * 169) * Durchmessergross * 0.8
        circle_y(32) = Math.Sin(faktor * 169) * Durchmessergross * 0.8

        circle_x(33) = Math.Cos(faktor * 192) * Durchmessergross * 0.8
        circle_y(33) = Math.Sin(faktor * 192) * Durchmessergross * 0.8

        circle_x(34) = Math.Cos(faktor * 214) * Durchmessergross * 0.8
        circle_y(34) = Math.Sin(faktor * 214) * Durchmessergross * 0.8

        circle_x(35) = Math.Cos(faktor * 237) * Durchmessergross * 0.8
        circle_y(35) = Math.Sin(faktor * 237) * Durchmessergross * 0.8

        circle_x(36) = Math.Cos(faktor * 259) * Durchmessergross * 0.8
        circle_y(36) = Math.Sin(faktor * 259) * Durchmessergross * 0.8

        circle_x(37) = Math.Cos(faktor * 282) * Durchmessergross * 0.8
        circle_y(37) = Math.Sin(faktor * 282) * Durchmessergross * 0.8

        circle_x(38) = Math.Cos(faktor * 304) * Durchmessergross * 0.8
        circle_y(38) = Math.Sin(faktor * 304) * Durchmessergross * 0.8

        circle_x(39) = Math.Cos(faktor * 327) * Durchmessergross * 0.8
        circle_y(39) = Math.Sin(faktor * 327) * Durchmessergross * 0.8

        circle_x(40) = Math.Cos(faktor * 349) * Durchmessergross * 0.8
        circle_y(40) = Math.Sin(faktor * 349) * Durchmessergross * 0.8

        circle_x(41) = Math.Cos(faktor * 22) * Durchmessergross * 0.6
        circle_y(41) = Math.Sin(faktor * 22) * Durchmessergross * 0.6

        circle_x(42) = Math.Cos(faktor * 67) * Durchmessergross * 0.6
        circle_y(42) = Math.Sin(faktor * 67) * Durchmessergross * 0.6

        circle_x(43) = Math.Cos(faktor * 112) * Durchmessergross * 0.6
        circle_y(43) = Math.Sin(faktor * 112) * Durchmessergross * 0.6

        circle_x(44) = Math.Cos(faktor * 157) * Durchmessergross * 0.6
        circle_y(44) = Math.Sin(faktor * 157) * Durchmessergross * 0.6

        circle_x(45) = Math.Cos(faktor * 202) * Durchmessergross * 0.6
        circle_y(45) = Math.Sin(faktor * 202) * Durchmessergross * 0.6

        circle_x(46) = Math.Cos(faktor * 247) * Durchmessergross * 0.6
        circle_y(46) = Math.Sin(faktor * 247) * Durchmessergross * 0.6

        circle_x(47) = Math.Cos(faktor * 292) * Durchmessergross * 0.6
        circle_y(47) = Math.Sin(faktor * 292) * Durchmessergross * 0.6

        circle_x(48) = Math.Cos(faktor * 337) * Durchmessergross * 0.6
        circle_y(48) = Math.Sin(faktor * 337) * Durchmessergross * 0.6

        ' 9 × 0.2 × cos(45°) ≈ 1.27 rounds to 1, giving (±1, ±1).
        circle_x(49) = Math.Cos(faktor * 45) * Durchmessergross * 0.2
        circle_y(49) = Math.Sin(faktor * 45) * Durchmessergross * 0.2

        circle_x(50) = Math.Cos(faktor * 135) * Durchmessergross * 0.2
        circle_y(50) = Math.Sin(faktor * 135) * Durchmessergross * 0.2

        circle_x(51) = Math.Cos(faktor * 225) * Durchmessergross * 0.2
        circle_y(51) = Math.Sin(faktor * 225) * Durchmessergross * 0.2

        circle_x(52) = Math.Cos(faktor * 315) * Durchmessergross * 0.2
        circle_y(52) = Math.Sin(faktor * 315) * Durchmessergross * 0.2

        ' 9 × 0.35 = 3.15 rounds to 3.
        circle_x(53) = Durchmessergross * 0.35
        circle_y(53) = 0

        circle_x(54) = -Durchmessergross * 0.35
        circle_y(54) = 0

        circle_x(55) = 0
        circle_y(55) = Durchmessergross * 0.35

        circle_x(56) = 0
        circle_y(56) = -Durchmessergross * 0.35

    End Sub

    '' Does Color-cut for imported color to clean color name
    Public Function Color_cut(ByVal Colorname As String) As String
        Dim outputColorname As String
        ' InStr counts from 1 and returns 1 only when the text starts with "ff". Under the default
        ' binary compare, an upper-case "FF" does not match. For "ff1a2b3c", Right keeps "1a2b3c",
        ' and a text shorter than six characters is returned whole.
        If InStr(Colorname, "ff") = 1 Then
            outputColorname = Right(Colorname, 6)
        Else : outputColorname = Colorname
        End If
        Return outputColorname
    End Function
End Module
