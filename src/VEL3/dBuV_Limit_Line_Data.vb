''' <summary>
''' Edits a limit line as a table of segments and saves it into the dBuV tree. Each grid row holds a
''' start point and an end point (frequency and dBuV). Save normalises decimal commas and rejects
''' the first non-numeric cell. It then flattens the rows into paired x/y arrays and builds the raw
''' text lines. In edit mode, chosen when the caption contains "edit limit line : ", it updates the
''' selected node; otherwise it appends a new node under tree root 2 and highlights it.
''' </summary>
Public Class dBuV_Limit_Line_Data

    ''' <summary>
    ''' Highlight colours for the newly added tree node; they stay empty until Load runs, so Save
    ''' depends on Load having happened first.
    ''' </summary>
    Dim Knoten_Selektiert_Back_Farbe_dBuV As Color
    Dim Knoten_Selektiert_Fore_Farbe_dBuV As Color

#Region "Form_Load "

    Private Sub dBuV_Limit_Line_Data_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Knoten_Selektiert_Back_Farbe_dBuV = Color.FromArgb(51, 153, 255)
        Knoten_Selektiert_Fore_Farbe_dBuV = Color.White

        Me.BackColor = Color.White

        Panel1.BackColor = Color.White
        Panel2.BackColor = Color.White
        Panel3.BackColor = Color.White

        Panel1.Dock = DockStyle.Top
        Panel2.Dock = DockStyle.Top
        Panel3.Dock = DockStyle.Fill

        Limit_Line_Name_TextBox.BorderStyle = BorderStyle.FixedSingle
        DataGridView1.Dock = DockStyle.Fill

    End Sub

#End Region

#Region "toolstrip save menu "

    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click

        ' The last grid row is excluded from the point count.
        Dim anzahl_Punkte As Integer = DataGridView1.Rows.Count - 1
        ' Each row yields two points, so both buffers hold 2 × rows values; for 3 rows the indexes
        ' run 0..5.
        Dim X_Data_Puffer(anzahl_Punkte * 2 - 1) As Double
        Dim X_Data_Puffer2(anzahl_Punkte * 2 - 1) As Double
        Dim x As Integer

        Dim neue_Grenzwert_Ziel_Kurve As My_dBuV_Node

        For descr As Integer = 0 To anzahl_Punkte - 1
            ' Commas are turned into dots in place, so the grid itself shows the normalised text
            ' even if validation later fails.
            DataGridView1.Rows.Item(descr).Cells(0).Value = Replace(DataGridView1.Rows.Item(descr).Cells(0).Value, ",", ".")

            DataGridView1.Rows.Item(descr).Cells(1).Value = Replace(DataGridView1.Rows.Item(descr).Cells(1).Value, ",", ".")

            DataGridView1.Rows.Item(descr).Cells(2).Value = Replace(DataGridView1.Rows.Item(descr).Cells(2).Value, ",", ".")

            DataGridView1.Rows.Item(descr).Cells(3).Value = Replace(DataGridView1.Rows.Item(descr).Cells(3).Value, ",", ".")

        Next

        For descr As Integer = 0 To anzahl_Punkte - 1

            ' Validation stops at the first bad cell, posts a level-5 message with the zero-based
            ' row index, and leaves the form open without saving.
            If Not IsNumeric(DataGridView1.Rows.Item(descr).Cells(0).Value) Then

                Nachricht_short_text_dBuv = "error in line : " & descr & " =>  frequency Start is not numeric"
                Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
                Nachricht_symbol_dBuv = 5
                Container_dBuV.Meine_Nachricht_dBuV(Container_dBuV.Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
                Exit Sub

            End If

            If Not IsNumeric(DataGridView1.Rows.Item(descr).Cells(1).Value) Then

                Nachricht_short_text_dBuv = "error in line : " & descr & " =>  dBuV Start is not numeric"
                Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
                Nachricht_symbol_dBuv = 5
                Container_dBuV.Meine_Nachricht_dBuV(Container_dBuV.Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
                Exit Sub

            End If
            If Not IsNumeric(DataGridView1.Rows.Item(descr).Cells(2).Value) Then

                Nachricht_short_text_dBuv = "error in line : " & descr & " =>  frequency End is not numeric"
                Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
                Nachricht_symbol_dBuv = 5
                Container_dBuV.Meine_Nachricht_dBuV(Container_dBuV.Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
                Exit Sub

            End If
            If Not IsNumeric(DataGridView1.Rows.Item(descr).Cells(3).Value) Then

                Nachricht_short_text_dBuv = "error in line : " & descr & " =>  dBuV End is not numeric"
                Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
                Nachricht_symbol_dBuv = 5
                Container_dBuV.Meine_Nachricht_dBuV(Container_dBuV.Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
                Exit Sub

            End If

        Next

        x = 0
        ' Row r fills slots 2r (start) and 2r+1 (end); with 2 rows, X becomes start0, end0,
        ' start1, end1.
        For descr As Integer = 0 To anzahl_Punkte - 1
            X_Data_Puffer(x) = DataGridView1.Rows.Item(descr).Cells(0).Value
            X_Data_Puffer2(x) = DataGridView1.Rows.Item(descr).Cells(1).Value


            X_Data_Puffer(x + 1) = DataGridView1.Rows.Item(descr).Cells(2).Value
            X_Data_Puffer2(x + 1) = DataGridView1.Rows.Item(descr).Cells(3).Value

            x = x + 2
        Next

        ' Starts with four slots: three header lines plus an empty slot 3 that the loop fills
        ' first.
        Dim Text_liste_limits(3) As String
        Text_liste_limits(0) = "Limit line"
        Text_liste_limits(1) = "created : " & Date.Now & " "
        Text_liste_limits(2) = "comment :"

        ' Runs once per row. Each pass writes the start line and the end line, each as "x<Tab>y",
        ' then a "-" separator, growing the array by one after every write. So the array always
        ' ends with one empty slot.
        For x = 0 To UBound(X_Data_Puffer) - 1 Step 2

            Text_liste_limits(UBound(Text_liste_limits)) = X_Data_Puffer(x) & vbTab & X_Data_Puffer2(x)
            ReDim Preserve Text_liste_limits(UBound(Text_liste_limits) + 1)

            Text_liste_limits(UBound(Text_liste_limits)) = X_Data_Puffer(x + 1) & vbTab & X_Data_Puffer2(x + 1)
            ReDim Preserve Text_liste_limits(UBound(Text_liste_limits) + 1)

            Text_liste_limits(UBound(Text_liste_limits)) = "-"
            ReDim Preserve Text_liste_limits(UBound(Text_liste_limits) + 1)

        Next
        ' Drops the trailing empty slot. With 2 rows: 3 headers + 6 lines give indexes 0..8. With
        ' no rows the loop is skipped and only the three headers remain.
        ReDim Preserve Text_liste_limits(UBound(Text_liste_limits) - 1)

        Dim neuer_Limit_name_ As String
        neuer_Limit_name_ = "new_limit"

        neuer_Limit_name_ = CleanFilename(Limit_Line_Name_TextBox.Text, "")

        ' InStr looks anywhere in the name, so a name containing ".lim" in the middle gets no
        ' extension added.
        If InStr(neuer_Limit_name_, ".lim") = 0 Then
            neuer_Limit_name_ += ".lim"
        End If
        If InStr(Me.Text, "edit limit line : ") Then

            ' Only nodes marked "Grenzwert" are updated. For any other selection nothing is
            ' stored, but the form still closes.
            If selected_Limit_Lines(0).Name = "Grenzwert" Then
                ' Copies the original three header lines so the existing creation stamp and
                ' comment survive the edit.
                Text_liste_limits(0) = selected_Limit_Lines(0).Datei_roh_Daten(0)
                Text_liste_limits(1) = selected_Limit_Lines(0).Datei_roh_Daten(1)
                Text_liste_limits(2) = selected_Limit_Lines(0).Datei_roh_Daten(2)

                selected_Limit_Lines(0).Text = neuer_Limit_name_
                selected_Limit_Lines(0).Datei_roh_Daten = Text_liste_limits
                selected_Limit_Lines(0).x_data_Node = X_Data_Puffer
                selected_Limit_Lines(0).y1_data_Node = X_Data_Puffer2

            End If
        Else
            neue_Grenzwert_Ziel_Kurve = New My_dBuV_Node
            neue_Grenzwert_Ziel_Kurve.Datei_roh_Daten = Text_liste_limits

            neue_Grenzwert_Ziel_Kurve.Text = Prüfe_Knoten_Name(Container_dBuV.TreeView_dBuV.Nodes(2), neuer_Limit_name_)

            ' The style index is the number of existing limit nodes. It resets to 0 once count + 1
            ' reaches the upper bound of Linien_Farben_dBuV_time_Parameter_Color; with an upper
            ' bound of 10 and 9 nodes, 9 + 1 ≥ 10 gives 0.
            Dim color_m As Integer = Container_dBuV.TreeView_dBuV.Nodes(2).Nodes.Count
            If color_m + 1 >= UBound(Linien_Farben_dBuV_time_Parameter_Color) Then
                color_m = 0
            End If
            ' "Grenzwert" is the marker the edit branch checks before updating a node.
            neue_Grenzwert_Ziel_Kurve.Name = "Grenzwert"
            neue_Grenzwert_Ziel_Kurve.Tag = 2

            neue_Grenzwert_Ziel_Kurve.Strich_Art_data_Node_y1 = Linien_Farben_dBuV_Limit_Parameter_StrichArt(color_m)
            neue_Grenzwert_Ziel_Kurve.Strich_Dicke_data_Node_y1 = Linien_Farben_dBuV_Limit_Parameter_StrichDicke(color_m)
            neue_Grenzwert_Ziel_Kurve.Farbe_data_Node_y1 = Linien_Farben_dBuV_Limit_Parameter_Color(color_m)

            neue_Grenzwert_Ziel_Kurve.x_data_Node = X_Data_Puffer
            neue_Grenzwert_Ziel_Kurve.y1_data_Node = X_Data_Puffer2


            ' Clears the highlight on every sibling so only the new node appears selected after it
            ' is added.
            For Each Modul As My_dBuV_Node In Container_dBuV.TreeView_dBuV.Nodes.Item(2).Nodes
                Modul.BackColor = Color.White
                Modul.ForeColor = Color.Black
            Next

            Container_dBuV.TreeView_dBuV.Nodes.Item(2).Nodes.Add(neue_Grenzwert_Ziel_Kurve)
            ' LastNode is the node just added, since Add appends at the end of the child
            ' collection.
            Container_dBuV.TreeView_dBuV.SelectedNode = Container_dBuV.TreeView_dBuV.Nodes.Item(2).LastNode

            Container_dBuV.TreeView_dBuV.Nodes.Item(2).LastNode.BackColor = Knoten_Selektiert_Back_Farbe_dBuV
            Container_dBuV.TreeView_dBuV.Nodes.Item(2).LastNode.ForeColor = Knoten_Selektiert_Fore_Farbe_dBuV
        End If
        ' Reached after both branches, whether or not the edit branch changed anything.
        Me.Close()

    End Sub

#End Region


End Class
