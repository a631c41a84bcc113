<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Analyse
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Analyse))
    Me.Label1 = New System.Windows.Forms.Label()
    Me.Label2 = New System.Windows.Forms.Label()
    Me.Label3 = New System.Windows.Forms.Label()
    Me.Label4 = New System.Windows.Forms.Label()
    Me.TXT_Wert = New System.Windows.Forms.TextBox()
    Me.TXT_X_Pos = New System.Windows.Forms.Label()
    Me.TXT_Y_Pos = New System.Windows.Forms.Label()
    Me.TXT_Color = New System.Windows.Forms.Label()
    Me.W_Bild = New System.Windows.Forms.PictureBox()
    Me.B_Start = New System.Windows.Forms.Button()
    Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
    Me.txt_Status = New System.Windows.Forms.Label()
    Me.Label5 = New System.Windows.Forms.Label()
    Me.TXT_Step = New System.Windows.Forms.ComboBox()
    Me.KEB1 = New System.Windows.Forms.Button()
    Me.FBW1 = New System.Windows.Forms.Button()
    Me.WBild1 = New System.Windows.Forms.TextBox()
    Me.Label6 = New System.Windows.Forms.Label()
    Me.Label7 = New System.Windows.Forms.Label()
    Me.L_Filename = New System.Windows.Forms.TextBox()
    Me.A_Bild = New System.Windows.Forms.PictureBox()
    Me.Label8 = New System.Windows.Forms.Label()
    Me.DBStep1_TXT = New System.Windows.Forms.ComboBox()
    Me.Label9 = New System.Windows.Forms.Label()
    Me.Psize_txt = New System.Windows.Forms.Label()
    CType(Me.W_Bild, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.A_Bild, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'Label1
    '
    Me.Label1.AutoSize = True
    Me.Label1.Location = New System.Drawing.Point(8, 75)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(38, 13)
    Me.Label1.TabIndex = 1
    Me.Label1.Text = "X-Pos:"
    '
    'Label2
    '
    Me.Label2.AutoSize = True
    Me.Label2.Location = New System.Drawing.Point(8, 101)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(38, 13)
    Me.Label2.TabIndex = 2
    Me.Label2.Text = "Y-Pos:"
    '
    'Label3
    '
    Me.Label3.AutoSize = True
    Me.Label3.Location = New System.Drawing.Point(8, 125)
    Me.Label3.Name = "Label3"
    Me.Label3.Size = New System.Drawing.Size(34, 13)
    Me.Label3.TabIndex = 3
    Me.Label3.Text = "Color:"
    '
    'Label4
    '
    Me.Label4.AutoSize = True
    Me.Label4.Location = New System.Drawing.Point(8, 177)
    Me.Label4.Name = "Label4"
    Me.Label4.Size = New System.Drawing.Size(33, 13)
    Me.Label4.TabIndex = 4
    Me.Label4.Text = "Wert:"
    '
    'TXT_Wert
    '
    Me.TXT_Wert.Location = New System.Drawing.Point(58, 170)
    Me.TXT_Wert.Name = "TXT_Wert"
    Me.TXT_Wert.Size = New System.Drawing.Size(76, 20)
    Me.TXT_Wert.TabIndex = 5
    '
    'TXT_X_Pos
    '
    Me.TXT_X_Pos.AutoSize = True
    Me.TXT_X_Pos.Location = New System.Drawing.Point(47, 74)
    Me.TXT_X_Pos.Name = "TXT_X_Pos"
    Me.TXT_X_Pos.Size = New System.Drawing.Size(13, 13)
    Me.TXT_X_Pos.TabIndex = 6
    Me.TXT_X_Pos.Text = "0"
    '
    'TXT_Y_Pos
    '
    Me.TXT_Y_Pos.AutoSize = True
    Me.TXT_Y_Pos.Location = New System.Drawing.Point(47, 101)
    Me.TXT_Y_Pos.Name = "TXT_Y_Pos"
    Me.TXT_Y_Pos.Size = New System.Drawing.Size(13, 13)
    Me.TXT_Y_Pos.TabIndex = 7
    Me.TXT_Y_Pos.Text = "0"
    '
    'TXT_Color
    '
    Me.TXT_Color.AutoSize = True
    Me.TXT_Color.Location = New System.Drawing.Point(47, 125)
    Me.TXT_Color.Name = "TXT_Color"
    Me.TXT_Color.Size = New System.Drawing.Size(43, 13)
    Me.TXT_Color.TabIndex = 8
    Me.TXT_Color.Text = "000000"
    '
    'W_Bild
    '
    Me.W_Bild.Location = New System.Drawing.Point(148, 72)
    Me.W_Bild.Name = "W_Bild"
    Me.W_Bild.Size = New System.Drawing.Size(500, 500)
    Me.W_Bild.TabIndex = 9
    Me.W_Bild.TabStop = False
    '
    'B_Start
    '
    Me.B_Start.Location = New System.Drawing.Point(16, 246)
    Me.B_Start.Name = "B_Start"
    Me.B_Start.Size = New System.Drawing.Size(109, 24)
    Me.B_Start.TabIndex = 10
    Me.B_Start.Text = "Start"
    Me.B_Start.UseVisualStyleBackColor = True
    '
    'ProgressBar1
    '
    Me.ProgressBar1.Location = New System.Drawing.Point(1, 525)
    Me.ProgressBar1.Name = "ProgressBar1"
    Me.ProgressBar1.Size = New System.Drawing.Size(141, 23)
    Me.ProgressBar1.TabIndex = 12
    '
    'txt_Status
    '
    Me.txt_Status.AutoSize = True
    Me.txt_Status.Location = New System.Drawing.Point(8, 551)
    Me.txt_Status.Name = "txt_Status"
    Me.txt_Status.Size = New System.Drawing.Size(37, 13)
    Me.txt_Status.TabIndex = 11
    Me.txt_Status.Text = "Status"
    '
    'Label5
    '
    Me.Label5.AutoSize = True
    Me.Label5.Location = New System.Drawing.Point(10, 145)
    Me.Label5.Name = "Label5"
    Me.Label5.Size = New System.Drawing.Size(29, 13)
    Me.Label5.TabIndex = 13
    Me.Label5.Text = "Step"
    '
    'TXT_Step
    '
    Me.TXT_Step.FormattingEnabled = True
    Me.TXT_Step.Items.AddRange(New Object() {"1", "2", "4", "8", "16"})
    Me.TXT_Step.Location = New System.Drawing.Point(59, 141)
    Me.TXT_Step.Name = "TXT_Step"
    Me.TXT_Step.Size = New System.Drawing.Size(77, 21)
    Me.TXT_Step.TabIndex = 14
    Me.TXT_Step.Text = "1"
    '
    'KEB1
    '
    Me.KEB1.Location = New System.Drawing.Point(471, 33)
    Me.KEB1.Name = "KEB1"
    Me.KEB1.Size = New System.Drawing.Size(78, 22)
    Me.KEB1.TabIndex = 32
    Me.KEB1.Text = "Laden"
    Me.KEB1.UseVisualStyleBackColor = True
    '
    'FBW1
    '
    Me.FBW1.Image = CType(resources.GetObject("FBW1.Image"), System.Drawing.Image)
    Me.FBW1.Location = New System.Drawing.Point(424, 33)
    Me.FBW1.Name = "FBW1"
    Me.FBW1.Size = New System.Drawing.Size(21, 18)
    Me.FBW1.TabIndex = 31
    Me.FBW1.UseVisualStyleBackColor = True
    '
    'WBild1
    '
    Me.WBild1.Location = New System.Drawing.Point(12, 33)
    Me.WBild1.Name = "WBild1"
    Me.WBild1.Size = New System.Drawing.Size(397, 20)
    Me.WBild1.TabIndex = 29
    '
    'Label6
    '
    Me.Label6.AutoSize = True
    Me.Label6.Location = New System.Drawing.Point(468, 9)
    Me.Label6.Name = "Label6"
    Me.Label6.Size = New System.Drawing.Size(114, 13)
    Me.Label6.TabIndex = 35
    Me.Label6.Text = "Wertungskonfiguration"
    '
    'Label7
    '
    Me.Label7.AutoSize = True
    Me.Label7.Location = New System.Drawing.Point(12, 9)
    Me.Label7.Name = "Label7"
    Me.Label7.Size = New System.Drawing.Size(69, 13)
    Me.Label7.TabIndex = 34
    Me.Label7.Text = "Wertungsbild"
    '
    'L_Filename
    '
    Me.L_Filename.Location = New System.Drawing.Point(11, 587)
    Me.L_Filename.Name = "L_Filename"
    Me.L_Filename.Size = New System.Drawing.Size(93, 20)
    Me.L_Filename.TabIndex = 36
    '
    'A_Bild
    '
    Me.A_Bild.Location = New System.Drawing.Point(686, 72)
    Me.A_Bild.Name = "A_Bild"
    Me.A_Bild.Size = New System.Drawing.Size(500, 500)
    Me.A_Bild.TabIndex = 37
    Me.A_Bild.TabStop = False
    '
    'Label8
    '
    Me.Label8.AutoSize = True
    Me.Label8.Location = New System.Drawing.Point(8, 202)
    Me.Label8.Name = "Label8"
    Me.Label8.Size = New System.Drawing.Size(47, 13)
    Me.Label8.TabIndex = 38
    Me.Label8.Text = "DB-Step"
    '
    'DBStep1_TXT
    '
    Me.DBStep1_TXT.FormattingEnabled = True
    Me.DBStep1_TXT.Items.AddRange(New Object() {"10", "5", "2"})
    Me.DBStep1_TXT.Location = New System.Drawing.Point(58, 199)
    Me.DBStep1_TXT.Name = "DBStep1_TXT"
    Me.DBStep1_TXT.Size = New System.Drawing.Size(78, 21)
    Me.DBStep1_TXT.TabIndex = 39
    Me.DBStep1_TXT.Text = "10"
    '
    'Label9
    '
    Me.Label9.AutoSize = True
    Me.Label9.Location = New System.Drawing.Point(16, 281)
    Me.Label9.Name = "Label9"
    Me.Label9.Size = New System.Drawing.Size(30, 13)
    Me.Label9.TabIndex = 40
    Me.Label9.Text = "Size:"
    '
    'Psize_txt
    '
    Me.Psize_txt.AutoSize = True
    Me.Psize_txt.Location = New System.Drawing.Point(55, 281)
    Me.Psize_txt.Name = "Psize_txt"
    Me.Psize_txt.Size = New System.Drawing.Size(25, 13)
    Me.Psize_txt.TabIndex = 41
    Me.Psize_txt.Text = "500"
    '
    'Analyse
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(1240, 619)
    Me.Controls.Add(Me.Psize_txt)
    Me.Controls.Add(Me.Label9)
    Me.Controls.Add(Me.DBStep1_TXT)
    Me.Controls.Add(Me.Label8)
    Me.Controls.Add(Me.A_Bild)
    Me.Controls.Add(Me.L_Filename)
    Me.Controls.Add(Me.Label6)
    Me.Controls.Add(Me.Label7)
    Me.Controls.Add(Me.KEB1)
    Me.Controls.Add(Me.FBW1)
    Me.Controls.Add(Me.WBild1)
    Me.Controls.Add(Me.TXT_Step)
    Me.Controls.Add(Me.Label5)
    Me.Controls.Add(Me.ProgressBar1)
    Me.Controls.Add(Me.txt_Status)
    Me.Controls.Add(Me.B_Start)
    Me.Controls.Add(Me.W_Bild)
    Me.Controls.Add(Me.TXT_Color)
    Me.Controls.Add(Me.TXT_Y_Pos)
    Me.Controls.Add(Me.TXT_X_Pos)
    Me.Controls.Add(Me.TXT_Wert)
    Me.Controls.Add(Me.Label4)
    Me.Controls.Add(Me.Label3)
    Me.Controls.Add(Me.Label2)
    Me.Controls.Add(Me.Label1)
    Me.Name = "Analyse"
    Me.Text = "Analyse"
    CType(Me.W_Bild, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.A_Bild, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)
    Me.PerformLayout()

End Sub
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents TXT_Wert As TextBox
    Friend WithEvents TXT_X_Pos As Label
    Friend WithEvents TXT_Y_Pos As Label
    Friend WithEvents TXT_Color As Label
    Friend WithEvents W_Bild As PictureBox
    Friend WithEvents B_Start As Button
    Friend WithEvents ProgressBar1 As ProgressBar
    Friend WithEvents txt_Status As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents TXT_Step As ComboBox
    Friend WithEvents KEB1 As Button
    Friend WithEvents FBW1 As Button
    Friend WithEvents WBild1 As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents L_Filename As TextBox
    Friend WithEvents A_Bild As PictureBox
    Friend WithEvents Label8 As Label
    Friend WithEvents DBStep1_TXT As ComboBox
    Friend WithEvents Label9 As Label
    Friend WithEvents Psize_txt As Label
End Class
