' Corrects measured frequency curves for a transducer, opens the settings dialog, and copies the
' result graph with its legend to the clipboard as an image. The correction method checks three
' radio buttons in turn: off leaves the arrays alone, constant subtracts one value, and file
' subtracts a curve interpolated from the first child node of the transducer branch in the tree
' view. The caller's arrays are passed ByRef and are either changed in place or, in file mode,
' swapped for newly built arrays, while korrektur_durch returns a text saying which correction
' ran. Progress is shown through the form's shared label, progress bar and message list view, and
' the clipboard handler relies on sizes and layout taken from the dBuV_Melde_Fenster settings
' dialog.
Imports Microsoft.VisualBasic.ControlChars
Imports System.Math
Imports System.IO
Imports System.Threading

Partial Public Class Container_dBuV
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns early in every mode, so only the first checked radio button takes effect. The x
    ''' array supplies the loop bounds and must be at least as long as each y array; Knoten_Text is
    ''' used only to name the result in warning messages.
    ''' </summary>
    Public Sub berechne_Korrektur_Ergebnis_neu_x_y(ByRef x_SignalFrequenz_Array() As Decimal, ByRef y1_SignalFrequenz_Array() As Decimal, ByRef y2_SignalFrequenz_Array() As Decimal, ByRef y3_SignalFrequenz_Array() As Decimal, ByRef y4_SignalFrequenz_Array() As Decimal, ByRef Error_in_FFT As Boolean, ByRef korrektur_durch As String, ByRef Nur_Korrektur_der_Peak_Werte As Boolean, ByVal Knoten_Text As String)
        Dim i As Decimal
        Dim ii As Decimal
        Dim iii As Decimal
        ' With the transducer off, only the status text is set and all arrays come back unchanged.
        If Transducer_off_RadioButton.Checked = True Then
            korrektur_durch = "Transducer: off"
            Exit Sub
        End If

        If Transducer_const_RadioButton.Checked = True Then
            'mache einfach um die const_wert verminderung
            i = Transduce_const_Wert_TextBox.Text
            Label1_dBuV.Visible = True
            Label1_dBuV.Text = "berechne Transducer, start ..."
            Label1_dBuV.Refresh()
            ProgressBar1_dBuV.Visible = True
            ProgressBar1_dBuV.Minimum = 0
            ' The progress bar spans the index range of the x array, so the loop index can be
            ' written straight into Value.
            ProgressBar1_dBuV.Maximum = UBound(x_SignalFrequenz_Array)
            ProgressBar1_dBuV.Value = 0
            ' The short pause together with Refresh lets the start text show before the loop
            ' begins.
            System.Threading.Thread.Sleep(100)
            ' In peak mode only curve 1 is reduced by the constant, and y2 to y4 keep their
            ' values.
            If Nur_Korrektur_der_Peak_Werte = True Then
                For ii = 0 To UBound(x_SignalFrequenz_Array)
                    ' DoEvents keeps the form responsive during long loops, and the progress bar
                    ' repaints on each pass.
                    Application.DoEvents()
                    ProgressBar1_dBuV.Value = ii
                    y1_SignalFrequenz_Array(ii) = y1_SignalFrequenz_Array(ii) - i
                    y2_SignalFrequenz_Array(ii) = y2_SignalFrequenz_Array(ii)
                    y3_SignalFrequenz_Array(ii) = y3_SignalFrequenz_Array(ii)
                    y4_SignalFrequenz_Array(ii) = y4_SignalFrequenz_Array(ii)

                Next
            Else
                ' In normal mode all four curves are reduced by the same constant.
                For ii = 0 To UBound(x_SignalFrequenz_Array)
                    Application.DoEvents()
                    ProgressBar1_dBuV.Value = ii
                    y1_SignalFrequenz_Array(ii) = y1_SignalFrequenz_Array(ii) - i
                    y2_SignalFrequenz_Array(ii) = y2_SignalFrequenz_Array(ii) - i
                    y3_SignalFrequenz_Array(ii) = y3_SignalFrequenz_Array(ii) - i
                    y4_SignalFrequenz_Array(ii) = y4_SignalFrequenz_Array(ii) - i
                Next
            End If

            korrektur_durch = "Transducer const. : true" & Transduce_const_Wert_TextBox.Text
            ProgressBar1_dBuV.Value = 0
            Label1_dBuV.Text = "berechne Transducer, ende ..."
            Label1_dBuV.Refresh()
            System.Threading.Thread.Sleep(100)
            Label1_dBuV.Visible = False
            ProgressBar1_dBuV.Visible = False
            Exit Sub
        End If 'ende if transducer const true 

        ' File mode builds five new arrays point by point and hands them to the caller only at the
        ' end, once enough points have been collected.
        If Transducer_file_RadioButton.Checked = True Then
            'transducer file in betracht zieh
            '1. transducer file in neues Array laden
            'transducer file array hat immer 5 dimensionen, 0 = x und dann die y1-Ys
            Dim x_transduc(0) As Decimal
            Dim y1_transduc(0) As Decimal
            Dim y2_transduc(0) As Decimal
            Dim y3_transduc(0) As Decimal
            Dim y4_transduc(0) As Decimal
            Dim y_aktuell_transduc As Decimal
            Dim y_aktuell_transduc2 As Decimal
            Dim f_letzter_wert_in_array As Decimal
            ' Node 1 of node 1 in the tree holds the transducer data, and only its first child is
            ' read; when it has no children, a message is posted and nothing is corrected.
            If TreeView_dBuV.Nodes(1).Nodes(1).Nodes.Count = 0 Then  'file name is 1 node 0 is the const
                'kein transducer file geladen !
                Nachricht_short_text_dBuv = "no transducer data found, no calculation for this result !"
                Nachricht_full_text_dBuv = "keine Transducer Daten gefunden, bzw. kein Node mit Daten vorhanden"
                Nachricht_symbol_dBuv = 5
                call Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)

                Label1_dBuV.Visible = False
                ProgressBar1_dBuV.Visible = False
                Exit Sub
            End If

            ' Only the x, y1 and y2 data of the transducer node are read; y1 corrects the level
            ' curves and y2 is used for the phase.
            Dim Transducer_Knoten As My_dBuV_Node = TreeView_dBuV.Nodes(1).Nodes(1).Nodes(0)

            Dim x_Transducer_file() As Decimal = Transducer_Knoten.x_data_Node
            Dim y1_Transducer_file() As Decimal = Transducer_Knoten.y1_data_Node

            Dim y2_Transducer_file() As Decimal = Transducer_Knoten.y2_data_Node

            iii = 0
            Label1_dBuV.Visible = True
            Label1_dBuV.Text = "berechne Transducer, start ..."
            Label1_dBuV.Refresh()
            ProgressBar1_dBuV.Visible = True
            ProgressBar1_dBuV.Minimum = 0
            ProgressBar1_dBuV.Maximum = UBound(x_SignalFrequenz_Array)
            ProgressBar1_dBuV.Value = 0
            System.Threading.Thread.Sleep(100)
            If Nur_Korrektur_der_Peak_Werte = True Then
                'nur die peakwerte der Kurve 1 werden korrigiert
                x_Transducer_file = CType(x_Transducer_file.Clone(), Decimal())
                ' Moving the first transducer frequency to the first measured frequency lets the
                ' left-edge check pass and stretches the first transducer segment so it reaches
                ' the start of the measurement.
                x_Transducer_file(LBound(x_Transducer_file)) = x_SignalFrequenz_Array(LBound(x_SignalFrequenz_Array))
            End If

            '1.1.0 check ob transducer zumindestens auf der linken seite mit der Messkurve übereinstimmt
            If x_SignalFrequenz_Array(LBound(x_SignalFrequenz_Array)) < x_Transducer_file(LBound(x_Transducer_file)) Then
                Nachricht_short_text_dBuv = "result : " & Knoten_Text & "  f min from transducer > f min from result, no calculation for this result !"
                Nachricht_full_text_dBuv = "f min from transducer > f min from result, die Korrektur kann nicht durchgeführt werden da keine Info über f min vorliegen"
                Nachricht_symbol_dBuv = 4
                call Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
                Label1_dBuV.Visible = False
                ProgressBar1_dBuV.Visible = False
                Exit Sub
            End If

            '1.1.1 check ob transducer zumindestens auf der rechten seite mit der Messkurve übereinstimmt
            'UBOUND-1 weil es gibt auch transducer file wo der letze wert ein 0 hat  also ein unsinniger wert !!
            f_letzter_wert_in_array = x_SignalFrequenz_Array(UBound(x_SignalFrequenz_Array))
            If f_letzter_wert_in_array = 0 Then
                f_letzter_wert_in_array = x_SignalFrequenz_Array(UBound(x_SignalFrequenz_Array) - 1)
                If f_letzter_wert_in_array = 0 Then
                    f_letzter_wert_in_array = x_SignalFrequenz_Array(UBound(x_SignalFrequenz_Array) - 2)
                    If f_letzter_wert_in_array = 0 Then
                        f_letzter_wert_in_array = x_SignalFrequenz_Array(UBound(x_SignalFrequenz_Array) - 3)
                    End If
                End If
            End If
            ' If the measurement ends above the transducer's range, only a warning is posted; the
            ' loop still runs, and points beyond the range are copied without correction.
            If f_letzter_wert_in_array > x_Transducer_file(UBound(x_Transducer_file)) Then
                Nachricht_short_text_dBuv = "result : " & Knoten_Text & "  f max from transducer < f max from result, no calculation for this result !"
                Nachricht_full_text_dBuv = "f max from transducer < f max from result, die Korrektur kann nicht durchgeführt werden da keine Info über f max vorliegen"
                Nachricht_symbol_dBuv = 4
                call Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
            End If

            For i = 0 To UBound(x_SignalFrequenz_Array)
                Application.DoEvents()
                ProgressBar1_dBuV.Value = i

                ' Points inside the transducer's frequency range are corrected, and points outside
                ' it go to the Else branch and are copied unchanged.
                If x_SignalFrequenz_Array(i) >= x_Transducer_file(LBound(x_Transducer_file)) And x_SignalFrequenz_Array(i) <= x_Transducer_file(UBound(x_Transducer_file)) Then
                    'tu lineare interpolation machen
                    'ii ist die minimum position im transducer vektor
                    For ii = 0 To UBound(x_Transducer_file) - 1
                        If x_SignalFrequenz_Array(i) >= x_Transducer_file(ii) And x_SignalFrequenz_Array(i) <= x_Transducer_file(ii + 1) Then
                            'transduc_minimum_dBuV_value_Y_Richtung_Y1  = (y1---2-y1---1   / x1-x2) von punkt x1 linien geschwindigkeit / steigung zu x2
                            'y_aktuell_transduc =  transduc_minimum_dBuV_steigung_Y1 * (Array(Achse_position)-x_transduc(Linien_punkt_1))+ y1_transduc(Linien_punkt_1)
                            y_aktuell_transduc = ((y1_Transducer_file(ii + 1) - y1_Transducer_file(ii)) / (x_Transducer_file(ii + 1) - x_Transducer_file(ii))) * (x_SignalFrequenz_Array(i) - x_Transducer_file(ii)) + y1_Transducer_file(ii)
                            ' When the phase checkbox is set, the transducer's y2 column is
                            ' interpolated in the same way to give a separate phase correction.
                            If Transducer_file_Berechne_auch_Phase_CheckBox.Checked = True Then
                                y_aktuell_transduc2 = ((y2_Transducer_file(ii + 1) - y2_Transducer_file(ii)) / (x_Transducer_file(ii + 1) - x_Transducer_file(ii))) * (x_SignalFrequenz_Array(i) - x_Transducer_file(ii)) + y2_Transducer_file(ii)
                            End If

                            ' Peak mode corrects only y1, plus y2 when the phase checkbox is set,
                            ' and copies y3 and y4 unchanged. Normal mode subtracts the y1
                            ' correction from all four curves.
                            If Nur_Korrektur_der_Peak_Werte = True Then
                                'nimm nur die YValues als Peak
                                x_transduc(UBound(x_transduc)) = x_SignalFrequenz_Array(i)
                                y1_transduc(UBound(y1_transduc)) = y1_SignalFrequenz_Array(i) - y_aktuell_transduc
                                If Transducer_file_Berechne_auch_Phase_CheckBox.Checked = False Then
                                    y2_transduc(UBound(y2_transduc)) = y2_SignalFrequenz_Array(i)
                                Else
                                    y2_transduc(UBound(y2_transduc)) = y2_SignalFrequenz_Array(i) - y_aktuell_transduc2
                                End If
                                y3_transduc(UBound(y3_transduc)) = y3_SignalFrequenz_Array(i)
                                y4_transduc(UBound(y4_transduc)) = y4_SignalFrequenz_Array(i)
                            Else
                                'normale korrektur
                                x_transduc(UBound(x_transduc)) = x_SignalFrequenz_Array(i)
                                y1_transduc(UBound(y1_transduc)) = y1_SignalFrequenz_Array(i) - y_aktuell_transduc
                                y2_transduc(UBound(y2_transduc)) = y2_SignalFrequenz_Array(i) - y_aktuell_transduc
                                y3_transduc(UBound(y3_transduc)) = y3_SignalFrequenz_Array(i) - y_aktuell_transduc
                                y4_transduc(UBound(y4_transduc)) = y4_SignalFrequenz_Array(i) - y_aktuell_transduc
                            End If
                            ' All five arrays grow together, so they always keep the same length
                            ' and an index refers to the same point in each.
                            ReDim Preserve x_transduc(UBound(x_transduc) + 1)
                            ReDim Preserve y1_transduc(UBound(y1_transduc) + 1)
                            ReDim Preserve y2_transduc(UBound(y2_transduc) + 1)
                            ReDim Preserve y3_transduc(UBound(y3_transduc) + 1)
                            ReDim Preserve y4_transduc(UBound(y4_transduc) + 1)
                            'interpoliert gefunden, raus aus der schleife ii ich muss raus, der korrekturwert ist berechnet
                            Exit For
                        End If
                    Next 'end for ii
                Else
                    'neuen wert nur reinstellen, ohne lineare interpolation !
                    x_transduc(UBound(x_transduc)) = x_SignalFrequenz_Array(i)
                    y1_transduc(UBound(y1_transduc)) = y1_SignalFrequenz_Array(i)
                    y2_transduc(UBound(y2_transduc)) = y2_SignalFrequenz_Array(i)
                    y3_transduc(UBound(y3_transduc)) = y3_SignalFrequenz_Array(i)
                    y4_transduc(UBound(y4_transduc)) = y4_SignalFrequenz_Array(i)
                    ReDim Preserve x_transduc(UBound(x_transduc) + 1)
                    ReDim Preserve y1_transduc(UBound(y1_transduc) + 1)
                    ReDim Preserve y2_transduc(UBound(y2_transduc) + 1)
                    ReDim Preserve y3_transduc(UBound(y3_transduc) + 1)
                    ReDim Preserve y4_transduc(UBound(y4_transduc) + 1)
                End If
            Next 'end for i ZÄHLER ZEITSIGNAL RAUF
            'letzter eintrag ist leer
            'nun kann man die neu trans "fertig" machen !!
            'letzter wert is empty
            If x_transduc.Length > 3 Then
                ReDim Preserve x_transduc(UBound(x_transduc) - 1)
                ReDim Preserve y1_transduc(UBound(y1_transduc) - 1)
                ReDim Preserve y2_transduc(UBound(y2_transduc) - 1)
                ReDim Preserve y3_transduc(UBound(y3_transduc) - 1)
                ReDim Preserve y4_transduc(UBound(y4_transduc) - 1)
                x_SignalFrequenz_Array = x_transduc
                y1_SignalFrequenz_Array = y1_transduc
                y2_SignalFrequenz_Array = y2_transduc
                y3_SignalFrequenz_Array = y3_transduc
                y4_SignalFrequenz_Array = y4_transduc
            End If
            ' The status text is set even when the arrays were not replaced.
            korrektur_durch = "Transducer file. : true" & Transducer_FileName_TextBox.Text

            ProgressBar1_dBuV.Value = 0
            Label1_dBuV.Text = "berechne Transducer, ende ..."
            Label1_dBuV.Refresh()
            System.Threading.Thread.Sleep(100)
            Label1_dBuV.Visible = False
            ProgressBar1_dBuV.Visible = False

        End If
    End Sub

    ''' <summary>
    ''' Both tabs reuse the same modal dialog: all four panels are hidden first, and then only the
    ''' panel for the selected tab is shown, filling the dialog, together with its clipboard group
    ''' box. Any other tab index opens nothing.
    ''' </summary>
    Private Sub dBuV_Settings_ToolStripButton2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dBuV_Settings_ToolStripButton2.Click
        If TabControl1.SelectedIndex = 0 Then
            dBuV_Melde_Fenster.Settings_Ergebniss_Panel1.Visible = False
            dBuV_Melde_Fenster.Settings_ZeitSignale_Panel1.Visible = False
            dBuV_Melde_Fenster.import_ESL_Datei_Panel1.Visible = False
            dBuV_Melde_Fenster.import_EMC32_Datei_Panel1.Visible = False
            dBuV_Melde_Fenster.Settings_ZeitSignale_Panel1.Visible = True
            dBuV_Melde_Fenster.Settings_ZeitSignale_Panel1.Dock = DockStyle.Fill
            dBuV_Melde_Fenster.open_Daten_ToolStripButton2.Visible = False
            dBuV_Melde_Fenster.clip_board_time_GroupBox.Visible = True
            dBuV_Melde_Fenster.Text = " settings time signal"
            dBuV_Melde_Fenster.ShowDialog()
        End If
        If TabControl1.SelectedIndex = 1 Then
            dBuV_Melde_Fenster.Settings_Ergebniss_Panel1.Visible = False
            dBuV_Melde_Fenster.Settings_ZeitSignale_Panel1.Visible = False
            dBuV_Melde_Fenster.import_ESL_Datei_Panel1.Visible = False
            dBuV_Melde_Fenster.import_EMC32_Datei_Panel1.Visible = False
            dBuV_Melde_Fenster.Settings_Ergebniss_Panel1.Visible = True
            dBuV_Melde_Fenster.Settings_Ergebniss_Panel1.Dock = DockStyle.Fill
            dBuV_Melde_Fenster.open_Daten_ToolStripButton2.Visible = False
            dBuV_Melde_Fenster.clip_board_results_GroupBox.Visible = True
            dBuV_Melde_Fenster.Text = " settings result signal"
            dBuV_Melde_Fenster.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Draws the selected results into a hidden picture box sized from the dialog, then combines
    ''' that image with the legend image in one of two layouts and puts the result on the clipboard.
    ''' </summary>
    Private Sub CopyToClipboardToolStripMenuItem_dBuV_Ergebnisse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CopyToClipboardToolStripMenuItem_dBuV_Ergebnisse.Click
        ' The sizes come from text boxes. Text that is not a number keeps the current size.
        Dim Clip_Wert As Double
        If Double.TryParse(dBuV_Melde_Fenster.clipboard_size_y_TextBox_Ergebnis.Text, Clip_Wert) Then PictureBox_dbuV_Ergebnisse_clipboard.Height = CInt(Clip_Wert)
        If Double.TryParse(dBuV_Melde_Fenster.clipboard_size_x_TextBox_Ergebnis.Text, Clip_Wert) Then PictureBox_dbuV_Ergebnisse_clipboard.Width = CInt(Clip_Wert)
        ' The picture box stays hidden throughout, since only its Image is used to build the
        ' clipboard picture.
        PictureBox_dbuV_Ergebnisse_clipboard.BackColor = Color.Aqua
        PictureBox_dbuV_Ergebnisse_clipboard.Visible = False
        Me.Cursor = Cursors.WaitCursor
        Nachricht_short_text_dBuv = "create graphic start  ........"
        Nachricht_full_text_dBuv = "erstelle Grafik start  ........"
        Nachricht_symbol_dBuv = 2
        call Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
        ' The hidden picture box is passed as the drawing target, and the Image it holds
        ' afterwards is what both layouts below read.
        alle_Selektierten_Ergebnisse_darstellen_dBuV(PictureBox_dbuV_Ergebnisse_clipboard)

        ' In the user layout the legend is drawn over the graph at a position copied from a small
        ' preview panel in the dialog and scaled to the clipboard size.
        If dBuV_Melde_Fenster.Ergebniss_clipboard_benutzer_RadioButton.Checked = True Then
            'dann legende reinkopieren
            'dann copy to clipboard 
            'Nun muss die legende  verschoben werden
            Dim legende_image As Bitmap = PictureBox_dBuV_Ergebnisse_Legende.Image
            Dim ergebnisse_image As Bitmap = PictureBox_dbuV_Ergebnisse_clipboard.Image

            Dim g As Graphics = System.Drawing.Graphics.FromImage(ergebnisse_image)

            ' Scale factors convert preview coordinates to clipboard pixels: a 1200-pixel-wide
            ' graph and a 300-pixel-wide preview panel give 4, so a preview Left of 50 places the
            ' legend at x = 200.
            Dim scale_x As Double = PictureBox_dbuV_Ergebnisse_clipboard.Width / dBuV_Melde_Fenster.Ergebniss_clipboard_dummy_Panel.Width
            Dim scale_y As Double = PictureBox_dbuV_Ergebnisse_clipboard.Height / dBuV_Melde_Fenster.Ergebniss_clipboard_dummy_Panel.Height
            Dim align_x, align_y As Integer
            align_x = dBuV_Melde_Fenster.Ergebniss_clipboard_dummy_PictureBox.Left * scale_x
            align_y = dBuV_Melde_Fenster.Ergebniss_clipboard_dummy_PictureBox.Top * scale_y

            ' Only the legend's position is scaled; it is drawn at its on-screen width and height.
            g.DrawImage(legende_image, align_x, align_y, PictureBox_dBuV_Ergebnisse_Legende.Width, PictureBox_dBuV_Ergebnisse_Legende.Height)
            g.Dispose()

            ' The graph bitmap, now with the legend drawn on it, is placed on the clipboard.
            Clipboard.Clear()
            Clipboard.SetImage(ergebnisse_image)

        Else

            ' The default layout stacks the graph and the legend, so the target is as wide as the
            ' graph and as tall as both heights added together.
            Dim TargetSize As New Size(PictureBox_dbuV_Ergebnisse_clipboard.Width, PictureBox_dbuV_Ergebnisse_clipboard.Height + PictureBox_dBuV_Ergebnisse_Legende.Height)
            Dim TargetImage As Bitmap = New Bitmap(TargetSize.Width, TargetSize.Height)
            Dim g As Graphics = System.Drawing.Graphics.FromImage(TargetImage)
            ' Centers the legend under the graph: a graph 1000 wide and a legend 400 wide give 500
            ' − 200 = 300, and the result is rounded to Integer.
            Dim offset_legende As Integer = PictureBox_dbuV_Ergebnisse_clipboard.Width / 2 - PictureBox_dBuV_Ergebnisse_Legende.Width / 2
            offset_legende = offset_legende

            'remove background want area is transparent and clipboard need white background to copy instead of the rect area.

            Dim dummy_picture As New PictureBox
            dummy_picture.Visible = False
            dummy_picture.Width = TargetSize.Width
            dummy_picture.Height = TargetSize.Height
            dummy_picture.BackColor = Color.White

            Dim my_dummy_image As New Bitmap(dummy_picture.Width, dummy_picture.Height)

            my_dummy_image.MakeTransparent(Color.White)

            Dim my_dummy_Grafisc As Graphics = Graphics.FromImage(my_dummy_image)

            Dim fill_brush As System.Drawing.Brush = System.Drawing.Brushes.White

            ' The layer is filled with solid white, and because it is drawn first, any part that
            ' the graph or legend leave transparent shows white in the final image.
            my_dummy_Grafisc.FillRectangle(fill_brush, 0, 0, dummy_picture.Width, dummy_picture.Height)
            Using temp_Grafisc As Graphics = Graphics.FromImage(my_dummy_image)
                temp_Grafisc.DrawImage(my_dummy_image, 0, 0)
            End Using
            dummy_picture.Image = Nothing
            dummy_picture.Image = my_dummy_image
            dummy_picture.SizeMode = PictureBoxSizeMode.CenterImage

            ' The drawing order matters: the white layer goes first, then the graph at the top,
            ' then the legend directly below the graph's height, so later layers cover earlier
            ' ones.
            g.DrawImage(dummy_picture.Image, 0, 0)
            g.DrawImage(PictureBox_dbuV_Ergebnisse_clipboard.Image, 0, 0)
            g.DrawImage(PictureBox_dBuV_Ergebnisse_Legende.Image, offset_legende, PictureBox_dbuV_Ergebnisse_clipboard.Height)
            ' The Graphics objects and the temporary picture box and bitmap are released;
            ' TargetImage is kept because it is passed to the clipboard next.
            g.Dispose()
            my_dummy_Grafisc.Dispose()
            dummy_picture.Image = Nothing
            dummy_picture.Dispose()
            my_dummy_image.Dispose()

            Clipboard.Clear()
            Clipboard.SetImage(TargetImage)
        End If


        ' Afterwards the picture box is hidden again, a completion message is posted, and the wait
        ' cursor set at the start is restored.
        PictureBox_dbuV_Ergebnisse_clipboard.Visible = False
        Nachricht_short_text_dBuv = "copy to clipboard, end !!!!!!!"
        Nachricht_full_text_dBuv = "copy to clipboard, end !!!!!!!"
        Nachricht_symbol_dBuv = 2
        call Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
        Me.Cursor = Cursors.Default
    End Sub


End Class
