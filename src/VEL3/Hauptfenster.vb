Imports System.Threading.Thread
Public Class Hauptfenster
    ''' <summary>
    ''' Holds the SearchFile created on each background search run. CurrentFile calls Abort on it,
    ''' so it must be assigned before Search starts; the DoWork handler assigns it first.
    ''' </summary>
    Private f As SearchFile
    ' Container_3D, Container_Kabel und Container_Kabel_Eingabefenster enthalten WPF (ElementHost): wo WPF fehlt (Mono), werden sie nicht erzeugt
    Private WPF_vorhanden As Boolean = Type.GetType("System.Windows.Forms.Integration.ElementHost, WindowsFormsIntegration, Version=4.0.0.0, Culture=neutral, PublicKeyToken=31bf3856ad364e35") IsNot Nothing


    ''' <summary>
    ''' Reads the decimal separator of the current culture, which Hauptfenster_Load has already set
    ''' to en-US. If the separator is not a point, it shows Punkt_Komma_Fenster modally and marks
    ''' the application for shutdown.
    ''' </summary>
    Sub check_komma_punkt()
        Sleep(10)

        ' Formatting 0 with "{0:0.0}" gives "0.0" under a point culture and "0,0" under a comma
        ' culture. Character 1 is therefore the decimal separator: "." passes, and "," opens the
        ' dialog.
        If CStr(String.Format("{0:0.0}", 0)(1)) <> "." Then
            Punkt_Komma_Fenster.ShowDialog()
            ' Application.Exit does not return control out of this method or out of Load. The
            ' Anwendung_Beenden flag set next is what the caller checks to skip building the
            ' window.
            Application.Exit()
            Anwendung_Beenden = True
        End If
        ' Character 1 of "1,000" (1000 formatted with "{0:0,000}") is the group separator of the
        ' current culture.
        Dim kommaZahl As Char = CStr(String.Format("{0:0,000}", 1000)(1))

    End Sub

    ''' <summary>
    ''' Handler for SearchFile.CurrentFile. Only a match (IsEqual True) stores the full file name in
    ''' LTSpice_Path and stops the running search. A non-Nothing LTSpice_Path is what ends the retry
    ''' chain in RunWorkerCompleted and what Timer1_Tick polls for.
    ''' </summary>
    Private Sub CurrentFile(FileName As String, IsEqual As Boolean)

        If IsEqual Then
            LTSpice_Path = FileName
            f.Abort()
        End If
    End Sub
    ''' <summary>
    ''' Runs on the worker thread. It looks for the single executable name selected by
    ''' LTSpice_suche_index, passing False as SorWCase. RunWorkerCompleted advances the index
    ''' between runs, so each run searches for one name only.
    ''' </summary>
    Private Sub BackgroundWorker_Suche_LTSpice_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker_Suche_LTSpice.DoWork

        Dim SorWCase As Boolean = False
        Dim SorWFile As String = LTSpice_Name_der_EXE(LTSpice_suche_index)
        Dim Folders(4) As String

        ' Drive roots are handed to SearchFile in this order, with C:\ last.
        Folders(0) = "A:\"
        Folders(1) = "D:\"
        Folders(2) = "E:\"
        Folders(3) = "F:\"
        Folders(4) = "C:\"

        ' A new SearchFile is created on each run, and the handler is attached to that new
        ' instance. The field f therefore always refers to the search of the current run.
        f = New SearchFile(SorWFile, Folders, SorWCase)
        AddHandler f.CurrentFile, AddressOf CurrentFile
        ' Blocks the worker thread until the search finishes or CurrentFile aborts it.
        f.Search()

    End Sub

    ''' <summary>
    ''' Raised on the UI thread after each search run. While LTSpice_Path is still Nothing, it moves
    ''' to the next executable name and restarts the worker. With the four names set in
    ''' Hauptfenster_Load, UBound is 3, so the index goes 0→1→2→3 and the chain stops after the
    ''' fourth run.
    ''' </summary>
    Private Sub BackgroundWorker_Suche_LTSpice_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker_Suche_LTSpice.RunWorkerCompleted

        If IsNothing(LTSpice_Path) Then
            If LTSpice_suche_index <= UBound(LTSpice_Name_der_EXE) - 1 Then
                LTSpice_suche_index += 1
                ' This one-second pause runs on the UI thread and freezes the window for that time
                ' between runs.
                Sleep(1000)
                ' Restarting from inside RunWorkerCompleted is allowed because IsBusy is already
                ' False when this event is raised.
                BackgroundWorker_Suche_LTSpice.RunWorkerAsync()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Places Hauptfenster_Unten_Panel directly under Panel1, with the same left edge and width,
    ''' and stretches it to the bottom of the client area. Example: Panel1.Top 30, Panel1.Height 100
    ''' and client height 800 give Top 130 and Height 670.
    ''' </summary>
    Public Sub start_intro()

        Hauptfenster_Unten_Panel.Left = Panel1.Left
        Hauptfenster_Unten_Panel.Top = Panel1.Top + Panel1.Height
        Hauptfenster_Unten_Panel.Width = Panel1.Width
        Hauptfenster_Unten_Panel.Height = Me.ClientSize.Height - Hauptfenster_Unten_Panel.Top
    End Sub

    ''' <summary>
    ''' Startup sequence. It reads the ini settings, applies the scaling mode to every form, checks
    ''' the number format, creates the hidden MDI containers, decides which features the license
    ''' enables, and then finds LTspice from Spice.ini or by background search. The culture is
    ''' changed first because check_komma_punkt and all number formatting depend on it.
    ''' </summary>
    Private Sub Hauptfenster_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        My.Application.ChangeCulture("en-US")
        My.Application.ChangeUICulture("en-US")
        Dim Dateiname_ini_Startfenster As String = Application.StartupPath + "\ini\Start.ini"
        ' Defaults to 1, so a missing Start.ini leaves Check_User_Name True.
        Dim CheckBox1_Checked As Int32 = 1

        If IO.File.Exists(Dateiname_ini_Startfenster) Then

            Dim fs As New System.IO.FileStream(Dateiname_ini_Startfenster, IO.FileMode.Open, IO.FileAccess.Read)
            Dim ts As New System.IO.StreamReader(fs)


            ' The first line of Start.ini is skipped; only the second line is used. Assigning
            ' ReadLine to an Int32 converts implicitly. A missing line (Nothing) becomes 0, and
            ' non-numeric text throws InvalidCastException out of Load.
            ts.ReadLine()
            CheckBox1_Checked = ts.ReadLine()

            ts.Close()
            ts.Dispose()
            fs.Close()
            fs.Dispose()

        End If

        ' Only the value 1 turns the user name check on; 0 or any other number turns it off.
        If CheckBox1_Checked = 1 Then
            Check_User_Name = True
        Else
            Check_User_Name = False
        End If

        ToolTip1.SetToolTip(Me.LTSpice_Gefunden_PictureBox2, "search for LT- Spice")
        ToolTip2.SetToolTip(Me.AutoScale_ini_gefunden_PictureBox2, "search for AutoScale-ini")

        ' Main_Form_load stays True until the title is set near the end of this method.
        Main_Form_load = True
        Anwendung_Beenden = False

        Dim args() As String
        args = System.Environment.GetCommandLineArgs()

        ' args(0) is the program path, so the first real argument is args(1). An exact match sets
        ' Notfall_Betrieb, which later enables every feature without reading the license file.
        If args.Length > 1 Then
            If args(1).ToString = "EMERGENCY_KEY_PLACEHOLDER" Then
                Notfall_Betrieb = True
            End If
        End If


        ' Search order for the background LTspice search. LTSpice_suche_index selects one of these
        ' names per run, starting at 0.
        LTSpice_Name_der_EXE(0) = "LTspice.exe"
        LTSpice_Name_der_EXE(1) = "XVIIx64.exe"
        LTSpice_Name_der_EXE(2) = "XVIIx86.exe"
        LTSpice_Name_der_EXE(3) = "scad.exe"


        ' Places the window 50 px from the top-left of the primary working area and leaves 50 px
        ' on each side. Example: a 1920×1040 working area gives a 1820×940 window.
        Me.Left = 50
        Me.Top = 50
        Me.Width = Screen.PrimaryScreen.WorkingArea.Width - 100
        Me.Height = Screen.PrimaryScreen.WorkingArea.Height - 100

        Dim Dateiname_ini_Startfenster2 As String = Application.StartupPath + "\ini\ScaleMode.ini"
        ' 0 is AutoScaleMode.None. It is used when ScaleMode.ini is missing or its value is not
        ' numeric.
        Dim CheckBox2_Checked As AutoScaleMode = 0
        Dim CheckBox2_Checked_string As String = ""

        If IO.File.Exists(Dateiname_ini_Startfenster2) Then

            Dim fs As New System.IO.FileStream(Dateiname_ini_Startfenster2, IO.FileMode.Open, IO.FileAccess.Read)
            Dim ts As New System.IO.StreamReader(fs)


            CheckBox2_Checked_string = ts.ReadLine()
            ts.Close()
            ts.Dispose()
            fs.Close()
            fs.Dispose()
            ' The expected content is "AutoScaleMode=<number>". For example, "AutoScaleMode=2"
            ' becomes "2", which is AutoScaleMode.Dpi.
            CheckBox2_Checked_string = Replace(CheckBox2_Checked_string, "AutoScaleMode=", "")

            ' A blue indicator marks a file that exists but has no number. A green indicator marks
            ' a parsed value. A missing file leaves the indicator color untouched.
            If Not IsNumeric(CheckBox2_Checked_string) Then
                CheckBox2_Checked = 0
                AutoScale_ini_gefunden_PictureBox2.BackColor = Color.Blue
            Else
                ' The number is cast to the enum without a range check, so whatever integer the
                ' file holds is passed on to every form below.
                CheckBox2_Checked = CInt(CheckBox2_Checked_string)
                AutoScale_ini_gefunden_PictureBox2.BackColor = Color.Green
            End If
        Else

            CheckBox2_Checked = 0

        End If

        ' The same scaling mode goes to each listed form. The lines that touch WPF-hosting forms
        ' must keep their WPF_vorhanden guard.
        Software_Stand.AutoScaleMode = CheckBox2_Checked
        If WPF_vorhanden Then Container_3D.AutoScaleMode = CheckBox2_Checked
        Container_3D_Eingabefenster.AutoScaleMode = CheckBox2_Checked
        my_InputBox.AutoScaleMode = CheckBox2_Checked
        Container_dBuV.AutoScaleMode = CheckBox2_Checked
        dBuV_Limit_Line_Data.AutoScaleMode = CheckBox2_Checked
        dbuV_Mathe_Frequenzsignale_Form.AutoScaleMode = CheckBox2_Checked
        dbuV_Mathe_Zeitsignale_Form.AutoScaleMode = CheckBox2_Checked
        dBuV_Melde_Fenster.AutoScaleMode = CheckBox2_Checked
        LT_Spice_Plot_Data.AutoScaleMode = CheckBox2_Checked
        If WPF_vorhanden Then Container_Kabel.AutoScaleMode = CheckBox2_Checked
        If WPF_vorhanden Then Container_Kabel_Eingabefenster.AutoScaleMode = CheckBox2_Checked
        Container_Material.AutoScaleMode = CheckBox2_Checked
        Material_Data.AutoScaleMode = CheckBox2_Checked
        Container_Modelle.AutoScaleMode = CheckBox2_Checked
        Modelle_Melde_Fenster.AutoScaleMode = CheckBox2_Checked
        Container_S_Parameter.AutoScaleMode = CheckBox2_Checked
        Container_S_Parameter_Eingaben.AutoScaleMode = CheckBox2_Checked
        S_parameter_Melde_Fenster.AutoScaleMode = CheckBox2_Checked
        S_Parameter_Solver_Settings.AutoScaleMode = CheckBox2_Checked
        S_parameter_Zeige_Information.AutoScaleMode = CheckBox2_Checked
        S_Z_Y_Data_Mathe.AutoScaleMode = CheckBox2_Checked
        Container_V_m.AutoScaleMode = CheckBox2_Checked
        V_m_Melde_Fenster.AutoScaleMode = CheckBox2_Checked
        meine_person.AutoScaleMode = CheckBox2_Checked
        user_Form.AutoScaleMode = CheckBox2_Checked
        Form_Protokol.AutoScaleMode = CheckBox2_Checked
        Punkt_Komma_Fenster.AutoScaleMode = CheckBox2_Checked

        ' Sets the initial menu images before the separator check can end startup.
        user_und_rechner_daten()
        Haupt_Menue_Aufbauen()

        check_komma_punkt()


        ' Application.Exit only queues the shutdown. The If below skips the container setup, but
        ' the LTspice lookup after it still runs.
        If Anwendung_Beenden Then Application.Exit()

        If Not Anwendung_Beenden Then
            ' Form_Wird_geladen is True only while the MDI children below are being shown.
            Form_Wird_geladen = True

            If WPF_vorhanden Then
                ' Pattern for each child: attach it to this MDI parent, call Show so the form is
                ' created and loaded, then hide it. Container_Sichbar later reveals one child by
                ' walking MdiChildren, so only forms attached here can be switched to.
                Container_3D.MdiParent = Me
                Container_3D.Show()
                Container_3D.Visible = False
            End If

            Container_dBuV.MdiParent = Me
            Container_dBuV.Show()
            Container_dBuV.Visible = False

            If WPF_vorhanden Then
                Container_Kabel.MdiParent = Me
                Container_Kabel.Show()
                Container_Kabel.Visible = False
            End If

            Container_S_Parameter.MdiParent = Me
            Container_S_Parameter.Show()
            Container_S_Parameter.Visible = False

            Container_V_m.MdiParent = Me
            Container_V_m.Show()
            Container_V_m.Visible = False

            V_m_Melde_Fenster.MdiParent = Me
            V_m_Melde_Fenster.Show()
            V_m_Melde_Fenster.Visible = False
            ' Unlike the other children, this message window is also marked TopMost.
            V_m_Melde_Fenster.TopMost = True

            Container_Modelle.MdiParent = Me
            Container_Modelle.Show()
            Container_Modelle.Visible = False

            Container_Material.MdiParent = Me
            Container_Material.Show()
            Container_Material.Visible = False


            user_Form.MdiParent = Me
            user_Form.Show()
            user_Form.Visible = False

            Form_Wird_geladen = False

            ' Checked again after the children have loaded, before the layout is applied.
            If Anwendung_Beenden Then Application.Exit()

            ' Passing True applies the one-time part of the layout: 3-D borders (2), splitter
            ' positions and the centered Panel2. The later calls pass False and only resize.
            Container_Anordnen(True, 2)

            ' Everything starts disabled. The branches below decide what gets enabled again.
            Alle_Funktionen_auf_False()

            ' Three fixed Windows account names get every feature and "Entwicklung" as the license
            ' text. The first is compared exactly. The other two lowercase both sides, so
            ' differences in letter case still match.
            If System.Security.Principal.WindowsIdentity.GetCurrent().Name = "DEVPC1\devuser" Then
                Alle_Funktionen_auf_True()
                Lizenz_Datum_bis = "Entwicklung"
            ElseIf System.Security.Principal.WindowsIdentity.GetCurrent().Name.ToLower = "DEVDOM01\devuser2".ToLower Then
                Alle_Funktionen_auf_True()
                Lizenz_Datum_bis = "Entwicklung"
            ElseIf System.Security.Principal.WindowsIdentity.GetCurrent().Name.ToLower = "ICH-PC\Administrator".ToLower Then
                Alle_Funktionen_auf_True()
                Lizenz_Datum_bis = "Entwicklung"

            Else
                ' Set from the command line near the top of Load. It takes the place of the
                ' license file check.
                If Notfall_Betrieb = True Then
                    Alle_Funktionen_auf_True()
                    Lizenz_Datum_bis = "Notfall"
                Else

                    Dim Antwort As String
                    Dim user_Name_Domane As String
                    Dim Platten_Nummer As String

                    Antwort = "none"
                    ' The license routine reports a status string. "ok" enables the features;
                    ' "datum ungültig", "fehler in entschlüsselung" and "kein Lizenz file
                    ' gefunden" each get a message.
                    Antwort = user_daten_vergleichen_Lizenzfile()

                    user_Name_Domane = System.Security.Principal.WindowsIdentity.GetCurrent().Name.ToLower
                    ' The serial number for drive C is stored in Harddisk_ID.
                    Platten_Nummer = SerNum("c")
                    Harddisk_ID = Platten_Nummer

                    ' On "ok", each picture box follows the top-level Funktion_* flag for its
                    ' module, using the values those flags hold after the license call.
                    If CStr(Antwort) = CStr("ok") Then

                        dBuV_PictureBox.Enabled = Funktion_Messempfang
                        S_Parameter_PictureBox.Enabled = Funktion_S_Parameter
                        Antenne_PictureBox.Enabled = Funktion_3D
                        Kabel_PictureBox.Enabled = Funktion_Kabel
                        V_m_PictureBox.Enabled = Funktion_Imunity
                        Modelle_PictureBox.Enabled = Funktion_Modelle

                    Else

                        ' Any other status text shows no message. In every non-ok case, user_Form
                        ' is made visible, which later keeps the intro panel hidden.
                        Select Case CStr(Antwort)
                            Case CStr("datum ungültig")
                                MessageBox.Show("                  Invalid license date !                   ", "info", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Case CStr("fehler in entschlüsselung")
                                MessageBox.Show("                  error in decrypt !                   ", "info", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Case CStr("kein Lizenz file gefunden")
                                MessageBox.Show("                  no license file !                   ", "info", MessageBoxButtons.OK, MessageBoxIcon.Information)

                            Case Else
                        End Select
                        user_Form.Visible = True

                    End If
                End If

            End If

        End If

        ' The first line of Spice.ini holds the stored LTspice path. With no file, the four-name
        ' background search starts, and Timer1 polls for the result.
        Dim Spice_File As String = Application.StartupPath + "\ini\Spice.ini"
        If Not IO.File.Exists(Spice_File) Then
            LTSpice_suche_index = 0
            Me.BackgroundWorker_Suche_LTSpice.RunWorkerAsync()
            Me.Timer1.Start()
        Else
            Dim fs As New System.IO.FileStream(Spice_File, IO.FileMode.Open, IO.FileAccess.Read)
            Dim ts As New System.IO.StreamReader(fs)
            LTSpice_Path = ts.ReadLine()
            ts.Close()
            ts.Dispose()
            fs.Close()
            fs.Dispose()
        End If

        ' CStr(Nothing) compares equal to "" in Visual Basic, so both an empty first line and a
        ' path still Nothing after a missing file land here. The IsBusy check keeps a search that
        ' is already running from being started twice, since RunWorkerAsync throws on a busy
        ' worker.
        If CStr(LTSpice_Path) = CStr("") Then
            LTSpice_Path = Nothing
            If Not Me.BackgroundWorker_Suche_LTSpice.IsBusy Then
                LTSpice_suche_index = 0
                Me.BackgroundWorker_Suche_LTSpice.RunWorkerAsync()
                Me.Timer1.Start()
            End If
        End If

        ' An existing path turns the indicator green. Any other path is cleared and the search
        ' starts from index 0, unless a search is already running.
        If ist_File_vorhanden(CStr(LTSpice_Path)) Then
            LTSpice_Gefunden_PictureBox2.BackColor = Color.ForestGreen
        Else
            'I now need a new thread
            If Not Me.BackgroundWorker_Suche_LTSpice.IsBusy Then
                LTSpice_Path = Nothing
                LTSpice_suche_index = 0
                Me.BackgroundWorker_Suche_LTSpice.RunWorkerAsync()
                Me.Timer1.Start()
            End If
        End If

        ' Lizenz_Datum_bis is shown with a literal " days" suffix. For example, the development
        ' branch gives "VEL 3.0 , license : Entwicklung days".
        Me.Text = "VEL 3.0 , license : " & CStr(Lizenz_Datum_bis) & " days"
        Label1.Text = Label1.Text & " , license : " & CStr(Lizenz_Datum_bis) & " days"
        Main_Form_load = False
        Me.Refresh()

        ' While user_Form is shown (license not ok), the intro panel is hidden; otherwise it is
        ' laid out under Panel1.
        If user_Form.Visible Then
            Hauptfenster_Unten_Panel.Visible = False
        Else
            start_intro()
        End If

        ' The parallel FFT option is enabled only when the receiver sub-feature is licensed and
        ' Solver\EMC_receiver.exe exists.
        If Funktion_Messempfang1 Then
            If ist_File_vorhanden(Application.StartupPath + "\Solver\EMC_receiver.exe") Then
                Container_dBuV.FFT_slow_parallel_CheckBox.Enabled = True
            Else
                Container_dBuV.FFT_slow_parallel_CheckBox.Enabled = False
            End If
        Else
            Container_dBuV.FFT_slow_parallel_CheckBox.Enabled = False
        End If

        ' This block runs after the receiver check. If Funktion_S_Parameter1 is set, it enables
        ' the same FFT checkbox regardless of the solver file, and it also enables the first four
        ' items of the sub-node context menu, which must therefore exist.
        If Funktion_S_Parameter1 Then
            Container_dBuV.FFT_slow_parallel_CheckBox.Enabled = True
            Container_S_Parameter.S_Parameter_ContextMenu_UnterKnoten.Items(0).Enabled = True
            Container_S_Parameter.S_Parameter_ContextMenu_UnterKnoten.Items(1).Enabled = True
            Container_S_Parameter.S_Parameter_ContextMenu_UnterKnoten.Items(2).Enabled = True
            Container_S_Parameter.S_Parameter_ContextMenu_UnterKnoten.Items(3).Enabled = True
        End If

        ' Creates the MISC folder next to the program if it is not there yet.
        Dim MYFolder As String = Application.StartupPath + "\MISC\"
        If Not ist_Folder_vorhanden(MYFolder) Then
            My.Computer.FileSystem.CreateDirectory(MYFolder)
        End If

    End Sub
    ''' <summary>
    ''' Enables only the receiver and S-parameter picture boxes. In those two modules it sets only
    ''' the base flag and the "1" sub-flag; every other flag in the six modules becomes False.
    ''' </summary>
    Sub nur_bestimmte_Funktionen_auf_True()
        dBuV_PictureBox.Enabled = True
        S_Parameter_PictureBox.Enabled = True
        Antenne_PictureBox.Enabled = False
        Kabel_PictureBox.Enabled = False
        V_m_PictureBox.Enabled = False
        Modelle_PictureBox.Enabled = False
        Funktion_Messempfang = True
        Funktion_Messempfang1 = True
        Funktion_Messempfang2 = False
        Funktion_Messempfang3 = False
        Funktion_Messempfang4 = False
        Funktion_Messempfang5 = False
        Funktion_Messempfang6 = False
        Funktion_Messempfang7 = False
        Funktion_Messempfang8 = False
        Funktion_Messempfang9 = False
        Funktion_MessempfangA = False
        Funktion_S_Parameter = True
        Funktion_S_Parameter1 = True
        Funktion_S_Parameter2 = False
        Funktion_S_Parameter3 = False
        Funktion_S_Parameter4 = False
        Funktion_S_Parameter5 = False
        Funktion_S_Parameter6 = False
        Funktion_S_Parameter7 = False
        Funktion_S_Parameter8 = False
        Funktion_S_Parameter9 = False
        Funktion_S_ParameterA = False
        Funktion_3D = False
        Funktion_3D1 = False
        Funktion_3D2 = False
        Funktion_3D3 = False
        Funktion_3D4 = False
        Funktion_3D5 = False
        Funktion_3D6 = False
        Funktion_3D7 = False
        Funktion_3D8 = False
        Funktion_3D9 = False
        Funktion_3DA = False
        Funktion_Kabel = False
        Funktion_Kabel1 = False
        Funktion_Kabel2 = False
        Funktion_Kabel3 = False
        Funktion_Kabel4 = False
        Funktion_Kabel5 = False
        Funktion_Kabel6 = False
        Funktion_Kabel7 = False
        Funktion_Kabel8 = False
        Funktion_Kabel9 = False
        Funktion_KabelA = False
        Funktion_Imunity = False
        Funktion_Imunity1 = False
        Funktion_Imunity2 = False
        Funktion_Imunity3 = False
        Funktion_Imunity4 = False
        Funktion_Imunity5 = False
        Funktion_Imunity6 = False
        Funktion_Imunity7 = False
        Funktion_Imunity8 = False
        Funktion_Imunity9 = False
        Funktion_ImunityA = False
        Funktion_Modelle = False
        Funktion_Modelle1 = False
        Funktion_Modelle2 = False
        Funktion_Modelle3 = False
        Funktion_Modelle4 = False
        Funktion_Modelle5 = False
        Funktion_Modelle6 = False
        Funktion_Modelle7 = False
        Funktion_Modelle8 = False
        Funktion_Modelle9 = False
        Funktion_ModelleA = False
    End Sub
    ''' <summary>
    ''' Disables all six module picture boxes and sets all 66 feature flags to False (six modules,
    ''' each with a base flag plus sub-flags 1 to 9 and A). It must stay in step with
    ''' Alle_Funktionen_auf_True.
    ''' </summary>
    Sub Alle_Funktionen_auf_False()
        dBuV_PictureBox.Enabled = False
        S_Parameter_PictureBox.Enabled = False
        Antenne_PictureBox.Enabled = False
        Kabel_PictureBox.Enabled = False
        V_m_PictureBox.Enabled = False
        Modelle_PictureBox.Enabled = False
        Funktion_Messempfang = False
        Funktion_Messempfang1 = False
        Funktion_Messempfang2 = False
        Funktion_Messempfang3 = False
        Funktion_Messempfang4 = False
        Funktion_Messempfang5 = False
        Funktion_Messempfang6 = False
        Funktion_Messempfang7 = False
        Funktion_Messempfang8 = False
        Funktion_Messempfang9 = False
        Funktion_MessempfangA = False
        Funktion_S_Parameter = False
        Funktion_S_Parameter1 = False
        Funktion_S_Parameter2 = False
        Funktion_S_Parameter3 = False
        Funktion_S_Parameter4 = False
        Funktion_S_Parameter5 = False
        Funktion_S_Parameter6 = False
        Funktion_S_Parameter7 = False
        Funktion_S_Parameter8 = False
        Funktion_S_Parameter9 = False
        Funktion_S_ParameterA = False
        Funktion_3D = False
        Funktion_3D1 = False
        Funktion_3D2 = False
        Funktion_3D3 = False
        Funktion_3D4 = False
        Funktion_3D5 = False
        Funktion_3D6 = False
        Funktion_3D7 = False
        Funktion_3D8 = False
        Funktion_3D9 = False
        Funktion_3DA = False
        Funktion_Kabel = False
        Funktion_Kabel1 = False
        Funktion_Kabel2 = False
        Funktion_Kabel3 = False
        Funktion_Kabel4 = False
        Funktion_Kabel5 = False
        Funktion_Kabel6 = False
        Funktion_Kabel7 = False
        Funktion_Kabel8 = False
        Funktion_Kabel9 = False
        Funktion_KabelA = False
        Funktion_Imunity = False
        Funktion_Imunity1 = False
        Funktion_Imunity2 = False
        Funktion_Imunity3 = False
        Funktion_Imunity4 = False
        Funktion_Imunity5 = False
        Funktion_Imunity6 = False
        Funktion_Imunity7 = False
        Funktion_Imunity8 = False
        Funktion_Imunity9 = False
        Funktion_ImunityA = False
        Funktion_Modelle = False
        Funktion_Modelle1 = False
        Funktion_Modelle2 = False
        Funktion_Modelle3 = False
        Funktion_Modelle4 = False
        Funktion_Modelle5 = False
        Funktion_Modelle6 = False
        Funktion_Modelle7 = False
        Funktion_Modelle8 = False
        Funktion_Modelle9 = False
        Funktion_ModelleA = False
    End Sub
    ''' <summary>
    ''' Mirror of Alle_Funktionen_auf_False: the same six picture boxes and the same 66 flags, all
    ''' set to True.
    ''' </summary>
    Sub Alle_Funktionen_auf_True()
        dBuV_PictureBox.Enabled = True
        S_Parameter_PictureBox.Enabled = True
        Antenne_PictureBox.Enabled = True
        Kabel_PictureBox.Enabled = True
        V_m_PictureBox.Enabled = True
        Modelle_PictureBox.Enabled = True
        Funktion_Messempfang = True
        Funktion_Messempfang1 = True
        Funktion_Messempfang2 = True
        Funktion_Messempfang3 = True
        Funktion_Messempfang4 = True
        Funktion_Messempfang5 = True
        Funktion_Messempfang6 = True
        Funktion_Messempfang7 = True
        Funktion_Messempfang8 = True
        Funktion_Messempfang9 = True
        Funktion_MessempfangA = True
        Funktion_S_Parameter = True
        Funktion_S_Parameter1 = True
        Funktion_S_Parameter2 = True
        Funktion_S_Parameter3 = True
        Funktion_S_Parameter4 = True
        Funktion_S_Parameter5 = True
        Funktion_S_Parameter6 = True
        Funktion_S_Parameter7 = True
        Funktion_S_Parameter8 = True
        Funktion_S_Parameter9 = True
        Funktion_S_ParameterA = True
        Funktion_3D = True
        Funktion_3D1 = True
        Funktion_3D2 = True
        Funktion_3D3 = True
        Funktion_3D4 = True
        Funktion_3D5 = True
        Funktion_3D6 = True
        Funktion_3D7 = True
        Funktion_3D8 = True
        Funktion_3D9 = True
        Funktion_3DA = True
        Funktion_Kabel = True
        Funktion_Kabel1 = True
        Funktion_Kabel2 = True
        Funktion_Kabel3 = True
        Funktion_Kabel4 = True
        Funktion_Kabel5 = True
        Funktion_Kabel6 = True
        Funktion_Kabel7 = True
        Funktion_Kabel8 = True
        Funktion_Kabel9 = True
        Funktion_KabelA = True
        Funktion_Imunity = True
        Funktion_Imunity1 = True
        Funktion_Imunity2 = True
        Funktion_Imunity3 = True
        Funktion_Imunity4 = True
        Funktion_Imunity5 = True
        Funktion_Imunity6 = True
        Funktion_Imunity7 = True
        Funktion_Imunity8 = True
        Funktion_Imunity9 = True
        Funktion_ImunityA = True
        Funktion_Modelle = True
        Funktion_Modelle1 = True
        Funktion_Modelle2 = True
        Funktion_Modelle3 = True
        Funktion_Modelle4 = True
        Funktion_Modelle5 = True
        Funktion_Modelle6 = True
        Funktion_Modelle7 = True
        Funktion_Modelle8 = True
        Funktion_Modelle9 = True
        Funktion_ModelleA = True
    End Sub
    ''' <summary>
    ''' Sizes every container to fill the client area minus Panel1, the menu strip and a 5 px
    ''' margin. Example: a 1820×900 client with Panel1.Height 100 and a 24 px menu gives 1815×771.
    ''' Load_Form True also sets borders and splitters. Rahmen_der_Panel is cast to BorderStyle (0
    ''' None, 1 FixedSingle, 2 Fixed3D); every call here passes 2.
    ''' </summary>
    Sub Container_Anordnen(Load_Form As Boolean, Rahmen_der_Panel As Int32)
        ''                               Rahmen_der_Panel = 0                       ' kein Rahmen
        ''                               Rahmen_der_Panel = 1                       'Ein Rahmen
        ''                               Rahmen_der_Panel = 2                       '3-D Rahmen

        Dim Rahmen_im_client_Width As Int32 = 5
        ' The width and height margins are subtracted from the client size for every container.
        Dim Rahmen_im_client_Height As Int32 = 5

        If WPF_vorhanden Then
            Container_3D.Left = 0
            Container_3D.Top = 0
            Container_3D.Size = New System.Drawing.Size(Me.ClientSize.Width - Rahmen_im_client_Width, Me.ClientSize.Height - (Panel1.Height + Hauptfenster_MenuStrip.Height + Rahmen_im_client_Height))
        End If

        Container_dBuV.Left = 0
        Container_dBuV.Top = 0
        Container_dBuV.Size = New System.Drawing.Size(Me.ClientSize.Width - Rahmen_im_client_Width, Me.ClientSize.Height - (Panel1.Height + Hauptfenster_MenuStrip.Height + Rahmen_im_client_Height))

        If WPF_vorhanden Then
            Container_Kabel.Left = 0
            Container_Kabel.Top = 0
            Container_Kabel.Size = New System.Drawing.Size(Me.ClientSize.Width - Rahmen_im_client_Width, Me.ClientSize.Height - (Panel1.Height + Hauptfenster_MenuStrip.Height + Rahmen_im_client_Height))
        End If

        Container_S_Parameter.Left = 0
        Container_S_Parameter.Top = 0
        Container_S_Parameter.Size = New System.Drawing.Size(Me.ClientSize.Width - Rahmen_im_client_Width, Me.ClientSize.Height - (Panel1.Height + Hauptfenster_MenuStrip.Height + Rahmen_im_client_Height))

        Container_V_m.Left = 0
        Container_V_m.Top = 0
        Container_V_m.Size = New System.Drawing.Size(Me.ClientSize.Width - Rahmen_im_client_Width, Me.ClientSize.Height - (Panel1.Height + Hauptfenster_MenuStrip.Height + Rahmen_im_client_Height))

        Container_Modelle.Left = 0
        Container_Modelle.Top = 0
        Container_Modelle.Size = New System.Drawing.Size(Me.ClientSize.Width - Rahmen_im_client_Width, Me.ClientSize.Height - (Panel1.Height + Hauptfenster_MenuStrip.Height + Rahmen_im_client_Height))


        If Load_Form = True Then

            Panel_Buttons_im_Hauptfenster.Visible = False
            ' Centers Panel2 in the window. Example: window width 1820 and Panel2 width 400 give
            ' Left 710.
            Panel2.Left = CInt(Me.Width / 2 - Panel2.Width / 2)

            ' The WPF containers are handled in their own Sub and only when WPF is present.
            If WPF_vorhanden Then Container_Anordnen_WPF(Rahmen_der_Panel)

            Container_dBuV.Panel1.BorderStyle = Rahmen_der_Panel
            Container_dBuV.Panel2.BorderStyle = Rahmen_der_Panel
            Container_dBuV.Panel3.BorderStyle = Rahmen_der_Panel
            Container_dBuV.Panel4.BorderStyle = Rahmen_der_Panel

            Container_S_Parameter.Panel1.BorderStyle = Rahmen_der_Panel
            Container_S_Parameter.Panel2.BorderStyle = Rahmen_der_Panel
            Container_S_Parameter.Panel3.BorderStyle = Rahmen_der_Panel
            Container_S_Parameter.Panel4.BorderStyle = Rahmen_der_Panel

            Container_V_m.Panel1.BorderStyle = Rahmen_der_Panel
            Container_V_m.Panel2.BorderStyle = Rahmen_der_Panel
            Container_V_m.Panel3.BorderStyle = Rahmen_der_Panel
            Container_V_m.Panel4.BorderStyle = Rahmen_der_Panel

            Container_Modelle.Panel1.BorderStyle = Rahmen_der_Panel
            Container_Modelle.Panel2.BorderStyle = Rahmen_der_Panel
            Container_Modelle.Panel3.BorderStyle = Rahmen_der_Panel
            Container_Modelle.Panel4.BorderStyle = Rahmen_der_Panel

            ' Keeps this splitter at 10 px or more on small windows. Example: client height 450
            ' gives -50, which is replaced by 10, while 900 gives 400.
            If Me.ClientSize.Height - 500 < 0 Then
                Container_dBuV.SplitContainer2.SplitterDistance = 10
            Else
                Container_dBuV.SplitContainer2.SplitterDistance = Me.ClientSize.Height - 500
            End If

            ' The splitter is placed 300 px above the bottom of the client area. Example: client
            ' height 900 gives 600.
            Container_dBuV.SplitContainer3.SplitterDistance = Me.ClientSize.Height - 300

            Container_S_Parameter.SplitContainer1.SplitterDistance = 400
            Container_S_Parameter.SplitContainer2.SplitterDistance = Me.ClientSize.Height - 500
            Container_S_Parameter.SplitContainer3.SplitterDistance = Me.ClientSize.Height - 300

            Container_V_m.SplitContainer1.SplitterDistance = 400
            Container_V_m.SplitContainer2.SplitterDistance = Me.ClientSize.Height - 400
            Container_V_m.SplitContainer3.SplitterDistance = Me.ClientSize.Height - 300

            Container_Modelle.SplitContainer1.SplitterDistance = 400
            Container_Modelle.SplitContainer2.SplitterDistance = Me.ClientSize.Height - 400


        End If
    End Sub
    ' Teil von Container_Anordnen für Container_3D und Container_Kabel (WPF), eigener Sub: Mono lädt deren Klassen erst hier
    Sub Container_Anordnen_WPF(Rahmen_der_Panel As Int32)
        ' Only called from Container_Anordnen when WPF_vorhanden is True. It uses the same border
        ' style and fixed splitter offsets as the other containers, except that Container_3D uses
        ' 420 where Container_Kabel uses 400.
        Container_3D.Panel1.BorderStyle = Rahmen_der_Panel
        Container_3D.Panel2.BorderStyle = Rahmen_der_Panel
        Container_3D.Panel3.BorderStyle = Rahmen_der_Panel
        Container_3D.Panel4.BorderStyle = Rahmen_der_Panel
        Container_Kabel.Panel1.BorderStyle = Rahmen_der_Panel
        Container_Kabel.Panel2.BorderStyle = Rahmen_der_Panel
        Container_Kabel.Panel3.BorderStyle = Rahmen_der_Panel
        Container_Kabel.Panel4.BorderStyle = Rahmen_der_Panel
        Container_3D.SplitContainer1.SplitterDistance = 400
        Container_3D.SplitContainer2.SplitterDistance = Me.ClientSize.Height - 420
        Container_3D.SplitContainer3.SplitterDistance = Me.ClientSize.Height - 300
        Container_Kabel.SplitContainer1.SplitterDistance = 400
        Container_Kabel.SplitContainer2.SplitterDistance = Me.ClientSize.Height - 400
        Container_Kabel.SplitContainer3.SplitterDistance = Me.ClientSize.Height - 300
    End Sub
    ''' <summary>
    ''' Each module button first re-sizes all containers without the one-time load settings, then
    ''' shows only its own container. The string must equal the Name of an MDI child form.
    ''' </summary>
    Private Sub dBuV_PictureBox_MouseDown(sender As Object, e As MouseEventArgs) Handles dBuV_PictureBox.MouseDown
        Container_Anordnen(False, 2)
        Container_Sichbar("Container_dBuV")
    End Sub

    Private Sub dBuV_PictureBox_MouseHover(sender As Object, e As EventArgs) Handles dBuV_PictureBox.MouseHover
        ' Image pairs in Hauptfenster_ImageList: S-Parameter 0/1, dBuV 2/3, antenna 4/5, cable
        ' 6/7, V/m 8/9, models 10/11. The odd index is the hover image and the even index the
        ' normal image, so the list needs at least 12 images.
        dBuV_PictureBox.Image = Hauptfenster_ImageList.Images(3)
    End Sub

    Private Sub dBuV_PictureBox_MouseLeave(sender As Object, e As EventArgs) Handles dBuV_PictureBox.MouseLeave
        dBuV_PictureBox.Image = Hauptfenster_ImageList.Images(2)
    End Sub

    Private Sub Antenne_PictureBox_MouseDown(sender As Object, e As MouseEventArgs) Handles Antenne_PictureBox.MouseDown
        Container_Anordnen(False, 2)
        ' Without WPF, Container_3D was never made an MDI child. Container_Sichbar then hides
        ' every child and shows none.
        Container_Sichbar("Container_3D")
    End Sub

    Private Sub Antenne_PictureBox_MouseHover(sender As Object, e As EventArgs) Handles Antenne_PictureBox.MouseHover
        Antenne_PictureBox.Image = Hauptfenster_ImageList.Images(5)
    End Sub

    Private Sub Antenne_PictureBox_MouseLeave(sender As Object, e As EventArgs) Handles Antenne_PictureBox.MouseLeave
        Antenne_PictureBox.Image = Hauptfenster_ImageList.Images(4)
    End Sub
    Private Sub Kabel_PictureBox_MouseDown(sender As Object, e As MouseEventArgs) Handles Kabel_PictureBox.MouseDown
        Container_Anordnen(False, 2)
        Container_Sichbar("Container_Kabel")
    End Sub

    Private Sub Kabel_PictureBox_MouseHover(sender As Object, e As EventArgs) Handles Kabel_PictureBox.MouseHover
        Kabel_PictureBox.Image = Hauptfenster_ImageList.Images(7)
    End Sub

    Private Sub Kabel_PictureBox_MouseLeave(sender As Object, e As EventArgs) Handles Kabel_PictureBox.MouseLeave
        Kabel_PictureBox.Image = Hauptfenster_ImageList.Images(6)
    End Sub
    Private Sub V_m_PictureBox_MouseDown(sender As Object, e As MouseEventArgs) Handles V_m_PictureBox.MouseDown
        Container_Anordnen(False, 2)
        Container_Sichbar("Container_V_m")
    End Sub

    Private Sub V_m_PictureBox_MouseHover(sender As Object, e As EventArgs) Handles V_m_PictureBox.MouseHover
        V_m_PictureBox.Image = Hauptfenster_ImageList.Images(9)
    End Sub

    Private Sub V_m_PictureBox_MouseLeave(sender As Object, e As EventArgs) Handles V_m_PictureBox.MouseLeave
        V_m_PictureBox.Image = Hauptfenster_ImageList.Images(8)
    End Sub
    ''' <summary>
    ''' Stacks the three small indicator boxes upward at the right edge of Panel1, all aligned on
    ''' the width of the LTspice box. Example: Panel1.Width 1800 and a 20 px box give Left 1778 for
    ''' each.
    ''' </summary>
    Private Sub Hauptfenster_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        LTSpice_Gefunden_PictureBox2.Left = Panel1.Width - LTSpice_Gefunden_PictureBox2.Width - 2
        LTSpice_Gefunden_PictureBox2.Top = Panel1.Top

        AutoScale_ini_gefunden_PictureBox2.Left = Panel1.Width - LTSpice_Gefunden_PictureBox2.Width - 2
        AutoScale_ini_gefunden_PictureBox2.Top = LTSpice_Gefunden_PictureBox2.Top - LTSpice_Gefunden_PictureBox2.Height

        reserve_PictureBox3.Left = Panel1.Width - LTSpice_Gefunden_PictureBox2.Width - 2
        reserve_PictureBox3.Top = AutoScale_ini_gefunden_PictureBox2.Top - AutoScale_ini_gefunden_PictureBox2.Height
        ' The intro panel is kept under Panel1 while it is visible.
        If Hauptfenster_Unten_Panel.Visible Then
            start_intro()
        End If

        ' Maximizing does not raise ResizeEnd, so the containers are re-laid out here in that
        ' case. Drag resizing is handled in ResizeEnd.
        If Me.WindowState = FormWindowState.Maximized Then
            Container_Anordnen(False, 2)
        End If
    End Sub

    ''' <summary>
    ''' Runs once when a drag resize finishes. It re-lays out the intro panel while it is visible,
    ''' otherwise the containers.
    ''' </summary>
    Private Sub Hauptfenster_ResizeEnd(sender As Object, e As EventArgs) Handles Me.ResizeEnd
        If Hauptfenster_Unten_Panel.Visible Then
            start_intro()
        Else
            Container_Anordnen(False, 2)
        End If
    End Sub
    Private Sub Modelle_PictureBox_MouseDown(sender As Object, e As MouseEventArgs) Handles Modelle_PictureBox.MouseDown
        Container_Anordnen(False, 2)
        Container_Sichbar("Container_Modelle")
        ' Clears the tree selection each time the models container is opened.
        Container_Modelle.TreeView_Modelle_parameter.SelectedNode = Nothing
    End Sub

    Private Sub Modelle_PictureBox_MouseHover(sender As Object, e As EventArgs) Handles Modelle_PictureBox.MouseHover
        Modelle_PictureBox.Image = Hauptfenster_ImageList.Images(11)
    End Sub

    Private Sub Modelle_PictureBox_MouseLeave(sender As Object, e As EventArgs) Handles Modelle_PictureBox.MouseLeave
        Modelle_PictureBox.Image = Hauptfenster_ImageList.Images(10)
    End Sub
    ''' <summary>
    ''' Hides every MDI child, including user_Form and the message windows, then shows the child
    ''' whose Name matches. An unknown name leaves all children hidden.
    ''' </summary>
    Public Sub Container_Sichbar(Container_Name As String)
        Dim localControl As Form

        Dim c As Control
        For Each localControl In Me.MdiChildren

            c = localControl

            c.Visible = False
            If c.Name = Container_Name Then
                c.Visible = True
            End If

        Next

    End Sub
    ''' <summary>
    ''' Gives each module button its normal (even-index) image and stretches it to the box size.
    ''' </summary>
    Public Sub Haupt_Menue_Aufbauen()

        S_Parameter_PictureBox.SizeMode = PictureBoxSizeMode.StretchImage
        S_Parameter_PictureBox.Image = Hauptfenster_ImageList.Images(0)

        dBuV_PictureBox.SizeMode = PictureBoxSizeMode.StretchImage
        dBuV_PictureBox.Image = Hauptfenster_ImageList.Images(0 + 2)

        Antenne_PictureBox.SizeMode = PictureBoxSizeMode.StretchImage
        Antenne_PictureBox.Image = Hauptfenster_ImageList.Images(0 + 4)

        Kabel_PictureBox.SizeMode = PictureBoxSizeMode.StretchImage
        Kabel_PictureBox.Image = Hauptfenster_ImageList.Images(0 + 6)

        V_m_PictureBox.SizeMode = PictureBoxSizeMode.StretchImage
        V_m_PictureBox.Image = Hauptfenster_ImageList.Images(0 + 8)

        Modelle_PictureBox.SizeMode = PictureBoxSizeMode.StretchImage
        Modelle_PictureBox.Image = Hauptfenster_ImageList.Images(0 + 10)

    End Sub

    Private Sub S_Parameter_PictureBox_MouseDown(sender As Object, e As MouseEventArgs) Handles S_Parameter_PictureBox.MouseDown
        Container_Anordnen(False, 2)
        Container_Sichbar("Container_S_Parameter")
    End Sub

    Private Sub S_Parameter_PictureBox_MouseHover(sender As Object, e As EventArgs) Handles S_Parameter_PictureBox.MouseHover
        S_Parameter_PictureBox.Image = Hauptfenster_ImageList.Images(0 + 1)
    End Sub

    Private Sub S_Parameter_PictureBox_MouseLeave(sender As Object, e As EventArgs) Handles S_Parameter_PictureBox.MouseLeave
        S_Parameter_PictureBox.Image = Hauptfenster_ImageList.Images(0)
    End Sub

    Private Sub ToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem2.Click

    End Sub

    ''' <summary>
    ''' MouseDown has already switched containers; Click, which follows it, removes the intro panel.
    ''' </summary>
    Private Sub dBuV_PictureBox_Click(sender As Object, e As EventArgs) Handles dBuV_PictureBox.Click
        Hauptfenster_Unten_Panel.Visible = False
    End Sub

    Private Sub S_Parameter_PictureBox_Click(sender As Object, e As EventArgs) Handles S_Parameter_PictureBox.Click
        Hauptfenster_Unten_Panel.Visible = False
    End Sub

    Private Sub Antenne_PictureBox_Click(sender As Object, e As EventArgs) Handles Antenne_PictureBox.Click
        Hauptfenster_Unten_Panel.Visible = False
    End Sub

    Private Sub Kabel_PictureBox_Click(sender As Object, e As EventArgs) Handles Kabel_PictureBox.Click
        Hauptfenster_Unten_Panel.Visible = False
    End Sub

    Private Sub V_m_PictureBox_Click(sender As Object, e As EventArgs) Handles V_m_PictureBox.Click
        Hauptfenster_Unten_Panel.Visible = False
    End Sub

    Private Sub Modelle_PictureBox_Click(sender As Object, e As EventArgs) Handles Modelle_PictureBox.Click
        Hauptfenster_Unten_Panel.Visible = False
    End Sub

    Private Sub PictureBox2_Click(sender As Object, e As EventArgs)
        ZeigeInhalt(1)
    End Sub

    ''' <summary>
    ''' Opens help content 1, the same call as PictureBox2_Click.
    ''' </summary>
    Private Sub HelpToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HelpToolStripMenuItem.Click
        ZeigeInhalt(1)
    End Sub

    Private Sub AboutVEL3ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AboutVEL3ToolStripMenuItem.Click
        meine_person.Show()
    End Sub

    ''' <summary>
    ''' Places Software_Stand just left of the main window at the same top. Example: window X 50 and
    ''' form width 300 give Left -250.
    ''' </summary>
    Private Sub UpdatesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UpdatesToolStripMenuItem.Click
        Dim x, y As Int32
        x = Me.Location.X - Software_Stand.Width
        y = Me.Location.Y

        Software_Stand.Left = x
        Software_Stand.Top = y
        Software_Stand.Visible = True

    End Sub

    ''' <summary>
    ''' Stops the timer and the search worker, then saves the found LTspice path to Spice.ini, which
    ''' Load reads on the next start. The three sleeps keep the UI thread blocked for about 1.6 s.
    ''' </summary>
    Private Sub Hauptfenster_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Timer1.Stop()
        Timer1.Dispose()
        Sleep(1000)
        BackgroundWorker_Suche_LTSpice.CancelAsync()
        Sleep(100)
        BackgroundWorker_Suche_LTSpice.Dispose()
        Sleep(500)

        ' A Nothing or empty path is not written, so an existing Spice.ini keeps its old content.
        If Not IsNothing(LTSpice_Path) Then
            If LTSpice_Path <> "" Then

                Dim Dateiname_ini_Spice As String = Application.StartupPath + "\ini\Spice.ini"
                ' FileMode.Create replaces any existing file. The ini folder must already exist.
                Dim fs As New System.IO.FileStream(Dateiname_ini_Spice, IO.FileMode.Create, IO.FileAccess.ReadWrite, IO.FileShare.Read)
                Dim ts As New System.IO.StreamWriter(fs)

                ts.WriteLine(LTSpice_Path)

                ts.Close()
                ts.Dispose()
                fs.Close()
                fs.Dispose()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Polls for the result of the background search. Once CurrentFile has set LTSpice_Path, it
    ''' posts one "LTSpice found" message with symbol 2 to both the S-parameter and dBuV message
    ''' lists and stops. Until then it keeps ticking.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        If Not IsNothing(LTSpice_Path) Then
            If LTSpice_Path <> "" Then
                Nachricht_short_text_dBuv = "LTSpice found : " & LTSpice_Path
                Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
                Nachricht_symbol_dBuv = 2

                Container_S_Parameter.Meine_Nachricht_S_Par(Container_S_Parameter.Nachrichten_ListView_S_Par, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
                Container_dBuV.Meine_Nachricht_dBuV(Container_dBuV.Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
                Timer1.Stop()

            End If
        End If
        ' The indicator turns green only when the found path points to an existing file.
        If ist_File_vorhanden(LTSpice_Path) Then
            LTSpice_Gefunden_PictureBox2.BackColor = Color.ForestGreen
        End If
    End Sub
    Private Sub Hauptfenster_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

    End Sub
    ''' <summary>
    ''' Menu counterpart of the module buttons. It does the layout, the switch and the intro-panel
    ''' hide in one handler, where the buttons split this work between MouseDown and Click.
    ''' </summary>
    Private Sub EmcReceiverToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EmcReceiverToolStripMenuItem.Click
        Container_Anordnen(False, 2)
        Container_Sichbar("Container_dBuV")
        Hauptfenster_Unten_Panel.Visible = False
    End Sub

    Private Sub SparameterToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SparameterToolStripMenuItem.Click
        Container_Anordnen(False, 2)
        Container_Sichbar("Container_S_Parameter")
        Hauptfenster_Unten_Panel.Visible = False
    End Sub

    Private Sub AntennaDToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AntennaDToolStripMenuItem.Click
        Container_Anordnen(False, 2)
        Container_Sichbar("Container_3D")
        Hauptfenster_Unten_Panel.Visible = False
    End Sub

    Private Sub CableToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CableToolStripMenuItem.Click
        Container_Anordnen(False, 2)
        Container_Sichbar("Container_Kabel")
        Hauptfenster_Unten_Panel.Visible = False
    End Sub

    Private Sub ImmunitySimulationToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImmunitySimulationToolStripMenuItem.Click
        Container_Anordnen(False, 2)
        Container_Sichbar("Container_V_m")
        Hauptfenster_Unten_Panel.Visible = False
    End Sub

    ''' <summary>
    ''' Like the models button, it also clears the tree selection before hiding the intro panel.
    ''' </summary>
    Private Sub ModelToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ModelToolStripMenuItem.Click
        Container_Anordnen(False, 2)
        Container_Sichbar("Container_Modelle")
        Container_Modelle.TreeView_Modelle_parameter.SelectedNode = Nothing
        Hauptfenster_Unten_Panel.Visible = False
    End Sub

    Private Sub Hauptfenster_Closed(sender As Object, e As EventArgs) Handles Me.Closed

    End Sub
End Class
