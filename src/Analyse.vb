''' <summary>
''' Samples a chosen image on a grid, asks the user for a point value for each colour it has not
''' seen before, and writes the kept grid cells with their values to a text file. FBW1 stores the
''' picked path and KEB1 sets wFile and iniFile, then calls p_load to load the image and set
''' GlobalVar.Picsize. B_Start relies on those fields and that image. colorHash lives as long as the
''' form, so colours valued in one run are not asked again in the next. The scan runs column by
''' column, then row by row, marking cells at colour changes, then thins runs of equal values before
''' writing.
''' </summary>
Public Class Analyse
    Public iniFile As String
    Public wFile As String
    ''' <summary>
    ''' Maps the cut colour name to the point value typed by the user, stored as the Double that Val
    ''' returns.
    ''' </summary>
    Dim colorHash As New Hashtable

    Private Sub Analyse_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        WBild1.Text = INI.ReadIni("Files", "WBild1")
    End Sub

    Private Sub B_Start_Click(sender As Object, e As EventArgs) Handles B_Start.Click

        ' Both bounds run 0 to Picsize, one wider than the pixel range. Cells never set stay
        ' Nothing, which VB's = treats as equal to "", so they count as dropped below.
        Dim arr(GlobalVar.Picsize, GlobalVar.Picsize) As String
        Dim i As Integer
        Dim x As Integer
        Dim y As Integer
        ' Receives only the marked pixels and is shown in A_Bild at the end.
        Dim bmpFirst As New Bitmap(GlobalVar.Picsize, GlobalVar.Picsize)
        Dim circleLeft As Integer
        Dim circleTop As Integer
        Dim Value As String
        Dim txtFile As String
        ProgressBar1.Minimum = 0
        ProgressBar1.Maximum = GlobalVar.Picsize

        Dim gr As System.Drawing.Graphics
        Dim gr2 As System.Drawing.Graphics
        gr = W_Bild.CreateGraphics
        gr2 = A_Bild.CreateGraphics
        Dim circleSize As Integer
        circleSize = 10
        txtFile = wFile & ".txt"

        Dim myBrushRed As New SolidBrush(Color.Red)
        Dim myBrushBlue As New SolidBrush(Color.Blue)
        Dim myPen As New Pen(myBrushBlue)
        Dim myPen2 As New Pen(myBrushRed)
        Dim myPen3 As New Pen(myBrushRed)


        ' Only a path without a colon is treated as relative and placed under the startup folder,
        ' so "C:\x.ini" is left alone.
        If InStr(iniFile, ":") = 0 Then iniFile = Application.StartupPath & "\" & iniFile
        ' GetPixel reads this copy, so disposing it in Finally leaves W_Bild.Image untouched.
        Dim bmp As New Bitmap(W_Bild.Image)

        Try

            ' Seeding with pixel (1,1) makes the first sample count as a change only if it
            ' differs. previousColor is not reset between columns, so a column's first sample
            ' is compared with the previous column's last.
            Dim pixelColor As Color = bmp.GetPixel(1, 1)
            Dim previousColor As Color = pixelColor

            For i = 0 To GlobalVar.Picsize - 1 Step Val(TXT_Step.Text)

                For y = 0 To GlobalVar.Picsize - 1 Step Val(TXT_Step.Text)
                    pixelColor = bmp.GetPixel(i, y)
                    TXT_Color.Text = GlobalVar.Color_cut(pixelColor.Name)
                    ' A known colour only shows its value. A new one is circled on W_Bild and its
                    ' value asked for, with any value already stored under Colors offered as the
                    ' default, then written back.
                    If colorHash.ContainsKey(TXT_Color.Text) Then
                        TXT_Wert.Text = Str(colorHash(TXT_Color.Text).ToString)
                    Else
                        TXT_X_Pos.Text = Str(i)
                        TXT_Y_Pos.Text = Str(y)
                        ' circleSize / 2 is 5, so a sample at i = 20 gives left = 15 and the
                        ' circle is centred on the sample.
                        circleLeft = i - ((circleSize / 2))
                        circleTop = y - ((circleSize / 2))
                        gr.DrawEllipse(myPen, circleLeft, circleTop, circleSize, circleSize)
                        gr.DrawEllipse(myPen2, circleLeft + 1, circleTop + 1, circleSize - 2, circleSize - 2)
                        Value = "0"
                        If Not (BINI.ReadIni(iniFile, "Colors", TXT_Color.Text) = "") Then Value = BINI.ReadIni(iniFile, "Colors", TXT_Color.Text)
                        colorHash(TXT_Color.Text) = Val(InputBox("neue Farbe " & TXT_Color.Text & " gefunden", "Punkte Wert angeben", Value))
                        BINI.WriteIni(iniFile, "Colors", TXT_Color.Text, colorHash(TXT_Color.Text).ToString)
                        ' Repainting wipes the circles drawn through CreateGraphics, so they only
                        ' show while the input box is open.
                        W_Bild.Refresh()
                    End If
                    ' At a vertical colour change, both this sample and the pixel just above it
                    ' are kept, marking both sides of the border.
                    If (Not pixelColor = previousColor) Then
                        myPen3.Color = pixelColor
                        gr2.DrawEllipse(myPen3, i, y, 1, 1)
                        bmpFirst.SetPixel(i, y, pixelColor)
                        arr(i, y) = colorHash(GlobalVar.Color_cut(pixelColor.Name)).ToString
                        If y > 0 Then
                            myPen3.Color = previousColor
                            gr2.DrawEllipse(myPen3, i, y - 1, 1, 1)
                            bmpFirst.SetPixel(i, y - 1, previousColor)
                            arr(i, y - 1) = colorHash(GlobalVar.Color_cut(previousColor.Name)).ToString
                        End If
                    End If
                    ' Also keeps a fixed anchor grid: with DBStep1 = 10, cells (0,0), (0,10),
                    ' (10,0) and so on are kept whatever their colour.
                    If i Mod Val(DBStep1_TXT.Text) = 0 And y Mod (Val(DBStep1_TXT.Text)) = 0 Then
                        myPen3.Color = pixelColor
                        gr2.DrawEllipse(myPen3, i, y, 1, 1)
                        bmpFirst.SetPixel(i, y, pixelColor)
                        arr(i, y) = colorHash(GlobalVar.Color_cut(pixelColor.Name)).ToString
                    End If
                    ' Edge cells every 5 pixels are kept so the outline is written.
                    If (i = 0 And y Mod 5 = 0) Or (i = GlobalVar.Picsize - 1 And y Mod 5 = 0) _
                       Or (i Mod 5 = 0 And y = 0) Or (i Mod 5 = 0 And y = GlobalVar.Picsize - 1) Then
                        arr(i, y) = colorHash(GlobalVar.Color_cut(pixelColor.Name)).ToString
                    End If
                    previousColor = pixelColor
                Next
                ' Updated once per column; i never passes Picsize - 1, so it stays within Maximum.
                ProgressBar1.Value = (i)
                ' Lets the form repaint and the progress bar move during the long scan.
                Application.DoEvents()

            Next
            pixelColor = bmp.GetPixel(1, 1)
            previousColor = pixelColor

            ' The row pass uses the same step and grid as the column pass, so every colour it
            ' meets is already in colorHash and no new values are asked for.
            For y = 0 To GlobalVar.Picsize - 1 Step Val(TXT_Step.Text)

                For i = 0 To GlobalVar.Picsize - 1 Step Val(TXT_Step.Text)

                    pixelColor = bmp.GetPixel(i, y)
                    TXT_Color.Text = GlobalVar.Color_cut(pixelColor.Name)

                    If Not pixelColor = previousColor Then
                        myPen3.Color = pixelColor
                        gr2.DrawEllipse(myPen3, i, y, 1, 1)
                        bmpFirst.SetPixel(i, y, pixelColor)
                        arr(i, y) = colorHash(GlobalVar.Color_cut(pixelColor.Name)).ToString
                        ' Mirrors the column pass: at a horizontal change, the pixel to the left
                        ' is kept as well.
                        If i > 0 Then
                            myPen3.Color = previousColor
                            gr2.DrawEllipse(myPen3, i - 1, y, 1, 1)
                            bmpFirst.SetPixel(i - 1, y, previousColor)
                            arr(i - 1, y) = colorHash(GlobalVar.Color_cut(previousColor.Name)).ToString
                        End If
                    End If

                    previousColor = pixelColor

                Next
                ProgressBar1.Value = (y)
                Application.DoEvents()

            Next

            A_Bild.Image = bmpFirst

        Finally

            ' Runs even if a GetPixel call throws, so the copy and the drawing objects are always
            ' released.
            If Not bmp Is Nothing Then bmp.Dispose()
            gr.Dispose()
            gr2.Dispose()
            myPen.Dispose()
            myPen2.Dispose()
            myPen3.Dispose()
            myBrushRed.Dispose()
            myBrushBlue.Dispose()

        End Try

        ' Thins runs of equal values. Here y walks arr's first index, which holds the pixel x. For
        ' values 3,3,3,3,3 at 10..14, cells 11 to 13 are cleared and only 10 and 14 stay. For
        ' 3,3,3,3,7, only 11 and 12 are cleared.
        For y = 0 To GlobalVar.Picsize
            For x = 0 To GlobalVar.Picsize
                ' The limit Picsize - 5 keeps y + 4 inside the array.
                If (y < GlobalVar.Picsize - 5) = True Then
                    If Not (arr(y, x) = "") Then
                        If arr(y, x) = arr(y + 1, x) And arr(y, x) = arr(y + 2, x) And arr(y, x) = arr(y + 3, x) Then
                            arr(y + 1, x) = ""
                            arr(y + 2, x) = ""
                            If (arr(y, x) = arr(y + 4, x)) Then
                                arr(y + 3, x) = ""
                            End If
                        End If
                    End If
                End If
                If (x < GlobalVar.Picsize - 5) = True Then
                    ' Same thinning along the second index. Unlike the first index, empty cells
                    ' are not skipped, but clearing empty cells changes nothing.
                    If arr(y, x) = arr(y, x + 1) And arr(y, x) = arr(y, x + 2) And arr(y, x) = arr(y, x + 3) Then
                        arr(y, x + 1) = ""
                        arr(y, x + 2) = ""
                        If (arr(y, x) = arr(y, x + 4)) Then
                            arr(y, x + 3) = ""
                        End If
                    End If
                End If
            Next
        Next
        MsgBox("Analyse abgeschlossen")
        Dim objWriter As IO.StreamWriter
        ' False overwrites any earlier result. Each line is first index, second index and value,
        ' for example "20;35;5", where 20 is the pixel x.
        objWriter = My.Computer.FileSystem.OpenTextFileWriter(txtFile, False)
        For y = 0 To GlobalVar.Picsize
            For x = 0 To GlobalVar.Picsize
                If Not (arr(y, x) = "") Then
                    objWriter.WriteLine(y & ";" & x & ";" & arr(y, x))
                End If
            Next
        Next
        objWriter.Close()
    End Sub
    ''' <summary>
    ''' Replaces the shown image with wFile and then disposes the old one. Only the width is
    ''' checked, and Picsize is used for both dimensions. If the width is out of range, Picsize
    ''' keeps its previous value.
    ''' </summary>
    Public Sub p_load()
        Dim Psize As Integer
        Dim oldImage As System.Drawing.Image = W_Bild.Image
        W_Bild.Image = System.Drawing.Image.FromFile(wFile)
        If Not oldImage Is Nothing Then oldImage.Dispose()
        W_Bild.Refresh()
        Psize = W_Bild.Image.Width
        Psize_txt.Text = Psize
        If Psize >= GlobalVar.MinPicsize And Psize <= GlobalVar.MaxPicsize Then

            GlobalVar.Picsize = Psize

        Else

            MsgBox("Picture Size not in Range (" & GlobalVar.MinPicsize & " - " & GlobalVar.MaxPicsize & " Pixel)")

        End If
    End Sub

    ''' <summary>
    ''' The config and output names extend the image path, so "bild.png" gives "bild.png.ini" and,
    ''' in B_Start, "bild.png.txt".
    ''' </summary>
    Private Sub KEB1_Click(sender As Object, e As EventArgs) Handles KEB1.Click
        If Not WBild1.Text = "" Then
            Dim configFile As String
            configFile = WBild1.Text & ".ini"
            iniFile = configFile
            wFile = WBild1.Text
            p_load()
            BINI.WriteIni(configFile, "Global", "Filename", WBild1.Text)
        End If
    End Sub
    Private Sub FBW1_Click(sender As Object, e As EventArgs) Handles FBW1.Click
        Dim openFileDialog1 As New OpenFileDialog()

        openFileDialog1.Title = "Open File Dialog"
        openFileDialog1.InitialDirectory = Application.StartupPath
        openFileDialog1.Filter = "Images (*.jpg;*.gif;*.png)|*.jpg;*.gif;*.png"
        openFileDialog1.FilterIndex = 1


        openFileDialog1.RestoreDirectory = True

        If openFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

            ' InStr returning 1 means the file lies under the startup folder. Mid starts at Len +
            ' 2, skipping the folder and its separator, so with startup "C:\App", the file
            ' "C:\App\img\a.png" is stored as "img\a.png".
            If InStr(openFileDialog1.FileName(), Application.StartupPath & System.IO.Path.DirectorySeparatorChar) = 1 Then
                INI.WriteIni("Files", "WBild1", Mid(openFileDialog1.FileName(), Len(Application.StartupPath) + 2))
                WBild1.Text = Mid(openFileDialog1.FileName(), Len(Application.StartupPath) + 2)
            Else
                INI.WriteIni("Files", "WBild1", openFileDialog1.FileName())
                WBild1.Text = openFileDialog1.FileName()
            End If
        End If
    End Sub


    Private Sub DBStep1_TXT_SelectedIndexChanged(sender As Object, e As EventArgs) Handles DBStep1_TXT.SelectedIndexChanged

    End Sub
End Class
