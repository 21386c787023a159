' Handles the dBuV form's menu and button events: clipboard export of the time-signal graph,
' saving line styles, layout settings and the scan table to ini files, stopping FFT processes,
' toggling the rms display, and opening data or help for the active tab. Most handlers read
' settings from the controls on dBuV_Melde_Fenster and report progress through
' Meine_Nachricht_dBuV by filling the three shared Nachricht_*_dBuv fields first. The clipboard
' export draws into a hidden picture box first and then builds the final bitmap from that box's
' image and the legend's image. The stop handler works on the process ids held in FFT_Prozess_Id.
Partial Public Class Container_dBuV
    Inherits System.Windows.Forms.Form

#Region "Header"

#End Region 'Declarations

    ''' <summary>
    ''' Holds process ids for the stop handler. That handler reads indices 0 through UBound-1, so an
    ''' array with upper bound 0 is treated as having no ids to kill.
    ''' </summary>
    Dim FFT_Prozess_Id() As Integer

    ''' <summary>
    ''' Builds the clipboard image of the selected time signals. The hidden picture box is sized
    ''' from the settings window and drawn into, and then one of two layouts is chosen by radio
    ''' button: the legend placed over the graph at a user position, or the legend centred below the
    ''' graph.
    ''' </summary>
    Private Sub CopyToClipboardToolStripMenuItem_dBuV_Zeitsignal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyToClipboardToolStripMenuItem_dBuV_Zeitsignal.Click

        ' The text box text is parsed. Text that is not a number keeps the current size.
        Dim Clip_Wert As Double
        If Double.TryParse(dBuV_Melde_Fenster.clipboard_size_y_TextBox_Zeit.Text, Clip_Wert) Then PictureBox_dBuV_clipboard_Zeitdaten.Height = CInt(Clip_Wert)
        ' CInt rounds halves to the nearest even number, so a text of 800.5 gives a width of 800
        ' and 801.5 gives 802.
        If Double.TryParse(dBuV_Melde_Fenster.clipboard_size_x_TextBox_Zeit.Text, Clip_Wert) Then PictureBox_dBuV_clipboard_Zeitdaten.Width = CInt(Clip_Wert)
        PictureBox_dBuV_clipboard_Zeitdaten.BackColor = Color.Aqua
        ' The box stays hidden because it serves only as an off-screen drawing surface whose Image
        ' is read back below.
        PictureBox_dBuV_clipboard_Zeitdaten.Visible = False

        Me.Cursor = Cursors.WaitCursor


        Nachricht_short_text_dBuv = "create graphic start  ........"
        Nachricht_full_text_dBuv = "erstelle Grafik start  ........"
        Nachricht_symbol_dBuv = 2
        Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)

        Dim running_text As String = ""

        ' With no current node, an empty string is passed as the running text.
        If Not IsNothing(aktueller_Node) Then
            running_text = aktueller_Node.Text
        End If

        ' Leaves the drawn graph in the box's Image, which both layouts below read back as a
        ' Bitmap.
        alle_Selektierten_Zeitsignale_darstellen_dBuV(PictureBox_dBuV_clipboard_Zeitdaten, running_text)


        ' User layout: the legend is placed where the dummy picture box sits inside the dummy
        ' panel of the settings window, scaled to the clipboard size.
        If dBuV_Melde_Fenster.time_clipboard_benutzer_RadioButton.Checked Then

            Dim Legende As Bitmap = Nothing
            Legende = CType(PictureBox_dBuV_Zeitdaten_Legende.Image, Bitmap)

            Dim clipboard_Bild As Bitmap = Nothing

            ' This is the box's own image, so drawing the legend here changes the graph bitmap in
            ' place instead of a copy.
            clipboard_Bild = CType(PictureBox_dBuV_clipboard_Zeitdaten.Image, Bitmap)

            Dim grafik As Graphics

            grafik = Graphics.FromImage(clipboard_Bild)

            ' Without a legend image, nothing is put on the clipboard. The Graphics is released
            ' before the jump because the jump skips the later Dispose.
            If IsNothing(Legende) Then
                grafik.Dispose()
                GoTo Kopie_Ende
            End If

            Dim Ursprung_y As Integer
            Dim Ursprung_x As Integer


            Dim Verhaeltnis_x As Double
            Dim Verhaeltnis_y As Double

            ' The / operator gives a Double even for two Integers, so the ratio is not truncated.
            ' Example: a clipboard width of 1200 over a panel width of 300 gives 4, and a dummy
            ' left of 50 then gives Ursprung_x = 200.
            Verhaeltnis_x = (PictureBox_dBuV_clipboard_Zeitdaten.Width) / (dBuV_Melde_Fenster.time_clipboard_dummy_Panel.Width)
            Verhaeltnis_y = (PictureBox_dBuV_clipboard_Zeitdaten.Height) / (dBuV_Melde_Fenster.time_clipboard_dummy_Panel.Height)

            Ursprung_x = CInt(dBuV_Melde_Fenster.time_clipboard_dummy_PictureBox.Left * Verhaeltnis_x)
            Ursprung_y = CInt(dBuV_Melde_Fenster.time_clipboard_dummy_PictureBox.Top * Verhaeltnis_y)


            ' Only the position is scaled. The legend keeps its on-screen width and height, so on
            ' a large clipboard size it covers a smaller share of the image.
            grafik.DrawImage(Legende, Ursprung_x, Ursprung_y, PictureBox_dBuV_Zeitdaten_Legende.Width, PictureBox_dBuV_Zeitdaten_Legende.Height)

            ' The clipboard is emptied first, so it ends up holding only the bitmap.
            Clipboard.Clear()
            Clipboard.SetImage(clipboard_Bild)
            grafik.Dispose()

        Else

            Dim Clip_Groesse As Size
            ' Below layout: the canvas height is the graph height plus the legend height. Example:
            ' a graph of 800x600 and a legend of 400x80 give 800x680.
            Clip_Groesse = New Size(PictureBox_dBuV_clipboard_Zeitdaten.Width, PictureBox_dBuV_clipboard_Zeitdaten.Height + PictureBox_dBuV_Zeitdaten_Legende.Height)

            'Picturebox erzeugen
            Dim Legende As Bitmap = Nothing
            Legende = CType(PictureBox_dBuV_Zeitdaten_Legende.Image, Bitmap)

            Dim clipboard_Bild As Bitmap = New Bitmap(Clip_Groesse.Width, Clip_Groesse.Height)

            Dim grafik As Graphics

            grafik = Graphics.FromImage(clipboard_Bild)

            If IsNothing(Legende) Then
                grafik.Dispose()
                GoTo Kopie_Ende
            End If

            Dim Ursprung_x As Integer

            ' Centres the legend under the graph. With a width of 800 and a legend width of 400, x
            ' = 400 - 200 = 200. A legend wider than the graph gives a negative x, and its edges
            ' are cut off.
            Ursprung_x = CInt(PictureBox_dBuV_clipboard_Zeitdaten.Width / 2 - PictureBox_dBuV_Zeitdaten_Legende.Width / 2)

            ' This box is never added to the form. It only carries the white background bitmap
            ' used below.
            Dim Grafik_Box As New PictureBox

            Grafik_Box.Visible = False
            Grafik_Box.Width = Clip_Groesse.Width
            Grafik_Box.Height = Clip_Groesse.Height
            Grafik_Box.BackColor = Color.White

            Dim Vorlage As Bitmap = Nothing

            Vorlage = New Bitmap(Grafik_Box.Width, Grafik_Box.Height)
            Vorlage.MakeTransparent(Color.White)

            Dim g As Graphics = Graphics.FromImage(Vorlage)
            Dim Grafik_Farbe As Brush = Brushes.White
            ' The solid white fill covers every pixel, so Vorlage ends up as a full white
            ' background whatever MakeTransparent did before.
            g.FillRectangle(Grafik_Farbe, 0, 0, Grafik_Box.Width, Grafik_Box.Height)
            g.Dispose()
            Grafik_Box.Image = Nothing
            Grafik_Box.Image = Vorlage
            Grafik_Box.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage

            ' Painting the white background first makes the strip beside the legend white in the
            ' copied image.
            grafik.DrawImage(Grafik_Box.Image, 0, 0)
            ' The graph is drawn at the top-left corner, over the white background.
            grafik.DrawImage(PictureBox_dBuV_clipboard_Zeitdaten.Image, 0, 0)
            ' The legend starts right at the graph's bottom edge, which is the row the extra
            ' canvas height was added for.
            grafik.DrawImage(PictureBox_dBuV_Zeitdaten_Legende.Image, Ursprung_x, PictureBox_dBuV_clipboard_Zeitdaten.Height)

            Clipboard.Clear()
            Clipboard.SetImage(clipboard_Bild)
            grafik.Dispose()
        End If
