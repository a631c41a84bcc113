''' <summary>
''' Drives the program as a user does: the current folder is the program's folder, as when it is
''' started there, and modal dialogs are answered from a Timer on the test's own thread.
''' </summary>
Public MustInherit Class InProgramFolder
    Implements IDisposable

    Protected Const Prefix As String = "selvania-test-"

    Protected Sub New()
        Environment.CurrentDirectory = Application.StartupPath
    End Sub

    ''' <summary>Saves a picture of the given width and height in vertical bands of the colours.</summary>
    Protected Shared Function Picture(name As String, width As Integer, height As Integer, ParamArray bands As Color()) As String
        Using bmp As New Bitmap(width, height), gr = Graphics.FromImage(bmp)
            For i = 0 To bands.Length - 1
                Using brush As New SolidBrush(bands(i))
                    gr.FillRectangle(brush, i * width \ bands.Length, 0, width, height)
                End Using
            Next
            bmp.Save(name, Imaging.ImageFormat.Png)
        End Using
        Return name
    End Function

    ''' <summary>
    ''' Runs job while each modal dialog that it opens is handed to answer, once, after the dialog
    ''' has been open for a few ticks: Mono's file dialog deadlocks when it is closed while its
    ''' thumbnail thread is still drawing.
    ''' </summary>
    Protected Shared Sub Answering(job As Action, answer As Action(Of Form))
        Dim ticks As New Dictionary(Of Form, Integer)
        Using timer As New Timer With {.Interval = 50}
            AddHandler timer.Tick, Sub()
                                       For Each dialog In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal).ToList()
                                           ticks(dialog) = If(ticks.ContainsKey(dialog), ticks(dialog), 0) + 1
                                           If ticks(dialog) = 4 Then answer(dialog)
                                       Next
                                   End Sub
            timer.Start()
            job()
        End Using
    End Sub

    ''' <summary>The text of a MsgBox; Mono's message box draws it and keeps it in this field.</summary>
    Protected Shared Function MessageOf(box As Form) As String
        Return CStr(box.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box))
    End Function

    Protected Shared Sub Click(dialog As Form, text As String)
        dialog.Controls.OfType(Of Button).First(Function(b) b.Text = text).PerformClick()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        GlobalVar.Picsize = 500 ' its start value
        For Each f In Application.OpenForms.Cast(Of Form).ToList()
            f.Dispose()
        Next
        For Each name In Directory.GetFiles(Application.StartupPath, Prefix & "*").Append(GlobalVar.iniFile.Replace("\", "/"))
            File.Delete(name)
        Next
    End Sub
End Class
