<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Container_S_Parameter_Eingaben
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Container_S_Parameter_Eingaben))
        Me.Button1 = New System.Windows.Forms.Button()
        Me.TextBox_Anzahl_Pins = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Start_sNp_Panel1 = New System.Windows.Forms.Panel()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Container_fuer_Eingabe_sNp_Daten_Panel1 = New System.Windows.Forms.Panel()
        Me.Container_fuer_Eingabe_nur_die_Info_sNp_Daten_Panel1 = New System.Windows.Forms.Panel()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.LabelDaten_Varianten = New System.Windows.Forms.Label()
        Me.Label_Anzahl_der_Pins = New System.Windows.Forms.Label()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.Start_sNp_Panel1.SuspendLayout()
        Me.Container_fuer_Eingabe_nur_die_Info_sNp_Daten_Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(76, 97)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(157, 28)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "weiter"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'TextBox_Anzahl_Pins
        '
        Me.TextBox_Anzahl_Pins.Location = New System.Drawing.Point(197, 24)
        Me.TextBox_Anzahl_Pins.Name = "TextBox_Anzahl_Pins"
        Me.TextBox_Anzahl_Pins.Size = New System.Drawing.Size(45, 20)
        Me.TextBox_Anzahl_Pins.TabIndex = 1
        Me.TextBox_Anzahl_Pins.Text = "3"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(63, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(109, 16)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Anzahl der Pin's :"
        '
        'Start_sNp_Panel1
        '
        Me.Start_sNp_Panel1.Controls.Add(Me.Button1)
        Me.Start_sNp_Panel1.Controls.Add(Me.TextBox_Anzahl_Pins)
        Me.Start_sNp_Panel1.Controls.Add(Me.Label1)
        Me.Start_sNp_Panel1.Location = New System.Drawing.Point(404, 193)
        Me.Start_sNp_Panel1.Name = "Start_sNp_Panel1"
        Me.Start_sNp_Panel1.Size = New System.Drawing.Size(306, 142)
        Me.Start_sNp_Panel1.TabIndex = 3
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Container_fuer_Eingabe_sNp_Daten_Panel1
        '
        Me.Container_fuer_Eingabe_sNp_Daten_Panel1.BackColor = System.Drawing.Color.White
        Me.Container_fuer_Eingabe_sNp_Daten_Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Container_fuer_Eingabe_sNp_Daten_Panel1.Location = New System.Drawing.Point(0, 86)
        Me.Container_fuer_Eingabe_sNp_Daten_Panel1.Name = "Container_fuer_Eingabe_sNp_Daten_Panel1"
        Me.Container_fuer_Eingabe_sNp_Daten_Panel1.Size = New System.Drawing.Size(671, 276)
        Me.Container_fuer_Eingabe_sNp_Daten_Panel1.TabIndex = 8
        '
        'Container_fuer_Eingabe_nur_die_Info_sNp_Daten_Panel1
        '
        Me.Container_fuer_Eingabe_nur_die_Info_sNp_Daten_Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Container_fuer_Eingabe_nur_die_Info_sNp_Daten_Panel1.Controls.Add(Me.Button2)
        Me.Container_fuer_Eingabe_nur_die_Info_sNp_Daten_Panel1.Controls.Add(Me.LabelDaten_Varianten)
        Me.Container_fuer_Eingabe_nur_die_Info_sNp_Daten_Panel1.Controls.Add(Me.Label_Anzahl_der_Pins)
        Me.Container_fuer_Eingabe_nur_die_Info_sNp_Daten_Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Container_fuer_Eingabe_nur_die_Info_sNp_Daten_Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Container_fuer_Eingabe_nur_die_Info_sNp_Daten_Panel1.Name = "Container_fuer_Eingabe_nur_die_Info_sNp_Daten_Panel1"
        Me.Container_fuer_Eingabe_nur_die_Info_sNp_Daten_Panel1.Size = New System.Drawing.Size(671, 86)
        Me.Container_fuer_Eingabe_nur_die_Info_sNp_Daten_Panel1.TabIndex = 7
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.Location = New System.Drawing.Point(535, 16)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(124, 50)
        Me.Button2.TabIndex = 4
        Me.Button2.Text = "start re- calc"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'LabelDaten_Varianten
        '
        Me.LabelDaten_Varianten.AutoSize = True
        Me.LabelDaten_Varianten.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelDaten_Varianten.Location = New System.Drawing.Point(12, 40)
        Me.LabelDaten_Varianten.MaximumSize = New System.Drawing.Size(750, 500)
        Me.LabelDaten_Varianten.MinimumSize = New System.Drawing.Size(100, 50)
        Me.LabelDaten_Varianten.Name = "LabelDaten_Varianten"
        Me.LabelDaten_Varianten.Size = New System.Drawing.Size(124, 50)
        Me.LabelDaten_Varianten.TabIndex = 3
        Me.LabelDaten_Varianten.Text = "Daten Varianten :  --"
        '
        'Label_Anzahl_der_Pins
        '
        Me.Label_Anzahl_der_Pins.AutoSize = True
        Me.Label_Anzahl_der_Pins.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Anzahl_der_Pins.Location = New System.Drawing.Point(12, 16)
        Me.Label_Anzahl_der_Pins.Name = "Label_Anzahl_der_Pins"
        Me.Label_Anzahl_der_Pins.Size = New System.Drawing.Size(123, 16)
        Me.Label_Anzahl_der_Pins.TabIndex = 2
        Me.Label_Anzahl_der_Pins.Text = "Anzahl der Pin's :  --"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "Port1.bmp")
        Me.ImageList1.Images.SetKeyName(1, "Port2.bmp")
        '
        'Container_S_Parameter_Eingaben
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(671, 362)
        Me.Controls.Add(Me.Start_sNp_Panel1)
        Me.Controls.Add(Me.Container_fuer_Eingabe_sNp_Daten_Panel1)
        Me.Controls.Add(Me.Container_fuer_Eingabe_nur_die_Info_sNp_Daten_Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Name = "Container_S_Parameter_Eingaben"
        Me.Text = "calc s?p from 2-port data"
        Me.Start_sNp_Panel1.ResumeLayout(False)
        Me.Start_sNp_Panel1.PerformLayout()
        Me.Container_fuer_Eingabe_nur_die_Info_sNp_Daten_Panel1.ResumeLayout(False)
        Me.Container_fuer_Eingabe_nur_die_Info_sNp_Daten_Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents TextBox_Anzahl_Pins As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Start_sNp_Panel1 As System.Windows.Forms.Panel
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Container_fuer_Eingabe_sNp_Daten_Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Container_fuer_Eingabe_nur_die_Info_sNp_Daten_Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents LabelDaten_Varianten As System.Windows.Forms.Label
    Friend WithEvents Label_Anzahl_der_Pins As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
End Class
