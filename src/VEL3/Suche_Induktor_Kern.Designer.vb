<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Suche_Induktor_Kern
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
        Me.Status_ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.Status_Label = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ListBox4 = New System.Windows.Forms.ListBox()
        Me.ListBox3 = New System.Windows.Forms.ListBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ListBox2 = New System.Windows.Forms.ListBox()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Tol_Dimension_TextBox = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.H_TextBox = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.DI_TextBox = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.DA_TextBox = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.L_TextBox_max = New System.Windows.Forms.TextBox()
        Me.freq_TextBox = New System.Windows.Forms.TextBox()
        Me.L_TextBox_min = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.R_TextBox_min = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Ring_Kerne_Results = New System.Windows.Forms.DataGridView()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.R_TextBox_max = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        CType(Me.Ring_Kerne_Results, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Status_ProgressBar1
        '
        Me.Status_ProgressBar1.Location = New System.Drawing.Point(12, 274)
        Me.Status_ProgressBar1.Name = "Status_ProgressBar1"
        Me.Status_ProgressBar1.Size = New System.Drawing.Size(965, 10)
        Me.Status_ProgressBar1.TabIndex = 23
        '
        'Status_Label
        '
        Me.Status_Label.AutoSize = True
        Me.Status_Label.Location = New System.Drawing.Point(14, 258)
        Me.Status_Label.Name = "Status_Label"
        Me.Status_Label.Size = New System.Drawing.Size(38, 13)
        Me.Status_Label.TabIndex = 22
        Me.Status_Label.Text = "wait...."
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(933, 453)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(39, 20)
        Me.Label5.TabIndex = 21
        Me.Label5.Text = "==>"
        Me.Label5.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(770, 462)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(25, 13)
        Me.Label4.TabIndex = 20
        Me.Label4.Text = "==>"
        Me.Label4.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(753, 443)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 13)
        Me.Label3.TabIndex = 19
        Me.Label3.Text = "Mue Daten"
        Me.Label3.Visible = False
        '
        'ListBox4
        '
        Me.ListBox4.FormattingEnabled = True
        Me.ListBox4.Location = New System.Drawing.Point(826, 443)
        Me.ListBox4.Name = "ListBox4"
        Me.ListBox4.Size = New System.Drawing.Size(91, 30)
        Me.ListBox4.TabIndex = 18
        Me.ListBox4.Visible = False
        '
        'ListBox3
        '
        Me.ListBox3.FormattingEnabled = True
        Me.ListBox3.Location = New System.Drawing.Point(626, 443)
        Me.ListBox3.Name = "ListBox3"
        Me.ListBox3.Size = New System.Drawing.Size(121, 30)
        Me.ListBox3.TabIndex = 17
        Me.ListBox3.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(572, 443)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(44, 13)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "Filter =>"
        Me.Label2.Visible = False
        '
        'ListBox2
        '
        Me.ListBox2.FormattingEnabled = True
        Me.ListBox2.Location = New System.Drawing.Point(449, 443)
        Me.ListBox2.Name = "ListBox2"
        Me.ListBox2.Size = New System.Drawing.Size(117, 30)
        Me.ListBox2.TabIndex = 15
        Me.ListBox2.Visible = False
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Location = New System.Drawing.Point(202, 443)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(241, 30)
        Me.ListBox1.TabIndex = 14
        Me.ListBox1.Visible = False
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(222, 164)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(21, 13)
        Me.Label14.TabIndex = 63
        Me.Label14.Text = "[%]"
        '
        'Tol_Dimension_TextBox
        '
        Me.Tol_Dimension_TextBox.Location = New System.Drawing.Point(119, 161)
        Me.Tol_Dimension_TextBox.Name = "Tol_Dimension_TextBox"
        Me.Tol_Dimension_TextBox.Size = New System.Drawing.Size(97, 20)
        Me.Tol_Dimension_TextBox.TabIndex = 62
        Me.Tol_Dimension_TextBox.Text = "10"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(75, 164)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(42, 13)
        Me.Label15.TabIndex = 61
        Me.Label15.Text = "Tol +/-:"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(490, 138)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(29, 13)
        Me.Label16.TabIndex = 60
        Me.Label16.Text = "[mm]"
        '
        'H_TextBox
        '
        Me.H_TextBox.Location = New System.Drawing.Point(387, 135)
        Me.H_TextBox.Name = "H_TextBox"
        Me.H_TextBox.Size = New System.Drawing.Size(97, 20)
        Me.H_TextBox.TabIndex = 59
        Me.H_TextBox.Text = "15"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(363, 138)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(18, 13)
        Me.Label17.TabIndex = 58
        Me.Label17.Text = "H:"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(315, 138)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(29, 13)
        Me.Label18.TabIndex = 57
        Me.Label18.Text = "[mm]"
        '
        'DI_TextBox
        '
        Me.DI_TextBox.Location = New System.Drawing.Point(212, 135)
        Me.DI_TextBox.Name = "DI_TextBox"
        Me.DI_TextBox.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.DI_TextBox.Size = New System.Drawing.Size(97, 20)
        Me.DI_TextBox.TabIndex = 56
        Me.DI_TextBox.Text = "25"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(188, 138)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(21, 13)
        Me.Label19.TabIndex = 55
        Me.Label19.Text = "DI:"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(141, 138)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(29, 13)
        Me.Label20.TabIndex = 54
        Me.Label20.Text = "[mm]"
        '
        'DA_TextBox
        '
        Me.DA_TextBox.Location = New System.Drawing.Point(38, 135)
        Me.DA_TextBox.Name = "DA_TextBox"
        Me.DA_TextBox.Size = New System.Drawing.Size(97, 20)
        Me.DA_TextBox.TabIndex = 53
        Me.DA_TextBox.Text = "40"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(14, 138)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(25, 13)
        Me.Label21.TabIndex = 52
        Me.Label21.Text = "DA:"
        '
        'L_TextBox_max
        '
        Me.L_TextBox_max.Location = New System.Drawing.Point(217, 83)
        Me.L_TextBox_max.Name = "L_TextBox_max"
        Me.L_TextBox_max.Size = New System.Drawing.Size(97, 20)
        Me.L_TextBox_max.TabIndex = 50
        Me.L_TextBox_max.Text = "10"
        '
        'freq_TextBox
        '
        Me.freq_TextBox.Location = New System.Drawing.Point(403, 70)
        Me.freq_TextBox.Name = "freq_TextBox"
        Me.freq_TextBox.Size = New System.Drawing.Size(81, 20)
        Me.freq_TextBox.TabIndex = 47
        Me.freq_TextBox.Text = "1"
        '
        'L_TextBox_min
        '
        Me.L_TextBox_min.Location = New System.Drawing.Point(38, 86)
        Me.L_TextBox_min.Name = "L_TextBox_min"
        Me.L_TextBox_min.Size = New System.Drawing.Size(97, 20)
        Me.L_TextBox_min.TabIndex = 44
        Me.L_TextBox_min.Text = "5e-6"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(145, 86)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(57, 13)
        Me.Label9.TabIndex = 43
        Me.Label9.Text = "<= L[H] =<"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(51, 41)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(52, 13)
        Me.Label7.TabIndex = 42
        Me.Label7.Text = "min value"
        '
        'R_TextBox_min
        '
        Me.R_TextBox_min.Location = New System.Drawing.Point(38, 57)
        Me.R_TextBox_min.Name = "R_TextBox_min"
        Me.R_TextBox_min.Size = New System.Drawing.Size(97, 20)
        Me.R_TextBox_min.TabIndex = 41
        Me.R_TextBox_min.Text = "50"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(140, 60)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(71, 13)
        Me.Label6.TabIndex = 40
        Me.Label6.Text = "<= R[ohm] =<"
        '
        'Ring_Kerne_Results
        '
        Me.Ring_Kerne_Results.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Ring_Kerne_Results.Location = New System.Drawing.Point(12, 290)
        Me.Ring_Kerne_Results.Name = "Ring_Kerne_Results"
        Me.Ring_Kerne_Results.Size = New System.Drawing.Size(965, 126)
        Me.Ring_Kerne_Results.TabIndex = 39
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(12, 215)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(120, 25)
        Me.Button1.TabIndex = 64
        Me.Button1.Text = "search data......"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(12, 431)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(120, 25)
        Me.Button2.TabIndex = 65
        Me.Button2.Text = "use selectected data"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'R_TextBox_max
        '
        Me.R_TextBox_max.Location = New System.Drawing.Point(217, 57)
        Me.R_TextBox_max.Name = "R_TextBox_max"
        Me.R_TextBox_max.Size = New System.Drawing.Size(97, 20)
        Me.R_TextBox_max.TabIndex = 66
        Me.R_TextBox_max.Text = "1000"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(234, 41)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(55, 13)
        Me.Label1.TabIndex = 67
        Me.Label1.Text = "max value"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(142, 41)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(63, 13)
        Me.Label22.TabIndex = 68
        Me.Label22.Text = "target value"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(320, 73)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(77, 13)
        Me.Label8.TabIndex = 69
        Me.Label8.Text = "@ Frequency :"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(506, 73)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(35, 13)
        Me.Label11.TabIndex = 70
        Me.Label11.Text = "[MHz]"
        '
        'Suche_Induktor_Kern
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(993, 495)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.R_TextBox_max)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Tol_Dimension_TextBox)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.H_TextBox)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.DI_TextBox)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.DA_TextBox)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.L_TextBox_max)
        Me.Controls.Add(Me.freq_TextBox)
        Me.Controls.Add(Me.L_TextBox_min)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.R_TextBox_min)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Ring_Kerne_Results)
        Me.Controls.Add(Me.Status_ProgressBar1)
        Me.Controls.Add(Me.Status_Label)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ListBox4)
        Me.Controls.Add(Me.ListBox3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ListBox2)
        Me.Controls.Add(Me.ListBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Name = "Suche_Induktor_Kern"
        Me.Text = "search data for core"
        CType(Me.Ring_Kerne_Results, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Status_ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Status_Label As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ListBox4 As System.Windows.Forms.ListBox
    Friend WithEvents ListBox3 As System.Windows.Forms.ListBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ListBox2 As System.Windows.Forms.ListBox
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Tol_Dimension_TextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents H_TextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents DI_TextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents DA_TextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents L_TextBox_max As System.Windows.Forms.TextBox
    Friend WithEvents freq_TextBox As System.Windows.Forms.TextBox
    Friend WithEvents L_TextBox_min As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents R_TextBox_min As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Ring_Kerne_Results As System.Windows.Forms.DataGridView
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents R_TextBox_max As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
End Class
