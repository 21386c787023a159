' Lets the user drag five legend picture boxes around the form, reacts to the rising and falling
' combo boxes, and reads values out of text lines held in an array. The drag handlers share the
' fields nStartPos and nDragPos, so a box's MouseDown must come before its MouseMove, and only one
' box can be dragged at a time. Rising_Fall_Data_up_oder_down finds the first line that assigns a
' keyword and reports the sign of its value. Suche_in_IBIS_File_Daten_Kurven finds a block by its
' heading and collects the numeric rows below it into a four-row Double array, one column per
' line.
Imports System.Net.Sockets
Imports System.Text 'wird gebraucht für Coderseite 
Imports System.Xml 'wird zum schreiben der xml Datei benötigt, "TinnXml" auf der Herstellerseite siehe dort zu finden
Imports System.Numerics
Imports System.Math
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions


Partial Public Class Container_Modelle
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Records the box's location in its parent and the cursor position in screen coordinates.
    ''' Screen coordinates are needed because the box moves under the cursor, so client coordinates
    ''' would drift during the drag.
    ''' </summary>
    Private Sub PictureBox_Pulldown_Legende_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles PictureBox_Pulldown_Legende.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            nStartPos = PictureBox_Pulldown_Legende.Location
            nDragPos = PictureBox_Pulldown_Legende.PointToScreen(New Point(e.X, e.Y))
        End If
    End Sub

    Private Sub PictureBox_Pulldown_Legende_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles PictureBox_Pulldown_Legende.MouseMove
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Dim nLocalDrag = PictureBox_Pulldown_Legende.PointToScreen(New Point(e.X, e.Y))
            ' New location is the start location plus the cursor's screen offset since MouseDown.
            ' For example, a box at (100,50) pressed at screen (400,300) with the cursor now at
            ' (420,290) moves to (120,40).
            PictureBox_Pulldown_Legende.Location = New Point((nStartPos.X + nLocalDrag.X - nDragPos.X), (nStartPos.Y + nLocalDrag.Y - nDragPos.Y))
        End If
    End Sub

    ''' <summary>
    ''' Uses the same pattern as the pulldown box. Because the start fields are shared, pressing
    ''' this box overwrites any drag state left by another box.
    ''' </summary>
    Private Sub PictureBox_Pullup_Legende_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles PictureBox_Pullup_Legende.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            nStartPos = PictureBox_Pullup_Legende.Location
            nDragPos = PictureBox_Pullup_Legende.PointToScreen(New Point(e.X, e.Y))
        End If
    End Sub

    Private Sub PictureBox_Pullup_Legende_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles PictureBox_Pullup_Legende.MouseMove
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Dim nLocalDrag = PictureBox_Pullup_Legende.PointToScreen(New Point(e.X, e.Y))
            PictureBox_Pullup_Legende.Location = New Point((nStartPos.X + nLocalDrag.X - nDragPos.X), (nStartPos.Y + nLocalDrag.Y - nDragPos.Y))
        End If
    End Sub

    Private Sub PictureBox_Rising_Legende_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles PictureBox_Rising_Legende.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            nStartPos = PictureBox_Rising_Legende.Location
            nDragPos = PictureBox_Rising_Legende.PointToScreen(New Point(e.X, e.Y))
        End If
    End Sub

    Private Sub PictureBox_Rising_Legende_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles PictureBox_Rising_Legende.MouseMove
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Dim nLocalDrag = PictureBox_Rising_Legende.PointToScreen(New Point(e.X, e.Y))
            PictureBox_Rising_Legende.Location = New Point((nStartPos.X + nLocalDrag.X - nDragPos.X), (nStartPos.Y + nLocalDrag.Y - nDragPos.Y))
        End If
    End Sub

    ''' <summary>
    ''' Handlers are wired by Handles, so declaring MouseMove before MouseDown here has no effect on
    ''' event order.
    ''' </summary>
    Private Sub PictureBox_Falling_Legende_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles PictureBox_Falling_Legende.MouseMove
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Dim nLocalDrag = PictureBox_Falling_Legende.PointToScreen(New Point(e.X, e.Y))
            PictureBox_Falling_Legende.Location = New Point((nStartPos.X + nLocalDrag.X - nDragPos.X), (nStartPos.Y + nLocalDrag.Y - nDragPos.Y))
        End If
    End Sub

    Private Sub PictureBox_Falling_Legende_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles PictureBox_Falling_Legende.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            nStartPos = PictureBox_Falling_Legende.Location
            nDragPos = PictureBox_Falling_Legende.PointToScreen(New Point(e.X, e.Y))
        End If
    End Sub

    Private Sub PictureBox_Mixed_Wave_Legende_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles PictureBox_Mixed_Wave_Legende.MouseMove
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Dim nLocalDrag = PictureBox_Mixed_Wave_Legende.PointToScreen(New Point(e.X, e.Y))
            PictureBox_Mixed_Wave_Legende.Location = New Point((nStartPos.X + nLocalDrag.X - nDragPos.X), (nStartPos.Y + nLocalDrag.Y - nDragPos.Y))
        End If
    End Sub

    Private Sub PictureBox_Mixed_Wave_Legende_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles PictureBox_Mixed_Wave_Legende.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            nStartPos = PictureBox_Mixed_Wave_Legende.Location
            nDragPos = PictureBox_Mixed_Wave_Legende.PointToScreen(New Point(e.X, e.Y))
        End If
    End Sub

    ''' <summary>
    ''' Both combo boxes call the same parameterless routine, so a change in either one takes the
    ''' same path.
    ''' </summary>
    Private Sub ComboBox_Rising_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox_Rising.SelectedIndexChanged
        Zeichne_IBIS_Kurven_Selected_Index()
    End Sub
    Private Sub ComboBox_Faling_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox_Faling.SelectedIndexChanged
        Zeichne_IBIS_Kurven_Selected_Index()
    End Sub
    ''' <summary>
    ''' Returns "up" for a positive value and "down" for zero or negative, taken from the first
    ''' matching numeric assignment at or after Lese_ab_Zeile. Returns an empty string if there is
    ''' none. Keyword must have at least two elements, because only Keyword(1) is read.
    ''' </summary>
    Public Function Rising_Fall_Data_up_oder_down(ByRef Daten_Array As Double(,), ByVal org_Data As Array, ByVal Array_Dimension As Integer, ByVal Lese_ab_Zeile As Integer, ByVal Keyword As String()) As String
        Dim Return_Wert As String = ""
        Dim zaehler As Integer
        Dim dummy As String = ""

        For zaehler = Lese_ab_Zeile To UBound(org_Data)

            ' Matches Keyword(1) followed by optional whitespace and "=", anywhere in the line and
            ' ignoring case. The keyword text becomes part of the regex pattern.
            If Regex.IsMatch(org_Data(zaehler), "\s?" + Keyword(1) + "\s?=", RegexOptions.IgnoreCase) Then

                ' The brackets form a character class, so every single character of the keyword is
                ' removed, along with "=", "V" and spaces, not the keyword as a whole word. With
                ' keyword "Vfix", the line "Vfix = 3.3V" becomes "3.3".
                dummy = Regex.Replace(org_Data(zaehler), "[\=V " + Keyword(1) + "]", "")

                ' A line whose leftover text is not numeric does not end the search, so later
                ' lines are still tried.
                If IsNumeric(dummy) Then
                    If CDbl(dummy) > 0 Then
                        Return_Wert = "up"
                        Exit For
                    Else
                        Return_Wert = "down"
                        Exit For
                    End If
                End If
            End If


        Next

        ' Stays "" when the loop runs out without any match.
        Rising_Fall_Data_up_oder_down = Return_Wert

    End Function

    ''' <summary>
    ''' Fills Daten_Array with one column per data line: column entries 0 to 3 hold up to four
    ''' numbers from that line, and missing or non-numeric values become 0. Lines are read starting
    ''' at Lese_ab_Zeile. Collection begins after a line that starts with Suche_Wonach and stops at
    ''' the next line starting with "[".
    ''' </summary>
    Public Sub Suche_in_IBIS_File_Daten_Kurven(ByVal Suche_Wonach As String, ByRef Daten_Array As Double(,), ByVal org_Data As Array, ByVal Array_Dimension As Integer, ByVal Lese_ab_Zeile As Integer)
        Dim zeile As String
        Dim thema As String
        Dim trenner() As String = {" ", Chr(&H9)}
        Dim zaehler As Integer
        Dim Block_Info_erkannt As Boolean = False
        Dim aufgesplittet() As String
        Dim Suche_Wonach_ohne_Underline As String

        If IsNothing(org_Data) Then
            Exit Sub
        End If

        thema = Suche_Wonach
        'Anschlüsse werden ohne Underlines geschrieben. Deshalb erstelle ich mir eine thema Kopie ohne Underlines
        Suche_Wonach_ohne_Underline = Replace(Suche_Wonach, "_", " ")

        ' Array_Dimension must be 3. Later ReDim Preserve calls resize to (3, n), and ReDim
        ' Preserve may change only the last dimension.
        ReDim Daten_Array(Array_Dimension, 0)
        For zaehler = Lese_ab_Zeile To UBound(org_Data)

            zeile = org_Data(zaehler)

            If IsNothing(zeile) Then
                Exit For
            End If

            ' Keeps zaehler + 1 a valid index, because each pass reads the line after the current
            ' one.
            If (zaehler + 1) < UBound(org_Data) Then
                ' Prefix test, case-insensitive. Once the heading is seen, the flag never resets,
                ' so every later line is treated as belonging to the block.
                If InStr(zeile.ToLower, thema.ToLower) = 1 Then
                    Block_Info_erkannt = True
                End If

                If InStr(zeile.ToLower, Suche_Wonach_ohne_Underline.ToLower) = 1 Then
                    Block_Info_erkannt = True
                End If

                ' Data always comes from the following line, so the heading line itself is never
                ' parsed as a row.
                zeile = org_Data(zaehler + 1)

                If IsNothing(zeile) Then
                    Exit For
                End If

                ' A line starting with "[" opens the next keyword section, so collection ends
                ' there.
                If InStr(zeile, "[") = 1 And Block_Info_erkannt Then
                    Exit For
                End If

                ' Lines containing "|" are skipped, since "|" marks comments in IBIS files.
                If InStr(zeile, "|") = 0 And Block_Info_erkannt Then

                    ' Removes the letters A, V, S and s wherever they occur, not only as unit
                    ' suffixes. "0.5V 1.2 1.1 1.3" becomes "0.5 1.2 1.1 1.3", and a token "NA"
                    ' shrinks to "N".
                    zeile = Replace(zeile, "A", "")
                    zeile = Replace(zeile, "V", "")
                    zeile = Replace(zeile, "S", "")
                    zeile = Replace(zeile, "s", "")

                    If IsNothing(zeile) Then
                        Continue For
                    End If

                    ' Splits on spaces and tabs and drops empty entries, so runs of whitespace act
                    ' as a single separator.
                    aufgesplittet = zeile.Split(trenner, System.StringSplitOptions.RemoveEmptyEntries)

                    ' The first token sets column entry 0 before the token count is checked. With
                    ' only one token, or more than four, the array is not grown, and the next row
                    ' overwrites this column.
                    If aufgesplittet.Length > 0 AndAlso IsNumeric(wandle_text_mit_n_p_f_in_ENG(aufgesplittet(0))) Then
                        Daten_Array(0, UBound(Daten_Array, 2)) = wandle_text_mit_n_p_f_in_ENG(aufgesplittet(0))

                        ' Two tokens: "0.5 1.2" stores 0.5 and 1.2, then zeros in entries 2 and 3.
                        If UBound(aufgesplittet, 1) = 1 Then
                            If IsNumeric(wandle_text_mit_n_p_f_in_ENG(aufgesplittet(1))) Then
                                Daten_Array(1, UBound(Daten_Array, 2)) = wandle_text_mit_n_p_f_in_ENG(aufgesplittet(1))
                            Else
                                Daten_Array(1, UBound(Daten_Array, 2)) = 0
                            End If
                            Daten_Array(2, UBound(Daten_Array, 2)) = 0
                            Daten_Array(3, UBound(Daten_Array, 2)) = 0
                            ' Growing by one column leaves a fresh empty column at the upper
                            ' bound, which becomes the next row's write target.
                            ReDim Preserve Daten_Array(3, UBound(Daten_Array, 2) + 1)

                        End If

                        ' Three tokens fill entries 0 to 2, and entry 3 is set to 0.
                        If UBound(aufgesplittet, 1) = 2 Then

                            If IsNumeric(wandle_text_mit_n_p_f_in_ENG(aufgesplittet(1))) Then
                                Daten_Array(1, UBound(Daten_Array, 2)) = wandle_text_mit_n_p_f_in_ENG(aufgesplittet(1))
                            Else
                                Daten_Array(1, UBound(Daten_Array, 2)) = 0
                            End If
                            If IsNumeric(wandle_text_mit_n_p_f_in_ENG(aufgesplittet(2))) Then
                                Daten_Array(2, UBound(Daten_Array, 2)) = wandle_text_mit_n_p_f_in_ENG(aufgesplittet(2))
                            Else
                                Daten_Array(2, UBound(Daten_Array, 2)) = 0
                            End If
                            Daten_Array(3, UBound(Daten_Array, 2)) = 0

                            ReDim Preserve Daten_Array(3, UBound(Daten_Array, 2) + 1)

                        End If

                        ' Four tokens fill all entries. "0.5 1.2 1.1 1.3" stores all four values.
                        If UBound(aufgesplittet, 1) = 3 Then

                            If IsNumeric(wandle_text_mit_n_p_f_in_ENG(aufgesplittet(1))) Then
                                Daten_Array(1, UBound(Daten_Array, 2)) = wandle_text_mit_n_p_f_in_ENG(aufgesplittet(1))
                            Else
                                Daten_Array(1, UBound(Daten_Array, 2)) = 0
                            End If

                            If IsNumeric(wandle_text_mit_n_p_f_in_ENG(aufgesplittet(2))) Then
                                Daten_Array(2, UBound(Daten_Array, 2)) = wandle_text_mit_n_p_f_in_ENG(aufgesplittet(2))
                            Else
                                Daten_Array(2, UBound(Daten_Array, 2)) = 0
                            End If

                            If IsNumeric(wandle_text_mit_n_p_f_in_ENG(aufgesplittet(3))) Then
                                Daten_Array(3, UBound(Daten_Array, 2)) = wandle_text_mit_n_p_f_in_ENG(aufgesplittet(3))
                            Else
                                Daten_Array(3, UBound(Daten_Array, 2)) = 0
                            End If

                            ReDim Preserve Daten_Array(3, UBound(Daten_Array, 2) + 1)

                        End If
                    End If

                End If

            End If

        Next

        ' Drops the trailing empty or overwritable column. If no row was stored, the upper bound
        ' becomes -1, which leaves zero columns.
        ReDim Preserve Daten_Array(3, UBound(Daten_Array, 2) - 1)

    End Sub
End Class