' Reached from both missing-legend exits and from both normal ends, so the closing message and the
' cursor reset always run.
Kopie_Ende:
        PictureBox_dBuV_clipboard_Zeitdaten.Visible = False


        Nachricht_short_text_dBuv = "copy to clipboard, end !!!!!!!"
        Nachricht_full_text_dBuv = "copy to clipboard, end !!!!!!!"
        Nachricht_symbol_dBuv = 2
        Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' EndEdit commits the cell being edited, so its value is in the grid before uebernehme_Daten
    ''' and schreibe_Daten_nach_Array copy the table. The result is then written to start_sca.ini
    ''' under the application directory.
    ''' </summary>
    Private Sub ToolStripMenuItem13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem13.Click

        DataGridView1.EndEdit()
        Dim RE_Tabelle_Name As String = My.Application.Info.DirectoryPath & "\ini\start_sca.ini"

        uebernehme_Daten()
        schreibe_Daten_nach_Array()

        speicher_RE_Tabelle(RE_Tabelle_Name)

    End Sub

    ''' <summary>
    ''' Shows the transducer panel over the whole form with its start button, and clears the message
    ''' list.
    ''' </summary>
    Private Sub BerechneMitTransducerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BerechneMitTransducerToolStripMenuItem.Click

        Transducer_Panel.Dock = DockStyle.Fill
        Transducer_Panel.Visible = True
        Transducer_Panel_Start_Button.Visible = True
        Nachrichten_ListView_dBuV.Items.Clear()
    End Sub

    Private Sub schneide_Zeit_Signal_outside_RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles schneide_Zeit_Signal_outside_RadioButton1.CheckedChanged

    End Sub

    ''' <summary>
    ''' Clears the FFT_läuft flag, gives control back to the grid, and tries to kill every recorded
    ''' FFT process.
    ''' </summary>
    Private Sub Stop_FFT_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Stop_FFT_Button.Click

        FFT_läuft = False
        DataGridView1.Enabled = True
        DataGridView1.BringToFront()
        DataGridView1.Focus()

        Dim i As Integer

        ' FFT_Prozess_Id is Nothing when no process ids were recorded, and then no kill is
        ' attempted.
        If Not IsNothing(FFT_Prozess_Id) Then
            If UBound(FFT_Prozess_Id) >= 1 Then

                ' The Try wraps each kill, so a process that cannot be found or killed is
                ' reported and the loop goes on with the next id. The message names the id that
                ' failed.
                For i = 0 To UBound(FFT_Prozess_Id) - 1
                    Try

                        Nachricht_short_text_dBuv = "send kill to process : " & FFT_Prozess_Id(i)
                        Nachricht_full_text_dBuv = "send kill to process : " & FFT_Prozess_Id(i)
                        Nachricht_symbol_dBuv = 4
                        Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
                        Dim Proces As Process = Process.GetProcessById(FFT_Prozess_Id(i))
                        Proces.Kill()

                    Catch ex As Exception

                        Nachricht_short_text_dBuv = "process can't kill.." & FFT_Prozess_Id(i)
                        Nachricht_full_text_dBuv = "process can't kill.." & FFT_Prozess_Id(i)
                        Nachricht_symbol_dBuv = 5
                        Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)

                    End Try
                Next

            End If
        End If

        DataGridView1.Enabled = True
        DataGridView1.BringToFront()
        DataGridView1.Focus()
    End Sub

    ''' <summary>
    ''' Tab 0 opens a time file with öffne_Datei set to True only for the duration of that call. Tab
    ''' 1 opens result data. Any other tab does nothing.
    ''' </summary>
    Private Sub dBuV_open_Daten_ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dBuV_open_Daten_ToolStripButton2.Click

        If TabControl1.SelectedIndex = 0 Then
            öffne_Datei = True
            öffne_Zeit_file()
            öffne_Datei = False
        End If

        If TabControl1.SelectedIndex = 1 Then
            öffne_Ergebniss_Daten()
        End If
    End Sub

    ''' <summary>
    ''' Flips the rms display flag. Both menu items are given the same caption, which names the
    ''' state after the click: they read "off" once display is switched off.
    ''' </summary>
    Private Sub rms_werte_on_über_Box_ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rms_werte_on_über_Box_ToolStripMenuItem.Click

        If Sollen_die_rms_Ergebnisse_Angezeigt_werden = True Then
            rms_werte_on_ToolStripMenuItem.Text = "rms- werte off"
            rms_werte_on_über_Box_ToolStripMenuItem.Text = "rms- werte off"
            Sollen_die_rms_Ergebnisse_Angezeigt_werden = False
        Else
            rms_werte_on_ToolStripMenuItem.Text = "rms- werte on"
            rms_werte_on_über_Box_ToolStripMenuItem.Text = "rms- werte on"
            Sollen_die_rms_Ergebnisse_Angezeigt_werden = True
        End If

        ' Redraws the results picture box so the change shows at once.
        alle_Selektierten_Ergebnisse_darstellen_dBuV(PictureBox_dBuV_Ergebnisse)

    End Sub


    ''' <summary>
    ''' Copies line colour, thickness and style from the child nodes of tree roots 0 and 2 into the
    ''' time and limit arrays. It then writes those arrays, and the results arrays unchanged, to
    ''' three ini files, one line per array slot.
    ''' </summary>
    Public Sub dBuV_speicher_ini_Daten_für_Folder_dbuV()
        Dim i As Integer = 0
        Dim Folder_Node As My_dBuV_Node

        i = 0
        ' The tree must have at least three root nodes, because root 2 is read further down.
        For Each Folder_Node In Me.TreeView_dBuV.Nodes(0).Nodes
            Linien_Farben_dBuV_time_Parameter_Color(i) = Folder_Node.Farbe_data_Node_y1
            Linien_Farben_dBuV_time_Parameter_StrichDicke(i) = Folder_Node.Strich_Dicke_data_Node_y1
            Linien_Farben_dBuV_time_Parameter_StrichArt(i) = Folder_Node.Strich_Art_data_Node_y1

            ' Stops once i reaches UBound-1, so at most UBound slots are filled. With UBound 10,
            ' slots 0 to 9 take node values and slot 10 keeps its earlier value.
            If i >= UBound(Linien_Farben_dBuV_time_Parameter_Color) - 1 Then Exit For
            i = i + 1
        Next Folder_Node

        'speicher color ini files

        Dim DateiName As String
        DateiName = System.Windows.Forms.Application.StartupPath & "\ini\dBuV_time_Parameter_Color.ini"
        ' FileMode.Create replaces any existing file. FileShare.Read lets other readers open it
        ' while it is being written.
        Dim Datei As New IO.FileStream(DateiName, IO.FileMode.Create, IO.FileAccess.ReadWrite, _
                                            IO.FileShare.Read)
        Dim Writer As New IO.StreamWriter(Datei)

        For i = 0 To UBound(Linien_Farben_dBuV_time_Parameter_Color)
            ' Every slot is written, including slots that no node filled, as three values
            ' separated by single spaces.
            Writer.WriteLine(Linien_Farben_dBuV_time_Parameter_Color(i) & " " & Linien_Farben_dBuV_time_Parameter_StrichDicke(i) & " " & Linien_Farben_dBuV_time_Parameter_StrichArt(i))
        Next

        Writer.Close()
        Writer.Dispose()
        Datei.Close()
        Datei.Dispose()

        'Limit
        i = 0
        ' Root 2 supplies the limit lines. The same exit rule as for the time lines caps how many
        ' slots are filled.
        For Each Folder_Node In Me.TreeView_dBuV.Nodes(2).Nodes
            Linien_Farben_dBuV_Limit_Parameter_Color(i) = Folder_Node.Farbe_data_Node_y1
            Linien_Farben_dBuV_Limit_Parameter_StrichDicke(i) = Folder_Node.Strich_Dicke_data_Node_y1
            Linien_Farben_dBuV_Limit_Parameter_StrichArt(i) = Folder_Node.Strich_Art_data_Node_y1
            If i >= UBound(Linien_Farben_dBuV_Limit_Parameter_Color) - 1 Then Exit For
            i = i + 1
        Next Folder_Node

        'speicher color ini files

        DateiName = System.Windows.Forms.Application.StartupPath & "\ini\dBuV_Limit_Parameter_Color.ini"
        Dim Datei2 As New IO.FileStream(DateiName, IO.FileMode.Create, IO.FileAccess.ReadWrite, _
                                            IO.FileShare.Read)
        Dim Writer2 As New IO.StreamWriter(Datei2)

        For i = 0 To UBound(Linien_Farben_dBuV_Limit_Parameter_Color)
            Writer2.WriteLine(Linien_Farben_dBuV_Limit_Parameter_Color(i) & " " & Linien_Farben_dBuV_Limit_Parameter_StrichDicke(i) & " " & Linien_Farben_dBuV_Limit_Parameter_StrichArt(i))
        Next

        Writer2.Close()
        Writer2.Dispose()
        Datei2.Close()
        Datei2.Dispose()


        'Ergebnisse

        DateiName = System.Windows.Forms.Application.StartupPath & "\ini\dBuV_results_Parameter_Color.ini"

        ' The results arrays are saved as they are, because this method never refreshes them from
        ' the tree.
        Dim Datei3 As New IO.FileStream(DateiName, IO.FileMode.Create, IO.FileAccess.ReadWrite, IO.FileShare.Read)
        Dim Writer3 As New IO.StreamWriter(Datei3)

        For i = 0 To UBound(Linien_Farben_dBuV_Ergebnisse_Parameter_Color)
            Writer3.WriteLine(Linien_Farben_dBuV_Ergebnisse_Parameter_Color(i) & " " & Linien_Farben_dBuV_Ergebnisse_Parameter_StrichDicke(i) & " " & Linien_Farben_dBuV_Ergebnisse_Parameter_StrichArt(i))
        Next

        Writer3.Close()
        Writer3.Dispose()
        Datei3.Close()
        Datei3.Dispose()


    End Sub


    ''' <summary>
    ''' Writes the settings window's clipboard sizes, legend placement, compression options and the
    ''' three splitter positions to dBuV_all.ini. Each value goes on its own "label : value" line,
    ''' and the file is replaced on each save.
    ''' </summary>
    Public Sub Speicher_Settings_aus_Melde_Fenster_dBuV()

        Dim DateiName As String
        DateiName = System.Windows.Forms.Application.StartupPath & "\ini\dBuV_all.ini"
        Dim Datei As New IO.FileStream(DateiName, IO.FileMode.Create, IO.FileAccess.ReadWrite, IO.FileShare.Read)
        Dim Writer As New IO.StreamWriter(Datei)

        ' The timestamp is written in the current culture's date format.
        Writer.WriteLine("save all " & DateTime.Now)
        Writer.WriteLine("clipboard size time signal")
        Writer.WriteLine("clip time x : " & dBuV_Melde_Fenster.clipboard_size_x_TextBox_Zeit.Text)
        Writer.WriteLine("clip time y : " & dBuV_Melde_Fenster.clipboard_size_y_TextBox_Zeit.Text)
        Writer.WriteLine("")
        Writer.WriteLine("clipboard size results")
        Writer.WriteLine("clip result x : " & dBuV_Melde_Fenster.clipboard_size_x_TextBox_Ergebnis.Text)
        Writer.WriteLine("clip result y : " & dBuV_Melde_Fenster.clipboard_size_y_TextBox_Ergebnis.Text)
        Writer.WriteLine("")
        Writer.WriteLine("Position der Beschriftung time signal")
        ' Booleans become "True" or "False" through string concatenation.
        Writer.WriteLine("time clipboard benutzer RadioButton : " & dBuV_Melde_Fenster.time_clipboard_benutzer_RadioButton.Checked)
        Writer.WriteLine("time clipboard immer unten RadioButton : " & dBuV_Melde_Fenster.time_clipboard_immer_unten_RadioButton.Checked)
        Writer.WriteLine("time clipboard dummy PictureBox left : " & dBuV_Melde_Fenster.time_clipboard_dummy_PictureBox.Left)
        Writer.WriteLine("time clipboard dummy PictureBox top : " & dBuV_Melde_Fenster.time_clipboard_dummy_PictureBox.Top)
        Writer.WriteLine("")
        Writer.WriteLine("Position der Beschriftung Ergebnisse signal")
        Writer.WriteLine("Ergebniss clipboard benutzer RadioButton : " & dBuV_Melde_Fenster.Ergebniss_clipboard_benutzer_RadioButton.Checked)
        Writer.WriteLine("Ergebniss clipboard immer unten RadioButton : " & dBuV_Melde_Fenster.Ergebniss_clipboard_immer_unten_RadioButton.Checked)
        Writer.WriteLine("Ergebniss clipboard dummy PictureBox left : " & dBuV_Melde_Fenster.Ergebniss_clipboard_dummy_PictureBox.Left)
        Writer.WriteLine("Ergebniss clipboard dummy PictureBox top : " & dBuV_Melde_Fenster.Ergebniss_clipboard_dummy_PictureBox.Top)
        Writer.WriteLine("")
        Writer.WriteLine("Time signal draw")
        Writer.WriteLine("Time signal kompress : " & dBuV_Melde_Fenster.Zeit_Komprimiert_CheckBox1.Checked)
        Writer.WriteLine("Time signal kompressfaktor : " & dBuV_Melde_Fenster.Zeit_Komprimiert_TextBox1.Text)
        Writer.WriteLine("Ergebnisse signal draw")
        Writer.WriteLine("Ergebnisse signal kompress : " & dBuV_Melde_Fenster.Ergebnisse_Komprimiert_CheckBox.Checked)
        Writer.WriteLine("Ergebnisse signal kompressfaktor : " & dBuV_Melde_Fenster.Ergebnisse_Komprimiert_TextBox1.Text)
        ' Splitter distances are saved in pixels, one line per container.
        Writer.WriteLine("GUI Settings SplitContainer1 : " & SplitContainer1.SplitterDistance)
        Writer.WriteLine("GUI Settings SplitContainer2 : " & SplitContainer2.SplitterDistance)
        Writer.WriteLine("GUI Settings SplitContainer3 : " & SplitContainer3.SplitterDistance)
        Writer.WriteLine("")

        Writer.Close()
        Writer.Dispose()

        Datei.Close()
        Datei.Dispose()
    End Sub

    ''' <summary>
    ''' Both tabs open the same help topic. Any other tab index opens none.
    ''' </summary>
    Private Sub dBuV_Help_ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dBuV_Help_ToolStripButton3.Click
        Dim Topic As String

        If TabControl1.SelectedIndex = 0 Then
            Topic = "dBuV_Seite/dBuV_Start.html"
            HTMLHelp.ZeigeHelpTopic(1, Topic)
        End If

        If TabControl1.SelectedIndex = 1 Then
            Topic = "dBuV_Seite/dBuV_Start.html"
            HTMLHelp.ZeigeHelpTopic(1, Topic)
        End If


    End Sub

    ''' <summary>
    ''' Pressing and releasing the mouse on the table panel both copy the grid into the arrays, so a
    ''' click refreshes the data twice.
    ''' </summary>
    Private Sub Scan_Tabelle_Panel_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Scan_Tabelle_Panel.MouseDown

        uebernehme_Daten()
        schreibe_Daten_nach_Array()

    End Sub

    Private Sub Scan_Tabelle_Panel_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Scan_Tabelle_Panel.MouseUp

        uebernehme_Daten()
        schreibe_Daten_nach_Array()

    End Sub



    ''' <summary>
    ''' When aktuell_col_new is 99 the selection is ignored and the combo box stays visible.
    ''' Otherwise the chosen item goes into the cell at aktuell_row_new and aktuell_col_new, and the
    ''' combo box is hidden.
    ''' </summary>
    Private Sub ComboBox_Filter_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_Filter.SelectedValueChanged

        If Not aktuell_col_new = 99 Then

            DataGridView1.Rows(aktuell_row_new).Cells(aktuell_col_new).Value = sender.SelectedItem.ToString
            ComboBox_Filter.Visible = False

        End If

    End Sub
    ''' <summary>
    ''' Shows the data-reduction panel over the whole form and clears the message list.
    ''' </summary>
    Private Sub ReduziereDatenpunkteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReduziereDatenpunkteToolStripMenuItem.Click

        Reduziere_Daren_Ergebniss_Panel.Dock = DockStyle.Fill
        Reduziere_Daren_Ergebniss_Panel.Visible = True
        Nachrichten_ListView_dBuV.Items.Clear()

    End Sub

End Class
