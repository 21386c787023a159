<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Hauptfenster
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Hauptfenster))
        Me.Hauptfenster_MenuStrip = New System.Windows.Forms.MenuStrip()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.EmcReceiverToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SparameterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AntennaDToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CableToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImmunitySimulationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ModelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UpdatesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutVEL3ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.reserve_PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.AutoScale_ini_gefunden_PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.LTSpice_Gefunden_PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Panel_Buttons_im_Hauptfenster = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.dBuV_PictureBox = New System.Windows.Forms.PictureBox()
        Me.Modelle_PictureBox = New System.Windows.Forms.PictureBox()
        Me.S_Parameter_PictureBox = New System.Windows.Forms.PictureBox()
        Me.V_m_PictureBox = New System.Windows.Forms.PictureBox()
        Me.Antenne_PictureBox = New System.Windows.Forms.PictureBox()
        Me.Kabel_PictureBox = New System.Windows.Forms.PictureBox()
        Me.Hauptfenster_ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.Basic_ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.Treeview_ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.oben_Links_ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.Hauptfenster_Unten_Panel = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.BackgroundWorker_Suche_LTSpice = New System.ComponentModel.BackgroundWorker()
        Me.ImageList_Nachrichten = New System.Windows.Forms.ImageList(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Hauptfenster_MenuStrip.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.reserve_PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AutoScale_ini_gefunden_PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LTSpice_Gefunden_PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.dBuV_PictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Modelle_PictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.S_Parameter_PictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.V_m_PictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Antenne_PictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Kabel_PictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Hauptfenster_Unten_Panel.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Hauptfenster_MenuStrip
        '
        Me.Hauptfenster_MenuStrip.BackColor = System.Drawing.Color.White
        Me.Hauptfenster_MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.ToolStripMenuItem2})
        Me.Hauptfenster_MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.Hauptfenster_MenuStrip.Name = "Hauptfenster_MenuStrip"
        Me.Hauptfenster_MenuStrip.Size = New System.Drawing.Size(891, 24)
        Me.Hauptfenster_MenuStrip.TabIndex = 0
        Me.Hauptfenster_MenuStrip.Text = "MenuStrip1"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EmcReceiverToolStripMenuItem, Me.SparameterToolStripMenuItem, Me.AntennaDToolStripMenuItem, Me.CableToolStripMenuItem, Me.ImmunitySimulationToolStripMenuItem, Me.ModelToolStripMenuItem})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(86, 20)
        Me.ToolStripMenuItem1.Text = "main project"
        '
        'EmcReceiverToolStripMenuItem
        '
        Me.EmcReceiverToolStripMenuItem.Name = "EmcReceiverToolStripMenuItem"
        Me.EmcReceiverToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.EmcReceiverToolStripMenuItem.Text = "emc receiver"
        '
        'SparameterToolStripMenuItem
        '
        Me.SparameterToolStripMenuItem.Name = "SparameterToolStripMenuItem"
        Me.SparameterToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.SparameterToolStripMenuItem.Text = "S-parameter"
        '
        'AntennaDToolStripMenuItem
        '
        Me.AntennaDToolStripMenuItem.Name = "AntennaDToolStripMenuItem"
        Me.AntennaDToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.AntennaDToolStripMenuItem.Text = "antenna §D"
        '
        'CableToolStripMenuItem
        '
        Me.CableToolStripMenuItem.Name = "CableToolStripMenuItem"
        Me.CableToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.CableToolStripMenuItem.Text = "cable"
        '
        'ImmunitySimulationToolStripMenuItem
        '
        Me.ImmunitySimulationToolStripMenuItem.Name = "ImmunitySimulationToolStripMenuItem"
        Me.ImmunitySimulationToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.ImmunitySimulationToolStripMenuItem.Text = "immunity simulation"
        '
        'ModelToolStripMenuItem
        '
        Me.ModelToolStripMenuItem.Name = "ModelToolStripMenuItem"
        Me.ModelToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.ModelToolStripMenuItem.Text = "model"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpToolStripMenuItem, Me.UpdatesToolStripMenuItem, Me.AboutVEL3ToolStripMenuItem})
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(42, 20)
        Me.ToolStripMenuItem2.Text = "help"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(133, 22)
        Me.HelpToolStripMenuItem.Text = "content"
        '
        'UpdatesToolStripMenuItem
        '
        Me.UpdatesToolStripMenuItem.Name = "UpdatesToolStripMenuItem"
        Me.UpdatesToolStripMenuItem.Size = New System.Drawing.Size(133, 22)
        Me.UpdatesToolStripMenuItem.Text = "update's"
        '
        'AboutVEL3ToolStripMenuItem
        '
        Me.AboutVEL3ToolStripMenuItem.Name = "AboutVEL3ToolStripMenuItem"
        Me.AboutVEL3ToolStripMenuItem.Size = New System.Drawing.Size(133, 22)
        Me.AboutVEL3ToolStripMenuItem.Text = "about VEL3"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.reserve_PictureBox3)
        Me.Panel1.Controls.Add(Me.AutoScale_ini_gefunden_PictureBox2)
        Me.Panel1.Controls.Add(Me.LTSpice_Gefunden_PictureBox2)
        Me.Panel1.Controls.Add(Me.Panel_Buttons_im_Hauptfenster)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 24)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(891, 86)
        Me.Panel1.TabIndex = 1
        '
        'reserve_PictureBox3
        '
        Me.reserve_PictureBox3.BackColor = System.Drawing.Color.Gainsboro
        Me.reserve_PictureBox3.Location = New System.Drawing.Point(865, 32)
        Me.reserve_PictureBox3.Name = "reserve_PictureBox3"
        Me.reserve_PictureBox3.Size = New System.Drawing.Size(6, 13)
        Me.reserve_PictureBox3.TabIndex = 10
        Me.reserve_PictureBox3.TabStop = False
        '
        'AutoScale_ini_gefunden_PictureBox2
        '
        Me.AutoScale_ini_gefunden_PictureBox2.BackColor = System.Drawing.Color.Red
        Me.AutoScale_ini_gefunden_PictureBox2.Location = New System.Drawing.Point(865, 17)
        Me.AutoScale_ini_gefunden_PictureBox2.Name = "AutoScale_ini_gefunden_PictureBox2"
        Me.AutoScale_ini_gefunden_PictureBox2.Size = New System.Drawing.Size(6, 13)
        Me.AutoScale_ini_gefunden_PictureBox2.TabIndex = 9
        Me.AutoScale_ini_gefunden_PictureBox2.TabStop = False
        '
        'LTSpice_Gefunden_PictureBox2
        '
        Me.LTSpice_Gefunden_PictureBox2.BackColor = System.Drawing.Color.Red
        Me.LTSpice_Gefunden_PictureBox2.Location = New System.Drawing.Point(865, 2)
        Me.LTSpice_Gefunden_PictureBox2.Name = "LTSpice_Gefunden_PictureBox2"
        Me.LTSpice_Gefunden_PictureBox2.Size = New System.Drawing.Size(6, 13)
        Me.LTSpice_Gefunden_PictureBox2.TabIndex = 8
        Me.LTSpice_Gefunden_PictureBox2.TabStop = False
        '
        'Panel_Buttons_im_Hauptfenster
        '
        Me.Panel_Buttons_im_Hauptfenster.BackColor = System.Drawing.Color.White
        Me.Panel_Buttons_im_Hauptfenster.BackgroundImage = CType(resources.GetObject("Panel_Buttons_im_Hauptfenster.BackgroundImage"), System.Drawing.Image)
        Me.Panel_Buttons_im_Hauptfenster.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel_Buttons_im_Hauptfenster.Location = New System.Drawing.Point(539, 18)
        Me.Panel_Buttons_im_Hauptfenster.Name = "Panel_Buttons_im_Hauptfenster"
        Me.Panel_Buttons_im_Hauptfenster.Size = New System.Drawing.Size(267, 49)
        Me.Panel_Buttons_im_Hauptfenster.TabIndex = 7
        Me.Panel_Buttons_im_Hauptfenster.Visible = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Controls.Add(Me.dBuV_PictureBox)
        Me.Panel2.Controls.Add(Me.Modelle_PictureBox)
        Me.Panel2.Controls.Add(Me.S_Parameter_PictureBox)
        Me.Panel2.Controls.Add(Me.V_m_PictureBox)
        Me.Panel2.Controls.Add(Me.Antenne_PictureBox)
        Me.Panel2.Controls.Add(Me.Kabel_PictureBox)
        Me.Panel2.Location = New System.Drawing.Point(6, -1)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(527, 86)
        Me.Panel2.TabIndex = 6
        '
        'dBuV_PictureBox
        '
        Me.dBuV_PictureBox.Location = New System.Drawing.Point(5, 6)
        Me.dBuV_PictureBox.Name = "dBuV_PictureBox"
        Me.dBuV_PictureBox.Size = New System.Drawing.Size(82, 73)
        Me.dBuV_PictureBox.TabIndex = 1
        Me.dBuV_PictureBox.TabStop = False
        '
        'Modelle_PictureBox
        '
        Me.Modelle_PictureBox.Enabled = False
        Me.Modelle_PictureBox.Location = New System.Drawing.Point(438, 6)
        Me.Modelle_PictureBox.Margin = New System.Windows.Forms.Padding(2)
        Me.Modelle_PictureBox.Name = "Modelle_PictureBox"
        Me.Modelle_PictureBox.Size = New System.Drawing.Size(82, 73)
        Me.Modelle_PictureBox.TabIndex = 5
        Me.Modelle_PictureBox.TabStop = False
        '
        'S_Parameter_PictureBox
        '
        Me.S_Parameter_PictureBox.Location = New System.Drawing.Point(93, 6)
        Me.S_Parameter_PictureBox.Name = "S_Parameter_PictureBox"
        Me.S_Parameter_PictureBox.Size = New System.Drawing.Size(82, 73)
        Me.S_Parameter_PictureBox.TabIndex = 0
        Me.S_Parameter_PictureBox.TabStop = False
        '
        'V_m_PictureBox
        '
        Me.V_m_PictureBox.Location = New System.Drawing.Point(352, 6)
        Me.V_m_PictureBox.Margin = New System.Windows.Forms.Padding(2)
        Me.V_m_PictureBox.Name = "V_m_PictureBox"
        Me.V_m_PictureBox.Size = New System.Drawing.Size(82, 73)
        Me.V_m_PictureBox.TabIndex = 4
        Me.V_m_PictureBox.TabStop = False
        '
        'Antenne_PictureBox
        '
        Me.Antenne_PictureBox.Location = New System.Drawing.Point(180, 6)
        Me.Antenne_PictureBox.Margin = New System.Windows.Forms.Padding(2)
        Me.Antenne_PictureBox.Name = "Antenne_PictureBox"
        Me.Antenne_PictureBox.Size = New System.Drawing.Size(82, 73)
        Me.Antenne_PictureBox.TabIndex = 2
        Me.Antenne_PictureBox.TabStop = False
        '
        'Kabel_PictureBox
        '
        Me.Kabel_PictureBox.Location = New System.Drawing.Point(266, 6)
        Me.Kabel_PictureBox.Margin = New System.Windows.Forms.Padding(2)
        Me.Kabel_PictureBox.Name = "Kabel_PictureBox"
        Me.Kabel_PictureBox.Size = New System.Drawing.Size(82, 73)
        Me.Kabel_PictureBox.TabIndex = 3
        Me.Kabel_PictureBox.TabStop = False
        '
        'Hauptfenster_ImageList
        '
        Me.Hauptfenster_ImageList.ImageStream = CType(resources.GetObject("Hauptfenster_ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.Hauptfenster_ImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.Hauptfenster_ImageList.Images.SetKeyName(0, "S_Parameter_off.jpg")
        Me.Hauptfenster_ImageList.Images.SetKeyName(1, "S_Parameter_on.jpg")
        Me.Hauptfenster_ImageList.Images.SetKeyName(2, "dBuV_off.jpg")
        Me.Hauptfenster_ImageList.Images.SetKeyName(3, "dBuV_on.jpg")
        Me.Hauptfenster_ImageList.Images.SetKeyName(4, "Antenne_off.jpg")
        Me.Hauptfenster_ImageList.Images.SetKeyName(5, "Antenne_on.jpg")
        Me.Hauptfenster_ImageList.Images.SetKeyName(6, "Kabel_off.jpg")
        Me.Hauptfenster_ImageList.Images.SetKeyName(7, "Kabel_on.jpg")
        Me.Hauptfenster_ImageList.Images.SetKeyName(8, "V_m_off.jpg")
        Me.Hauptfenster_ImageList.Images.SetKeyName(9, "V_m_on.jpg")
        Me.Hauptfenster_ImageList.Images.SetKeyName(10, "Modelle_off.jpg")
        Me.Hauptfenster_ImageList.Images.SetKeyName(11, "Modelle_on.jpg")
        '
        'Basic_ImageList
        '
        Me.Basic_ImageList.ImageStream = CType(resources.GetObject("Basic_ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.Basic_ImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.Basic_ImageList.Images.SetKeyName(0, "Open v2.png")
        Me.Basic_ImageList.Images.SetKeyName(1, "Save as.png")
        Me.Basic_ImageList.Images.SetKeyName(2, "Grid_Z_Plane.png")
        Me.Basic_ImageList.Images.SetKeyName(3, "Neu.png")
        '
        'Treeview_ImageList
        '
        Me.Treeview_ImageList.ImageStream = CType(resources.GetObject("Treeview_ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.Treeview_ImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.Treeview_ImageList.Images.SetKeyName(0, "un_select.gif")
        Me.Treeview_ImageList.Images.SetKeyName(1, "select.gif")
        '
        'oben_Links_ImageList
        '
        Me.oben_Links_ImageList.ImageStream = CType(resources.GetObject("oben_Links_ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.oben_Links_ImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.oben_Links_ImageList.Images.SetKeyName(0, "App001.ico")
        '
        'Hauptfenster_Unten_Panel
        '
        Me.Hauptfenster_Unten_Panel.BackColor = System.Drawing.Color.White
        Me.Hauptfenster_Unten_Panel.Controls.Add(Me.Label1)
        Me.Hauptfenster_Unten_Panel.Controls.Add(Me.PictureBox1)
        Me.Hauptfenster_Unten_Panel.Location = New System.Drawing.Point(164, 136)
        Me.Hauptfenster_Unten_Panel.Name = "Hauptfenster_Unten_Panel"
        Me.Hauptfenster_Unten_Panel.Size = New System.Drawing.Size(634, 204)
        Me.Hauptfenster_Unten_Panel.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(105, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(284, 20)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "VEL3D Develop Ver. 4000, 30.05.2024"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(23, 13)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(57, 53)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'BackgroundWorker_Suche_LTSpice
        '
        Me.BackgroundWorker_Suche_LTSpice.WorkerSupportsCancellation = True
        '
        'ImageList_Nachrichten
        '
        Me.ImageList_Nachrichten.ImageStream = CType(resources.GetObject("ImageList_Nachrichten.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList_Nachrichten.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList_Nachrichten.Images.SetKeyName(0, "blank.png")
        Me.ImageList_Nachrichten.Images.SetKeyName(1, "Start.png")
        Me.ImageList_Nachrichten.Images.SetKeyName(2, "info.png")
        Me.ImageList_Nachrichten.Images.SetKeyName(3, "ok.png")
        Me.ImageList_Nachrichten.Images.SetKeyName(4, "warning.png")
        Me.ImageList_Nachrichten.Images.SetKeyName(5, "error.png")
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'Hauptfenster
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(891, 352)
        Me.Controls.Add(Me.Hauptfenster_Unten_Panel)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Hauptfenster_MenuStrip)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.Hauptfenster_MenuStrip
        Me.Name = "Hauptfenster"
        Me.Text = "VEL 3.0"
        Me.Hauptfenster_MenuStrip.ResumeLayout(False)
        Me.Hauptfenster_MenuStrip.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        CType(Me.reserve_PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AutoScale_ini_gefunden_PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LTSpice_Gefunden_PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        CType(Me.dBuV_PictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Modelle_PictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.S_Parameter_PictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.V_m_PictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Antenne_PictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Kabel_PictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Hauptfenster_Unten_Panel.ResumeLayout(False)
        Me.Hauptfenster_Unten_Panel.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Hauptfenster_MenuStrip As MenuStrip
    Friend WithEvents ToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As ToolStripMenuItem
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Hauptfenster_ImageList As ImageList
    Friend WithEvents S_Parameter_PictureBox As PictureBox
    Friend WithEvents dBuV_PictureBox As PictureBox
    Friend WithEvents V_m_PictureBox As PictureBox
    Friend WithEvents Kabel_PictureBox As PictureBox
    Friend WithEvents Antenne_PictureBox As PictureBox
    Friend WithEvents Modelle_PictureBox As PictureBox
    Friend WithEvents Basic_ImageList As ImageList
    Friend WithEvents Treeview_ImageList As ImageList
    Friend WithEvents oben_Links_ImageList As ImageList
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Panel_Buttons_im_Hauptfenster As Panel
    Friend WithEvents Hauptfenster_Unten_Panel As Panel
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Label1 As Label
    Friend WithEvents BackgroundWorker_Suche_LTSpice As System.ComponentModel.BackgroundWorker
    Friend WithEvents HelpToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents UpdatesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AboutVEL3ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ImageList_Nachrichten As ImageList
    Friend WithEvents Timer1 As Timer
    Friend WithEvents LTSpice_Gefunden_PictureBox2 As PictureBox
    Friend WithEvents reserve_PictureBox3 As PictureBox
    Friend WithEvents AutoScale_ini_gefunden_PictureBox2 As PictureBox
    Friend WithEvents EmcReceiverToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SparameterToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AntennaDToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CableToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ImmunitySimulationToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ModelToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents ToolTip2 As ToolTip
End Class
