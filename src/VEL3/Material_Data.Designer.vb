<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Material_Data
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Material_Data))
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.Material_Selected_ok_Button1 = New System.Windows.Forms.Button()
        Me.Material_Filter_TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Material_Daten_lesen_Button3 = New System.Windows.Forms.Button()
        Me.Material_Daten_speichern_Button3 = New System.Windows.Forms.Button()
        Me.Material_Selected_cancel_Button1 = New System.Windows.Forms.Button()
        Me.Material_Daten_import_Button3 = New System.Windows.Forms.Button()
        Me.MaterialList = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader9 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader10 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Material_ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolStrip2.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip2
        '
        Me.ToolStrip2.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1, Me.ToolStripSeparator1, Me.ToolStripButton2, Me.ToolStripButton3})
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(854, 31)
        Me.ToolStrip2.TabIndex = 12
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Enabled = False
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(28, 28)
        Me.ToolStripButton1.Text = "ToolStripButton2"
        Me.ToolStripButton1.ToolTipText = "add material"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 31)
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton2.Enabled = False
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(28, 28)
        Me.ToolStripButton2.Text = "ToolStripButton1"
        Me.ToolStripButton2.ToolTipText = "save to database"
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton3.Image = CType(resources.GetObject("ToolStripButton3.Image"), System.Drawing.Image)
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(28, 28)
        Me.ToolStripButton3.Text = "ToolStripButton3"
        Me.ToolStripButton3.ToolTipText = "refresh data"
        '
        'Material_Selected_ok_Button1
        '
        Me.Material_Selected_ok_Button1.Location = New System.Drawing.Point(632, 371)
        Me.Material_Selected_ok_Button1.Name = "Material_Selected_ok_Button1"
        Me.Material_Selected_ok_Button1.Size = New System.Drawing.Size(82, 20)
        Me.Material_Selected_ok_Button1.TabIndex = 18
        Me.Material_Selected_ok_Button1.Text = "ok"
        Me.Material_Selected_ok_Button1.UseVisualStyleBackColor = True
        '
        'Material_Filter_TextBox1
        '
        Me.Material_Filter_TextBox1.Location = New System.Drawing.Point(197, 51)
        Me.Material_Filter_TextBox1.Name = "Material_Filter_TextBox1"
        Me.Material_Filter_TextBox1.Size = New System.Drawing.Size(158, 20)
        Me.Material_Filter_TextBox1.TabIndex = 21
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(152, 54)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 13)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "search"
        '
        'Material_Daten_lesen_Button3
        '
        Me.Material_Daten_lesen_Button3.Location = New System.Drawing.Point(114, 373)
        Me.Material_Daten_lesen_Button3.Name = "Material_Daten_lesen_Button3"
        Me.Material_Daten_lesen_Button3.Size = New System.Drawing.Size(115, 27)
        Me.Material_Daten_lesen_Button3.TabIndex = 15
        Me.Material_Daten_lesen_Button3.Text = "lese daten"
        Me.Material_Daten_lesen_Button3.UseVisualStyleBackColor = True
        Me.Material_Daten_lesen_Button3.Visible = False
        '
        'Material_Daten_speichern_Button3
        '
        Me.Material_Daten_speichern_Button3.Location = New System.Drawing.Point(6, 373)
        Me.Material_Daten_speichern_Button3.Name = "Material_Daten_speichern_Button3"
        Me.Material_Daten_speichern_Button3.Size = New System.Drawing.Size(102, 27)
        Me.Material_Daten_speichern_Button3.TabIndex = 17
        Me.Material_Daten_speichern_Button3.Text = "speicher in datei"
        Me.Material_Daten_speichern_Button3.UseVisualStyleBackColor = True
        Me.Material_Daten_speichern_Button3.Visible = False
        '
        'Material_Selected_cancel_Button1
        '
        Me.Material_Selected_cancel_Button1.Location = New System.Drawing.Point(720, 371)
        Me.Material_Selected_cancel_Button1.Name = "Material_Selected_cancel_Button1"
        Me.Material_Selected_cancel_Button1.Size = New System.Drawing.Size(75, 20)
        Me.Material_Selected_cancel_Button1.TabIndex = 19
        Me.Material_Selected_cancel_Button1.Text = "cancel"
        Me.Material_Selected_cancel_Button1.UseVisualStyleBackColor = True
        '
        'Material_Daten_import_Button3
        '
        Me.Material_Daten_import_Button3.Location = New System.Drawing.Point(235, 373)
        Me.Material_Daten_import_Button3.Name = "Material_Daten_import_Button3"
        Me.Material_Daten_import_Button3.Size = New System.Drawing.Size(125, 27)
        Me.Material_Daten_import_Button3.TabIndex = 16
        Me.Material_Daten_import_Button3.Text = "CST import"
        Me.Material_Daten_import_Button3.UseVisualStyleBackColor = True
        Me.Material_Daten_import_Button3.Visible = False
        '
        'MaterialList
        '
        Me.MaterialList.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.MaterialList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MaterialList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader7, Me.ColumnHeader8, Me.ColumnHeader9, Me.ColumnHeader10})
        Me.MaterialList.FullRowSelect = True
        Me.MaterialList.GridLines = True
        Me.MaterialList.HideSelection = False
        Me.MaterialList.Location = New System.Drawing.Point(27, 90)
        Me.MaterialList.MultiSelect = False
        Me.MaterialList.Name = "MaterialList"
        Me.MaterialList.Size = New System.Drawing.Size(814, 227)
        Me.MaterialList.TabIndex = 14
        Me.MaterialList.UseCompatibleStateImageBehavior = False
        Me.MaterialList.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = ""
        Me.ColumnHeader1.Width = 40
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Name"
        Me.ColumnHeader2.Width = 160
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Leitfähigkeit"
        Me.ColumnHeader3.Width = 100
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "spezifischer Widerstand"
        Me.ColumnHeader4.Width = 120
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Mue"
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Complex Mue"
        Me.ColumnHeader6.Width = 100
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Epsilon"
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "tan delta"
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "tan delta freq [Hz]"
        Me.ColumnHeader9.Width = 100
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "Farbe"
        Me.ColumnHeader10.Width = 0
        '
        'Material_ImageList1
        '
        Me.Material_ImageList1.ImageStream = CType(resources.GetObject("Material_ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.Material_ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.Material_ImageList1.Images.SetKeyName(0, "wire.png")
        '
        'Material_Data
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(854, 411)
        Me.Controls.Add(Me.Material_Selected_ok_Button1)
        Me.Controls.Add(Me.Material_Filter_TextBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Material_Daten_lesen_Button3)
        Me.Controls.Add(Me.Material_Daten_speichern_Button3)
        Me.Controls.Add(Me.Material_Selected_cancel_Button1)
        Me.Controls.Add(Me.Material_Daten_import_Button3)
        Me.Controls.Add(Me.MaterialList)
        Me.Controls.Add(Me.ToolStrip2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Name = "Material_Data"
        Me.Text = "Material Database"
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Material_Selected_ok_Button1 As System.Windows.Forms.Button
    Friend WithEvents Material_Filter_TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Material_Daten_lesen_Button3 As System.Windows.Forms.Button
    Friend WithEvents Material_Daten_speichern_Button3 As System.Windows.Forms.Button
    Friend WithEvents Material_Selected_cancel_Button1 As System.Windows.Forms.Button
    Friend WithEvents Material_Daten_import_Button3 As System.Windows.Forms.Button
    Friend WithEvents MaterialList As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Material_ImageList1 As System.Windows.Forms.ImageList
End Class
