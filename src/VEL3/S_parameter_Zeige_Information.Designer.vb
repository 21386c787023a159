<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class S_parameter_Zeige_Information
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
        Me.S_parameter_Zeige_Information_TextBox = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'S_parameter_Zeige_Information_TextBox
        '
        Me.S_parameter_Zeige_Information_TextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.S_parameter_Zeige_Information_TextBox.Location = New System.Drawing.Point(0, 0)
        Me.S_parameter_Zeige_Information_TextBox.Multiline = True
        Me.S_parameter_Zeige_Information_TextBox.Name = "S_parameter_Zeige_Information_TextBox"
        Me.S_parameter_Zeige_Information_TextBox.Size = New System.Drawing.Size(772, 393)
        Me.S_parameter_Zeige_Information_TextBox.TabIndex = 0
        Me.S_parameter_Zeige_Information_TextBox.WordWrap = False
        '
        'S_parameter_Zeige_Information
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(772, 393)
        Me.Controls.Add(Me.S_parameter_Zeige_Information_TextBox)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Name = "S_parameter_Zeige_Information"
        Me.Text = "show data"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents S_parameter_Zeige_Information_TextBox As System.Windows.Forms.TextBox
End Class
