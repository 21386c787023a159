' Resamples an inductor's measured complex frequency response (frequency, real part, imaginary
' part) onto a smaller set of points and stores the result in a preview child node of the model
' tree; it also reads complex results back from a text results file.
' Induktor_berechne_Frequenz_Punkte copies the source node's arrays and then picks the method from
' the form's radio buttons: max-hold windows, equal steps in log10 frequency, an unchanged copy,
' or a combined lin/log grid from Resample_Frequenzverteilung. When more than one of these buttons
' is checked, a later branch replaces the arrays built by an earlier one. The result goes to an
' existing child of Mutter_Node whose Tag contains "PreView_FrequencyPoints", or to a new child.
' The selection routine gathers selected nodes by exact Tag and passes core nodes and impedance
' nodes to separate display routines.
Option Explicit On
Imports System.Xml.Serialization
Imports System.IO
Imports VB = Microsoft.VisualBasic

Imports VEL3.Formel_Auswertung_3
Partial Public Class Container_Modelle
    Inherits System.Windows.Forms.Form

#Region "Induktoren"
    ''' <summary>
    ''' n supplies the source data, Mutter_Node receives the preview child, and welcher_Algo is
    ''' appended to that child's Text and Tag.
    ''' </summary>
    Sub Induktor_berechne_Frequenz_Punkte(ByVal n As My_Modelle_Node, ByVal Mutter_Node As My_Modelle_Node, ByVal welcher_Algo As String)
        Dim grand_Node As My_Modelle_Node = Mutter_Node
        Dim Vater_Node As My_Modelle_Node = Mutter_Node.FirstNode
        Dim KnotenB As My_Modelle_Node = n
        Dim anzFrequenz_selected As Integer

        ' The text is converted to Integer implicitly, so non-numeric text throws here before any
        ' node is touched; the message list is cleared so that only this run's messages are shown.
        anzFrequenz_selected = Induktor_Anzahl_F_Punkte_downSample_TextBox.Text
        Nachrichten_ListView_Modelle.Items.Clear()

        Dim anzFrequenz As Integer = Induktor_Anzahl_F_Punkte_downSample_TextBox.Text
        ' Upper bound anzFrequenz gives anzFrequenz+1 slots; max-hold fills all of them, while
        ' LOG_STEP trims the arrays to anzFrequenz points at its end.
        Dim Frequenz_Punkte(anzFrequenz) As Decimal
        Dim Frequenz_Punkte_Re(anzFrequenz) As Decimal
        Dim Frequenz_Punkte_Im(anzFrequenz) As Decimal
        ' Element-wise copies, so converting frequencies to log10 further down does not change the
        ' source node's arrays.
        Dim x_data_Vater(UBound(KnotenB.x_data_Node)) As Decimal
        Dim y_data_Re_Vater(UBound(KnotenB.x_data_Node)) As Decimal
        Dim y_data_Im_Vater(UBound(KnotenB.x_data_Node)) As Decimal

        For i As Integer = 0 To UBound(KnotenB.x_data_Node)
            x_data_Vater(i) = KnotenB.x_data_Node(i)
            y_data_Re_Vater(i) = KnotenB.y_data_Node_RE(i)
            y_data_Im_Vater(i) = KnotenB.y_data_Node_IM(i)
        Next


        ' Max-hold splits the samples into consecutive index windows and keeps one representative
        ' per window, so peaks in the real part survive the reduction.
        If reduziere_Daten_max_hold_RadioButton.Checked = True Then
            Dim x_data As Double
            Dim step_Radion As Double

            Dim max_Realteil As Decimal = New Decimal(-10000000)
            Dim max_Imaginaerteil As Decimal = New Decimal(-10000000)
            Dim x_Wert_der_max_Werte As Double = 0.0
            Dim max_Realteil_X_nummer As Decimal
            Dim max_Imaginaerteil_X_nummer As Decimal

            ' Worked example: with UBound 1000 and anzFrequenz 100 the step is 10; f=2 scans
            ' indices 2 to 29, f=3 scans 30 to 39, and f=100 scans up to index 1000.
            step_Radion = (UBound(x_data_Vater) / (anzFrequenz))
            Dim stepDouble As Integer = 1

            ' x_data is a Double used as an array index and is converted implicitly; output points
            ' 0 and 1 are the first two samples taken unchanged.
            For f As Integer = 0 To anzFrequenz
                If f = 0 Then
                    x_data = 0
                    max_Realteil = y_data_Re_Vater(x_data)
                    max_Imaginaerteil = y_data_Im_Vater(x_data)
                    x_Wert_der_max_Werte = x_data_Vater(x_data)
                    Frequenz_Punkte(f) = x_Wert_der_max_Werte
                    Frequenz_Punkte_Re(f) = max_Realteil
                    Frequenz_Punkte_Im(f) = max_Imaginaerteil
                    x_data = 1
                End If

                If f = 1 Then
                    x_data = 1
                    max_Realteil = y_data_Re_Vater(x_data)
                    max_Imaginaerteil = y_data_Im_Vater(x_data)
                    x_Wert_der_max_Werte = x_data_Vater(x_data)
                    Frequenz_Punkte(f) = x_Wert_der_max_Werte
                    Frequenz_Punkte_Re(f) = max_Realteil
                    Frequenz_Punkte_Im(f) = max_Imaginaerteil
                    x_data = 2
                    max_Realteil = New Decimal(-10000000)
                    max_Imaginaerteil = New Decimal(-10000000)
                End If

                If f >= 2 Then

                    ' Keeps the sample with the largest real part in the window, together with its
                    ' own imaginary part and frequency; because the comparison is strict, a tie
                    ' keeps the earlier sample.
                    Do While x_data < (f + 1) * step_Radion
                        ' Checked before indexing, because the last window's limit,
                        ' (anzFrequenz+1)*step, lies beyond UBound.
                        If x_data > UBound(x_data_Vater) Then
                            Exit Do
                        ElseIf y_data_Re_Vater(x_data) > max_Realteil Then
                            max_Realteil = y_data_Re_Vater(x_data)
                            max_Imaginaerteil = y_data_Im_Vater(x_data)
                            x_Wert_der_max_Werte = x_data_Vater(x_data)
                        End If

                        x_data += stepDouble
                    Loop
                    Frequenz_Punkte(f) = x_Wert_der_max_Werte
                    Frequenz_Punkte_Re(f) = max_Realteil
                    Frequenz_Punkte_Im(f) = max_Imaginaerteil
                    ' The maxima are reset for the next window, but x_Wert_der_max_Werte is not,
                    ' so a window with no samples (step below 1) stores the previous frequency
                    ' together with these reset values.
                    max_Realteil = New Decimal(-10000000)
                    max_Imaginaerteil = New Decimal(-10000000)
                    max_Realteil_X_nummer = New Decimal(-10000000)
                    max_Imaginaerteil_X_nummer = New Decimal(-10000000)

                End If

            Next

        End If


        ' Builds anzFrequenz points evenly spaced in log10 frequency and linearly interpolates
        ' real and imaginary parts in that log domain.
        If LOG_STEP_RadioButton.Checked = True Then

            ' In-place conversion of the local copy; every frequency must be positive, since a
            ' zero or negative input gives a result that cannot be stored back into Decimal and
            ' throws.
            For k As Integer = 0 To UBound(x_data_Vater)
                x_data_Vater(k) = Math.Log10(x_data_Vater(k))
            Next

            Dim links As Double = CDbl(x_data_Vater(LBound(x_data_Vater)))
            Dim rechts As Double = CDbl(x_data_Vater(UBound(x_data_Vater) - 1)) 'wegen 3 Extratöne am Ende. kann später rausgenommen werden
            ' Worked example: links 0, rechts 3 and anzFrequenz 7 give a step of 0.5, so the grid
            ' is 10^0, 10^0.5, … 10^3 at f = 0 to 6.
            Dim step_Radion As Double = (rechts - links) / (anzFrequenz - 1)
            Dim x_data As Double = links

            Dim f As Integer = 0
            Dim i As Integer
            Dim x1 As Integer = 0
            Dim x0 As Double
            Dim x_naechst As Double
            Dim y1 As Double
            Dim y0 As Double

            Frequenz_Punkte(f) = 10 ^ x_data_Vater(LBound(x_data_Vater)) 'muss der 1. Wert genommen werden, da vorher auf Log rechnet wird
            Frequenz_Punkte_Re(f) = y_data_Re_Vater(LBound(y_data_Re_Vater))
            Frequenz_Punkte_Im(f) = y_data_Im_Vater(LBound(y_data_Im_Vater))

            ' The first pass fills the frequencies and imaginary parts; real parts get 10000 as a
            ' placeholder until the second pass overwrites them. f=0 is skipped because point 0
            ' was set above.
            Do While x_data <= rechts

                If f >= 1 Then
                    ' The search resumes at the last bracket found, which relies on both the grid
                    ' and x_data_Vater rising; if no bracket matches, the For leaves i at
                    ' UBound-1, so the last two samples are used and the value is extrapolated.
                    For i = x1 To UBound(x_data_Vater) - 2

                        If x_data >= x_data_Vater(i) And x_data <= x_data_Vater(i + 1) Then
                            x1 = i
                            Exit For
                        End If
                    Next

                    x0 = CDbl(x_data_Vater(i))
                    x_naechst = CDbl(x_data_Vater(i + 1))
                    Frequenz_Punkte(f) = 10 ^ x_data

                    Frequenz_Punkte_Re(f) = 10000
                    y0 = CDbl(y_data_Im_Vater(i))
                    ' Straight-line interpolation: y0 + (y(i+1)-y0)*(x-x0)/(x_naechst-x0); for
                    ' example x0=1, x_naechst=2, y0=10, y(i+1)=20 and x=1.5 give 15.
                    y1 = ((CDbl(y_data_Im_Vater(i + 1)) - y0) / (x_naechst - x0) * (x_data - x0)) + y0
                    Frequenz_Punkte_Im(f) = y1

                End If


                x_data += +step_Radion
                f = f + 1
            Loop

            ' The second pass restarts from the same grid state, so the real part is interpolated
            ' at exactly the same points and brackets as the imaginary part.
            x_data = links
            f = 0
            x1 = 0

            Do While x_data <= rechts

                If f >= 1 Then

                    For i = x1 To UBound(x_data_Vater) - 2
                        If x_data >= x_data_Vater(i) And x_data <= x_data_Vater(i + 1) Then
                            x1 = i
                            Exit For
                        End If
                    Next


                    x0 = CDbl(x_data_Vater(i))
                    x_naechst = CDbl(x_data_Vater(i + 1))
                    Frequenz_Punkte(f) = 10 ^ x_data

                    y0 = CDbl(y_data_Re_Vater(i))
                    y1 = ((CDbl(y_data_Re_Vater(i + 1)) - y0) / (x_naechst - x0) * (x_data - x0)) + y0
                    Frequenz_Punkte_Re(f) = y1

                End If

                x_data += +step_Radion
                f = f + 1
            Loop

            ' The last point is set to the exact end value, because the repeated step additions
            ' can drift past rechts and skip it. Index anzFrequenz is not written in this branch,
            ' so the arrays are cut to anzFrequenz points.
            Frequenz_Punkte(anzFrequenz - 1) = 10 ^ x_data_Vater(UBound(x_data_Vater) - 1)
            Frequenz_Punkte_Re(anzFrequenz - 1) = y_data_Re_Vater(UBound(y_data_Re_Vater) - 1)
            Frequenz_Punkte_Im(anzFrequenz - 1) = y_data_Im_Vater(UBound(y_data_Im_Vater) - 1)
            ReDim Preserve Frequenz_Punkte(anzFrequenz - 1)
            ReDim Preserve Frequenz_Punkte_Re(anzFrequenz - 1)
            ReDim Preserve Frequenz_Punkte_Im(anzFrequenz - 1)

        End If


        ' Array assignment copies references, so the preview node ends up sharing its arrays with
        ' KnotenB instead of holding copies.
        If RadioButton1.Checked = True Then
            Frequenz_Punkte = KnotenB.x_data_Node
            Frequenz_Punkte_Re = KnotenB.y_data_Node_RE
            Frequenz_Punkte_Im = KnotenB.y_data_Node_IM
        End If


        '##################################################################################################################
        Dim text As String = ""
        Dim f_punkte() As Double = Nothing

        Dim Lin_punkte As Integer = 0
        Dim Log_punkte As Integer = 0

        ' The combined grid replaces whatever an earlier branch produced; invalid text or an empty
        ' grid stops the run with a message and leaves the tree unchanged.
        If frequency_steps_Lin_Log_RadioButton.Checked Then

            ' The end frequencies are scaled by 1,000,000 before they are handed to the grid
            ' routine, while the returned points are compared against x_data_Vater without any
            ' scaling.
            Dim minF As Double = KnotenB.x_data_Node(LBound(KnotenB.x_data_Node)) * 1000000.0
            Dim maxF As Double = KnotenB.x_data_Node(UBound(KnotenB.x_data_Node)) * 1000000.0


            If Not IsNumeric(Lin_reduziere_in_Punkten_TextBox.Text) Then
                Nachricht_short_text_Modelle = "Lin point value is not numeric !"
                Nachricht_full_text_Modelle = Nachricht_short_text_Modelle : Nachricht_symbol_Modelle = 5 : Meine_Nachricht_Modelle(Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)
                Exit Sub

            End If

            If Not IsNumeric(Log_reduziere_in_Punkten_TextBox.Text) Then
                Nachricht_short_text_Modelle = "Log point value is not numeric !"
                Nachricht_full_text_Modelle = Nachricht_short_text_Modelle : Nachricht_symbol_Modelle = 5 : Meine_Nachricht_Modelle(Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)
                Exit Sub

            End If


            Lin_punkte = CInt(Lin_reduziere_in_Punkten_TextBox.Text)
            Log_punkte = CInt(Log_reduziere_in_Punkten_TextBox.Text)
            Call Resample_Frequenzverteilung.Frequenz_Punkte_Array_Lin_Log_Kombiniert(minF, maxF, Lin_punkte, Log_punkte, f_punkte, text)

            If IsNothing(f_punkte) = True Then
                Nachricht_short_text_Modelle = "no frequency data calculated!"
                Nachricht_full_text_Modelle = Nachricht_short_text_Modelle : Nachricht_symbol_Modelle = 5 : Meine_Nachricht_Modelle(Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)
                Exit Sub
            End If

            ' ReDim without Preserve discards the earlier results and sizes all three arrays to
            ' the new grid.
            ReDim Frequenz_Punkte(UBound(f_punkte))
            ReDim Frequenz_Punkte_Re(UBound(f_punkte))
            ReDim Frequenz_Punkte_Im(UBound(f_punkte))

            Dim f_punkte_aktuell As Double = 0.0

            For z As Integer = 0 To UBound(f_punkte)
                f_punkte_aktuell = f_punkte(z)

                Frequenz_Punkte(z) = f_punkte_aktuell
                Frequenz_Punkte_Re(z) = 10000 'Standardvalue wenn was bei Interpolation schief geht. Sollte eigentlich nicht passieren
                Frequenz_Punkte_Im(z) = 10000

                Dim i As Integer
                ' Unlike LOG_STEP, the search restarts at index 0 for each point and the
                ' interpolation is linear in frequency itself; with no bracket, i ends at UBound-1
                ' and the last two samples extrapolate.
                For i = 0 To UBound(x_data_Vater) - 2

                    If f_punkte_aktuell >= x_data_Vater(i) And f_punkte_aktuell <= x_data_Vater(i + 1) Then
                        Exit For
                    End If

                Next

                Dim x0 As Double = CDbl(x_data_Vater(i))
                Dim x_naechst As Double = CDbl(x_data_Vater(i + 1))
                Frequenz_Punkte_Re(z) = 10000

                Dim y0 As Double = CDbl(y_data_Im_Vater(i))
                Dim y1 As Double = ((CDbl(y_data_Im_Vater(i + 1)) - y0) / (x_naechst - x0) * (f_punkte_aktuell - x0)) + y0
                Frequenz_Punkte_Im(z) = y1


                y0 = CDbl(y_data_Re_Vater(i))
                y1 = ((CDbl(y_data_Re_Vater(i + 1)) - y0) / (x_naechst - x0) * (f_punkte_aktuell - x0)) + y0
                Frequenz_Punkte_Re(z) = y1

            Next

        End If

        Dim Node_Subroutinen_F_Punkte As New My_Modelle_Node
        ' Substring matching means the Tag written below
        ' ("Impedanz_aus_Mue_PreView_FrequencyPoints_" plus the algorithm) is found again on later
        ' runs whatever welcher_Algo is; if several children match, the last one wins.
        For Each c As My_Modelle_Node In Mutter_Node.Nodes

            If InStr(c.Tag, "PreView_FrequencyPoints") >= 1 Then

                Node_Subroutinen_F_Punkte = c 'Wenn F_Punkte Node vorhanden wird darein geschrieben

            End If

        Next
        If Node_Subroutinen_F_Punkte.Text = "" Then 'Wenn F_Punkte Node nicht vorhanden wird er erstellt
            ' Name is copied from the source node n, and the Tag keeps the search substring so
            ' this node is reused next time.
            Node_Subroutinen_F_Punkte.Text = "preView FrequencyPoints " & welcher_Algo : Node_Subroutinen_F_Punkte.Name = n.Name : Node_Subroutinen_F_Punkte.Tag = "Impedanz_aus_Mue_" & "PreView_FrequencyPoints_" & welcher_Algo : Node_Subroutinen_F_Punkte.Modelle_Daten_Typ = "Inductor"
            Node_Subroutinen_F_Punkte.x_data_Node = Frequenz_Punkte : Node_Subroutinen_F_Punkte.y_data_Node_RE = Frequenz_Punkte_Re : Node_Subroutinen_F_Punkte.y_data_Node_IM = Frequenz_Punkte_Im
            ' Axis ranges come from the source node only when the node is created; on reuse the
            ' else branch leaves the old ranges in place.
            Node_Subroutinen_F_Punkte.y_min_data_Node_MAG_LOG = KnotenB.y_min_data_Node_MAG_LOG : Node_Subroutinen_F_Punkte.y_min_data_Node_Phase = KnotenB.y_min_data_Node_Phase : Node_Subroutinen_F_Punkte.y_min_data_Node_MAG_LIN = KnotenB.y_min_data_Node_MAG_LIN : Node_Subroutinen_F_Punkte.y_min_data_Node_RE = KnotenB.y_min_data_Node_RE : Node_Subroutinen_F_Punkte.y_min_data_Node_IM = KnotenB.y_min_data_Node_IM
            Node_Subroutinen_F_Punkte.y_max_data_Node_MAG_LOG = KnotenB.y_max_data_Node_MAG_LOG : Node_Subroutinen_F_Punkte.y_max_data_Node_Phase = KnotenB.y_max_data_Node_Phase : Node_Subroutinen_F_Punkte.y_max_data_Node_MAG_LIN = KnotenB.y_max_data_Node_MAG_LIN : Node_Subroutinen_F_Punkte.y_max_data_Node_RE = KnotenB.y_max_data_Node_RE : Node_Subroutinen_F_Punkte.y_max_data_Node_IM = KnotenB.y_max_data_Node_IM


            ' New preview nodes are drawn with colour value 255, width 1 and style 1.
            Node_Subroutinen_F_Punkte.Modelle_data_Node_Strich_Farbe = 255 : Node_Subroutinen_F_Punkte.Modelle_data_Node_Strich_Dicke = 1 : Node_Subroutinen_F_Punkte.Modelle_data_Node_Strich_Art = 1
            Node_Subroutinen_F_Punkte.SelectedImageIndex = 0 : Node_Subroutinen_F_Punkte.ImageIndex = 0 : Node_Subroutinen_F_Punkte.BackColor = Knoten_Selektiert_Back_Farbe : Node_Subroutinen_F_Punkte.ForeColor = Knoten_Selektiert_Fore_Farbe

            Mutter_Node.Nodes.Add(Node_Subroutinen_F_Punkte)
        Else 'Wenn schon was drin steht nur neu schreiben
            ' On reuse only the labels, data arrays and highlight colours are rewritten; ranges,
            ' line style and image indexes stay as they were.
            Node_Subroutinen_F_Punkte.Text = "preView FrequencyPoints " & welcher_Algo : Node_Subroutinen_F_Punkte.Name = n.Name : Node_Subroutinen_F_Punkte.Tag = "Impedanz_aus_Mue_" & "PreView_FrequencyPoints_" & welcher_Algo : Node_Subroutinen_F_Punkte.Modelle_Daten_Typ = "Inductor"
            Node_Subroutinen_F_Punkte.x_data_Node = Frequenz_Punkte : Node_Subroutinen_F_Punkte.y_data_Node_RE = Frequenz_Punkte_Re : Node_Subroutinen_F_Punkte.y_data_Node_IM = Frequenz_Punkte_Im


            Node_Subroutinen_F_Punkte.BackColor = Knoten_Selektiert_Back_Farbe : Node_Subroutinen_F_Punkte.ForeColor = Knoten_Selektiert_Fore_Farbe

        End If

    End Sub


    ''' <summary>
    ''' A level-1 node is used directly and a level-2 node is replaced by its parent; for any other
    ''' level Node_By_Name remains Nothing when it is passed on.
    ''' </summary>
    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Vorschau_Impedanz_mit_Geometrie_Button.Click
        Dim Node_By_Name As My_Modelle_Node = Nothing
        Dim aktueller_Knoten As My_Modelle_Node = TreeView_Modelle_parameter.SelectedNode
        If aktueller_Knoten Is Nothing Then Exit Sub
        If aktueller_Knoten.Level = 1 Then Node_By_Name = aktueller_Knoten
        If aktueller_Knoten.Level = 2 Then Node_By_Name = aktueller_Knoten.Parent

        berechne_Analytische_Impedanz_aus_MueDaten(Node_By_Name)

    End Sub

    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click

        Induktor_berechne_RL_Daten()

    End Sub

    ''' <summary>
    ''' Fills three parallel arrays from a text file in which the data follow a line containing
    ''' "Values:", with two lines per frequency point.
    ''' </summary>
    Sub lese_LT_Daten_RE_IM(ByVal path_Out_Daten As String, ByRef F_Punkte As Decimal(), ByRef Spice_RE() As Double, ByRef Spice_IM() As Double)

        Dim i As Integer
        Dim j As Integer
        Dim Zeilen() As String
        Dim obj

        Dim Out_Daten() As String

        Try
            ' A read failure is not reported; Out_Daten becomes Nothing instead.
            Out_Daten = IO.File.ReadAllLines(path_Out_Daten)

        Catch ex As Exception
            Out_Daten = Nothing

        End Try

        ' If no "Values:" line exists, the For leaves i at the last index, so the data start past
        ' the end, count stays 0 and all three outputs become empty arrays.
        For i = 0 To UBound(Out_Daten) - 1

            If InStr(Out_Daten(i), "Values:") <> 0 Then
                Exit For
            End If
        Next

        Dim count As Integer = 0
        i = i + 1

        For j = i To UBound(Out_Daten)
            count = count + 1


        Next

        ReDim Zeilen(count - 1)
        count = 0
        For j = i To UBound(Out_Daten)
            Zeilen(count) = Out_Daten(j)
            count = count + 1

        Next

        Dim value_separator() As String = {",", " ", vbTab}

        ' Two lines per point: count 6 gives upper bound 2, which is three points.
        ReDim F_Punkte(CInt((count / 2) - 1))
        ReDim Spice_RE(CInt((count / 2) - 1))
        ReDim Spice_IM(CInt((count / 2) - 1))

        ' The first line of each pair holds the frequency in its second field, divided by
        ' 1,000,000 (so "2500000" becomes 2.5); the next line holds the real and imaginary parts,
        ' for example "0.12,-3.4". CDbl parses using the current culture.
        For i = 0 To UBound(Zeilen) Step 2

            obj = Zeilen(i).Split(value_separator, StringSplitOptions.RemoveEmptyEntries)
            F_Punkte(CInt(i / 2)) = CDbl(obj(1)) / 1000000
            obj = Zeilen(i + 1).Split(value_separator, StringSplitOptions.RemoveEmptyEntries)
            Spice_RE(CInt(i / 2)) = CDbl(obj(0))
            Spice_IM(CInt(i / 2)) = CDbl(obj(1))
        Next

    End Sub

    ''' <summary>
    ''' Collects the selected nodes below the second root node and shows them as core data or
    ''' impedance data, depending on their Tag.
    ''' </summary>
    Sub zeige_vom_Knoten_Inductor_alle_selektierten_Daten_Knoten()

        Dim x(0) As My_Modelle_Node

        For Each c As My_Modelle_Node In TreeView_Modelle_parameter.Nodes(1).Nodes

            Suche_alle_Selektierten_Knoten_Modelle(c, x)
        Next

        Dim c_array(0) As My_Modelle_Node 'cores
        Dim L_R_Array(0) As My_Modelle_Node 'Inductanzen und Resistanzen

        ' The last slot of x is not visited, which matches the grow-after-add pattern used below.
        For i As Integer = 0 To UBound(x) - 1
            ' Tags are compared by exact equality here, not by substring as in the preview lookup
            ' above.
            If x(i).Tag = "Mue_Strich_Mue_Strich_Strich" Or x(i).Tag = "PreView_FrequencyPoints" Then

                ' Each node is stored in the free last slot and the array is then grown by one, so
                ' the final element is always Nothing and an empty result shows as Nothing in
                ' element 0.
                c_array(UBound(c_array)) = x(i)
                ReDim Preserve c_array(UBound(c_array) + 1)

            End If

            If x(i).Tag = "Impedanz_aus_Mue" Or x(i).Tag = "Impedance_Model" Then

                L_R_Array(UBound(L_R_Array)) = x(i)
                ReDim Preserve L_R_Array(UBound(L_R_Array) + 1)

            End If

        Next

        If IsNothing(c_array(0)) = False Then
            Call Zeige_core_Data_Tab_Mue_Strich_Mue_Strich_Strich(c_array)
        End If

        If IsNothing(L_R_Array(0)) = False Then
            Call Zeige_Impedanz_Data_aus_Mue_Strich_Mue_Strich_Strich(L_R_Array, "")
        End If

    End Sub


#End Region

End Class
