<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dbuV_Mathe_Frequenzsignale_Form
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
        Me.calculate_A_Label = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.calculate_B_Label = New System.Windows.Forms.Label()
        Me.calculate_Button = New System.Windows.Forms.Button()
        Me.SuspendLayout()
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
        'calculate_Button
        '
        Me.calculate_Button.Location = New System.Drawing.Point(274, 70)
        Me.calculate_Button.Name = "calculate_Button"
        Me.calculate_Button.Size = New System.Drawing.Size(98, 23)
        Me.calculate_Button.TabIndex = 3
        Me.calculate_Button.Text = "calculate"
        Me.calculate_Button.UseVisualStyleBackColor = True
        '
        'dbuV_Mathe_Frequenzsignale_Form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(384, 105)
        Me.Controls.Add(Me.calculate_A_Label)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.calculate_B_Label)
        Me.Controls.Add(Me.calculate_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "dbuV_Mathe_Frequenzsignale_Form"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "math results"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents calculate_A_Label As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents calculate_B_Label As System.Windows.Forms.Label
    Friend WithEvents calculate_Button As System.Windows.Forms.Button
End Class
