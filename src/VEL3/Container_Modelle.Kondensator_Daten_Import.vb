' Imports x,y capacitor measurement data from the clipboard or from a text file and turns it into
' a new data node in TreeView_Modelle_parameter. Both import routines first fill
' Modelle_Kondensator_x_y_data_TextBox3 on Modelle_Melde_Fenster, then call
' Kondensator_Daten_in_Knoten, which parses that same text box. The text box must therefore be
' filled before Kondensator_Daten_in_Knoten runs. That routine builds a sub-node and an "orginal
' Daten" child holding Decimal x and y arrays, makes the child aktueller_Node_Kondensator, and
' redraws and autoscales the plot. Other handlers show the current node's pairs, copy text boxes
' to the clipboard, split tab-separated pairs into comma lists, and recursively reset or collect
' highlighted tree nodes.
Option Strict Off
Option Explicit On

Imports System.Drawing.Drawing2D
Imports System.Threading
Imports System.Math
Imports System.IO
Imports System
Imports Microsoft.VisualBasic

Partial Public Class Container_Modelle
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Writes the current node's pairs into TextBox3, x and y separated by three tabs. The loop
    ''' bound comes from the y1 array, so the x array must be at least as long.
    ''' </summary>
    Private Sub ShowXyDataToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ShowXyDataToolStripMenuItem.Click

        Modelle_Melde_Fenster.Modelle_Kondensator_x_y_data_TextBox3.Clear()
        For i = 0 To UBound(aktueller_Node_Kondensator.Modelle_y1_data_Node)
            Modelle_Melde_Fenster.Modelle_Kondensator_x_y_data_TextBox3.AppendText(aktueller_Node_Kondensator.Modelle_x_data_Node(i) & vbTab & vbTab & vbTab & aktueller_Node_Kondensator.Modelle_y1_data_Node(i) & vbNewLine)
        Next

        Welche_Meldung_fuer_Modelle = "Kondensator_xy_Data"

        ' An already visible window only re-docks the XY panel and is raised to the top. A hidden
        ' window is sized to 230 by 280, gets its clipboard panel docked and a title, and is then
        ' shown.
        If Modelle_Melde_Fenster.Visible = True Then
            Modelle_Melde_Fenster.Modelle_Kondensator_XY_Daten_Panel.Dock = DockStyle.Fill
            Modelle_Melde_Fenster.Modelle_Kondensator_x_y_data_TextBox3.Dock = DockStyle.Fill
            Modelle_Melde_Fenster.BringToFront()
            Modelle_Melde_Fenster.TopMost = True
            Modelle_Melde_Fenster.TopLevel = True
        Else
            Modelle_Melde_Fenster.Width = 230
            Modelle_Melde_Fenster.Height = 280
            Modelle_Melde_Fenster.Modelle_Kondensator_Clipboard_Panel.Dock = DockStyle.Fill
            Modelle_Melde_Fenster.Modelle_Kondensator_Clipboard_Panel.BringToFront()
            Modelle_Melde_Fenster.Text = "x,y capacitor data"
            Modelle_Melde_Fenster.Visible = True
            Modelle_Melde_Fenster.Activate()
        End If

    End Sub


    ''' <summary>
    ''' Copies clipboard text into TextBox3 and counts the lines that hold exactly two numeric
    ''' fields. It rejects the data if fewer than five such lines exist, asks for a name, and then
    ''' hands off to Kondensator_Daten_in_Knoten, which parses the text box again.
    ''' </summary>
    Public Sub open_Daten_clipboard_Kondensator_Modell()


        Nachrichten_ListView_Modelle.Items.Clear()
        Nachricht_short_text_Modelle = "copy data from clipboard.. wait..."
        Nachricht_full_text_Modelle = Nachricht_short_text_Modelle
        Nachricht_symbol_Modelle = 1
        Call Meine_Nachricht_Modelle(Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)

        Label_Modelle_Status.Text = "copy data from clipboard...."
        ProgressBar_Modelle_Status.Style = ProgressBarStyle.Marquee

        Label_Modelle_Status.Visible = True
        ProgressBar_Modelle_Status.Visible = True

        Thread.Sleep(100)

        Modelle_Melde_Fenster.Modelle_Kondensator_x_y_data_TextBox3.Clear()


        Modelle_Melde_Fenster.Modelle_Kondensator_x_y_data_TextBox3.Text() = Clipboard.GetText()

        Modelle_Status_Panel6.Visible = True
        Modelle_Status_Label.Text = "insert data........"
        ' Refresh forces the label to paint now, because the Sleep calls block the UI thread and
        ' no painting happens until the method returns.
        Modelle_Status_Label.Refresh()
        Thread.Sleep(100)
        Thread.Sleep(100)

        Label_Modelle_Status.Text = "check data ...."

        ' teste, ob die Daten in Ordnung sind
        Dim n As Integer

        ' Splits on every line-break form, and RemoveEmptyEntries drops blank lines so they are
        ' not checked at all.
        Dim Zeilen = Modelle_Melde_Fenster.Modelle_Kondensator_x_y_data_TextBox3.Text.Split({vbCrLf, vbCr, vbLf, vbCrLf}, StringSplitOptions.RemoveEmptyEntries)

        Dim j, Teilstring
        ' Fields may be separated by comma, space or tab, and runs of separators collapse. Because
        ' a comma also splits, decimal commas fail: "1,5 2,5" gives four fields and is not
        ' counted.
        Dim Teilstrings = New String() {",", " ", vbTab}


        n = 0
        Modelle_Status_Label.Text = "check data........"
        Modelle_Status_Label.Refresh()

        Thread.Sleep(100)

        For j = 0 To UBound(Zeilen)

            ' Lines shorter than three characters cannot hold two numbers and a separator, so they
            ' are skipped. "1 2" has length 3, splits to {"1","2"} with UBound 1, and is counted.
            If Zeilen(j).Length >= 3 Then
                Teilstring = Zeilen(j).Split(Teilstrings, StringSplitOptions.RemoveEmptyEntries)
                If UBound(Teilstring) = 1 AndAlso (IsNumeric(Teilstring(0)) And IsNumeric(Teilstring(1))) Then
                    n = n + 1
                End If
            End If
        Next

        Dim insert_System_Name As String

        Label_Modelle_Status.Text = "check data from clipboard...."

        ' With fewer than five valid lines, the text box is cleared, an error with symbol 5 is
        ' shown, and no node is created. Valid lines need not be adjacent here, but
        ' Kondensator_Daten_in_Knoten stops at its first bad line, so passing this check does not
        ' mean every line gets imported.
        If n < 5 Then
            Modelle_Melde_Fenster.Modelle_Kondensator_x_y_data_TextBox3.Clear()
            Modelle_Status_Panel6.Visible = False
            Thread.Sleep(100)
            Nachricht_short_text_Modelle = "data from clipboard not valid"
            Nachricht_full_text_Modelle = Nachricht_short_text_Modelle
            Nachricht_symbol_Modelle = 5
            Call Meine_Nachricht_Modelle(Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)

            Label_Modelle_Status.Text = "xyz"

            ProgressBar_Modelle_Status.Style = ProgressBarStyle.Marquee

            Label_Modelle_Status.Visible = False
            ProgressBar_Modelle_Status.Visible = False
            Exit Sub
        End If

        Modelle_Status_Label.Text = "add data ok, please wait ...."
        Modelle_Status_Label.Refresh()

        Thread.Sleep(100)
        Modelle_Status_Panel6.Visible = False

        Label_Modelle_Status.Text = "waiting for name...."
        ' InputBox returns "" both on Cancel and on an empty entry, and either case aborts the
        ' import and clears the text box.
        insert_System_Name = InputBox("Kondensator Name : ", "Kondensator Name", "")

        If insert_System_Name = "" Then
            Modelle_Melde_Fenster.Modelle_Kondensator_x_y_data_TextBox3.Clear()
            Label_Modelle_Status.Visible = False
            ProgressBar_Modelle_Status.Visible = False
            Exit Sub
        End If

        ' Name säubern , vom unerlaubten Zeichen befreien
        insert_System_Name = CleanFilename(insert_System_Name, "")
        Modelle_Status_Panel6.Visible = False
        Thread.Sleep(100)

        Label_Modelle_Status.Text = "build new data ...."

        ' Hier erstelle ich einen neuen Knoten nur für die clipboardmessungen , der gehört zum Unterknoten
        Call Kondensator_Daten_in_Knoten(insert_System_Name)

        Label_Modelle_Status.Text = "xyz"

        ProgressBar_Modelle_Status.Style = ProgressBarStyle.Marquee

        Label_Modelle_Status.Visible = False
        ProgressBar_Modelle_Status.Visible = False


        ' Symbol 3 marks the successful end of the import in the message list.
        Nachricht_short_text_Modelle = "copy data from clipboard.. end..."
        Nachricht_full_text_Modelle = Nachricht_short_text_Modelle
        Nachricht_symbol_Modelle = 3
        Call Meine_Nachricht_Modelle(Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)

    End Sub


    Private Sub PasteXyDataFromClipboardToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PasteXyDataFromClipboardToolStripMenuItem.Click

        Call open_Daten_clipboard_Kondensator_Modell()

    End Sub


    ''' <summary>
    ''' Reads the chosen .txt file line by line into TextBox3 and passes the full path as the name.
    ''' Kondensator_Daten_in_Knoten reduces the path to the bare file name, and unlike the clipboard
    ''' route there is no five-line check.
    ''' </summary>
    Public Sub open_Daten_File_Kondensator_Modell()

        OpenFileDialog1.FileName = ""
        OpenFileDialog1.Multiselect = False

        OpenFileDialog1.Filter = "xy data files|*.txt"
        OpenFileDialog1.RestoreDirectory = False

        If Not OpenFileDialog1.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If

        If IsNothing(OpenFileDialog1.FileName) Then
            Exit Sub
        End If
        If OpenFileDialog1.FileName = "" Then
            Exit Sub
        End If


        Dim m() As String = Nothing
        Dim i As Integer

        ' A file that cannot be read leaves m as Nothing, which leads to the error message and
        ' exit below.
        Try
            m = System.IO.File.ReadAllLines(OpenFileDialog1.FileName)
        Catch ex As Exception
            m = Nothing
        End Try

        If IsNothing(m) Then
            Modelle__TextBox_Status.Text = "Datei konnte nicht gelesen werden"
            Nachricht_short_text_Modelle = "error, can not read data file"
            Nachricht_full_text_Modelle = Nachricht_short_text_Modelle
            Nachricht_symbol_Modelle = 5
            Call Meine_Nachricht_Modelle(Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)
            Exit Sub
        End If

        Modelle_Melde_Fenster.Modelle_Kondensator_x_y_data_TextBox3.Clear()

        ' Rejoins the lines with vbNewLine so that Kondensator_Daten_in_Knoten can split them
        ' again from the text box.
        For i = 0 To UBound(m)
            Modelle_Melde_Fenster.Modelle_Kondensator_x_y_data_TextBox3.AppendText(m(i) & vbNewLine)

        Next

        Call Kondensator_Daten_in_Knoten(OpenFileDialog1.FileName)
        Call Kondensator_Autoscale("xy")

    End Sub

    Private Sub OpenXyDataFilleToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpenXyDataFilleToolStripMenuItem.Click

        Call open_Daten_File_Kondensator_Modell()

    End Sub

    Private Sub Modelle_Kondensator_Button10_Click(sender As Object, e As EventArgs)
        'close x_y_Panel
        Modelle_Kondensator_Panel5.Visible = False
    End Sub

    Private Sub Modelle_Kondensator_Button2_Click(sender As Object, e As EventArgs)

        Clipboard.Clear()
        Clipboard.SetText(Modelle_Kondensator_TextBox1.Text)

    End Sub


    Private Sub Modelle_Kondensator_Button3_Click(sender As Object, e As EventArgs) Handles Modelle_Kondensator_Button3.Click
        ' Clipboard.SetText throws on an empty string, so an empty TextBox8 is not copied.
        If Modelle_Kondensator_TextBox8.Text <> "" Then
            Clipboard.Clear()
            Clipboard.SetText(Modelle_Kondensator_TextBox8.Text)
        End If


    End Sub


    ''' <summary>
    ''' Splits TextBox3 on CRLF only and expects tab-separated pairs. The first column is written as
    ''' a comma-terminated list into TextBox11 and the second into TextBox12, so "1&lt;tab&gt;2" and
    ''' "3&lt;tab&gt;4" give "1,3," and "2,4,".
    ''' </summary>
    Private Sub Modelle_Kondensator_Button4_Click(sender As Object, e As EventArgs) Handles Modelle_Kondensator_Button4.Click

        ' extract freq and amp data

        ' read x,y capacitor data
        Dim xy_ConAmp_Datas() As String
        Dim i, xy_Cond_Data
        Dim xy_ConAmp_Data(,) As Double
        Dim ls_xy_current_Data_Line, ls_xy_freq_Data_Line As String
        Dim lL_xy_Data_max As Integer

        ' Daten aus TexBox einlesen und in  xy_ConAmp_Data  speichern
        xy_ConAmp_Datas = Split((Modelle_Melde_Fenster.Modelle_Kondensator_x_y_data_TextBox3.Text), vbCrLf)
        ' Counts only leading lines whose first tab field is numeric; the first other line, such
        ' as a header or a trailing empty line, ends the count.
        For i = 0 To UBound(xy_ConAmp_Datas)
            xy_Cond_Data = xy_ConAmp_Datas(i).Split(vbTab)
            If IsNumeric((xy_Cond_Data(0))) = False Then
                Exit For
            End If
            lL_xy_Data_max = lL_xy_Data_max + 1
        Next
        ' Array size is 2 by count. With zero numeric lines the upper bound is -1, and the fill
        ' loop below does not run.
        ReDim xy_ConAmp_Data(1, lL_xy_Data_max - 1)

        ls_xy_current_Data_Line = ""
        ls_xy_freq_Data_Line = ""
        lL_xy_Data_max = 0
        For i = 0 To UBound(xy_ConAmp_Data, 2)
            xy_Cond_Data = xy_ConAmp_Datas(i).Split(New String() {vbTab}, StringSplitOptions.RemoveEmptyEntries)

            ' A line with a numeric first field but no second field is left out of the lists, and
            ' its array slots stay zero.
            If IsNumeric((xy_Cond_Data(0))) AndAlso UBound(xy_Cond_Data) >= 1 Then
                xy_ConAmp_Data(0, i) = xy_Cond_Data(0)
                xy_ConAmp_Data(1, i) = xy_Cond_Data(1)
                ls_xy_current_Data_Line = ls_xy_current_Data_Line & xy_Cond_Data(0) & ","
                ls_xy_freq_Data_Line = ls_xy_freq_Data_Line & xy_Cond_Data(1) & ","
            End If
        Next

        Modelle_Kondensator_TextBox11.Clear()
        Modelle_Kondensator_TextBox12.Clear()
        Modelle_Kondensator_TextBox11.Text = ls_xy_current_Data_Line
        Modelle_Kondensator_TextBox12.Text = ls_xy_freq_Data_Line

    End Sub


    ''' <summary>
    ''' Parses TextBox3 in two passes: the first counts the points, the second fills Decimal arrays
    ''' of that size. Both passes must apply the same skip and stop rules, or the second pass would
    ''' index past the arrays.
    ''' </summary>
    Public Sub Kondensator_Daten_in_Knoten(ByVal Kondensator_Name As String)

        ' read x,y capacitor data
        Dim xy_ConAmp_Datas() As String
        Dim lL_xy_Data_max As Integer

        ' Daten aus TexBox einlesen und in  xy_ConAmp_Datas  speichern
        xy_ConAmp_Datas = Modelle_Melde_Fenster.Modelle_Kondensator_x_y_data_TextBox3.Text.Split({vbCrLf, vbCr, vbLf, vbCrLf}, StringSplitOptions.RemoveEmptyEntries)


        Dim j, Teilstring
        Dim Teilstrings = New String() {",", " ", vbTab}


        lL_xy_Data_max = 0

        For j = 0 To UBound(xy_ConAmp_Datas)

            If xy_ConAmp_Datas(j).Length >= 3 Then
                Teilstring = xy_ConAmp_Datas(j).Split(Teilstrings, StringSplitOptions.RemoveEmptyEntries)
                ' Parsing stops at a line with a single field or with a non-numeric first field,
                ' while lines under three characters are skipped without stopping. So a header
                ' line "x y" at the top stops everything and yields zero points.
                If UBound(Teilstring) = 0 Then Exit For

                If IsNumeric(Teilstring(0)) = True Then
                    lL_xy_Data_max = lL_xy_Data_max + 1
                Else
                    Exit For
                End If
            End If

        Next


        ' A count of zero gives upper bound -1, that is, empty arrays.
        Dim xdata(lL_xy_Data_max - 1), ydata(lL_xy_Data_max - 1) As Decimal

        lL_xy_Data_max = 0
        For j = 0 To UBound(xy_ConAmp_Datas)

            If xy_ConAmp_Datas(j).Length >= 3 Then
                Teilstring = xy_ConAmp_Datas(j).Split(Teilstrings, StringSplitOptions.RemoveEmptyEntries)
                If UBound(Teilstring) = 0 Then Exit For

                If IsNumeric(Teilstring(0)) = True Then
                    ' Option Strict Off converts the strings implicitly to Decimal. The second
                    ' field is not checked here, so it must be numeric for the conversion to
                    ' succeed.
                    xdata(lL_xy_Data_max) = Teilstring(0)
                    ydata(lL_xy_Data_max) = Teilstring(1)
                    lL_xy_Data_max = lL_xy_Data_max + 1
                Else
                    Exit For
                End If
            End If

        Next

        ' kondensator ersatz schaltungsdaten löschen
        For Each n In TreeView_Modelle_parameter.Nodes
            ' Resets every node to white and black, so that only the new data node below carries
            ' the selection colours.
            Call TreeView_Modelle_Suche_alle_Selektierten_Knoten_und_Loesche_Selektierung(n)
            n.BackColor = Color.White
            n.ForeColor = Color.Black
        Next
        TreeView_Modelle_parameter.SelectedNode = Nothing


        ' zähle alle Kondensatordaten Knoten, damit ich die richtigen linien stärker fabre farbe geben lasse bezieht sich nicht auf die modell daten oder datenfiles
        ' nur auf die gespeicherten clipboard oder file daten
        Dim lL_Anzahl_Leitung_Knoten As Integer
        lL_Anzahl_Leitung_Knoten = 0
        ' GetNodeCount(True) counts all descendants of each capacitor sub-node, not the sub-node
        ' itself. Two sub-nodes with one data child each give 2, which becomes the line-style
        ' index.
        For Each n In TreeView_Modelle_parameter.Nodes(0).Nodes

            lL_Anzahl_Leitung_Knoten = lL_Anzahl_Leitung_Knoten + n.GetNodeCount(True)

        Next

        'create next unterknoten mit namen

        Dim n_Knoten As New My_Modelle_Node

        ' Strips directory and extension, so a path ending in "cap1.txt" becomes "cap1". A typed
        ' clipboard name also loses everything after its last dot, so "C1.5" becomes "C1".
        Kondensator_Name = Path.GetFileNameWithoutExtension(Kondensator_Name)
        Kondensator_Name = CleanFilename(Kondensator_Name, "_")
        'neuen Achsenknoten erstellen und hinzufügen
        n_Knoten.Text = Kondensator_Name
        ' Every sub-node gets the same Name "Unterknoten_0", so Name does not tell sub-nodes
        ' apart.
        n_Knoten.Name = "Unterknoten_0"
        n_Knoten.Modelle_Daten_Name = Kondensator_Name
        n_Knoten.Tag = "Knoten für " & Kondensator_Name & " Daten"

        n_Knoten.Modelle_Daten_Typ = "Kondensator_UnterKnoten"

        ' The node is appended last, which is why it is reached below through Count - 1.
        TreeView_Modelle_parameter.Nodes(0).Nodes.Add(n_Knoten)

        TreeView_Modelle_parameter.SelectedNode = Nothing

        Dim modelle_Farben_ID_Nummer As Integer
        modelle_Farben_ID_Nummer = lL_Anzahl_Leitung_Knoten


        Dim n_Knoten_li As New My_Modelle_Node


        n_Knoten_li.Text = "orginal Daten"
        n_Knoten_li.Name = "Unterknoten_0_x"    ' Vorschlag
        n_Knoten_li.Tag = Kondensator_Name

        n_Knoten_li.Modelle_Fitting_Typ = "orginal Data"    'string

        n_Knoten_li.Modelle_x_data_Node = xdata
        n_Knoten_li.Modelle_y1_data_Node = ydata

        ' gebe der Linie eine default farbe, die nicht weiss oder schwarz ist
        If modelle_Farben_ID_Nummer > UBound(Linien_Farben_Modelle) Then modelle_Farben_ID_Nummer = 0
        ' The index wraps to 0 once the node count exceeds the colour array's upper bound. The
        ' thickness and style arrays use the same index, so they need at least as many entries as
        ' the colour array.
        n_Knoten_li.Modelle_data_Node_Strich_Farbe = Linien_Farben_Modelle(modelle_Farben_ID_Nummer)
        n_Knoten_li.Modelle_data_Node_Strich_Dicke = Linien_Dicke_Modelle(modelle_Farben_ID_Nummer)
        n_Knoten_li.Modelle_data_Node_Strich_Art = Linien_Art_Modelle(modelle_Farben_ID_Nummer)

        ' The selection colours let Suche_alle_Selektierten_Knoten_Modelle find this node through
        ' its BackColor.
        n_Knoten_li.BackColor = Knoten_Selektiert_Back_Farbe
        n_Knoten_li.ForeColor = Knoten_Selektiert_Fore_Farbe

        n_Knoten_li.Modelle_Daten_Typ = "Capacitor_UnterKnoten_Daten"

        TreeView_Modelle_parameter.Nodes(0).Nodes(TreeView_Modelle_parameter.Nodes(0).Nodes.Count - 1).Nodes.Add(n_Knoten_li)

        TreeView_Modelle_parameter.Nodes(0).Nodes(TreeView_Modelle_parameter.Nodes(0).Nodes.Count - 1).Expand()
        TreeView_Modelle_parameter.Nodes(TreeView_Modelle_parameter.Nodes.Count - 1).Expand()
        TreeView_Modelle_parameter.Nodes(0).Expand()

        TreeView_Modelle_parameter.SelectedNode = Nothing
        'gib den selektierten knoten einen anderen farbton, gebe die selectier farbe des knoten ein
        TreeView_Modelle_parameter.SelectedNode = n_Knoten_li

        ' ShowXyDataToolStripMenuItem_Click reads its pairs from this node, and drawing is called
        ' with the flag set to False.
        aktueller_Node_Kondensator = n_Knoten_li
        zeichne_alle_Unterknoten_bei_einem_Kondensator = False

        Call Darstellung_der_kondensatordaten(Modelle_Kondensator_PictureBox1, zeichne_alle_Unterknoten_bei_einem_Kondensator)

        Call Kondensator_Autoscale("xy")

    End Sub



    ''' <summary>
    ''' Recursively sets every descendant of n to white and black. n itself is not changed, so the
    ''' caller colours it separately.
    ''' </summary>
    Sub TreeView_Modelle_Suche_alle_Selektierten_Knoten_und_Loesche_Selektierung(ByRef n As My_Modelle_Node)

        ' setze rekursiv in allen Unterknoten die Farben zurück
        Dim n_unter As My_Modelle_Node
        For Each n_unter In n.Nodes

            ' ich übegebe den unterknoten selber
            n_unter.BackColor = Color.White
            n_unter.ForeColor = Color.Black

            Call TreeView_Modelle_Suche_alle_Selektierten_Knoten_und_Loesche_Selektierung(n_unter)
        Next

    End Sub

    ''' <summary>
    ''' Walks the tree depth-first and appends each node that carries the selection BackColor or is
    ''' selected. The node is written into the last slot and the array then grows by one, so the
    ''' caller must pass at least one element. Starting with length 1, two hits give length 3, with
    ''' the last entry left Nothing.
    ''' </summary>
    Sub Suche_alle_Selektierten_Knoten_Modelle(ByRef n As My_Modelle_Node, ByRef n_colect() As My_Modelle_Node)

        ' suche rekursiv im k Knoten alle selectierten Knoten und gebe sie dem arry  modelle_daten_selectierter_knoten  zurück
        ' dirket, wird nur der selektierte knoten erfasst, er wurde markiert bei Mause Return rückgabe
        ' oder indirekt über die backcolor der knoten ,werde alle selectierten bis root gefunden, dann müssen aber alle backround auf weis gesetzt werden

        If n.BackColor = Knoten_Selektiert_Back_Farbe Or n.IsSelected Then
            n_colect(UBound(n_colect)) = n
            ReDim Preserve n_colect(UBound(n_colect) + 1)
        End If

        ' ich übergeben jeden unterknoten selber das von zeichnet alles was weiter unten liegt
        Dim n_unter As My_Modelle_Node
        For Each n_unter In n.Nodes
            Call Suche_alle_Selektierten_Knoten_Modelle(n_unter, n_colect)
        Next


    End Sub

End Class
