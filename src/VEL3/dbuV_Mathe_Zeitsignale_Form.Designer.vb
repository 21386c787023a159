<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dbuV_Mathe_Zeitsignale_Form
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
        Me.Ein_ZeitSigne_Panel = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.calculate_ein_Signal_Button = New System.Windows.Forms.Button()
        Me.Zwei_ZeitSigne_Panel = New System.Windows.Forms.Panel()
        Me.calculate_A_Label = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.calculate_B_Label = New System.Windows.Forms.Label()
        Me.calculate_zwei_Signale_Button = New System.Windows.Forms.Button()
        Me.Ein_ZeitSigne_Panel.SuspendLayout()
        Me.Zwei_ZeitSigne_Panel.SuspendLayout()
        Me.SuspendLayout()
        '
        'Ein_ZeitSigne_Panel
        '
        Me.Ein_ZeitSigne_Panel.Controls.Add(Me.Label3)
        Me.Ein_ZeitSigne_Panel.Controls.Add(Me.TextBox2)
        Me.Ein_ZeitSigne_Panel.Controls.Add(Me.ComboBox2)
        Me.Ein_ZeitSigne_Panel.Controls.Add(Me.TextBox1)
        Me.Ein_ZeitSigne_Panel.Controls.Add(Me.calculate_ein_Signal_Button)
        Me.Ein_ZeitSigne_Panel.Location = New System.Drawing.Point(0, 0)
        Me.Ein_ZeitSigne_Panel.Name = "Ein_ZeitSigne_Panel"
        Me.Ein_ZeitSigne_Panel.Size = New System.Drawing.Size(384, 141)
        Me.Ein_ZeitSigne_Panel.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(92, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "time signal  op  factor"
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(12, 30)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.ReadOnly = True
        Me.TextBox2.Size = New System.Drawing.Size(200, 20)
        Me.TextBox2.TabIndex = 1
        '
        'ComboBox2
        '
        Me.ComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Items.AddRange(New Object() {"/", "*", "-", "+"})
        Me.ComboBox2.Location = New System.Drawing.Point(218, 30)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(50, 21)
        Me.ComboBox2.TabIndex = 2
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(274, 30)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(98, 20)
        Me.TextBox1.TabIndex = 3
        Me.TextBox1.Text = "1"
        '
        'calculate_ein_Signal_Button
        '
        Me.calculate_ein_Signal_Button.Location = New System.Drawing.Point(274, 70)
        Me.calculate_ein_Signal_Button.Name = "calculate_ein_Signal_Button"
        Me.calculate_ein_Signal_Button.Size = New System.Drawing.Size(98, 23)
        Me.calculate_ein_Signal_Button.TabIndex = 4
        Me.calculate_ein_Signal_Button.Text = "calculate"
        Me.calculate_ein_Signal_Button.UseVisualStyleBackColor = True
        '
        'Zwei_ZeitSigne_Panel
        '
        Me.Zwei_ZeitSigne_Panel.Controls.Add(Me.calculate_A_Label)
        Me.Zwei_ZeitSigne_Panel.Controls.Add(Me.ComboBox1)
        Me.Zwei_ZeitSigne_Panel.Controls.Add(Me.calculate_B_Label)
        Me.Zwei_ZeitSigne_Panel.Controls.Add(Me.calculate_zwei_Signale_Button)
        Me.Zwei_ZeitSigne_Panel.Location = New System.Drawing.Point(0, 0)
        Me.Zwei_ZeitSigne_Panel.Name = "Zwei_ZeitSigne_Panel"
        Me.Zwei_ZeitSigne_Panel.Size = New System.Drawing.Size(384, 141)
        Me.Zwei_ZeitSigne_Panel.TabIndex = 1
        '
        'calculate_A_Label
        '
        Me.calculate_A_Label.AutoSize = True
        Me.calculate_A_Label.Location = New System.Drawing.Point(12, 12)
        Me.calculate_A_Label.Name = "calculate_A_Label"
        Me.calculate_A_Label.Size = New System.Drawing.Size(14, 13)
        Me.calculate_A_Label.TabIndex = 0
        Me.calculate_A_Label.Text = "A"
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {"A-B", "A+B", "maxhold(A,B)", "minhold(A,B)"})
        Me.ComboBox1.Location = New System.Drawing.Point(12, 36)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox1.TabIndex = 1
        '
        'calculate_B_Label
        '
        Me.calculate_B_Label.AutoSize = True
        Me.calculate_B_Label.Location = New System.Drawing.Point(12, 66)
        Me.calculate_B_Label.Name = "calculate_B_Label"
        Me.calculate_B_Label.Size = New System.Drawing.Size(14, 13)
        Me.calculate_B_Label.TabIndex = 2
        Me.calculate_B_Label.Text = "B"
        '
        'calculate_zwei_Signale_Button
        '
        Me.calculate_zwei_Signale_Button.Location = New System.Drawing.Point(274, 70)
        Me.calculate_zwei_Signale_Button.Name = "calculate_zwei_Signale_Button"
        Me.calculate_zwei_Signale_Button.Size = New System.Drawing.Size(98, 23)
        Me.calculate_zwei_Signale_Button.TabIndex = 3
        Me.calculate_zwei_Signale_Button.Text = "calculate"
        Me.calculate_zwei_Signale_Button.UseVisualStyleBackColor = True
        '
        'dbuV_Mathe_Zeitsignale_Form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(384, 141)
        Me.Controls.Add(Me.Zwei_ZeitSigne_Panel)
        Me.Controls.Add(Me.Ein_ZeitSigne_Panel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "dbuV_Mathe_Zeitsignale_Form"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "math time signals"
        Me.Ein_ZeitSigne_Panel.ResumeLayout(False)
        Me.Ein_ZeitSigne_Panel.PerformLayout()
        Me.Zwei_ZeitSigne_Panel.ResumeLayout(False)
        Me.Zwei_ZeitSigne_Panel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Ein_ZeitSigne_Panel As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents calculate_ein_Signal_Button As System.Windows.Forms.Button
    Friend WithEvents Zwei_ZeitSigne_Panel As System.Windows.Forms.Panel
    Friend WithEvents calculate_A_Label As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents calculate_B_Label As System.Windows.Forms.Label
    Friend WithEvents calculate_zwei_Signale_Button As System.Windows.Forms.Button
End Class
