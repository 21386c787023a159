''' <summary>
''' Turns a loaded LT Spice FFT plot file and the curves selected in the shared dBuV tree into LT
''' Spice plot text in TextBox1, which can then be copied or saved as a .plt file. Opening a file
''' checks its first line and keeps its lines in myArray, then calls Erzeuge_LT_Spice_PLT_als_Text,
''' which the Update button also calls. That method copies the file header, appends one Line record
''' per pair of data points for each selected node, and closes the braces. A node counts as selected
''' when its back colour equals the colour set on Load. The long loops yield through DoEvents, so
''' the Stop button can set a shared flag that ends them early.
''' </summary>
Public Class LT_Spice_Plot_Data
    ''' <summary>
    ''' Raw lines of the last accepted .plt file. It is Nothing after Load or unload, and then the
    ''' generated text has neither the file header nor the closing braces.
    ''' </summary>
    Private myArray() As String
    ''' <summary>
    ''' Full path, folder and bare name of the last opened file; Save uses the name and folder as
    ''' dialog defaults.
    ''' </summary>
    Private Plot_Setting_File_Name_Path As String
    Private Plot_Setting_File_Path As String
    Private Plot_Setting_File_Name As String
    ''' <summary>
    ''' Cancel flag: reset at the start of each generation, set by the Stop button, and checked
    ''' after every DoEvents inside the generation loops.
    ''' </summary>
    Private Abruch_der_Schleife As Boolean = False
    ''' <summary>
    ''' Back colour that marks a tree node as selected. Each node's BackColor is compared to it by
    ''' equality, so a node tinted any other shade is not picked up.
    ''' </summary>
    Private Knoten_Selektiert_Back_Farbe_dBuV As System.Drawing.Color
    Private Knoten_Selektiert_Fore_Farbe_dBuV As System.Drawing.Color

    ''' <summary>
    ''' Clears the text box and the message list and drops any previously loaded lines, so the form
    ''' starts with no data.
    ''' </summary>
    Private Sub LT_Spice_Plot_Data_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        TextBox1.Clear()
        ' reset, delete last loaded data
        Container_dBuV.Nachrichten_ListView_dBuV.Items.Clear()
        myArray = Nothing
        Me.Cursor = Cursors.Default
        Knoten_Selektiert_Back_Farbe_dBuV = Color.FromArgb(51, 153, 255)
        Knoten_Selektiert_Fore_Farbe_dBuV = Color.White


    End Sub


    ''' <summary>
    ''' Lets the user pick one .plt file. Only a file whose first line holds the FFT marker replaces
    ''' myArray and regenerates the text; a rejected file leaves the earlier data and text
    ''' untouched.
    ''' </summary>
    Private Sub ToolStripButton16_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton16.Click
        ' load *.plt file
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.Filter = "LT Spice plot (*.plt)|*.plt"
        OpenFileDialog1.Multiselect = False
        If OpenFileDialog1.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            ' The name only has to contain ".plt" somewhere, so for example "a.plt.bak" also
            ' passes this test.
            If InStr(OpenFileDialog1.FileName, ".plt") > 0 Then
                ' lade den text in das zweite Array für die Rohdaten array
                Dim neue_Zeilen() As String = System.IO.File.ReadAllLines(OpenFileDialog1.FileName)
                ' An empty file or a first line without the marker is reported with message symbol
                ' 5; OrElse keeps an empty array from being indexed at element 0.
                If neue_Zeilen.Length = 0 OrElse InStr(neue_Zeilen(0), "[FFT of time domain data]") = 0 Then
                    ' Fehlermeldung da keine gültige plt - Datei geladen wurde
                    Nachricht_short_text_dBuv = "loaded plt file is not valid !"
                    Nachricht_full_text_dBuv = "loaded plt file is not valid !, es wurde in der ersten Zeile kein [FFT of time domain data] gefunden.."
                    Nachricht_symbol_dBuv = 5
                    Container_dBuV.Meine_Nachricht_dBuV(Container_dBuV.Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
                Else
                    myArray = neue_Zeilen
                    TextBox1.Clear()
                    ' take data from LT Spice plot and write it down to a text box , the file myArray is the data from the *.plt- file
                    Call Erzeuge_LT_Spice_PLT_als_Text()
                    ' Name and folder are stored after generation and are used only as defaults
                    ' for the Save dialog.
                    Plot_Setting_File_Name = nur_FileName_ohne_Extension(OpenFileDialog1.FileName)
                    Plot_Setting_File_Path = nur_Pfad(OpenFileDialog1.FileName)
                    Plot_Setting_File_Name_Path = OpenFileDialog1.FileName
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies the whole text box. For an empty box SetText is skipped and the clipboard stays
    ''' cleared, but the completion message is posted either way.
    ''' </summary>
    Private Sub ToolStripButton21_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton21.Click
        ' Kopiere alles aus der Texbox in die Zwischenablage
        System.Windows.Forms.Clipboard.Clear()
        If Me.TextBox1.Text <> "" Then System.Windows.Forms.Clipboard.SetText(Me.TextBox1.Text)
        Nachricht_short_text_dBuv = "copy to clipboard,.... end !"
        Nachricht_full_text_dBuv = "copy to clipboard,.... end !"
        Nachricht_symbol_dBuv = 2
        Container_dBuV.Meine_Nachricht_dBuV(Container_dBuV.Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
    End Sub

    ''' <summary>
    ''' Writes the text box as it stands, not myArray, so manual edits are saved too. False
    ''' overwrites an existing file, and the system default encoding is used. Before any file has
    ''' been opened, the dialog defaults are still Nothing.
    ''' </summary>
    Private Sub Save_LT_Spice_Plot_Data_Click(sender As System.Object, e As System.EventArgs) Handles Save_LT_Spice_Plot_Data.Click
        ' save the plot data to *.plt-file
        Dim SW As System.IO.StreamWriter
        SaveFileDialog1.FileName = Plot_Setting_File_Name
        SaveFileDialog1.Filter = "LTSpice plot settings FFT (*.plt)|*.plt"
        SaveFileDialog1.InitialDirectory = Plot_Setting_File_Path
        If SaveFileDialog1.ShowDialog = DialogResult.OK Then
            SW = New System.IO.StreamWriter(SaveFileDialog1.FileName, False, System.Text.Encoding.Default)
            SW.Write(Me.TextBox1.Text)
            SW.Close()
            Nachricht_short_text_dBuv = "save plt- data to file : " & nur_FileName(SaveFileDialog1.FileName)
            Nachricht_full_text_dBuv = "save plt- data to file : " & nur_FileName(SaveFileDialog1.FileName)
            Nachricht_symbol_dBuv = 2
            Container_dBuV.Meine_Nachricht_dBuV(Container_dBuV.Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
        End If
    End Sub

    ''' <summary>
    ''' Regenerates from the current myArray, the current tree selection and the current option
    ''' controls.
    ''' </summary>
    Private Sub ToolStripButton1_Click(sender As System.Object, e As System.EventArgs) Handles Update_Start_ToolStripButton.Click
        Call Erzeuge_LT_Spice_PLT_als_Text()
    End Sub


    ''' <summary>
    ''' Builds the output in four steps: an indent width from the loaded lines, the file header,
    ''' Line records for selected nodes under tree root 2 and then root 3, and the closing braces.
    ''' Each record reads Line: "dB" &lt;colour&gt; &lt;style&gt; (x1,v1) (x2,v2) and is prefixed by
    ''' the indent.
    ''' </summary>
    Sub Erzeuge_LT_Spice_PLT_als_Text()
        Abruch_der_Schleife = False
        ' taking data from LT Spice plt- file - myArray
        ' write down in the textbox in the right plot format
        Dim i As Integer
        Dim Beschriftung_String As String
        Dim Plot_String1 As String
        Dim Plot_Wert As Double = 0
        Dim Untergrenze, Obergrenze As Double
        Dim all_dBuV_ROot_SubNodes_x_Node() As My_dBuV_Node = New My_dBuV_Node(0) {}
        Dim all_dBuV_ROot_SubNodes_y_Node() As My_dBuV_Node = New My_dBuV_Node(0) {}
        Dim letze_Zeile As Integer
        Dim Color_Auswahl As String
        Dim Style_Auswahl As String
        Dim Counter As Integer

        ' Colour code defaults to "5" and is replaced by "4" or "2" by the two property radio
        ' buttons. Style is "0" when RadioButton6 is checked, else "1". Both are written verbatim
        ' into every record.
        Color_Auswahl = "5"
        Style_Auswahl = "0"

        If RadioButton6.Checked = True Then
            Style_Auswahl = "0"
        Else
            Style_Auswahl = "1"
        End If

        If Eigenschaft_1_RadioButton.Checked = True Then
            Color_Auswahl = "4" ' red
        End If
        If Eigenschaft_2_RadioButton.Checked = True Then
            Color_Auswahl = "2" '  green
        End If


        TextBox1.Clear()

        Dim max_Laenge As Integer = 0
        Dim zeile__ohne_Lehrzeichen As String
        Dim Zeile_ohne_Lehrzeichen_Laenge As Integer


        ' For each line, the number of spaces is its length minus its length with spaces removed;
        ' the largest count over all lines is kept.
        If IsNothing(myArray) = False Then
            letze_Zeile = UBound(myArray)
            i = 0
            While i <= letze_Zeile
                zeile__ohne_Lehrzeichen = Replace(myArray(i), " ", "")
                If zeile__ohne_Lehrzeichen Is Nothing = False Then
                    Zeile_ohne_Lehrzeichen_Laenge = (myArray(i).Length - zeile__ohne_Lehrzeichen.Length)
                    If max_Laenge <= Zeile_ohne_Lehrzeichen_Laenge Then
                        max_Laenge = Zeile_ohne_Lehrzeichen_Laenge
                    End If
                End If
                i = i + 1
            End While
        End If
        ' The indent is max_Laenge plus four spaces, because the loop runs from 0 to max_Laenge +
        ' 3 inclusive. If the line with the most spaces has 6, the indent is 10 spaces; with no
        ' file loaded it is 4.
        Beschriftung_String = ""
        i = 0
        While i <= max_Laenge + 3
            Beschriftung_String = Beschriftung_String & " "
            i = i + 1
        End While


        ' 01 Data Block; ganz oben, bis Token " }" von LT Spice plt- file
        If IsNothing(myArray) = False Then
            letze_Zeile = UBound(myArray)
            i = 0
            While i <= letze_Zeile
                If InStr(myArray(i), " }") <> 0 Then
                    ' wenn gefunden die letze Zeile also markiert oder gefunden !!!
                    Exit While
                End If
                '  data in the textbox - different style and color
                TextBox1.AppendText(myArray(i) & vbNewLine)
                i = i + 1
            End While
        End If

        ' 02 data plot; welches untergeordnente Netz wurde selected?
        If Container_dBuV.TreeView_dBuV.Nodes.Count <> 0 Then

            Plot_String1 = ""
            ProgressBar1.Visible = True
            ProgressBar1.Minimum = 0
            ProgressBar1.Maximum = 1

            ' Default frequency bounds come from the container's min and max text boxes, converted
            ' implicitly to Double. They hold for every x node unless overridden per node below.
            Untergrenze = Container_dBuV.TextBox_dBuV_Ergebnisse_Frequenz_min.Text
            Obergrenze = Container_dBuV.TextBox_dBuV_Ergebnisse_Frequenz_max.Text

            Counter = 1

            If frequency_range_from_display_RadioButton.Checked = True Then
            End If

            ' Each selected node is stored in the last slot, and then the array grows by one. The
            ' last slot therefore always stays Nothing, and a filled slot 0 means at least one
            ' selection. With two selected nodes, UBound is 2, slots 0 and 1 are filled, and the
            ' loops below stop at UBound - 1.
            all_dBuV_ROot_SubNodes_x_Node(0) = Nothing
            all_dBuV_ROot_SubNodes_y_Node(0) = Nothing
            For Each einzelner_untergeordneter_SubNode As My_dBuV_Node In Container_dBuV.TreeView_dBuV.Nodes(2).Nodes
                If einzelner_untergeordneter_SubNode.BackColor = Knoten_Selektiert_Back_Farbe_dBuV Then
                    all_dBuV_ROot_SubNodes_y_Node(UBound(all_dBuV_ROot_SubNodes_y_Node, 1)) = einzelner_untergeordneter_SubNode
                    ReDim Preserve all_dBuV_ROot_SubNodes_y_Node(UBound(all_dBuV_ROot_SubNodes_y_Node, 1) + 1)
                End If
            Next

            all_dBuV_ROot_SubNodes_x_Node(0) = Nothing
            For Each einzelner_untergeordneter_SubNode As My_dBuV_Node In Container_dBuV.TreeView_dBuV.Nodes(3).Nodes
                If einzelner_untergeordneter_SubNode.BackColor = Knoten_Selektiert_Back_Farbe_dBuV Then
                    all_dBuV_ROot_SubNodes_x_Node(UBound(all_dBuV_ROot_SubNodes_x_Node, 1)) = einzelner_untergeordneter_SubNode
                    ReDim Preserve all_dBuV_ROot_SubNodes_x_Node(UBound(all_dBuV_ROot_SubNodes_x_Node, 1) + 1)
                End If
            Next

            Dim Counter_All_dBuV_ROot_SubNodes_Node As Integer = 0
            ' Nodes under root 2 get no frequency limits. i steps by 2 and pairs point i with i +
            ' 1, so segments 0-1, 2-3 and so on are written. With 5 points (UBound 4), i takes 0
            ' and 2 and point 4 is never written; stopping at UBound - 1 keeps i + 1 in range.
            If all_dBuV_ROot_SubNodes_y_Node(0) Is Nothing = False Then
                Counter_All_dBuV_ROot_SubNodes_Node = 0
                While Counter_All_dBuV_ROot_SubNodes_Node <= UBound(all_dBuV_ROot_SubNodes_y_Node, 1) - 1
                    Plot_String1 = ""
                    i = 0
                    While i <= UBound(all_dBuV_ROot_SubNodes_y_Node(Counter_All_dBuV_ROot_SubNodes_Node).x_data_Node) - 1
                        ' header
                        Plot_String1 = "Line: " & ControlChars.Quote & "dB" & ControlChars.Quote
                        Plot_String1 = Plot_String1 & " " & Color_Auswahl & " " & Style_Auswahl & " "
                        ' taking values from data base: x_values, y_values, and save in the textbox
                        Plot_String1 = Plot_String1 & "(" & all_dBuV_ROot_SubNodes_y_Node(Counter_All_dBuV_ROot_SubNodes_Node).x_data_Node(i) * 1000000 & ","
                        Plot_Wert = 10 ^ (all_dBuV_ROot_SubNodes_y_Node(Counter_All_dBuV_ROot_SubNodes_Node).y1_data_Node(i) / 20)
                        Plot_String1 = Plot_String1 & Plot_Wert & ") "
                        Plot_String1 = Plot_String1 & "(" & all_dBuV_ROot_SubNodes_y_Node(Counter_All_dBuV_ROot_SubNodes_Node).x_data_Node(i + 1) * 1000000 & ","
                        Plot_Wert = 10 ^ (all_dBuV_ROot_SubNodes_y_Node(Counter_All_dBuV_ROot_SubNodes_Node).y1_data_Node(i + 1) / 20)
                        Plot_String1 = Plot_String1 & Plot_Wert & ") "
                        Plot_String1 = Plot_String1 & vbNewLine
                        '  add the plot_string1 into the textbox1
                        TextBox1.AppendText(Beschriftung_String & Plot_String1)
                        TextBox1.Refresh()
                        ' DoEvents lets a Stop click run. If it set the flag, the jump to Abbruch
                        ' skips the closing braces and the cursor, progress bar and label reset.
                        My.Application.DoEvents()
                        ' Abbruch möglich
                        If Abruch_der_Schleife = True Then
                            GoTo Abbruch
                        End If
                        i = i + 2
                    End While
                    Counter_All_dBuV_ROot_SubNodes_Node = Counter_All_dBuV_ROot_SubNodes_Node + 1
                End While
            End If
            ' Nodes under root 3: for each node, every checked value type writes its own run of
            ' records in a fixed order (peak from y1, avg or phase from y2, rms from y3, quasi
            ' peak from y4). Here i steps by 1, so neighbouring segments share a point.
            If all_dBuV_ROot_SubNodes_x_Node(0) Is Nothing = False Then
                Counter_All_dBuV_ROot_SubNodes_Node = 0
                While Counter_All_dBuV_ROot_SubNodes_Node <= UBound(all_dBuV_ROot_SubNodes_x_Node, 1) - 1
                    ProgressBar1.Visible = True
                    ProgressBar1.Minimum = 0
                    ProgressBar1.Maximum = UBound(all_dBuV_ROot_SubNodes_x_Node(Counter_All_dBuV_ROot_SubNodes_Node).x_data_Node) - 1

                    ' Without the display range, Obergrenze becomes the node's last x value.
                    ' Untergrenze becomes the array's lower index, 0 for a normal array, so every
                    ' non-negative x passes the lower test.
                    If frequency_range_from_display_RadioButton.Checked = False Then
                        Untergrenze = LBound(all_dBuV_ROot_SubNodes_x_Node(Counter_All_dBuV_ROot_SubNodes_Node).x_data_Node)
                        Obergrenze = all_dBuV_ROot_SubNodes_x_Node(Counter_All_dBuV_ROot_SubNodes_Node).x_data_Node(UBound(all_dBuV_ROot_SubNodes_x_Node(Counter_All_dBuV_ROot_SubNodes_Node).x_data_Node))
                    End If

                    ' where is the maximum of the frequency ??
                    ' wenn Obergrenze <= , break
                    For i = 0 To UBound(all_dBuV_ROot_SubNodes_x_Node(Counter_All_dBuV_ROot_SubNodes_Node).x_data_Node) - 1
                        If all_dBuV_ROot_SubNodes_x_Node(Counter_All_dBuV_ROot_SubNodes_Node).x_data_Node(i) >= Obergrenze Then
                            Exit For
                        End If
                    Next
                    Counter = i
                    ProgressBar1.Maximum = i + 10


                    ' ########################################################
                    ' plot peak value
                    If peak_value_CheckBox.Checked = True Then
                        ProgressBar1.Visible = True
                        Plot_String1 = ""
                        i = 0
                        While i <= UBound(all_dBuV_ROot_SubNodes_x_Node(Counter_All_dBuV_ROot_SubNodes_Node).x_data_Node) - 1
                            If all_dBuV_ROot_SubNodes_x_Node(Counter_All_dBuV_ROot_SubNodes_Node).x_data_Node(i) >= Obergrenze Then
                                Exit While
                            End If
                            If all_dBuV_ROot_SubNodes_x_Node(Counter_All_dBuV_ROot_SubNodes_Node).x_data_Node(i + 1) = 0 Then
                                Exit While
                            End If
                            If all_dBuV_ROot_SubNodes_x_Node(Counter_All_dBuV_ROot_SubNodes_Node).x_data_Node(i) >= Untergrenze Then

                                Plot_String1 = "Line: " & ControlChars.Quote & "dB" & ControlChars.Quote
                                ' Wähle eine Farbe aus
                                Plot_String1 = Plot_String1 & " " & Color_Auswahl & " " & Style_Auswahl & " "
                                ' Taking form data base x_values , y_values and save them to the textbox
                                Plot_String1 = Plot_String1 & "(" & all_dBuV_ROot_SubNodes_x_Node(Counter_All_dBuV_ROot_SubNodes_Node).x_data_Node(i) * 1000000 & ","
                                Plot_Wert = 10 ^ (all_dBuV_ROot_SubNodes_x_Node(Counter_All_dBuV_ROot_SubNodes_Node).y1_data_Node(i) / 20)
                                Plot_String1 = Plot_String1 & Plot_Wert & ") "
                                Plot_String1 = Plot_String1 & "(" & all_dBuV_ROot_SubNodes_x_Node(Counter_All_dBuV_ROot_SubNodes_Node).x_data_Node(i + 1) * 1000000 & ","
                                Plot_Wert = 10 ^ (all_dBuV_ROot_SubNodes_x_Node(Counter_All_dBuV_ROot_SubNodes_Node).y1_data_Node(i + 1) / 20)
                                Plot_String1 = Plot_String1 & Plot_Wert & ") "
                                Plot_String1 = Plot_String1 & vbNewLine
                                ' add into the Textbox
                                TextBox1.AppendText(Beschriftung_String & Plot_String1)
                            End If
                            TextBox1.Refresh()
                            ' Progress and label are updated on every pass, including passes below
                            ' Untergrenze that write nothing.
                            ProgressBar1.Value = i
                            Label1.Text = "line : " & i & " / " & Counter
                            My.Application.DoEvents()
                            ' Abbruch möglich
                            If Abruch_der_Schleife = True Then
                                GoTo Abbruch
                            End If
                            i = i + 1
                        End While
                        ProgressBar1.Visible = False
                    End If

                    ' ########################################################
                    ' Plot avg or phase 
                    If avg_or_phase_value_CheckBox.Checked = True Then

                        ProgressBar1.Visible = True
                        Plot_String1 = ""
                        i = 0
                        While i <= UBound(all_dBuV_ROot_SubNodes_x_Node(Counter_All_dBuV_ROot_SubNodes_Node).x_data_Node) - 1
                            If all_dBuV_ROot_SubNodes_x_Node(Counter_All_dBuV_ROot_SubNodes_Node).x_data_Node(i) >= Obergrenze Then
                                Exit While
                            End If
                            If all_dBuV_ROot_SubNodes_x_Node(Counter_All_dBuV_ROot_SubNodes_Node).x_data_Node(i + 1) = 0 Then
                                Exit While
                            End If
                            If all_dBuV_ROot_SubNodes_x_Node(Counter_All_dBuV_ROot_SubNodes_Node).x_data_Node(i) >= Untergrenze Then
                                Plot_String1 = "Line: " & ControlChars.Quote & "dB" & ControlChars.Quote
                                ' Wähle eine Farbe aus
                                Plot_String1 = Plot_String1 & " " & Color_Auswahl & " " & Style_Auswahl & " "
                                Plot_String1 = Plot_String1 & "(" & all_dBuV_ROot_SubNodes_x_Node(Counter_All_dBuV_ROot_SubNodes_Node).x_data_Node(i) * 1000000 & ","
                                If all_dBuV_ROot_SubNodes_x_Node(Counter_All_dBuV_ROot_SubNodes_Node).y2_data_Node_AVG_Phase = "avg" Then
                                    Plot_Wert = 10 ^ (all_dBuV_ROot_SubNodes_x_Node(Counter_All_dBuV_ROot_SubNodes_Node).y2_data_Node(i) / 20)
                                Else
                                    Plot_Wert = all_dBuV_ROot_SubNodes_x_Node(Counter_All_dBuV_ROot_SubNodes_Node).y2_data_Node(i)
                                End If
                                Plot_String1 = Plot_String1 & Plot_Wert & ") "
                                Plot_String1 = Plot_String1 & "(" & all_dBuV_ROot_SubNodes_x_Node(Counter_All_dBuV_ROot_SubNodes_Node).x_data_Node(i + 1) * 1000000 & ","
                                If all_dBuV_ROot_SubNodes_x_Node(Counter_All_dBuV_ROot_SubNodes_Node).y2_data_Node_AVG_Phase = "avg" Then
                                    Plot_Wert = 10 ^ (all_dBuV_ROot_SubNodes_x_Node(Counter_All_dBuV_ROot_SubNodes_Node).y2_data_Node(i + 1) / 20)
                                Else
                                    Plot_Wert = all_dBuV_ROot_SubNodes_x_Node(Counter_All_dBuV_ROot_SubNodes_Node).y2_data_Node(i + 1)
                                End If

                                Plot_String1 = Plot_String1 & Plot_Wert & ") "
                                Plot_String1 = Plot_String1 & vbNewLine
                                ' add into the Textbox
                                TextBox1.AppendText(Beschriftung_String & Plot_String1)
                            End If
                            TextBox1.Refresh()
                            ProgressBar1.Value = i
                            Label1.Text = "line : " & i & " / " & Counter
                            My.Application.DoEvents()
                            ' Abbruch möglich
                            If Abruch_der_Schleife = True Then
                                GoTo Abbruch
                            End If
                            i = i + 1
                        End While
                        ProgressBar1.Visible = False
                    End If


                    ' ########################################################
                    ' Plot rms- value 
                    If rms_value_CheckBox.Checked = True Then

                        ProgressBar1.Visible = True
                        Plot_String1 = ""
                        i = 0
                        While i <= UBound(all_dBuV_ROot_SubNodes_x_Node(Counter_All_dBuV_ROot_SubNodes_Node).x_data_Node) - 1
                            If all_dBuV_ROot_SubNodes_x_Node(Counter_All_dBuV_ROot_SubNodes_Node).x_data_Node(i) >= Obergrenze Then
                                Exit While
                            End If
                            If all_dBuV_ROot_SubNodes_x_Node(Counter_All_dBuV_ROot_SubNodes_Node).x_data_Node(i + 1) = 0 Then
                                Exit While
                            End If
                            If all_dBuV_ROot_SubNodes_x_Node(Counter_All_dBuV_ROot_SubNodes_Node).x_data_Node(i) >= Untergrenze Then
                                ' header
                                Plot_String1 = "Line: " & ControlChars.Quote & "dB" & ControlChars.Quote
                                Plot_String1 = Plot_String1 & " " & Color_Auswahl & " " & Style_Auswahl & " "
                                Plot_String1 = Plot_String1 & "(" & all_dBuV_ROot_SubNodes_x_Node(Counter_All_dBuV_ROot_SubNodes_Node).x_data_Node(i) * 1000000 & ","
                                Plot_Wert = 10 ^ (all_dBuV_ROot_SubNodes_x_Node(Counter_All_dBuV_ROot_SubNodes_Node).y3_data_Node(i) / 20)
                                Plot_String1 = Plot_String1 & Plot_Wert & ") "
                                Plot_String1 = Plot_String1 & "(" & all_dBuV_ROot_SubNodes_x_Node(Counter_All_dBuV_ROot_SubNodes_Node).x_data_Node(i + 1) * 1000000 & ","
                                Plot_Wert = 10 ^ (all_dBuV_ROot_SubNodes_x_Node(Counter_All_dBuV_ROot_SubNodes_Node).y3_data_Node(i + 1) / 20)
                                Plot_String1 = Plot_String1 & Plot_Wert & ") "
                                Plot_String1 = Plot_String1 & vbNewLine
                                ' add into the Textbox
                                TextBox1.AppendText(Beschriftung_String & Plot_String1)
                            End If
                            TextBox1.Refresh()
                            ProgressBar1.Value = i
                            Label1.Text = "line : " & i & " / " & Counter
                            My.Application.DoEvents()
                            ' Abbruch möglich
                            If Abruch_der_Schleife = True Then
                                GoTo Abbruch
                            End If
                            i = i + 1
                        End While
                        ProgressBar1.Visible = False
                    End If


                    ' ########################################################
                    ' Plot quasi peak- value 
                    If quasi_peak_value_CheckBox.Checked = True Then

                        ProgressBar1.Visible = True
                        Plot_String1 = ""
                        i = 0
                        While i <= UBound(all_dBuV_ROot_SubNodes_x_Node(Counter_All_dBuV_ROot_SubNodes_Node).x_data_Node) - 1
                            If all_dBuV_ROot_SubNodes_x_Node(Counter_All_dBuV_ROot_SubNodes_Node).x_data_Node(i) >= Obergrenze Then
                                Exit While
                            End If
                            If all_dBuV_ROot_SubNodes_x_Node(Counter_All_dBuV_ROot_SubNodes_Node).x_data_Node(i + 1) = 0 Then
                                Exit While
                            End If
                            If all_dBuV_ROot_SubNodes_x_Node(Counter_All_dBuV_ROot_SubNodes_Node).x_data_Node(i) >= Untergrenze Then
                                Plot_String1 = "Line: " & ControlChars.Quote & "dB" & ControlChars.Quote
                                Plot_String1 = Plot_String1 & " " & Color_Auswahl & " " & Style_Auswahl & " "
                                Plot_String1 = Plot_String1 & "(" & all_dBuV_ROot_SubNodes_x_Node(Counter_All_dBuV_ROot_SubNodes_Node).x_data_Node(i) * 1000000 & ","
                                Plot_Wert = 10 ^ (all_dBuV_ROot_SubNodes_x_Node(Counter_All_dBuV_ROot_SubNodes_Node).y4_data_Node(i) / 20)
                                Plot_String1 = Plot_String1 & Plot_Wert & ") "
                                Plot_String1 = Plot_String1 & "(" & all_dBuV_ROot_SubNodes_x_Node(Counter_All_dBuV_ROot_SubNodes_Node).x_data_Node(i + 1) * 1000000 & ","
                                Plot_Wert = 10 ^ (all_dBuV_ROot_SubNodes_x_Node(Counter_All_dBuV_ROot_SubNodes_Node).y4_data_Node(i + 1) / 20)
                                Plot_String1 = Plot_String1 & Plot_Wert & ") "
                                Plot_String1 = Plot_String1 & vbNewLine
                                ' add into the Textbox
                                TextBox1.AppendText(Beschriftung_String & Plot_String1)
                            End If
                            TextBox1.Refresh()
                            ProgressBar1.Value = i
                            Label1.Text = "line : " & i & " / " & Counter
                            My.Application.DoEvents()
                            ' Abbruch möglich
                            If Abruch_der_Schleife = True Then
                                GoTo Abbruch
                            End If
                            i = i + 1
                        End While
                        ProgressBar1.Visible = False
                    End If

                    ' Moves to the next selected node. Bounds are recomputed per node only when
                    ' the display range option is off; otherwise all nodes share the container
                    ' bounds.
                    Counter_All_dBuV_ROot_SubNodes_Node = Counter_All_dBuV_ROot_SubNodes_Node + 1
                End While
            End If

            ' add the ending }  .. end
            If IsNothing(myArray) = False Then
                TextBox1.AppendText("   }" & vbNewLine)
                TextBox1.AppendText("}" & vbNewLine)
            End If


            ' Reached only when every loop has finished; a cancelled run leaves this cleanup to
            ' the Stop handler.
            Me.Cursor = Cursors.Default
            ' delete the ProgessBar
            ProgressBar1.Visible = False
            Label1.Text = "wait.............."

        End If

' Jump target for cancellation: everything after the loops is skipped and the text stays as far as
' it was generated.
Abbruch:
    End Sub

    ''' <summary>
    ''' Sets the cancel flag, which the running generation sees only after its next DoEvents. A
    ''' cancelled run jumps past the generator's own cleanup, so the cursor, progress bar and label
    ''' are reset here.
    ''' </summary>
    Private Sub ToolStripButton2_Click(sender As System.Object, e As System.EventArgs) Handles Update_Stop_ToolStripButton.Click
        Me.Cursor = Cursors.Default
        ' delete the ProgessBar
        ProgressBar1.Visible = False
        Label1.Text = "wait.............."
        Abruch_der_Schleife = True
        Me.Cursor = Cursors.Default
        ' delete the ProgessBar
        ProgressBar1.Visible = False
        Label1.Text = "wait.............."
    End Sub

    ''' <summary>
    ''' Drops the loaded lines but leaves the text box as it is. A later Update then writes only the
    ''' records, with neither header nor closing braces, until a new file is opened.
    ''' </summary>
    Private Sub delete_load_data_ToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles delete_load_data_ToolStripButton.Click
        ' unload plt- data
        Nachricht_short_text_dBuv = "unload plt- data !"
        Nachricht_full_text_dBuv = "unload plt- data, datan für LT plt Export gelöscht !"
        Nachricht_symbol_dBuv = 2
        Container_dBuV.Meine_Nachricht_dBuV(Container_dBuV.Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
        myArray = Nothing
    End Sub
End Class
