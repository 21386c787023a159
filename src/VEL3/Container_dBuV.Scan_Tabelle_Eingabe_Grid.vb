' Keeps an editable scan table of frequency ranges in DataGridView1 and mirrors it in the shared
' string array Daten_Simulation_Array, one row per range with ten columns: start, stop, bandwidth,
' step, window, two further bandwidth values and three "res" reserves. erstelle_Scan_Tabelle seeds
' the array, creates the per-row plus, minus and insert picture buttons and builds the grid. Edits
' then flow from grid to array through schreibe_Daten_nach_Array, while row changes rebuild the
' grid from the array through baue_eingabe_grid_auf. The array must be written before any insert
' or delete, because the rebuild reads every cell back from it. Zeile_add and Zeile_Loeschen
' recompute which row buttons show, and prüfe_Scan_Tabelle colours empty cells and ranges whose
' start is not below their stop.
Partial Public Class Container_dBuV
    Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Each flag covers every button of its kind: once any plus, minus or insert button has shown its
  ''' tip, no other button of that kind shows one until a row click clears the flag.
  ''' </summary>
  Dim tool_tip_plus As Boolean
  Dim tool_tip_minus As Boolean
  Dim tool_tip_insert As Boolean

  ''' <summary>
  ''' Holds the panel width recorded in PictureBox1_Click just before the panel is widened to 1000.
  ''' </summary>
  Dim me_breite As Integer
  ' ############################################################
  ' #################### Variablen #############################
  ' ############################################################


  Private Sub öffne_scan_Tabelle_ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles öffne_scan_Tabelle_ToolStripMenuItem1.Click

    ' Clearing the name first lets a cancelled dialog be detected by the empty-name test below,
    ' since the dialog result itself is not checked.
    OpenFileDialog1.FileName = ""
    OpenFileDialog1.Filter = "scan files (*.sca)|*.sca"
    OpenFileDialog1.ShowDialog()
    If OpenFileDialog1.FileName = "" Then Exit Sub
    lade_RE_Tabelle(OpenFileDialog1.FileName)
    ' Expects the second tree node to exist with at least one child; its colours are reset and its
    ' first child is marked selected with the form's selection colours.
    TreeView_dBuV.Nodes(1).BackColor = Color.White
    TreeView_dBuV.Nodes(1).ForeColor = Color.Black
    TreeView_dBuV.SelectedNode = TreeView_dBuV.Nodes(1).FirstNode
    TreeView_dBuV.Nodes(1).FirstNode.BackColor = Knoten_Selektiert_Back_Farbe_dBuV
    TreeView_dBuV.Nodes(1).FirstNode.ForeColor = Knoten_Selektiert_Fore_Farbe_dBuV
    Scan_Tabelle_Panel.Dock = System.Windows.Forms.DockStyle.Fill
    Scan_Tabelle_Panel.Visible = True

  End Sub


  ''' <summary>
  ''' Commits the cell being edited, then copies the value of any visible overlay combo box into row
  ''' aktuell_row_new, column 2 for bandwidth and column 4 for window. Hiding each combo afterwards
  ''' keeps a second call from copying the same value again.
  ''' </summary>
  Sub uebernehme_Daten()

    DataGridView1.EndEdit()

    If ComboBox_für_Bandbreite.Visible = True Then
      DataGridView1.Rows(aktuell_row_new).Cells(2).Value = ComboBox_für_Bandbreite.SelectedItem
      ComboBox_für_Bandbreite.Visible = False
    End If

    If ComboBox_Filter.Visible = True Then
      DataGridView1.Rows(aktuell_row_new).Cells(4).Value = ComboBox_Filter.SelectedItem
      ComboBox_Filter.Visible = False
    End If

  End Sub

  Private Sub speicher_scan_Tabelle_ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles speicher_scan_Tabelle_ToolStripMenuItem.Click

    ' Order matters: overlay values go into the grid first, then the grid goes into the array,
    ' then the editors are hidden, so the file routine sees the current table.
    uebernehme_Daten()

    schreibe_Daten_nach_Array()

    If TextBox1.Visible = True Then TextBox1.Visible = False
    If ComboBox_für_Bandbreite.Visible = True Then ComboBox_für_Bandbreite.Visible = False

    If TextBox_für_Schrittweite.Visible = True Then TextBox_für_Schrittweite.Visible = False
    If ComboBox_Filter.Visible = True Then ComboBox_Filter.Visible = False

    dBuV_SaveFileDialog.FileName = ""
    dBuV_SaveFileDialog.Filter = "scan files (*.sca)|*.sca"

    ' Cancel skips saving; an OK with an empty name also leaves without writing.
    If dBuV_SaveFileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
      If dBuV_SaveFileDialog.FileName = "" Then Exit Sub
      speicher_RE_Tabelle(dBuV_SaveFileDialog.FileName)
    End If

  End Sub

  Private Sub Kopiere_scan_Tabelle_in_Zwischenablage_ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Kopiere_scan_Tabelle_in_Zwischenablage_ToolStripMenuItem.Click

    Call zeichne_sca_tabelle_in_picture_box()

  End Sub

  Private Sub ComboBox_für_Bandbreite_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ComboBox_für_Bandbreite.MouseUp
    ' Rechecks the cell colours after a bandwidth has been picked with the mouse.
    prüfe_Scan_Tabelle()
  End Sub

  ''' <summary>
  ''' VisibleChanged fires on both show and hide; the grid is copied into the array only when the
  ''' combo holds more than one item and TextBox1 is showing.
  ''' </summary>
  Private Sub ComboBox1_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_für_Bandbreite.VisibleChanged

    If ComboBox_für_Bandbreite.Items.Count > 1 Then
      If TextBox1.Visible = True Then schreibe_Daten_nach_Array()
    End If
  End Sub

  Private Sub Scan_Tabelle_Panel_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Scan_Tabelle_Panel.MouseEnter

    ' Focus is a method call that tries to move focus to the combo and returns whether that
    ' worked, so entering the panel both focuses the combo and, on success, hides both overlay
    ' editors.
    If ComboBox_für_Bandbreite.Focus = True Then
      ComboBox_für_Bandbreite.Visible = False
      TextBox_für_Schrittweite.Visible = False
    End If


  End Sub

  ''' <summary>
  ''' Must run before any other row routine, because it creates the pb_plus, pb_minus and pb_insert
  ''' controls that Zeile_add, Zeile_Loeschen and the click handlers index by row.
  ''' </summary>
  Sub erstelle_Scan_Tabelle()

    tool_tip_plus = False
    tool_tip_minus = False
    tool_tip_insert = False


    Dim aktuell_zeile, aktuell_Spalte As Integer

    Dim pb_links As Integer

    '**************************************************************
    'Scan-Tabellen-Array


    For aktuell_zeile = 0 To UBound(Daten_Simulation_Array)

      ' Each array row is blanked across all columns first, so no value from an earlier table
      ' survives in columns the defaults below do not set.
      For aktuell_Spalte = 0 To UBound(Daten_Simulation_Array, 2)
        Daten_Simulation_Array(aktuell_zeile, aktuell_Spalte) = ""
      Next

      ' Every row gets the same default range, 0.15 to 30 with bandwidth 9, step 4.5 and window
      ' "auto" (units per the column headers: MHz and kHz); columns 5 and 6 start at "0" and the
      ' three reserves at "res".
      Daten_Simulation_Array(aktuell_zeile, 0) = "0.15"
      Daten_Simulation_Array(aktuell_zeile, 1) = "30"
      Daten_Simulation_Array(aktuell_zeile, 2) = "9"
      Daten_Simulation_Array(aktuell_zeile, 3) = "4.5"
      Daten_Simulation_Array(aktuell_zeile, 4) = "auto"
      Daten_Simulation_Array(aktuell_zeile, 5) = "0"
      Daten_Simulation_Array(aktuell_zeile, 6) = "0"

      Daten_Simulation_Array(aktuell_zeile, 7) = "res"
      Daten_Simulation_Array(aktuell_zeile, 8) = "res"
      Daten_Simulation_Array(aktuell_zeile, 9) = "res"

    Next

    Daten_Simulation_Array(0, 0) = "0.15"
    Daten_Simulation_Array(0, 1) = "30"
    Daten_Simulation_Array(0, 2) = "9"
    Daten_Simulation_Array(0, 3) = "4.5"
    Daten_Simulation_Array(0, 4) = "auto"
    Daten_Simulation_Array(0, 5) = "0"
    Daten_Simulation_Array(0, 6) = "0"

    Daten_Simulation_Array(0, 7) = "res"
    Daten_Simulation_Array(0, 8) = "res"
    Daten_Simulation_Array(0, 9) = "res"


    '*****************************************************************

    ComboBox_für_Bandbreite.Height = 5

    ' Window names offered for column 4; "auto" matches the default written into the array above.
    ComboBox_Filter.Items.Add("auto")
    ComboBox_Filter.Items.Add("Kaiser a = 6")
    ComboBox_Filter.Items.Add("Kaiser a = 18")
    ComboBox_Filter.Items.Add("Rect")
    ComboBox_Filter.Items.Add("Welch")
    ComboBox_Filter.Items.Add("Hanning")
    ComboBox_Filter.Items.Add("Hamming")
    ComboBox_Filter.Items.Add("Blackman")
    ComboBox_Filter.Items.Add("Blackman 4th order")
    ComboBox_Filter.Items.Add("Flat Top")

    ComboBox_Filter.Text = "auto"
    ComboBox_Filter.Height = 5


    ' Despite its name this is the vertical offset: the first button row sits at y = 100 and each
    ' further row 23 px lower, matching the 23 px grid rows, so row 3 is at 100 + 69 = 169.
    pb_links = 100

    For aktuell_zeile = 0 To max_zeilen_Grid - 1
      pb_plus(aktuell_zeile) = New PictureBox
      pb_plus(aktuell_zeile).Name = "pb_plus" & aktuell_zeile
      pb_plus(aktuell_zeile).Image = ImageList1.Images(0)
      pb_plus(aktuell_zeile).SizeMode = PictureBoxSizeMode.StretchImage
      pb_plus(aktuell_zeile).Width = 10
      pb_plus(aktuell_zeile).Height = 10
      pb_plus(aktuell_zeile).Top = pb_links + 23 * aktuell_zeile
      pb_top_(aktuell_zeile) = pb_plus(aktuell_zeile).Top
      ' Plus buttons sit 20 px left of the grid, minus 35 px and insert 50 px, so the three 10 px
      ' icons line up with 5 px gaps.
      pb_plus(aktuell_zeile).Left = DataGridView1.Left - 20
      ' The Tag carries the zero-based row index as text; the click handlers add 1 to get a
      ' one-based row number.
      pb_plus(aktuell_zeile).Tag = CStr(aktuell_zeile)
      AddHandler pb_plus(aktuell_zeile).Click, AddressOf pb_plus_Click_dummy
      AddHandler pb_plus(aktuell_zeile).MouseHover, AddressOf pb_plus_tool_tip_dummy
      Scan_Tabelle_Panel.Controls.Add(pb_plus(aktuell_zeile))

    Next

    For aktuell_zeile = 0 To max_zeilen_Grid - 1
      pb_minus(aktuell_zeile) = New PictureBox
      pb_minus(aktuell_zeile).Name = "pb_minus" & aktuell_zeile
      pb_minus(aktuell_zeile).Image = ImageList1.Images(1)
      pb_minus(aktuell_zeile).SizeMode = PictureBoxSizeMode.StretchImage
      pb_minus(aktuell_zeile).Width = 10
      pb_minus(aktuell_zeile).Height = 10
      pb_minus(aktuell_zeile).Top = pb_links + 23 * aktuell_zeile
      pb_minus(aktuell_zeile).Left = DataGridView1.Left - 35
      pb_minus(aktuell_zeile).Tag = CStr(aktuell_zeile)
      AddHandler pb_minus(aktuell_zeile).Click, AddressOf pb_minus_Click_dummy
      AddHandler pb_minus(aktuell_zeile).MouseHover, AddressOf pb_minus_tool_tip_dummy
      Scan_Tabelle_Panel.Controls.Add(pb_minus(aktuell_zeile))

    Next

    For aktuell_zeile = 0 To max_zeilen_Grid - 1
      pb_insert(aktuell_zeile) = New PictureBox
      pb_insert(aktuell_zeile).Name = "pb_insert" & aktuell_zeile
      pb_insert(aktuell_zeile).Image = ImageList1.Images(2)
      pb_insert(aktuell_zeile).SizeMode = PictureBoxSizeMode.StretchImage
      pb_insert(aktuell_zeile).Width = 10
      pb_insert(aktuell_zeile).Height = 10
      pb_insert(aktuell_zeile).Top = pb_links + 23 * aktuell_zeile
      pb_insert(aktuell_zeile).Left = DataGridView1.Left - 50
      pb_insert(aktuell_zeile).Tag = CStr(aktuell_zeile)
      AddHandler pb_insert(aktuell_zeile).Click, AddressOf pb_insert_Click_dummy
      AddHandler pb_insert(aktuell_zeile).MouseHover, AddressOf pb_insert_tool_tip_dummy
      Scan_Tabelle_Panel.Controls.Add(pb_insert(aktuell_zeile))

    Next

    ' Starts at 1, so only the plus button of row 0 stays visible; with the single starting row
    ' only adding is offered, and every minus and insert button is hidden.
    For aktuell_zeile = 1 To max_zeilen_Grid - 1
      pb_plus(aktuell_zeile).Visible = False
    Next

    For aktuell_zeile = 0 To max_zeilen_Grid - 1
      pb_minus(aktuell_zeile).Visible = False
    Next

    For aktuell_zeile = 0 To max_zeilen_Grid - 1
      pb_insert(aktuell_zeile).Visible = False
    Next

    ' Builds the grid with one row; the column count is chosen inside from CheckBox3, not from the
    ' 10 passed here.
    Call baue_eingabe_grid_auf(10, 1)

    Me.BackColor = Color.White

    DataGridView1.BackgroundColor = Me.BackColor

    Call schreibe_Daten_nach_Array()

    Dim pfad_start_sca As String = My.Application.Info.DirectoryPath & "\ini\" & "start_sca.ini"

    ' A start_sca.ini in the application's ini folder, when present, is loaded through the same
    ' routine as the open menu and replaces the defaults.
    If ist_File_vorhanden(pfad_start_sca) Then lade_RE_Tabelle((pfad_start_sca))

    scan_rechts_PictureBox.Left = DataGridView1.Left + DataGridView1.Width - 100
    scan_rechts_PictureBox.Left = 468
    scan_rechts_PictureBox.Top = 55
    scan_rechts_PictureBox.Visible = True

    scan_links_PictureBox.Left = DataGridView1.Left + DataGridView1.Width - 100
    scan_links_PictureBox.Top = 55
    ' The left arrow stays hidden until the right arrow is clicked (PictureBox1_Click).
    scan_links_PictureBox.Visible = False

  End Sub

  ''' <summary>
  ''' Sender is assigned to a PictureBox so the tip is anchored at the hovered button; the Static
  ''' ToolTip is shared by all plus buttons.
  ''' </summary>
  Sub pb_plus_tool_tip_dummy(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Dim pb_temp As PictureBox
    pb_temp = sender
    Static toolTip1 As New ToolTip()
    ' One ToolTip is kept and reused on each hover. The flag lets it show only once until a click on a
    ' row button resets the flag.
    If tool_tip_plus = False Then toolTip1.Show("add frequency range", pb_temp)
    tool_tip_plus = True
  End Sub

  Sub pb_plus_Click_dummy(ByVal sender As System.Object, ByVal e As System.EventArgs)

    Dim pb_temp As PictureBox

    pb_temp = sender

    ' While FFT_läuft is True the table is locked and the click does nothing.
    If FFT_läuft = False Then
      Dim zeile As Integer
      zeile = CInt(pb_temp.Tag.ToString) + 1

      zeile = CInt(pb_temp.Tag.ToString) + 1
      ' Clearing all three flags lets every kind of tooltip appear again on the next hover.
      tool_tip_plus = False
      tool_tip_minus = False
      tool_tip_insert = False

      ' The array must hold the current edits before Zeile_add rebuilds the grid from it, or
      ' unsaved cell text would be lost.
      Call schreibe_Daten_nach_Array()
      Zeile_add()

    End If

  End Sub


  Sub pb_minus_tool_tip_dummy(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Dim pb_temp As PictureBox
    pb_temp = sender
    Static toolTip1 As New ToolTip()
    If tool_tip_minus = False Then toolTip1.Show("delete frequency range", pb_temp)
    tool_tip_minus = True
  End Sub

  ''' <summary>
  ''' Removes the range of the clicked row. Example: the minus button of the third row has Tag "2",
  ''' so zeile is 3 and loesche_Daten_aus_Array drops array index 2.
  ''' </summary>
  Sub pb_minus_Click_dummy(ByVal sender As System.Object, ByVal e As System.EventArgs)

    Dim pb_temp As PictureBox

    pb_temp = sender

    If FFT_läuft = False Then

      '***************************************************************
      'zeile weg ?
      '***************************************************************

      TextBox1.Visible = False
      ' Overlay editors are hidden so none stays above a row that moves up after the removal.
      ComboBox_für_Bandbreite.Visible = False
      TextBox_für_Schrittweite.Visible = False
      ComboBox_Filter.Visible = False

      tool_tip_minus = False
      tool_tip_insert = False
      Dim zeile As Integer
      zeile = CInt(pb_temp.Tag.ToString) + 1


      Call schreibe_Daten_nach_Array()
      Call loesche_Daten_aus_Array(zeile)

      ' Rebuilds the grid one row shorter from the compacted array, e.g. 4 rows become 3; with
      ' only one row the grid is left as it is.
      If DataGridView1.RowCount > 1 Then baue_eingabe_grid_auf(10, DataGridView1.RowCount - 1)
      ' Button visibility follows the new row count, then the colours are checked again.
      Zeile_Loeschen()
      prüfe_Scan_Tabelle()

      '**************************************************************************

    End If

  End Sub

  Sub pb_insert_tool_tip_dummy(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Dim pb_temp As PictureBox
    pb_temp = sender
    Static toolTip1 As New ToolTip()

    If tool_tip_insert = False Then toolTip1.Show("insert frequency range", pb_temp)
    tool_tip_insert = True
  End Sub


  ''' <summary>
  ''' Opens an empty range directly below the clicked row. Example: Tag "1" gives zeile 2; array
  ''' rows from index 2 move one place down and index 2 becomes the empty row, so it appears as the
  ''' third grid row.
  ''' </summary>
  Sub pb_insert_Click_dummy(ByVal sender As System.Object, ByVal e As System.EventArgs)

    'button geht nur bis zu 8 zeilen

    Dim pb_temp As PictureBox

    pb_temp = sender

    If FFT_läuft = False Then

      TextBox1.Visible = False

      tool_tip_insert = False
      tool_tip_minus = False

      Dim zeile As Integer
      zeile = CInt(pb_temp.Tag.ToString) + 1

      Call schreibe_Daten_nach_Array()
      ' Only up to 8 grid rows can receive a new one; above that the array is left unchanged.
      If DataGridView1.RowCount <= 8 Then
        ' Copies from the bottom upward so each row is moved before it is overwritten; the content
        ' of the last array row is dropped.
        For i As Integer = UBound(Daten_Simulation_Array, 1) To zeile + 1 Step -1
          For spalte As Integer = 0 To UBound(Daten_Simulation_Array, 2)
            Daten_Simulation_Array(i, spalte) = Daten_Simulation_Array(i - 1, spalte)
          Next
        Next
        ' Columns 0 to 4 stay empty so prüfe_Scan_Tabelle marks them orange until the user fills
        ' them; columns 5 to 9 get the usual defaults.
        For spalte As Integer = 0 To 4
          Daten_Simulation_Array(zeile, spalte) = ""
        Next
        Daten_Simulation_Array(zeile, 5) = "0"
        Daten_Simulation_Array(zeile, 6) = "0"
        Daten_Simulation_Array(zeile, 7) = "res"
        Daten_Simulation_Array(zeile, 8) = "res"
        Daten_Simulation_Array(zeile, 9) = "res"
      End If
      ' Zeile_add rebuilds the grid with one more row, filled from the shifted array.
      Zeile_add()
      ' The array is written again after Zeile_add so the newly inserted, empty row is stored as
      ' well.
      schreibe_Daten_nach_Array()

    End If

  End Sub


  ''' <summary>
  ''' Sets button visibility for the current row count; aktuell_zeile is RowCount + 1. Example with
  ''' 3 rows (aktuell_zeile 4): plus shows on row 2 only, minus on rows 0 to 2, insert on rows 0 and
  ''' 1.
  ''' </summary>
  Sub Zeile_Loeschen()

    Dim aktuell_zeile As Integer
    aktuell_zeile = DataGridView1.RowCount
    aktuell_zeile = aktuell_zeile + 1

    If aktuell_zeile > 1 Then

      For aktuell_zeile_2 = 0 To max_zeilen_Grid - 1
        pb_plus(aktuell_zeile_2).Visible = False
      Next

      ' The plus button appears only on the last row and only while fewer than 8 rows exist.
      If aktuell_zeile <= 8 Then
        pb_plus(aktuell_zeile - 2).Visible = True
      End If

      '------------------------------------------------------------------------------


      For aktuell_zeile_2 = 0 To max_zeilen_Grid - 1
        pb_minus(aktuell_zeile_2).Visible = False
      Next

      ' With a single row every minus button stays hidden, so the last remaining range cannot be
      ' deleted.
      If aktuell_zeile >= 3 Then
        For aktuell_zeile_2 = 0 To aktuell_zeile - 2
          pb_minus(aktuell_zeile_2).Visible = True
        Next

      End If

      '------------------------------------------------------------------------------

      For aktuell_zeile_2 = 0 To max_zeilen_Grid - 1
        pb_insert(aktuell_zeile_2).Visible = False
      Next

      If aktuell_zeile >= 3 Then
        For aktuell_zeile_2 = 0 To aktuell_zeile - 3
          pb_insert(aktuell_zeile_2).Visible = True
        Next

      End If

      ' At 8 rows (aktuell_zeile 9) every insert button is hidden, matching the 8-row limit in
      ' pb_insert_Click_dummy.
      If aktuell_zeile >= 9 Then
        For aktuell_zeile_2 = 0 To aktuell_zeile - 2
          pb_insert(aktuell_zeile_2).Visible = False
        Next
      End If

    End If

  End Sub

  ''' <summary>
  ''' aktuell_zeile is computed from the row count before the grid grows, so old RowCount + 2 equals
  ''' the new RowCount + 1, the same offset Zeile_Loeschen uses.
  ''' </summary>
  Sub Zeile_add()

    'läuft eine zeile voraus....

    Dim aktuell_zeile As Integer
    aktuell_zeile = DataGridView1.RowCount
    aktuell_zeile = aktuell_zeile + 2

    ' With more than 8 rows nothing changes except the colour check at the end.
    If DataGridView1.RowCount <= 8 Then

      ' The added row takes its cells from the array row at the old row count. Example: from 2
      ' rows, the grid becomes 3, plus shows on row 2, minus on rows 0 to 2 and insert on rows 0
      ' and 1.
      Call baue_eingabe_grid_auf(10, DataGridView1.RowCount + 1)

      For aktuell_zeile_2 = 0 To max_zeilen_Grid - 1
        pb_plus(aktuell_zeile_2).Visible = False
      Next

      If aktuell_zeile <= 8 Then

        pb_plus(aktuell_zeile - 2).Visible = True
      End If

      '------------------------------------------------------------------------------

      If aktuell_zeile >= 3 Then
        For aktuell_zeile_2 = 0 To aktuell_zeile - 2
          pb_minus(aktuell_zeile_2).Visible = True
        Next

      End If

      '------------------------------------------------------------------------------
      If aktuell_zeile >= 3 Then
        For aktuell_zeile_2 = 0 To aktuell_zeile - 3
          pb_insert(aktuell_zeile_2).Visible = True
        Next

      End If


      ' Reaching 8 rows hides every insert button again.
      If aktuell_zeile >= 9 Then
        For aktuell_zeile_2 = 0 To aktuell_zeile - 2
          pb_insert(aktuell_zeile_2).Visible = False
        Next
      End If

    End If

    prüfe_Scan_Tabelle()

  End Sub

  ''' <summary>
  ''' Copies the visible grid cells into the array as text and then recolours the grid; rows and
  ''' columns the grid does not show are handled separately below.
  ''' </summary>
  Sub schreibe_Daten_nach_Array()

    '***********************************************************

    Dim zeilen_anzahl, spalten_anzahl As Integer

    zeilen_anzahl = DataGridView1.RowCount

    spalten_anzahl = DataGridView1.ColumnCount

    ' Commits the cell still being edited so its text is part of the copy.
    DataGridView1.EndEdit()

    'alle array felder erst mal leeren

    For zeile = DataGridView1.RowCount To UBound(Daten_Simulation_Array, 1)
      ' Array rows below the last grid row are reset to empty with "res" reserves, so ranges
      ' removed from the grid do not linger.
      Daten_Simulation_Array(zeile, 0) = ""
      Daten_Simulation_Array(zeile, 1) = ""
      Daten_Simulation_Array(zeile, 2) = ""
      Daten_Simulation_Array(zeile, 3) = ""
      Daten_Simulation_Array(zeile, 4) = ""
      Daten_Simulation_Array(zeile, 5) = ""
      Daten_Simulation_Array(zeile, 6) = ""
      Daten_Simulation_Array(zeile, 7) = "res"
      Daten_Simulation_Array(zeile, 8) = "res"
      Daten_Simulation_Array(zeile, 9) = "res"
    Next

    ' Only the shown columns (5 or 7) are copied; for shown rows any higher columns, such as the
    ' reserves, keep their array values.
    For zeile = 0 To DataGridView1.RowCount - 1
      For spalte = 0 To DataGridView1.ColumnCount - 1
        With DataGridView1
          If .Rows(zeile).Cells(spalte).Value <> "" Then
            ' Decimal commas become points in both the cell and the array, so "0,15" is stored as
            ' "0.15".
            .Rows(zeile).Cells(spalte).Value = Replace(.Rows(zeile).Cells(spalte).Value, ",", ".")
            Daten_Simulation_Array(zeile, spalte) = .Rows(zeile).Cells(spalte).Value

          Else
            Daten_Simulation_Array(zeile, spalte) = ""

          End If

        End With

      Next
    Next


    ' Columns 5 and 6 never stay empty: every array row, used or not, gets "0" there.
    For zeile = 0 To UBound(Daten_Simulation_Array, 1)
      If Daten_Simulation_Array(zeile, 5) = "" Then
        Daten_Simulation_Array(zeile, 5) = "0"
      End If
      If Daten_Simulation_Array(zeile, 6) = "" Then
        Daten_Simulation_Array(zeile, 6) = "0"
      End If
    Next


    Call prüfe_Scan_Tabelle()

    Call prüfe_Scan_Tabelle()

  End Sub

  ''' <summary>
  ''' zeile is one-based. The rows other than index zeile - 1 are copied in order into a fresh array
  ''' with rows 0 to 7, so later rows move up by one and the rows at the end stay as empty strings.
  ''' </summary>
  Sub loesche_Daten_aus_Array(ByVal zeile As Integer)
    Dim i As Integer
    Dim aktuell_spalte As Integer

    Dim Daten_Simulation_Array_neu(0 To 7, 0 To 9) As String

    'alle array felder erst mal leeren

    For i = 0 To UBound(Daten_Simulation_Array_neu, 1)
      Daten_Simulation_Array_neu(i, 0) = ""
      Daten_Simulation_Array_neu(i, 1) = ""
      Daten_Simulation_Array_neu(i, 2) = ""
      Daten_Simulation_Array_neu(i, 3) = ""
      Daten_Simulation_Array_neu(i, 4) = ""
      Daten_Simulation_Array_neu(i, 5) = ""
      Daten_Simulation_Array_neu(i, 6) = ""
      Daten_Simulation_Array_neu(i, 7) = ""
      Daten_Simulation_Array_neu(i, 8) = ""
      Daten_Simulation_Array_neu(i, 9) = ""
    Next

    ' Despite its name this counts target rows of the new array.
    aktuell_spalte = 0

    For i = 0 To UBound(Daten_Simulation_Array, 1)
      If (zeile - 1) <> i Then


        Daten_Simulation_Array_neu(aktuell_spalte, 0) = Daten_Simulation_Array(i, 0)
        Daten_Simulation_Array_neu(aktuell_spalte, 1) = Daten_Simulation_Array(i, 1)
        Daten_Simulation_Array_neu(aktuell_spalte, 2) = Daten_Simulation_Array(i, 2)
        Daten_Simulation_Array_neu(aktuell_spalte, 3) = Daten_Simulation_Array(i, 3)
        Daten_Simulation_Array_neu(aktuell_spalte, 4) = Daten_Simulation_Array(i, 4)
        Daten_Simulation_Array_neu(aktuell_spalte, 5) = Daten_Simulation_Array(i, 5)
        Daten_Simulation_Array_neu(aktuell_spalte, 6) = Daten_Simulation_Array(i, 6)
        Daten_Simulation_Array_neu(aktuell_spalte, 7) = Daten_Simulation_Array(i, 7)
        Daten_Simulation_Array_neu(aktuell_spalte, 8) = Daten_Simulation_Array(i, 8)
        Daten_Simulation_Array_neu(aktuell_spalte, 9) = Daten_Simulation_Array(i, 9)
        aktuell_spalte = aktuell_spalte + 1
      End If
    Next


    ' Replaces the shared array reference, so after this call the shared array has rows 0 to 7 and
    ' ten columns.
    Daten_Simulation_Array = Daten_Simulation_Array_neu


  End Sub


  ''' <summary>
  ''' Colours the grid in two passes: empty cells in columns 0 to 4 become orange, then each row
  ''' whose start is not below its stop gets both frequency cells red.
  ''' </summary>
  Sub prüfe_Scan_Tabelle()

    Dim zeilen_anzahl, spalten_anzahl As Integer
    Dim zeile, spalte As Integer
    Dim F_Start_Text As String
    Dim F_Start_Farbe As System.Drawing.Color
    Dim F_Stop_Farbe As System.Drawing.Color

    zeilen_anzahl = DataGridView1.RowCount

    spalten_anzahl = DataGridView1.ColumnCount


    For zeile = 0 To DataGridView1.RowCount - 1
      For spalte = 0 To 4
        With DataGridView1
          If .Rows(zeile).Cells(spalte).Value = "" Then
            .Rows(zeile).Cells(spalte).Style.BackColor = System.Drawing.Color.Orange
          Else
            ' A filled cell turns white unless it is red, so a red mark from an earlier range
            ' check survives until the second pass decides again.
            If Not (.Rows(zeile).Cells(spalte).Style.BackColor = System.Drawing.Color.Red) Then .Rows(zeile).Cells(spalte).Style.BackColor = System.Drawing.Color.White
          End If
        End With
      Next
    Next

    For zeile = 0 To DataGridView1.RowCount - 1
      With DataGridView1
        F_Start_Text = .Rows(zeile).Cells(0).Value
        F_Start_Farbe = .Rows(zeile).Cells(0).Style.BackColor
        F_Stop_Farbe = .Rows(zeile).Cells(1).Style.BackColor

        ' Rows with an empty start or stop are not compared; if either value is not numeric, both
        ' cells keep their current colour.
        If Not (F_Start_Farbe = System.Drawing.Color.Orange Or F_Stop_Farbe = System.Drawing.Color.Orange) Then

          If IsNumeric(F_Start_Text) And IsNumeric(DataGridView1.Rows(zeile).Cells(1).Value) Then

            ' Example: start 30 and stop 0.15 turn both cells red; changing the stop to 50 turns
            ' them white again.
            If CSng(F_Start_Text) >= CSng(.Rows(zeile).Cells(1).Value) Then
              .Rows(zeile).Cells(0).Style.BackColor = System.Drawing.Color.Red
              .Rows(zeile).Cells(1).Style.BackColor = System.Drawing.Color.Red
            Else
              .Rows(zeile).Cells(0).Style.BackColor = System.Drawing.Color.White
              .Rows(zeile).Cells(1).Style.BackColor = System.Drawing.Color.White

            End If
          End If

        End If
      End With
    Next


  End Sub

  ''' <summary>
  ''' Recreates all columns and reloads every cell of the first zeilen rows from the array, so the
  ''' array must be current before each call. The spalten argument is replaced: 7 columns when
  ''' CheckBox3 is checked, otherwise 5.
  ''' </summary>
  Sub baue_eingabe_grid_auf(ByVal spalten As Integer, ByVal zeilen As Integer)

    Try

      Dim aktuell_spalte, akt_zeile As Integer
      Dim Spalten_bezeichnung(0 To 9) As String
      Dim tabellen_breite As Integer

      If CheckBox3.Checked = True Then
        spalten = 7
      Else
        spalten = 5
      End If

      tabellen_breite = 0

      Spalten_bezeichnung(0) = "fstart [MHz]"
      Spalten_bezeichnung(1) = "fstop [MHz]"
      Spalten_bezeichnung(2) = "bandwidth [kHz]"
      Spalten_bezeichnung(3) = "fstep [kHz]"
      Spalten_bezeichnung(4) = "window"
      Spalten_bezeichnung(5) = "bandwidth [kHz] manuel"
      Spalten_bezeichnung(6) = "real bandwidth [kHz]"
      Spalten_bezeichnung(7) = "reserve"
      Spalten_bezeichnung(8) = "reserve"
      Spalten_bezeichnung(9) = "reserve"

      With DataGridView1

        .Columns.Clear()
        .ScrollBars = ScrollBars.None
        .BorderStyle = BorderStyle.None
        .AllowUserToAddRows = False
        .AllowUserToDeleteRows = False
        .AllowUserToOrderColumns = False
        .AllowUserToResizeColumns = False
        .AllowUserToResizeRows = False
        .BackgroundColor = Me.BackColor

        .RowCount = zeilen

        .RowHeadersVisible = False

        .RowHeadersDefaultCellStyle.BackColor = Color.Red
        .RowHeadersDefaultCellStyle.ForeColor = Color.Red


        .RowHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        .ColumnCount = spalten
        .ColumnHeadersHeight = 20
        .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing

        .ColumnHeadersDefaultCellStyle.BackColor = Color.Red
        .ColumnHeadersDefaultCellStyle.ForeColor = Color.Red
        .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        With .RowsDefaultCellStyle
          .Alignment = DataGridViewContentAlignment.MiddleRight
          .BackColor = Color.White

          .ForeColor = Color.Black
          .SelectionForeColor = Color.Black
          .SelectionBackColor = Color.White

        End With

        With .ColumnHeadersDefaultCellStyle
          .ForeColor = Color.Black
          .BackColor = Color.White
          .Alignment = DataGridViewContentAlignment.MiddleCenter
          .SelectionBackColor = Color.White
          .SelectionForeColor = Color.Black
        End With


        ' Columns 0 and 1 are 70 px and editable; columns 2 to 4 are 100 px and read-only,
        ' bandwidth and step being set through the overlay combo box and text box sized to match;
        ' columns 5 and 6 are 130 px and read-only.
        For aktuell_spalte = 0 To .ColumnCount - 1

          .Columns(aktuell_spalte).Width = 70

          If aktuell_spalte = 0 Then .Columns(aktuell_spalte).ReadOnly = False
          If aktuell_spalte = 1 Then .Columns(aktuell_spalte).ReadOnly = False
          If aktuell_spalte = 2 Then .Columns(aktuell_spalte).ReadOnly = True
          If aktuell_spalte = 2 Then .Columns(aktuell_spalte).Width = 100
          If aktuell_spalte = 2 Then ComboBox_für_Bandbreite.Width = 100

          If aktuell_spalte = 3 Then .Columns(aktuell_spalte).ReadOnly = True
          If aktuell_spalte = 3 Then .Columns(aktuell_spalte).Width = 100
          If aktuell_spalte = 3 Then TextBox_für_Schrittweite.Width = 100

          If aktuell_spalte = 4 Then .Columns(aktuell_spalte).ReadOnly = True
          If aktuell_spalte = 4 Then .Columns(aktuell_spalte).Width = 100

          If aktuell_spalte = 5 Then .Columns(aktuell_spalte).ReadOnly = True
          If aktuell_spalte = 6 Then .Columns(aktuell_spalte).ReadOnly = True

          If aktuell_spalte = 5 Then .Columns(aktuell_spalte).Width = 130
          If aktuell_spalte = 6 Then .Columns(aktuell_spalte).Width = 130

          tabellen_breite = tabellen_breite + .Columns(aktuell_spalte).Width
          .Columns(aktuell_spalte).HeaderText = Spalten_bezeichnung(aktuell_spalte)

          For akt_zeile = 0 To .RowCount - 1
            .Rows(akt_zeile).Height = 23
            ' Each cell is filled from the array at the same row and column index.
            .Rows(akt_zeile).Cells(aktuell_spalte).Value = Daten_Simulation_Array(akt_zeile, aktuell_spalte)
          Next

        Next

        .Width = (.Columns(1).Width + 1) * .ColumnCount
        ' The final width is the sum of the column widths plus 1: five columns give 70 + 70 + 100
        ' + 100 + 100 + 1 = 441 px, seven give 701 px.
        .Width = tabellen_breite + 1

        ' Each row counts 23 px plus the 23 px row height, so 3 rows give 138 px.
        .Height = (.Rows(0).Height + 23) * .RowCount
      End With


    Catch ex As Exception
      ' Any exception while building, such as the array having fewer rows than requested, ends the
      ' build and is posted as a warning to Nachrichten_ListView_dBuV instead of being raised.
      Nachricht_short_text_dBuv = "warning scan settings can not read ! "
      Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
      Nachricht_symbol_dBuv = 4
      Call Meine_Nachricht_dBuV(Nachrichten_ListView_dBuV, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)

    End Try


  End Sub

  Private Sub TextBox1_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
    ' Filters keys so the box accepts only a decimal number.
    Call Test_Eingabe_in_Text_Box(sender, e, TextBox1)
  End Sub

  Private Sub TextBox1_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyUp
    'Enter key pressed - update data
    If e.KeyData = Keys.Enter Then
      schreibe_Daten_nach_Array()
    End If
  End Sub

  ''' <summary>
  ''' Works on KeyPress: setting e.Handled drops the typed character, and text added with AppendText
  ''' goes to the end of the box regardless of the caret.
  ''' </summary>
  Sub Test_Eingabe_in_Text_Box(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs, ByVal T_Box As System.Windows.Forms.TextBox)

    'Lässt nur numerische Eingaben zu

    Dim sender_Box As TextBox = T_Box

    Select Case (Asc(e.KeyChar))
      ' A comma or point is dropped if the text already contains a point; on an empty box "0." is
      ' written instead of the typed character. Otherwise the typed character is kept as typed.
      Case 44, 46
        ' Enthält der vorhandene Text bereits einen Punkt?
        Dim text As String = sender_Box.Text
        If (text.IndexOf(".") > -1) Then
          e.Handled = True
          Exit Sub
        End If
        If (text.Length = 0) Then
          sender_Box.AppendText("0.")
          e.Handled = True
        End If
      Case 48
        Dim text As String = sender_Box.Text
        ' A second zero typed after a lone "0" becomes a decimal point, so "0" turns into "0."
        ' rather than "00".
        If text.IndexOf("0") = 0 And text.Length = 1 Then
          sender_Box.AppendText(".")
          e.Handled = True
          Exit Sub
        End If
      ' Digits 1 to 9 pass unchanged; everything outside the cases listed, such as letters or a
      ' minus sign, is dropped.
      Case 49 To 57
        ' kopiere alle neuen Ziffern
      Case 8, 9 ' Backspace- und Tab-Zeichen
        ' nicht verarbeiten, da dies vom System vorgenommen wird
      Case Else
        ' lässt alles andere nicht zu
        e.Handled = True
    End Select

    sender_Box = Nothing

  End Sub

  Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles scan_rechts_PictureBox.Click

    ' The array is written first because the rebuild below reloads every cell from it.
    Call schreibe_Daten_nach_Array()
    ' Must be set before the rebuild, which reads CheckBox3 to show 7 columns instead of 5.
    CheckBox3.Checked = True
    Call baue_eingabe_grid_auf(10, DataGridView1.RowCount)

    scan_links_PictureBox.Left = DataGridView1.Width - DataGridView1.Left + Scan_Tabelle_Panel.Left + 48
    scan_links_PictureBox.Top = 55

    scan_links_PictureBox.Visible = True
    ' If the panel is already wider than the stored width, grund_daten_breite is stored; otherwise
    ' the current panel width is kept before the panel is widened to 1000 below.
    If Scan_Tabelle_Panel.Width > me_breite Then
      me_breite = grund_daten_breite
    Else
      me_breite = Scan_Tabelle_Panel.Width
    End If

    Scan_Tabelle_Panel.Width = 1000

    scan_rechts_PictureBox.Visible = False

  End Sub

End Class
