<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Container_Kabel_Eingabefenster
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox_Kabel_Model_Name = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox_Kabel_Model_X_Richtung = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBox_Kabel_Model_Y_Richtung = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox_Kabel_Model_Leiterdurchmesser = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextBox_Kabel_Model_Isolatordurchmesser = New System.Windows.Forms.TextBox()
        Me.Button_Leiter_hinzufügen = New System.Windows.Forms.Button()
        Me.Button_Leiter_löschen = New System.Windows.Forms.Button()
        Me.Label_Kabel_Geometrie_Eigenschafts_String = New System.Windows.Forms.Label()
        Me.ElementHost_Kabel_Querschnitt = New System.Windows.Forms.Integration.ElementHost()
        Me.UserControl41 = New VEL3.UserControl4()
        Me.Button_ok = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Name"
        '
        'TextBox_Kabel_Model_Name
        '
        Me.TextBox_Kabel_Model_Name.Location = New System.Drawing.Point(160, 12)
        Me.TextBox_Kabel_Model_Name.Name = "TextBox_Kabel_Model_Name"
        Me.TextBox_Kabel_Model_Name.Size = New System.Drawing.Size(240, 20)
        Me.TextBox_Kabel_Model_Name.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 45)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "x [m]"
        '
        'TextBox_Kabel_Model_X_Richtung
        '
        Me.TextBox_Kabel_Model_X_Richtung.Location = New System.Drawing.Point(160, 42)
        Me.TextBox_Kabel_Model_X_Richtung.Name = "TextBox_Kabel_Model_X_Richtung"
        Me.TextBox_Kabel_Model_X_Richtung.Size = New System.Drawing.Size(100, 20)
        Me.TextBox_Kabel_Model_X_Richtung.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 71)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "y [m]"
        '
        'TextBox_Kabel_Model_Y_Richtung
        '
        Me.TextBox_Kabel_Model_Y_Richtung.Location = New System.Drawing.Point(160, 68)
        Me.TextBox_Kabel_Model_Y_Richtung.Name = "TextBox_Kabel_Model_Y_Richtung"
        Me.TextBox_Kabel_Model_Y_Richtung.Size = New System.Drawing.Size(100, 20)
        Me.TextBox_Kabel_Model_Y_Richtung.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 97)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Leiterdurchmesser [m]"
        '
        'TextBox_Kabel_Model_Leiterdurchmesser
        '
        Me.TextBox_Kabel_Model_Leiterdurchmesser.Location = New System.Drawing.Point(160, 94)
        Me.TextBox_Kabel_Model_Leiterdurchmesser.Name = "TextBox_Kabel_Model_Leiterdurchmesser"
        Me.TextBox_Kabel_Model_Leiterdurchmesser.Size = New System.Drawing.Size(100, 20)
        Me.TextBox_Kabel_Model_Leiterdurchmesser.TabIndex = 3
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 123)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "Isolatordurchmesser [m]"
        '
        'TextBox_Kabel_Model_Isolatordurchmesser
        '
        Me.TextBox_Kabel_Model_Isolatordurchmesser.Location = New System.Drawing.Point(160, 120)
        Me.TextBox_Kabel_Model_Isolatordurchmesser.Name = "TextBox_Kabel_Model_Isolatordurchmesser"
        Me.TextBox_Kabel_Model_Isolatordurchmesser.Size = New System.Drawing.Size(100, 20)
        Me.TextBox_Kabel_Model_Isolatordurchmesser.TabIndex = 4
        '
        'Button_Leiter_hinzufügen
        '
        Me.Button_Leiter_hinzufügen.Location = New System.Drawing.Point(280, 42)
        Me.Button_Leiter_hinzufügen.Name = "Button_Leiter_hinzufügen"
        Me.Button_Leiter_hinzufügen.Size = New System.Drawing.Size(120, 23)
        Me.Button_Leiter_hinzufügen.TabIndex = 5
        Me.Button_Leiter_hinzufügen.Text = "Leiter hinzufügen"
        Me.Button_Leiter_hinzufügen.UseVisualStyleBackColor = True
        '
        'Button_Leiter_löschen
        '
        Me.Button_Leiter_löschen.Location = New System.Drawing.Point(280, 71)
        Me.Button_Leiter_löschen.Name = "Button_Leiter_löschen"
        Me.Button_Leiter_löschen.Size = New System.Drawing.Size(120, 23)
        Me.Button_Leiter_löschen.TabIndex = 6
        Me.Button_Leiter_löschen.Text = "letzten Leiter löschen"
        Me.Button_Leiter_löschen.UseVisualStyleBackColor = True
        '
        'Label_Kabel_Geometrie_Eigenschafts_String
        '
        Me.Label_Kabel_Geometrie_Eigenschafts_String.Location = New System.Drawing.Point(12, 150)
        Me.Label_Kabel_Geometrie_Eigenschafts_String.Name = "Label_Kabel_Geometrie_Eigenschafts_String"
        Me.Label_Kabel_Geometrie_Eigenschafts_String.Size = New System.Drawing.Size(388, 60)
        Me.Label_Kabel_Geometrie_Eigenschafts_String.Text = "neu"
        '
        'ElementHost_Kabel_Querschnitt
        '
        Me.ElementHost_Kabel_Querschnitt.Location = New System.Drawing.Point(12, 215)
        Me.ElementHost_Kabel_Querschnitt.Name = "ElementHost_Kabel_Querschnitt"
        Me.ElementHost_Kabel_Querschnitt.Size = New System.Drawing.Size(388, 260)
        Me.ElementHost_Kabel_Querschnitt.Child = Me.UserControl41
        '
        'Button_ok
        '
        Me.Button_ok.Location = New System.Drawing.Point(325, 485)
        Me.Button_ok.Name = "Button_ok"
        Me.Button_ok.Size = New System.Drawing.Size(75, 23)
        Me.Button_ok.TabIndex = 7
        Me.Button_ok.Text = "ok"
        Me.Button_ok.UseVisualStyleBackColor = True
        '
        'Container_Kabel_Eingabefenster
        '
        Me.AcceptButton = Me.Button_ok
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(412, 520)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextBox_Kabel_Model_Name)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TextBox_Kabel_Model_X_Richtung)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TextBox_Kabel_Model_Y_Richtung)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TextBox_Kabel_Model_Leiterdurchmesser)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.TextBox_Kabel_Model_Isolatordurchmesser)
        Me.Controls.Add(Me.Button_Leiter_hinzufügen)
        Me.Controls.Add(Me.Button_Leiter_löschen)
        Me.Controls.Add(Me.Label_Kabel_Geometrie_Eigenschafts_String)
        Me.Controls.Add(Me.ElementHost_Kabel_Querschnitt)
        Me.Controls.Add(Me.Button_ok)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "Container_Kabel_Eingabefenster"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Kabel Model"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox_Kabel_Model_Name As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox_Kabel_Model_X_Richtung As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBox_Kabel_Model_Y_Richtung As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBox_Kabel_Model_Leiterdurchmesser As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TextBox_Kabel_Model_Isolatordurchmesser As System.Windows.Forms.TextBox
    Friend WithEvents Button_Leiter_hinzufügen As System.Windows.Forms.Button
    Friend WithEvents Button_Leiter_löschen As System.Windows.Forms.Button
    Friend WithEvents Label_Kabel_Geometrie_Eigenschafts_String As System.Windows.Forms.Label
    Friend WithEvents ElementHost_Kabel_Querschnitt As Integration.ElementHost
    Friend WithEvents UserControl41 As UserControl4
    Friend WithEvents Button_ok As System.Windows.Forms.Button
End Class
