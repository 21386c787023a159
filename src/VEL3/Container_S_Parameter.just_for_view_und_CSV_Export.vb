' Imports CST text exports into the S-parameter tree for viewing only, and exports the curves of
' the selected main node to a CSV file. The import loop reads each chosen file and builds a main
' node tagged "just for view" through just_for_view_und_Erzeuge_Hauptknoten. It adds that node to
' TreeView_S_parameter, then has just_for_view_und_Erzeuge_Unterknoten fill in the curve children.
' A placeholder node tagged "no data" fills the tree when the delete handler empties it, and
' building a main node removes it again. Export builds a semicolon-separated table in memory from
' aktueller_Node's children and writes it to a file chosen in a save dialog, logging progress
' through Meine_Nachricht_S_Par.
Imports System.Drawing.Drawing2D
Imports System.IO
Imports System
Imports System.Drawing
Imports System.Windows.Forms

Partial Public Class Container_S_Parameter
    Inherits System.Windows.Forms.Form

#Region "Treeview_S_Parameter"


#Region "special data import par only for show"


    ''' <summary>
    ''' Turns a fresh node into a view-only main node: the file name without extension is shown as
    ''' its text, and the full path is kept in Name. The header and data line fields are set to
    ''' Nothing and the type string is left empty, so this node carries no parsed S-parameter block
    ''' of its own. Its curves are added afterwards as child nodes.
    ''' </summary>
    Public Sub just_for_view_und_Erzeuge_Hauptknoten(ByVal datei_name As String, ByVal datei_inhalt_myArray As String(), ByRef Haupt_node As My_S_Parameter_Node)

        ' Takes out the placeholder that DeleteDataToolStripMenuItem_Click puts in an empty tree,
        ' so the first imported file does not sit beside a "no data" entry.
        For Each node As TreeNode In TreeView_S_parameter.Nodes 'Lösche no data node !
            If node.Tag = "no data" Then
                ' Leaving the loop right after the removal means enumeration does not go on over a
                ' collection that has just changed.
                node.Remove()
                Exit For
            End If
        Next


        Dim node_Anzahl As Integer = 0
        For Each node As TreeNode In TreeView_S_parameter.Nodes 'zähle vorhandene Knoten!
            node_Anzahl += node.GetNodeCount(False)
        Next

        ' Text is the file name without extension and Name is the full path, so a file loaded
        ' twice gives two nodes with the same visible text.
        Haupt_node.Text = System.IO.Path.GetFileNameWithoutExtension(datei_name)
        Haupt_node.Name = datei_name
        Haupt_node.S_param_Daten_Typ = ""
        ' The "just for view" tag sets these nodes apart from the "no data" placeholder, which the
        ' loop above finds by its tag.
        Haupt_node.Tag = "just for view"

        Haupt_node.S_param_data_Node_Kopfzeilen = Nothing
        Haupt_node.S_param_data_Node_Datenzeilen = Nothing
        Haupt_node.Daten_SI_Einheit_Impedanz = 0
    End Sub

    Private Sub DeleteDataToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteDataToolStripMenuItem.Click
        ' Expects a node to be selected; the node is removed together with all of its child
        ' curves.
        aktueller_Node.Remove()

        ' When the last node is gone, a placeholder is put back and the plot is redrawn, so the
        ' tree and picture box show an empty state rather than stale data.
        If TreeView_S_parameter.Nodes.Count = 0 Then
            Dim Node1 As New My_S_Parameter_Node
            Node1.SelectedImageIndex = 0 'blauer Punkt
            Node1.ImageIndex = 0 'blauer Punkt
            Node1.Name = "start_Node"
            Node1.Text = "no data"
            Node1.Tag = "no data"

            TreeView_S_parameter.Nodes.Add(Node1)
            alle_zeichnen_S_Parameter_Daten(PictureBox_Mag_S_Parameter, False)

            'Leere die Node
            aktueller_Node = Nothing
            ' Clearing both the stored current node and the tree selection keeps later export or
            ' delete actions from working on the placeholder.
            TreeView_S_parameter.SelectedNode = Nothing
        End If
    End Sub

    Public Sub Import_CST_Spezial_DalvoTra_just_for_view()
        Dim datei_name As String

        Dim datei_inhalt_myArray As String()

        OpenFileDialog1.FileName = ""
        ' Several files can be picked at once, and each one becomes its own main node.
        OpenFileDialog1.Multiselect = True
        OpenFileDialog1.Filter = "CST data|*.txt"
        OpenFileDialog1.RestoreDirectory = False ' merkt sich was es als letztes geöffnet hat
        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            If Not OpenFileDialog1.FileName Is Nothing Then
                If OpenFileDialog1.FileName <> "" Then
                    Dim Anzahl_der_Dateien As Integer
                    ' UBound gives the last index of FileNames, so the loop from 0 to this value
                    ' covers every selected file, for example 0 to 2 for three files.
                    Anzahl_der_Dateien = UBound(OpenFileDialog1.FileNames)
                    Dim offset As Integer = 0
                    Dim Anzahl_der_Zeilen As Integer
                    Dim Anzahl_der_Spalten As Integer
                    '___________________________________________________
                    Dim aktueller_pfad As String
                    '___________________________________________________

                    Nachrichten_ListView_S_Par.Items.Clear()

                    For Datei_Nummer As Integer = 0 To Anzahl_der_Dateien


                        '____________________________________________________________________
                        aktueller_pfad = OpenFileDialog1.FileNames(Datei_Nummer)
                        ' Symbol 1 marks an information message here, and symbol 5 marks an error.
                        Nachricht_short_text_dBuv = "open file : " & nur_FileName(aktueller_pfad)
                        Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
                        Nachricht_symbol_dBuv = 1
                        Meine_Nachricht_S_Par(Nachrichten_ListView_S_Par, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)


                        '____________________________________________________________________
                        datei_inhalt_myArray = Nothing
                        Dim Nachricht_file_block As String = ""
                        ' A non-empty message from reading the file is logged, and the file is
                        ' skipped, as there is no content to build a node from.
                        open_file_only_for_view(aktueller_pfad, datei_inhalt_myArray, Nachricht_file_block)
                        If Nachricht_file_block <> "" Then
                            Nachricht_short_text_dBuv = Nachricht_file_block
                            Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
                            Nachricht_symbol_dBuv = 5
                            Meine_Nachricht_S_Par(Nachrichten_ListView_S_Par, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
                            Continue For
                        End If
                        'neue Node erzeugen
                        Dim neu_node As New My_S_Parameter_Node
                        ' The main node is named before it is added to the tree, and its curve
                        ' children are built only after it is attached.
                        just_for_view_und_Erzeuge_Hauptknoten(aktueller_pfad, datei_inhalt_myArray, neu_node) 'neue Node erzeugen und benennen

                        TreeView_S_parameter.Nodes.Add(neu_node)
                        TreeView_S_parameter.SelectedNode = Nothing

                        ' offset counts only files that were read successfully, because skipped
                        ' files leave the loop before the increment. Three files with the second
                        ' failing give offsets 0 and 1.
                        just_for_view_und_Erzeuge_Unterknoten(aktueller_pfad, datei_inhalt_myArray, neu_node, offset)
                        offset += 1

                        System.Threading.Thread.Sleep(100)
                    Next  'nächste Datei

                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Menu entry that starts the view-only CST import.
    ''' </summary>
    Private Sub CSTFileFrequencyspaceMagspacePhaseToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CSTFileFrequencyspaceMagspacePhaseToolStripMenuItem1.Click
        Call Import_CST_Spezial_DalvoTra_just_for_view()
    End Sub

#End Region

#Region "export from just_for_view"

    ''' <summary>
    ''' Mag_und_phase adds a phase column after each magnitude column. Freq_in_MHz keeps the stored
    ''' frequency values as they are; otherwise they are scaled to Hz. The selected node must be a
    ''' main node with at least one child curve.
    ''' </summary>
    Public Sub export_data_from_just_for_view_in_CSV(ByVal Mag_und_phase As Boolean, ByVal Freq_in_MHz As Boolean)
        Dim Haupt_node As My_S_Parameter_Node
        Dim Unter_node As My_S_Parameter_Node

        ' Refreshing and sleeping lets the cleared list and the start message be painted before
        ' the export work holds up the UI thread.
        Nachrichten_ListView_S_Par.Items.Clear()
        Nachrichten_ListView_S_Par.Refresh()
        System.Threading.Thread.Sleep(100)
        Nachrichten_ListView_S_Par.Refresh()

        Nachricht_short_text_dBuv = "start export... please wait...."
        Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
        Nachricht_symbol_dBuv = 1
        Meine_Nachricht_S_Par(Nachrichten_ListView_S_Par, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
        System.Threading.Thread.Sleep(100)
        Nachrichten_ListView_S_Par.Refresh()
        If Not IsNothing(aktueller_Node) Then


            Haupt_node = aktueller_Node
            Unter_node = Haupt_node.FirstNode
            Dim Anzahl_der_Kurven As Integer = 0
            Anzahl_der_Kurven = Haupt_node.GetNodeCount(False)

            ' The row count comes from the first curve only. Every other curve must hold at least
            ' this many points, and extra points in longer curves are not written.
            Dim Anzahl_der_Elemente As Integer = Unter_node.x_data_Node.Length
            ' VB sizes arrays by upper bound, so the upper bound is the point count minus one.
            ' Every slot is filled and written by the loop at 264.
            Dim Ausgabezeile(Anzahl_der_Elemente - 1) As String
            Dim counter As Integer = 0
            Dim current_x_wert As Double = 0
            Dim current_y_wert1 As Double = 0
            Dim current_y_wert2 As Double = 0
            Dim FrequencyMultiplicated As Double = 0
            Dim Frequency_in_MHz As Double = 0
            Dim Frequency_in_Hz As Double = 0
            'Kopfzeilen
            Dim KopfZeile_Freqy As String = "Hz"
            Dim KopfZeile_Widerstand = "Ohm"
            If Freq_in_MHz = True Then
                KopfZeile_Freqy = "MHz"
            Else
                KopfZeile_Freqy = "Hz"
            End If
            ' This starting value is replaced when the first curve is processed; each curve adds
            ' its own frequency column to the header.
            Dim Kopfzeile As String = "Frequency [" & KopfZeile_Freqy & "] ; "



            ' Magnitude-only layout: each curve gives a frequency column and a magnitude column.
            ' With curves S11 and S21 in Hz the header reads
            ' "Frequency[Hz];Mag:S11;Frequency[Hz];Mag:S21".
            If Mag_und_phase = False Then
                For y_daten = 0 To Anzahl_der_Kurven - 1
                    If y_daten = 0 Then
                        Kopfzeile = "Frequency[" & KopfZeile_Freqy & "];Mag:" & Haupt_node.Nodes(y_daten).Text

                    Else
                        Kopfzeile = Kopfzeile & ";Frequency[" & KopfZeile_Freqy & "];Mag:" & Haupt_node.Nodes(y_daten).Text

                    End If
                Next
                For y_daten = 0 To Anzahl_der_Kurven - 1
                    Unter_node = Haupt_node.Nodes(y_daten)
                    For x = 0 To Anzahl_der_Elemente - 1
                        ' Stored frequencies are treated as MHz: they are written unchanged for
                        ' MHz, and multiplied by 1e6 for Hz, so 2.5 becomes 2500000.
                        If KopfZeile_Freqy = "MHz" Then
                            current_x_wert = Unter_node.x_data_Node(x)
                        Else
                            current_x_wert = Unter_node.x_data_Node(x) * 1000000

                        End If

                        current_y_wert1 = Unter_node.y_data_Node_MAG_LOG(x)
                        current_y_wert2 = Unter_node.y_data_Node_Phase(x)

                        ' The first curve starts each row and later curves are appended, so row x
                        ' holds point x of every curve side by side.
                        If y_daten = 0 Then
                            ' Doubles are turned into text with the current culture's format, so
                            ' the decimal mark follows the system settings; the ';' separator
                            ' keeps a ',' decimal mark from splitting a field.
                            Ausgabezeile(x) = current_x_wert & ";" & current_y_wert1
                        Else
                            Ausgabezeile(x) = Ausgabezeile(x) & ";" & current_x_wert & ";" & current_y_wert1
                        End If
                    Next
                Next
            Else
                ' Magnitude and phase layout: each curve gives three columns (frequency,
                ' magnitude, phase), so two curves give six columns per row.
                For y_daten = 0 To Anzahl_der_Kurven - 1
                    If y_daten = 0 Then
                        Kopfzeile = "Frequency[" & KopfZeile_Freqy & "];Mag:" & Haupt_node.Nodes(y_daten).Text & ";Phase:" & Haupt_node.Nodes(y_daten).Text

                    Else
                        Kopfzeile = Kopfzeile & ";Frequency[" & KopfZeile_Freqy & "];Mag:" & Haupt_node.Nodes(y_daten).Text & ";Phase:" & Haupt_node.Nodes(y_daten).Text

                    End If
                Next
                For y_daten = 0 To Anzahl_der_Kurven - 1
                    Unter_node = Haupt_node.Nodes(y_daten)
                    For x = 0 To Anzahl_der_Elemente - 1
                        If KopfZeile_Freqy = "MHz" Then
                            current_x_wert = Unter_node.x_data_Node(x)
                        Else
                            current_x_wert = Unter_node.x_data_Node(x) * 1000000

                        End If

                        current_y_wert1 = Unter_node.y_data_Node_MAG_LOG(x)
                        current_y_wert2 = Unter_node.y_data_Node_Phase(x)

                        If y_daten = 0 Then
                            Ausgabezeile(x) = current_x_wert & ";" & current_y_wert1 & ";" & current_y_wert2
                        Else
                            Ausgabezeile(x) = Ausgabezeile(x) & ";" & current_x_wert & ";" & current_y_wert1 & ";" & current_y_wert2
                        End If
                    Next
                Next
            End If
            Dim CSV_Subtext As String = "CSV"
            Dim Frequency_Subtext As String = "FREQ"
            Dim dateiname_only_for_view As String
            Dim aktueller_pfad As String
            ' The proposed file name comes from the main node's text after it passes through
            ' CleanFilename.
            dateiname_only_for_view = CleanFilename(Haupt_node.Text, "")
            SaveFileDialog1.FileName = dateiname_only_for_view
            SaveFileDialog1.Filter = "csv export (*.csv)|*.csv"
            ' Any result other than Cancel goes ahead with the write.
            If SaveFileDialog1.ShowDialog <> Windows.Forms.DialogResult.Cancel Then
                If SaveFileDialog1.FileName <> "" Then
                    aktueller_pfad = SaveFileDialog1.FileName

                    Try
                        ' FileMode.Create replaces an existing file of that name. FileShare.Read
                        ' still lets other programs read the file while it is being written.
                        Dim fs As New FileStream(aktueller_pfad, FileMode.Create, FileAccess.ReadWrite, FileShare.Read)
                        Dim sw As New StreamWriter(fs)
                        ' One header line is written first, followed by one line per frequency
                        ' point.
                        sw.WriteLine(Kopfzeile)
                        For i As Integer = 0 To UBound(Ausgabezeile)
                            sw.WriteLine(Ausgabezeile(i))
                        Next
                        sw.Close()
                        fs.Close()
                        sw.Dispose()
                        fs.Dispose()

                        Nachricht_short_text_dBuv = "end export to : " & nur_FileName(aktueller_pfad)
                        Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
                        Nachricht_symbol_dBuv = 1
                        Meine_Nachricht_S_Par(Nachrichten_ListView_S_Par, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
                        System.Threading.Thread.Sleep(10)
                        Nachrichten_ListView_S_Par.Refresh()
                        System.Threading.Thread.Sleep(10)



                    Catch ex As Exception
                        Nachricht_short_text_dBuv = "file in use, please close file..."
                        Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
                        Nachricht_symbol_dBuv = 5
                        Meine_Nachricht_S_Par(Nachrichten_ListView_S_Par, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)


                    End Try
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Magnitude only, frequency scaled to Hz.
    ''' </summary>
    Private Sub ExportToCSVfreqToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportToCSVfreqToolStripMenuItem.Click
        export_data_from_just_for_view_in_CSV(False, False)
    End Sub

    ''' <summary>
    ''' Magnitude and phase, frequency scaled to Hz.
    ''' </summary>
    Private Sub ToCSVDataFreqMAGPhaseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToCSVDataFreqMAGPhaseToolStripMenuItem.Click
        export_data_from_just_for_view_in_CSV(True, False)
    End Sub

    ''' <summary>
    ''' Magnitude only, frequency kept in MHz.
    ''' </summary>
    Private Sub ToCSVDataFreqHzMAGToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToCSVDataFreqHzMAGToolStripMenuItem.Click
        export_data_from_just_for_view_in_CSV(False, True)
    End Sub

    ''' <summary>
    ''' Magnitude and phase, frequency kept in MHz.
    ''' </summary>
    Private Sub ToCSVDataFreqHzMAGPhaseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToCSVDataFreqHzMAGPhaseToolStripMenuItem.Click
        export_data_from_just_for_view_in_CSV(True, True)
    End Sub
#End Region

#End Region

End Class
