' Saves and restores two sets of data for the model window between runs: the clipboard, legend
' position and capacitor-fit fields of Modelle_Melde_Fenster in Modelle_Settings.ini, and a
' per-curve line style table in Modelle_Color.ini. The three public arrays are parallel, each
' index describing one curve's color, thickness and style. The tree save fills them from the third
' level of the parameter tree and writes them out. The color load fills them from the file, first
' creating a default palette file when none exists. Settings save and load share key prefixes, so
' renaming a key in one needs the same change in the other.
Option Strict Off
Option Explicit On
Option Infer Off

Imports System.IO


Module Module_Modelle

    ''' <summary>
    ''' Parallel per-curve arrays where slot i of colors, thicknesses and styles belongs to the same
    ''' line; each starts with one element so the loader can write into the last slot before growing
    ''' it.
    ''' </summary>
    Public Linien_Farben_Modelle() As Integer = New Integer(0) {}
    Public Linien_Dicke_Modelle() As Integer = New Integer(0) {}
    Public Linien_Art_Modelle() As Integer = New Integer(0) {}

    ''' <summary>
    ''' Reads the file written by Speicher_Settings_Modelle back into the form controls, and a
    ''' missing file leaves the controls unchanged. Values are found by key substring, so line order
    ''' does not matter and unknown lines are ignored.
    ''' </summary>
    Public Sub Lade_Settings_File_Modelle()

        Dim DateiName As String = Application.StartupPath & "\ini\Modelle_Settings.ini"

        Dim i_String1 As String
        Dim zeile As String

        If File.Exists(DateiName) Then

            Dim fs As FileStream

            Dim sw As StreamReader

            fs = New FileStream(DateiName, FileMode.Open, FileAccess.Read)

            sw = New StreamReader(fs)

            zeile = ""
            ' The first line is the header written by the save routine and is skipped.
            zeile = sw.ReadLine()

            Do

                ' At end of file ReadLine returns Nothing, and InStr on Nothing gives 0, so this
                ' last pass matches no key before the loop condition ends it.
                zeile = sw.ReadLine()

                ' Replace strips the key and keeps the rest, so "ClipBoard Breite:640" gives
                ' "640", which goes into the text box unchecked.
                If InStr(zeile, "ClipBoard Breite:") > 0 Then
                    i_String1 = Replace(zeile, "ClipBoard Breite:", "")
                    Modelle_Melde_Fenster.clipboard_size_x_TextBox_Modell.Text = i_String1
                End If
                If InStr(zeile, "ClipBoard Hoehe:") > 0 Then
                    i_String1 = Replace(zeile, "ClipBoard Hoehe:", "")
                    Modelle_Melde_Fenster.clipboard_size_y_TextBox_Modell.Text = i_String1
                End If
                If InStr(zeile, "ClipBoard_User=") > 0 Then
                    i_String1 = Replace(zeile, "ClipBoard_User=", "")
                    ' The saved text is "True" or "False", which CType turns back into a Boolean;
                    ' any other text throws here.
                    Modelle_Melde_Fenster.Modell_clipboard_benutzer_RadioButton.Checked = CType(i_String1, Boolean)
                End If
                If InStr(zeile, "ClipBoard_Bottom=") > 0 Then
                    i_String1 = Replace(zeile, "ClipBoard_Bottom=", "")
                    Modelle_Melde_Fenster.Modell_clipboard_immer_unten_RadioButton.Checked = CType(i_String1, Boolean)
                End If
                If InStr(zeile, "Legende Left:") > 0 Then
                    i_String1 = Replace(zeile, "Legende Left:", "")
                    ' Left and Top must be integer text because they set the PictureBox position
                    ' directly.
                    Modelle_Melde_Fenster.Modell_clipboard_dummy_PictureBox.Left = CType(i_String1, Integer)
                End If
                If InStr(zeile, "Legende Top:") > 0 Then
                    i_String1 = Replace(zeile, "Legende Top:", "")
                    Modelle_Melde_Fenster.Modell_clipboard_dummy_PictureBox.Top = CType(i_String1, Integer)
                End If
                If InStr(zeile, "KondensatorFitIteration:") > 0 Then
                    i_String1 = Replace(zeile, "KondensatorFitIteration:", "")
                    Modelle_Melde_Fenster.Kondensator_Fit_Iteration_TextBox1.Text = i_String1
                End If
                If InStr(zeile, "KondensatorFitToleranz:") > 0 Then
                    i_String1 = Replace(zeile, "KondensatorFitToleranz:", "")
                    Modelle_Melde_Fenster.Kondensator_Fit_Toleranz_TextBox2.Text = i_String1
                End If
                If InStr(zeile, "KondensatorFitEr:") > 0 Then
                    i_String1 = Replace(zeile, "KondensatorFitEr:", "")
                    Modelle_Melde_Fenster.Kondensator_Fit_Er_TextBox3.Text = i_String1
                End If
                If InStr(zeile, "KondensatorFita3:") > 0 Then
                    i_String1 = Replace(zeile, "KondensatorFita3:", "")
                    Modelle_Melde_Fenster.Kondensator_Fit_a3_TextBox4.Text = i_String1
                End If

            Loop While zeile IsNot Nothing

            sw.Close()
            sw.Dispose()
            fs.Close()
            fs.Dispose()

        End If

    End Sub

    ''' <summary>
    ''' Overwrites Modelle_Settings.ini with a header line and one key/value line per setting, since
    ''' FileMode.Create truncates any earlier file. The loader skips the first line, so the header
    ''' must stay first.
    ''' </summary>
    Public Sub Speicher_Settings_Modelle()

        Dim DateiName As String = Application.StartupPath & "\ini\Modelle_Settings.ini"

        Dim fs As New FileStream(DateiName, FileMode.Create, FileAccess.ReadWrite, FileShare.Read)

        Dim sw As New StreamWriter(fs)


        sw.WriteLine("Modul Modell Settings")
        sw.WriteLine("ClipBoard Breite:" & Modelle_Melde_Fenster.clipboard_size_x_TextBox_Modell.Text)
        sw.WriteLine("ClipBoard Hoehe:" & Modelle_Melde_Fenster.clipboard_size_y_TextBox_Modell.Text)

        ' Checked is written as "True" or "False", the form the loader converts back with CType.
        sw.WriteLine("ClipBoard_User=" & CType(Modelle_Melde_Fenster.Modell_clipboard_benutzer_RadioButton.Checked, String))
        sw.WriteLine("ClipBoard_Bottom=" & CType(Modelle_Melde_Fenster.Modell_clipboard_immer_unten_RadioButton.Checked, String))
        sw.WriteLine("Legende Left:" & Modelle_Melde_Fenster.Modell_clipboard_dummy_PictureBox.Left)
        sw.WriteLine("Legende Top:" & Modelle_Melde_Fenster.Modell_clipboard_dummy_PictureBox.Top)

        sw.WriteLine("KondensatorFitIteration:" & Modelle_Melde_Fenster.Kondensator_Fit_Iteration_TextBox1.Text)
        sw.WriteLine("KondensatorFitToleranz:" & Modelle_Melde_Fenster.Kondensator_Fit_Toleranz_TextBox2.Text)
        sw.WriteLine("KondensatorFitEr:" & Modelle_Melde_Fenster.Kondensator_Fit_Er_TextBox3.Text)
        sw.WriteLine("KondensatorFita3:" & Modelle_Melde_Fenster.Kondensator_Fit_a3_TextBox4.Text)


        sw.Close()
        sw.Dispose()
        fs.Close()
        fs.Dispose()

    End Sub


    ''' <summary>
    ''' Copies the line style of every node at the third tree level (root, child, grandchild) into
    ''' the parallel arrays in traversal order. It then writes one "color thickness style" line per
    ''' slot to Modelle_Color.ini. The slot count is not changed here, so the file gets as many
    ''' lines as Linien_Farben_Modelle has slots.
    ''' </summary>
    Public Sub Speicher_Modelle_InI_File_Modelle()


        ' --------------------------------------

        Dim nodeChild As My_Modelle_Node
        ' One slot index runs across all branches, so numbering continues from one parent to the
        ' next.
        Dim i_Counter As Integer = 0
        Dim ii_Counter As Integer
        Dim iii_Counter As Integer

        For ii_Counter = 0 To Container_Modelle.TreeView_Modelle_parameter.Nodes.Count - 1

            If Container_Modelle.TreeView_Modelle_parameter.Nodes.Item(ii_Counter).Nodes.Count > 0 Then

                For iii_Counter = 0 To Container_Modelle.TreeView_Modelle_parameter.Nodes.Item(ii_Counter).Nodes.Count - 1

                    ' For Each converts each grandchild to My_Modelle_Node, and a node of another
                    ' type throws InvalidCastException.
                    For Each nodeChild In Container_Modelle.TreeView_Modelle_parameter.Nodes.Item(ii_Counter).Nodes.Item(iii_Counter).Nodes

                        ' Past the palette the slots wrap to 0, as the nodes take their styles.
                        If i_Counter > UBound(Linien_Farben_Modelle) Then i_Counter = 0
                        Linien_Farben_Modelle(i_Counter) = nodeChild.Modelle_data_Node_Strich_Farbe

                        ' A node thickness of 0 is stored as 1, so every stored thickness from
                        ' this loop is at least 1.
                        If nodeChild.Modelle_data_Node_Strich_Dicke = 0 Then
                            Linien_Dicke_Modelle(i_Counter) = 1
                        Else
                            Linien_Dicke_Modelle(i_Counter) = nodeChild.Modelle_data_Node_Strich_Dicke
                        End If

                        Linien_Art_Modelle(i_Counter) = nodeChild.Modelle_data_Node_Strich_Art
                        i_Counter = i_Counter + 1


                    Next

                Next

            End If

        Next

        ' --------------------------------------


        ' ============= Now color ==================

        Dim DateiName As String

        DateiName = Application.StartupPath & "\ini\Modelle_Color.ini"

        Dim fs1 As New FileStream(DateiName, FileMode.Create, FileAccess.ReadWrite, FileShare.Read)
        Dim sw1 As New StreamWriter(fs1)

        For i_Counter = 0 To UBound(Linien_Farben_Modelle)
            ' Values are joined by single spaces, the format Lade_ini_File_Modelle splits on.
            sw1.WriteLine(Linien_Farben_Modelle(i_Counter) & " " & Linien_Dicke_Modelle(i_Counter) & " " & Linien_Art_Modelle(i_Counter))
        Next

        sw1.Close()
        sw1.Dispose()
        fs1.Close()
        fs1.Dispose()


    End Sub


    ''' <summary>
    ''' Fills the parallel arrays from Modelle_Color.ini. If the file is absent, it first writes a
    ''' default palette there and reads that file back with the same parsing, so both paths leave
    ''' the arrays in the same shape.
    ''' </summary>
    Public Sub Lade_ini_File_Modelle()

        Dim DateiName As String = Application.StartupPath & "\ini\Modelle_Color.ini"


        If (File.Exists(DateiName)) Then

            Dim fs As FileStream
            fs = New FileStream(DateiName, FileMode.Open, FileAccess.Read)

            Dim sw As StreamReader
            sw = New StreamReader(fs)

            ' Each line must hold three space-separated integers, and a shorter or non-numeric
            ' line throws.
            Do While sw.Peek() <> -1

                Dim line_color = Strings.Split(sw.ReadLine(), " ")

                ' Each value goes into the current last slot before the array grows by one, so
                ' after N lines each array has N+1 elements with the last one unused.
                Linien_Farben_Modelle(UBound(Linien_Farben_Modelle)) = CInt(line_color(0))
                ReDim Preserve Linien_Farben_Modelle(UBound(Linien_Farben_Modelle) + 1)
                Linien_Dicke_Modelle(UBound(Linien_Dicke_Modelle)) = CInt(line_color(1))
                ReDim Preserve Linien_Dicke_Modelle(UBound(Linien_Dicke_Modelle) + 1)
                Linien_Art_Modelle(UBound(Linien_Art_Modelle)) = CInt(line_color(2))
                ReDim Preserve Linien_Art_Modelle(UBound(Linien_Art_Modelle) + 1)

            Loop

            sw.Close()
            sw.Dispose()
            fs.Close()
            fs.Dispose()

            ' Only the color array drops its spare slot: for example, 124 lines leave colors with
            ' 124 elements while thickness and style keep 125. The save routine loops by the color
            ' array's bound.
            ReDim Preserve Linien_Farben_Modelle(UBound(Linien_Farben_Modelle) - 1)

        Else


            Dim z As Integer = 0 ' Zähler
            Dim i1 As Integer
            Dim i2 As Integer
            Dim i3 As Integer
            Dim Farben_Feld(125) As Integer

            ' Steps of 63 give 0, 63, 126, 189 and 252, five levels per channel, so 5 × 5 × 5 =
            ' 125 colors fill Farben_Feld(0) to (124), and Farben_Feld(125) stays 0.
            For i1 = 0 To 255 Step 63
                For i2 = 0 To 255 Step 63
                    For i3 = 0 To 255 Step 63
                        Farben_Feld(z) = RGB(i1, i2, i3)
                        z = z + 1
                    Next
                Next
            Next


            Dim fs As New FileStream(DateiName, FileMode.Create, FileAccess.ReadWrite, FileShare.Read)

            Dim sw As New StreamWriter(fs)

            ' Writes indices 1 to 124, which is 124 lines, leaving out index 0 (RGB(0,0,0)) and
            ' the unset index 125. Each line gets thickness 2 and style 0.
            For i1 = 1 To UBound(Farben_Feld) - 1
                sw.WriteLine(Farben_Feld(i1) & " 2 0")
            Next

            sw.Close()
            sw.Dispose()
            fs.Close()
            fs.Dispose()


            Threading.Thread.Sleep(200)

            ' Reads the freshly written file back with the same loop as the existing-file branch.
            Dim fs1 As FileStream
            fs1 = New FileStream(DateiName, FileMode.Open, FileAccess.Read)

            Dim sw1 As StreamReader
            sw1 = New StreamReader(fs1)

            Do While sw1.Peek() <> -1

                Dim line_color = Strings.Split(sw1.ReadLine(), " ")

                Linien_Farben_Modelle(UBound(Linien_Farben_Modelle)) = CInt(line_color(0))
                ReDim Preserve Linien_Farben_Modelle(UBound(Linien_Farben_Modelle) + 1)
                Linien_Dicke_Modelle(UBound(Linien_Dicke_Modelle)) = CInt(line_color(1))
                ReDim Preserve Linien_Dicke_Modelle(UBound(Linien_Dicke_Modelle) + 1)
                Linien_Art_Modelle(UBound(Linien_Art_Modelle)) = CInt(line_color(2))
                ReDim Preserve Linien_Art_Modelle(UBound(Linien_Art_Modelle) + 1)

            Loop

            sw1.Close()
            sw1.Dispose()
            fs1.Close()
            fs1.Dispose()

            ReDim Preserve Linien_Farben_Modelle(UBound(Linien_Farben_Modelle) - 1)

        End If

    End Sub

End Module
