' Opens a saved measuring-receiver (dBuV) project and rebuilds the form from it. It reads the
' project's header lines and checks both the data folder and the header marker. It then fills the
' tree view from the Time, Settings, Limits and Frequency subfolders, applies line styles from
' set.sin, and finally applies node colours, axis ranges and plot selections from an environment
' file. The routine works on form state it shares with other parts of the class: the tree view,
' the message list, the two selection lists and both picture boxes. The steps must run in this
' order, because styles and colours are matched by position to child nodes that exist only once
' the subtrees are read.
Imports System.IO

Partial Public Class Container_dBuV
    Inherits System.Windows.Forms.Form


    'Nachricht 
    Dim Nachricht_short_text_dBuv As String
    Dim Nachricht_full_text_dBuv As String
    ''' <summary>
    ''' Message fields are filled before each Meine_Nachricht_dBuV call. Every progress message here
    ''' uses symbol code 2.
    ''' </summary>
    Dim Nachricht_symbol_dBuv As Integer

    '####################################################################################################
    Public Sub öffne_Projekt_file(ByVal path As String)
        ' i serves both as the index over the set.sin lines and as the counter for skipping colour
        ' lines in the environment file.
        Dim i As Integer
        Dim Path_dBuV As String
        Dim tempInfo As Array
        Dim version As String

        '################################################################################################
        tempInfo = oeffne_zeit_signal(path)

        ' The data folder is built from the directory and extension-less name of the project file
        ' plus _VEL3DData and a backslash. The later folder names such as Data\Time are appended
        ' directly to it.
        Path_dBuV = nur_Pfad(path)


        'Pfadname des Datenverzeichnises erzeugen *******************************
        Path_dBuV = nur_Pfad(path) + nur_FileName_ohne_Extension(path) + "_VEL3DData" + "\"


        'Test ,ob das Data Folder vorhanden ist ******************************
        If ist_Folder_vorhanden(Path_dBuV) = False Then
            ' Both checks return before the tree or the message list is touched, so a rejected
            ' file leaves the current project on screen.
            MessageBox.Show("no data folder found !!!", "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        'Test ,ob es sich um ein Signal_dBuV_file handelt ******************************
        If InStr(tempInfo(0), "VEL3 dBuV Hauptdaten") = 0 Then
            ' InStr returns 0 when the marker text is missing from the first header line.
            MessageBox.Show("keine Daten für Messempfänger", "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' The third header line holds the version string, which is passed to each subtree reader.
        version = tempInfo(2)

        ' The reset clears the previous project, and the two redraws that follow run on the reset
        ' tree before any new data are read.
        Treeview_dBuV_zurücksetzen()

        alle_Selektierten_Ergebnisse_darstellen_dBuV(PictureBox_dBuV_Ergebnisse)


        Dim Name_des_aktuellen_Signals As String = ""
        ' When no node is current, an empty signal name is passed to the redraw.
        If IsNothing(aktueller_Node) = False Then
            Name_des_aktuellen_Signals = aktueller_Node.Text
        End If
        alle_Selektierten_Zeitsignale_darstellen_dBuV(PictureBox_dBuV_Zeitdaten, Name_des_aktuellen_Signals)

        'die Meldung für den Benutzer 
        Nachrichten_ListView_dBuV.Items.Clear()
        'den Variablen ein Wert zuweisen
        Nachricht_short_text_dBuv = "read time data ........"
        Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
        Nachricht_symbol_dBuv = 2
        ' Each read step is announced in the message list before it runs. Only here are the short
        ' and full texts the same.
        Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
        'Lese die Daten und stelle das Ergenis im Treeview dar   #Time: 12
        dBuV_Lese_Unterknoten_Daten(Path_dBuV + "Data\Time", TreeView_dBuV, Replace(tempInfo(10), "#Time:", ""), 0, version)


        'die Meldung für den Benutzer 
        'den Variablen ein Wert zuweisen
        Nachricht_short_text_dBuv = "read settings ........"
        Nachricht_full_text_dBuv = "lese Settings ........"
        Nachricht_symbol_dBuv = 2
        ' The settings subtree is read with a count of 0 instead of a header value. The fourth
        ' argument of each reader call (Time 0, Settings 1, Limits 2, Frequency 3) matches the
        ' top-level node index used further down.
        Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)

        'Lese die Daten und stelle das Ergenis im Treeview dar   #Settings:
        dBuV_Lese_Unterknoten_Daten(Path_dBuV + "Data\Settings", TreeView_dBuV, 0, 1, version)


        'die Meldung für den Benutzer 
        'den Variablen ein Wert zuweisen
        Nachricht_short_text_dBuv = "read limits ........"
        Nachricht_full_text_dBuv = "lese Limits ........"
        Nachricht_symbol_dBuv = 2
        ' Subtree counts come from fixed header lines: index 10 for time, 28 for limits and 37 for
        ' frequency. The tag is stripped with Replace, so "#Limit:3" becomes "3".
        Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)

        'Lese die Daten und stelle das Ergenis im Treeview dar   #Limit:
        dBuV_Lese_Unterknoten_Daten(Path_dBuV + "Data\Limits", TreeView_dBuV, Replace(tempInfo(28), "#Limit:", ""), 2, version)

        'die Meldung für den Benutzer 
        'den Variablen ein Wert zuweisen
        Nachricht_short_text_dBuv = "read frequency data ........"
        Nachricht_full_text_dBuv = "lese Frequenzdaten ........"
        Nachricht_symbol_dBuv = 2
        Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)

        'Lese die Daten und stelle das Ergebnis im Treeview dar   
        dBuV_Lese_Unterknoten_Daten(Path_dBuV + "Data\Frequency", TreeView_dBuV, Replace(tempInfo(37), "#Frequency:", ""), 3, version)


        ' Progress bars and their labels are hidden once all four subtrees are read.
        Label1_dBuV.Visible = False
        ProgressBar1_dBuV.Visible = False
        Label2_dBuV.Visible = False
        ProgressBar2_dBuV.Visible = False


        Dim Zeit As String()
        ' Each list starts with one Nothing slot. A matching line fills the last slot and the
        ' array grows by one, so UBound equals the number of lines found. For example, three
        ' propertiesTime lines fill Zeit(0..2), leave Zeit(3) as Nothing and give UBound 3.
        ReDim Zeit(0)
        Zeit(0) = Nothing

        Dim Limits As String()
        ReDim Limits(0)
        Limits(0) = Nothing

        'altes prpogramm
        Dim Ergebnisse As String()
        ReDim Ergebnisse(0)
        Ergebnisse(0) = Nothing

        ' set.sin is scanned once, and each line is sorted by its tag into the time, limit or
        ' result style list.
        Dim temp As Array = oeffne_zeit_signal(Path_dBuV + "Data\Settings" + "\" + "set.sin")

        For i = 0 To UBound(temp)

            If InStr(temp(i), "propertiesTime") <> 0 Then

                Zeit(UBound(Zeit)) = temp(i)
                ReDim Preserve Zeit(UBound(Zeit) + 1)

            End If

            If InStr(temp(i), "propertiesLimit") <> 0 Then

                Limits(UBound(Limits)) = temp(i)
                ReDim Preserve Limits(UBound(Limits) + 1)

            End If

            If InStr(temp(i), "propertiesResults") <> 0 Then

                Ergebnisse(UBound(Ergebnisse)) = temp(i)
                ReDim Preserve Ergebnisse(UBound(Ergebnisse) + 1)

            End If

            If InStr(temp(i), ".cfd") <> 0 Then
                ' The .cfd line renames the child at Nodes(1).Nodes(1).Nodes(0), with the
                ' extension removed, but only when that node has exactly one child. Nodes(1) must
                ' have at least two children at this point.
                If TreeView_dBuV.Nodes(1).Nodes(1).Nodes.Count = 1 Then
                    TreeView_dBuV.Nodes(1).Nodes(1).Nodes(0).Text = Replace(temp(i), ".cfd", "")
                End If
            End If


        Next


        Dim Zeile As Integer
        Dim Knoten As Integer

        Zeile = 0
        Knoten = 0
        ' Styles are applied only when the subtree has children, at least one style line was
        ' found, and the line count equals the child count. The n-th line then goes to the n-th
        ' node by position.
        If TreeView_dBuV.Nodes(Knoten).Nodes.Count <> 0 Then
            If Zeit(0) IsNot Nothing Then
                If TreeView_dBuV.Nodes(Knoten).Nodes.Count = UBound(Zeit) Then
                    For Each y As Object In TreeView_dBuV.Nodes(Knoten).Nodes
                        ' Token 0 is the tag. Tokens 1 to 12 hold colour, line thickness and line
                        ' style for each of the curves y1 to y4, so each line needs at least 13
                        ' space-separated tokens. Because y is Object, these properties are
                        ' resolved at run time on the node's actual type.
                        Dim temp0 As String() = Split(Zeit(Zeile), " ")
                        y.Farbe_data_Node_y1 = temp0(1)
                        y.Strich_Dicke_data_Node_y1 = temp0(2)
                        y.Strich_Art_data_Node_y1 = temp0(3)
                        y.Farbe_data_Node_y2 = temp0(4)
                        y.Strich_Dicke_data_Node_y2 = temp0(5)
                        y.Strich_Art_data_Node_y2 = temp0(6)
                        y.Farbe_data_Node_y3 = temp0(7)
                        y.Strich_Dicke_data_Node_y3 = temp0(8)
                        y.Strich_Art_data_Node_y3 = temp0(9)
                        y.Farbe_data_Node_y4 = temp0(10)
                        y.Strich_Dicke_data_Node_y4 = temp0(11)
                        y.Strich_Art_data_Node_y4 = temp0(12)
                        Zeile = Zeile + 1
                    Next
                End If
            End If
        End If


        Zeile = 0
        ' Limit styles go to top-level node 2, under the same count rule as the time styles.
        Knoten = 2
        If TreeView_dBuV.Nodes(Knoten).Nodes.Count <> 0 Then
            If Limits(0) IsNot Nothing Then
                If TreeView_dBuV.Nodes(Knoten).Nodes.Count = UBound(Limits) Then
                    For Each y As Object In TreeView_dBuV.Nodes(Knoten).Nodes
                        Dim temp0 As String() = Split(Limits(Zeile), " ")
                        y.Farbe_data_Node_y1 = temp0(1)
                        y.Strich_Dicke_data_Node_y1 = temp0(2)
                        y.Strich_Art_data_Node_y1 = temp0(3)
                        y.Farbe_data_Node_y2 = temp0(4)
                        y.Strich_Dicke_data_Node_y2 = temp0(5)
                        y.Strich_Art_data_Node_y2 = temp0(6)
                        y.Farbe_data_Node_y3 = temp0(7)
                        y.Strich_Dicke_data_Node_y3 = temp0(8)
                        y.Strich_Art_data_Node_y3 = temp0(9)
                        y.Farbe_data_Node_y4 = temp0(10)
                        y.Strich_Dicke_data_Node_y4 = temp0(11)
                        y.Strich_Art_data_Node_y4 = temp0(12)
                        Zeile = Zeile + 1
                    Next
                End If
            End If
        End If

        Zeile = 0
        ' Result styles go to top-level node 3, the frequency subtree.
        Knoten = 3
        If TreeView_dBuV.Nodes(Knoten).Nodes.Count <> 0 Then
            If Ergebnisse(0) IsNot Nothing Then
                If TreeView_dBuV.Nodes(Knoten).Nodes.Count = UBound(Ergebnisse) Then
                    For Each y As Object In TreeView_dBuV.Nodes(Knoten).Nodes
                        Dim temp0 As String() = Split(Ergebnisse(Zeile), " ")
                        y.Farbe_data_Node_y1 = temp0(1)
                        y.Strich_Dicke_data_Node_y1 = temp0(2)
                        y.Strich_Art_data_Node_y1 = temp0(3)
                        y.Farbe_data_Node_y2 = temp0(4)
                        y.Strich_Dicke_data_Node_y2 = temp0(5)
                        y.Strich_Art_data_Node_y2 = temp0(6)
                        y.Farbe_data_Node_y3 = temp0(7)
                        y.Strich_Dicke_data_Node_y3 = temp0(8)
                        y.Strich_Art_data_Node_y3 = temp0(9)
                        y.Farbe_data_Node_y4 = temp0(10)
                        y.Strich_Dicke_data_Node_y4 = temp0(11)
                        y.Strich_Art_data_Node_y4 = temp0(12)
                        Zeile = Zeile + 1
                    Next
                End If
            End If
        End If

        Dim Fs As FileStream
        Dim sr As StreamReader
        Dim str As String

        ' The environment file is optional. Without it the method ends here, so no colours, axis
        ' ranges or selections are restored and no final redraw happens.
        If FileExists(Path_dBuV + "\Data\Settings" + "\" + "envoiroment_dB.ini") = True Then

            Fs = New FileStream(Path_dBuV + "\Data\Settings" + "\" + "envoiroment_dB.ini", FileMode.Open, FileAccess.Read, FileShare.Read)
            sr = New StreamReader(Fs)

            ' The file has a fixed line layout. One skipped line is followed by four time-plot
            ' limits (amplitude min and max, time min and max). Another skipped line is followed
            ' by four result-plot limits (amplitude min and max, frequency min and max).
            str = sr.ReadLine
            str = sr.ReadLine
            TextBox_dBuV_Zeit_Amplitue_min.Text = str
            str = sr.ReadLine
            TextBox_dBuV_Zeit_Amplitue_max.Text = str
            str = sr.ReadLine
            TextBox_dBuV_Zeit_min.Text = str
            str = sr.ReadLine
            TextBox_dBuV_Zeit_max.Text = str
            str = sr.ReadLine
            str = sr.ReadLine
            TextBox_dBuV_Ergebnisse_Amplitue_min.Text = str
            str = sr.ReadLine
            TextBox_dBuV_Ergebnisse_Amplitue_max.Text = str
            str = sr.ReadLine
            TextBox_dBuV_Ergebnisse_Frequenz_min.Text = str
            str = sr.ReadLine
            TextBox_dBuV_Ergebnisse_Frequenz_max.Text = str

            Dim mToken As String

            'Node Time
            str = sr.ReadLine
            ' After one skipped line, each subtree block starts with a tag line such as "#Time:4".
            ' Two lines per node follow: back colour, then fore colour, as ARGB integers.
            str = sr.ReadLine
            mToken = str.Replace("#Time:", "")
            ' Colours are applied only when the stored count equals the current child count of
            ' top-level node 0.
            If CInt(mToken) = TreeView_dBuV.Nodes(0).Nodes.Count Then
                For Each amy_Node As TreeNode In TreeView_dBuV.Nodes(0).Nodes
                    str = sr.ReadLine
                    amy_Node.BackColor = Color.FromArgb(str)
                    str = sr.ReadLine
                    amy_Node.ForeColor = Color.FromArgb(str)
                    Name_des_aktuellen_Signals = amy_Node.Text
                Next
            Else
                ' A node that could not be loaded leaves the counts unequal; its colour lines are
                ' passed over so the lines after them are read at their places.
                For i = 1 To 2 * CInt(mToken) : sr.ReadLine() : Next
            End If

            'Node Settings
            str = sr.ReadLine
            mToken = str.Replace("#Settings:", "")
            ' The settings block follows the same rule against top-level node 1.
            If CInt(mToken) = TreeView_dBuV.Nodes(1).Nodes.Count Then
                For Each amy_Node As TreeNode In TreeView_dBuV.Nodes(1).Nodes
                    str = sr.ReadLine
                    amy_Node.BackColor = Color.FromArgb(str)
                    str = sr.ReadLine
                    amy_Node.ForeColor = Color.FromArgb(str)
                Next
            Else
                For i = 1 To 2 * CInt(mToken) : sr.ReadLine() : Next
            End If

            'Node Rahmenbedingungen
            str = sr.ReadLine
            mToken = str.Replace("#Limit:", "")
            ' The limits block is matched against top-level node 2.
            If CInt(mToken) = TreeView_dBuV.Nodes(2).Nodes.Count Then
                For Each amy_Node As TreeNode In TreeView_dBuV.Nodes(2).Nodes
                    str = sr.ReadLine
                    amy_Node.BackColor = Color.FromArgb(str)
                    str = sr.ReadLine
                    amy_Node.ForeColor = Color.FromArgb(str)
                Next
            Else
                For i = 1 To 2 * CInt(mToken) : sr.ReadLine() : Next
            End If

            'Node Ergebnis
            str = sr.ReadLine
            mToken = str.Replace("#Frequency:", "")
            ' The frequency block is matched against top-level node 3.
            If CInt(mToken) = TreeView_dBuV.Nodes(3).Nodes.Count Then
                For Each amy_Node As TreeNode In TreeView_dBuV.Nodes(3).Nodes
                    str = sr.ReadLine
                    amy_Node.BackColor = Color.FromArgb(str)
                    str = sr.ReadLine
                    amy_Node.ForeColor = Color.FromArgb(str)
                Next
            Else
                For i = 1 To 2 * CInt(mToken) : sr.ReadLine() : Next
            End If

            ' Two lines separate the colour blocks from the selection lists.
            str = sr.ReadLine
            str = sr.ReadLine


            Dim zaehler As Integer
            ' Each selection list is a count line followed by that many signal names. For example,
            ' a count of 2 adds the next two lines, and a count of 0 adds none. Names are appended
            ' to whatever the shared list already holds.
            str = sr.ReadLine
            mToken = str
            For zaehler = 0 To CInt(mToken) - 1
                str = sr.ReadLine
                Welche_dBuV_Zeitsignale_wurden_Selektiert.Add(str)
            Next

            str = sr.ReadLine
            ' One line is skipped before the count of the results selection list.
            str = sr.ReadLine
            mToken = str
            For zaehler = 0 To CInt(mToken) - 1
                str = sr.ReadLine
                Welche_dBuV_Ergebnisse_wurden_Selektiert.Add(str)
            Next

            ' The reader and the stream are closed only on this path, which is reached when every
            ' read and CInt conversion above succeeds.
            sr.Close()
            Fs.Close()
            sr.Dispose()
            Fs.Dispose()

            ' Both plots are redrawn with no current signal, now that the restored selections are
            ' in the shared lists.
            Name_des_aktuellen_Signals = ""
            alle_Selektierten_Zeitsignale_darstellen_dBuV(PictureBox_dBuV_Zeitdaten, Name_des_aktuellen_Signals)
            alle_Selektierten_Ergebnisse_darstellen_dBuV(PictureBox_dBuV_Ergebnisse)

        End If


    End Sub

End Class
