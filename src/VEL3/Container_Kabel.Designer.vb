<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Container_Kabel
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Container_Kabel))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.open_File_ToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.speicher_File_ToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TreeView_Kabel = New System.Windows.Forms.TreeView()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel_Kabel_Weg = New System.Windows.Forms.Panel()
        Me.Button_beende_xyz_Dateneingabe = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.KabeL_Koordinaten = New System.Windows.Forms.DataGridView()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.TabControl_Kabel = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.ElementHost_Kabel = New System.Windows.Forms.Integration.ElementHost()
        Me.UserControl22 = New VEL3.UserControl2()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.ElementHost_Kabel_Verlegt = New System.Windows.Forms.Integration.ElementHost()
        Me.UserControl21 = New VEL3.UserControl2()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Kabel_OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.Container_Kabel_ContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem13 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem14 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem15 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem16 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem17 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem18 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Kabel_SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel_Kabel_Weg.SuspendLayout()
        CType(Me.KabeL_Koordinaten, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.TabControl_Kabel.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.Container_Kabel_ContextMenuStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.open_File_ToolStripButton, Me.speicher_File_ToolStripButton})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1066, 31)
        Me.ToolStrip1.TabIndex = 3
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'open_File_ToolStripButton
        '
        Me.open_File_ToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.open_File_ToolStripButton.Image = CType(resources.GetObject("open_File_ToolStripButton.Image"), System.Drawing.Image)
        Me.open_File_ToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.open_File_ToolStripButton.Name = "open_File_ToolStripButton"
        Me.open_File_ToolStripButton.Size = New System.Drawing.Size(28, 28)
        Me.open_File_ToolStripButton.Text = "ToolStripButton1"
        '
        'speicher_File_ToolStripButton
        '
        Me.speicher_File_ToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.speicher_File_ToolStripButton.Image = CType(resources.GetObject("speicher_File_ToolStripButton.Image"), System.Drawing.Image)
        Me.speicher_File_ToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.speicher_File_ToolStripButton.Name = "speicher_File_ToolStripButton"
        Me.speicher_File_ToolStripButton.Size = New System.Drawing.Size(28, 28)
        Me.speicher_File_ToolStripButton.Text = "ToolStripButton1"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 31)
        Me.SplitContainer1.Margin = New System.Windows.Forms.Padding(2)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.SplitContainer2)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer3)
        Me.SplitContainer1.Size = New System.Drawing.Size(1066, 521)
        Me.SplitContainer1.SplitterDistance = 353
        Me.SplitContainer1.SplitterWidth = 3
        Me.SplitContainer1.TabIndex = 4
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Margin = New System.Windows.Forms.Padding(2)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.Panel1)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.Panel2)
        Me.SplitContainer2.Size = New System.Drawing.Size(353, 521)
        Me.SplitContainer2.SplitterDistance = 359
        Me.SplitContainer2.SplitterWidth = 3
        Me.SplitContainer2.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.TreeView_Kabel)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(2)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(353, 359)
        Me.Panel1.TabIndex = 0
        '
        'TreeView_Kabel
        '
        Me.TreeView_Kabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeView_Kabel.Location = New System.Drawing.Point(0, 0)
        Me.TreeView_Kabel.Name = "TreeView_Kabel"
        Me.TreeView_Kabel.Size = New System.Drawing.Size(353, 359)
        Me.TreeView_Kabel.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Panel_Kabel_Weg)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(2)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(353, 159)
        Me.Panel2.TabIndex = 0
        '
        'Panel_Kabel_Weg
        '
        Me.Panel_Kabel_Weg.BackColor = System.Drawing.Color.White
        Me.Panel_Kabel_Weg.Controls.Add(Me.Button_beende_xyz_Dateneingabe)
        Me.Panel_Kabel_Weg.Controls.Add(Me.Label1)
        Me.Panel_Kabel_Weg.Controls.Add(Me.KabeL_Koordinaten)
        Me.Panel_Kabel_Weg.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel_Kabel_Weg.Location = New System.Drawing.Point(0, 0)
        Me.Panel_Kabel_Weg.Name = "Panel_Kabel_Weg"
        Me.Panel_Kabel_Weg.Size = New System.Drawing.Size(353, 159)
        Me.Panel_Kabel_Weg.TabIndex = 0
        '
        'Button_beende_xyz_Dateneingabe
        '
        Me.Button_beende_xyz_Dateneingabe.Location = New System.Drawing.Point(269, 123)
        Me.Button_beende_xyz_Dateneingabe.Name = "Button_beende_xyz_Dateneingabe"
        Me.Button_beende_xyz_Dateneingabe.Size = New System.Drawing.Size(81, 26)
        Me.Button_beende_xyz_Dateneingabe.TabIndex = 11
        Me.Button_beende_xyz_Dateneingabe.Text = "ok....  close"
        Me.Button_beende_xyz_Dateneingabe.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(11, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 13)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Label1"
        '
        'KabeL_Koordinaten
        '
        Me.KabeL_Koordinaten.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.KabeL_Koordinaten.Location = New System.Drawing.Point(14, 45)
        Me.KabeL_Koordinaten.Name = "KabeL_Koordinaten"
        Me.KabeL_Koordinaten.Size = New System.Drawing.Size(286, 72)
        Me.KabeL_Koordinaten.TabIndex = 7
        '
        'SplitContainer3
        '
        Me.SplitContainer3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer3.Margin = New System.Windows.Forms.Padding(2)
        Me.SplitContainer3.Name = "SplitContainer3"
        Me.SplitContainer3.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer3.Panel1
        '
        Me.SplitContainer3.Panel1.Controls.Add(Me.Panel3)
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.Controls.Add(Me.Panel4)
        Me.SplitContainer3.Size = New System.Drawing.Size(710, 521)
        Me.SplitContainer3.SplitterDistance = 308
        Me.SplitContainer3.SplitterWidth = 3
        Me.SplitContainer3.TabIndex = 0
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.TabControl_Kabel)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Margin = New System.Windows.Forms.Padding(2)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(706, 304)
        Me.Panel3.TabIndex = 0
        '
        'TabControl_Kabel
        '
        Me.TabControl_Kabel.Controls.Add(Me.TabPage1)
        Me.TabControl_Kabel.Controls.Add(Me.TabPage2)
        Me.TabControl_Kabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl_Kabel.Location = New System.Drawing.Point(0, 0)
        Me.TabControl_Kabel.Name = "TabControl_Kabel"
        Me.TabControl_Kabel.SelectedIndex = 0
        Me.TabControl_Kabel.Size = New System.Drawing.Size(706, 304)
        Me.TabControl_Kabel.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.ElementHost_Kabel)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(698, 278)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Kabel Modell"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'ElementHost_Kabel
        '
        Me.ElementHost_Kabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ElementHost_Kabel.Location = New System.Drawing.Point(3, 3)
        Me.ElementHost_Kabel.Name = "ElementHost_Kabel"
        Me.ElementHost_Kabel.Size = New System.Drawing.Size(692, 272)
        Me.ElementHost_Kabel.TabIndex = 0
        Me.ElementHost_Kabel.Child = Me.UserControl22
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.ElementHost_Kabel_Verlegt)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(698, 278)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Kabel Verlegt"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'ElementHost_Kabel_Verlegt
        '
        Me.ElementHost_Kabel_Verlegt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ElementHost_Kabel_Verlegt.Location = New System.Drawing.Point(3, 3)
        Me.ElementHost_Kabel_Verlegt.Name = "ElementHost_Kabel_Verlegt"
        Me.ElementHost_Kabel_Verlegt.Size = New System.Drawing.Size(692, 272)
        Me.ElementHost_Kabel_Verlegt.TabIndex = 0
        Me.ElementHost_Kabel_Verlegt.Child = Me.UserControl21
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.White
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Margin = New System.Windows.Forms.Padding(2)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(706, 206)
        Me.Panel4.TabIndex = 0
        '
        'Kabel_OpenFileDialog
        '
        Me.Kabel_OpenFileDialog.FileName = "OpenFileDialog1"
        '
        'Container_Kabel_ContextMenuStrip
        '
        Me.Container_Kabel_ContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.ToolStripMenuItem2, Me.ToolStripMenuItem3, Me.ToolStripMenuItem4, Me.ToolStripMenuItem5, Me.ToolStripMenuItem6, Me.ToolStripSeparator1, Me.ToolStripMenuItem7, Me.ToolStripMenuItem8, Me.ToolStripMenuItem9, Me.ToolStripMenuItem10, Me.ToolStripMenuItem11, Me.ToolStripMenuItem12, Me.ToolStripSeparator2, Me.ToolStripMenuItem13, Me.ToolStripMenuItem14, Me.ToolStripMenuItem15, Me.ToolStripMenuItem16, Me.ToolStripMenuItem17, Me.ToolStripMenuItem18})
        Me.Container_Kabel_ContextMenuStrip.Name = "Container_Kabel_ContextMenuStrip"
        Me.Container_Kabel_ContextMenuStrip.Size = New System.Drawing.Size(290, 412)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(289, 22)
        Me.ToolStripMenuItem1.Text = "ToolStripMenuItem1"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(289, 22)
        Me.ToolStripMenuItem2.Text = "ToolStripMenuItem2"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(289, 22)
        Me.ToolStripMenuItem3.Text = "hinzufügen Kabel Model"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(289, 22)
        Me.ToolStripMenuItem4.Text = "lösche Kabel Model"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(289, 22)
        Me.ToolStripMenuItem5.Text = "Eigenschaften des Kabel Model"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(289, 22)
        Me.ToolStripMenuItem6.Text = "ToolStripMenuItem6"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(286, 6)
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(289, 22)
        Me.ToolStripMenuItem7.Text = "ToolStripMenuItem7"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(289, 22)
        Me.ToolStripMenuItem8.Text = "hinzufügen Kabel Model zu Kabel verlegt"
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(289, 22)
        Me.ToolStripMenuItem9.Text = "ToolStripMenuItem9"
        '
        'ToolStripMenuItem10
        '
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.Size = New System.Drawing.Size(289, 22)
        Me.ToolStripMenuItem10.Text = "ToolStripMenuItem10"
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(289, 22)
        Me.ToolStripMenuItem11.Text = "ToolStripMenuItem11"
        '
        'ToolStripMenuItem12
        '
        Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        Me.ToolStripMenuItem12.Size = New System.Drawing.Size(289, 22)
        Me.ToolStripMenuItem12.Text = "ToolStripMenuItem12"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(286, 6)
        '
        'ToolStripMenuItem13
        '
        Me.ToolStripMenuItem13.Name = "ToolStripMenuItem13"
        Me.ToolStripMenuItem13.Size = New System.Drawing.Size(289, 22)
        Me.ToolStripMenuItem13.Text = "ToolStripMenuItem13"
        '
        'ToolStripMenuItem14
        '
        Me.ToolStripMenuItem14.Name = "ToolStripMenuItem14"
        Me.ToolStripMenuItem14.Size = New System.Drawing.Size(289, 22)
        Me.ToolStripMenuItem14.Text = "ToolStripMenuItem14"
        '
        'ToolStripMenuItem15
        '
        Me.ToolStripMenuItem15.Name = "ToolStripMenuItem15"
        Me.ToolStripMenuItem15.Size = New System.Drawing.Size(289, 22)
        Me.ToolStripMenuItem15.Text = "ToolStripMenuItem15"
        '
        'ToolStripMenuItem16
        '
        Me.ToolStripMenuItem16.Name = "ToolStripMenuItem16"
        Me.ToolStripMenuItem16.Size = New System.Drawing.Size(289, 22)
        Me.ToolStripMenuItem16.Text = "ToolStripMenuItem16"
        '
        'ToolStripMenuItem17
        '
        Me.ToolStripMenuItem17.Name = "ToolStripMenuItem17"
        Me.ToolStripMenuItem17.Size = New System.Drawing.Size(289, 22)
        Me.ToolStripMenuItem17.Text = "ToolStripMenuItem17"
        '
        'ToolStripMenuItem18
        '
        Me.ToolStripMenuItem18.Name = "ToolStripMenuItem18"
        Me.ToolStripMenuItem18.Size = New System.Drawing.Size(289, 22)
        Me.ToolStripMenuItem18.Text = "ToolStripMenuItem18"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(390, 0)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(156, 26)
        Me.Button1.TabIndex = 5
        Me.Button1.Text = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'Container_Kabel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1066, 552)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.Name = "Container_Kabel"
        Me.Text = "Kabel- Modelle"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel_Kabel_Weg.ResumeLayout(False)
        Me.Panel_Kabel_Weg.PerformLayout()
        CType(Me.KabeL_Koordinaten, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.TabControl_Kabel.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.Container_Kabel_ContextMenuStrip.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer3 As System.Windows.Forms.SplitContainer
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents TabControl_Kabel As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents ElementHost_Kabel_Verlegt As Integration.ElementHost
    Friend WithEvents Kabel_OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents TreeView_Kabel As System.Windows.Forms.TreeView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Container_Kabel_ContextMenuStrip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem11 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem12 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem13 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem14 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem15 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem16 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem17 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem18 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel_Kabel_Weg As System.Windows.Forms.Panel
    Friend WithEvents KabeL_Koordinaten As System.Windows.Forms.DataGridView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents open_File_ToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents speicher_File_ToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents Kabel_SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Button_beende_xyz_Dateneingabe As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ElementHost_Kabel As Integration.ElementHost
End Class
