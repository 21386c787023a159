' Imports the data lines of a Z1P file into the model tree as an inductor model node with one
' impedance data node beneath it. Lese_Daten_Z1P_in_den_Tree adds the model node under the second
' root node and passes it to Berechne_Impedanz_aus_Z1P_und_bei_bedarf_einen_Daten_Knoten. That
' method calls ermitlle_Daten_format_Inductor_z1p to find the frequency unit, number format and
' data lines. It then calls Berechne_Impedanz_aus_Z1P_aus_Daten_File to turn each line into
' frequency, real, imaginary, linear magnitude, dB magnitude and phase arrays. The arrays and
' their bounds go onto a new data node, whose line colour, thickness and style are picked from a
' count of data nodes over all models.
Imports System.IO

Imports System.Windows
Imports System.Windows.Forms
Imports WPF = System.Windows.Controls
Imports System.Windows.Controls
Imports System.Windows.Forms.Integration
Imports System.Windows.Shapes
Imports System.Runtime.InteropServices

Partial Public Class Container_Modelle
    Inherits System.Windows.Forms.Form

    Public Sub Lese_Daten_Z1P_in_den_Tree(DatenArray_Z1P As Array, KnotenName_Z1P As String, ByRef Error_String As String)

        TreeView_Modelle_parameter.Focus()
        SplitContainer2.Focus()


        ' A single pass over the existing model nodes: each sibling whose text equals the current
        ' name appends "_1". With siblings "A" then "A_1" in that order, "A" becomes "A_1_1". A
        ' sibling visited earlier in the pass is not compared again after a rename.
        For Each Knoten_suche_vorhandene_Sub As My_Modelle_Node In TreeView_Modelle_parameter.Nodes(1).Nodes
            If Knoten_suche_vorhandene_Sub.Text = KnotenName_Z1P Then
                KnotenName_Z1P = KnotenName_Z1P & "_1"
            End If
        Next

        Dim Unterknoten As New My_Modelle_Node


        Unterknoten.Text = KnotenName_Z1P
        Unterknoten.Name = KnotenName_Z1P
        Unterknoten.Tag = "Hauptknoten_Mue_Strich_Mue_Strich_Strich"

        Unterknoten.Modelle_Daten_Typ = "Inductor"


        Unterknoten.Modelle_Daten_Name = "Z1P"

        ' No core geometry is read from the file: radii and length start at -1 and the wire count
        ' at 0. The data node created in the next method copies these values from this node.
        Dim Radius_aussen As Double = -1
        Dim Radius_innen As Double = -1
        Dim Laenge As Double = -1
        Dim Wire_Anzahl As Integer = 0


        Unterknoten.Modell_Kern_Radius_aussen = Radius_aussen
        Unterknoten.Modell_Kern_Radius_innen = Radius_innen
        Unterknoten.Modell_Kern_Laenge = Laenge
        Unterknoten.Modell_Kern_Wire_Anzahl = Wire_Anzahl

        TreeView_Modelle_parameter.Nodes(1).Nodes.Add(Unterknoten)
        TreeView_Modelle_parameter.Nodes(1).Expand()

        ' The model node is added to the tree before this call and taken out again if no data node
        ' comes of it; the format error is then in the message list.
        Call Berechne_Impedanz_aus_Z1P_und_bei_bedarf_einen_Daten_Knoten(Unterknoten, DatenArray_Z1P, Error_String)
        If Unterknoten.Nodes.Count = 0 Then Unterknoten.Remove()

    End Sub


    Public Sub Berechne_Impedanz_aus_Z1P_und_bei_bedarf_einen_Daten_Knoten(Knoten_Level_1 As My_Modelle_Node, DatenArray_Z1P As Array, ByRef Error_String As String)


        Dim Impedanz_Inductor_Frequenz() As Decimal = Nothing
        Dim Impedanz_Inductor_Mag() As Decimal = Nothing
        Dim Impedanz_Inductor_Mag_LIN() As Decimal = Nothing
        Dim Impedanz_Inductor_Phase() As Decimal = Nothing
        Dim Impedanz_Inductor_RE() As Decimal = Nothing
        Dim Impedanz_Inductor_IM() As Decimal = Nothing


        Dim Radius_aussen As Double = Knoten_Level_1.Modell_Kern_Radius_aussen
        Dim Radius_innen As Double = Knoten_Level_1.Modell_Kern_Radius_innen
        Dim Laenge As Double = Knoten_Level_1.Modell_Kern_Laenge
        Dim Wire_Anzahl As Integer = Knoten_Level_1.Modell_Kern_Wire_Anzahl

        ' These are sentinels of ±1e15, so the first real value always replaces them. The RE and IM
        ' bounds are passed on to be updated; the others are computed after the call.
        Dim Max_RE As Decimal = -1000000000000000D

        Dim Max_MAG_LOG As Decimal = -1000000000000000D

        Dim Max_phase As Decimal = -1000000000000000D

        Dim Max_MAG_Lin As Decimal = -1000000000000000D

        Dim Max_IM As Decimal = -1000000000000000D

        Dim Min_RE As Decimal = 1000000000000000D

        Dim Min_MAG_LOG As Decimal = 1000000000000000D

        Dim Min_phase As Decimal = 1000000000000000D

        Dim Min_MAG_Lin As Decimal = 1000000000000000D

        Dim Min_IM As Decimal = 1000000000000000D

        Dim Daten_kommen_ab_Zeile As Integer = 0
        Dim Daten_Frequenz_Einheit As String = ""
        Dim Daten_Magnitude_Format As String = ""
        Dim tmp_Z_Parameter_Zeile() As String = Nothing

        ' The helper fills the start row, frequency unit, magnitude format and data lines, and
        ' leaves Error_String as "no" on success. Any other text is shown in the message list with
        ' symbol 5, and the method returns before any data node is made.
        Call ermitlle_Daten_format_Inductor_z1p(DatenArray_Z1P, Daten_kommen_ab_Zeile, Daten_Frequenz_Einheit, Daten_Magnitude_Format, tmp_Z_Parameter_Zeile, Error_String)
        If Error_String <> "no" Then
            Nachricht_short_text_Modelle = Error_String


            Nachricht_full_text_Modelle = Nachricht_short_text_Modelle
            Nachricht_symbol_Modelle = 5   '1 ->error , 2 ->warning , 3 ->info, 4 -> frage , 5 ->bug

            Call Meine_Nachricht_Modelle(Nachrichten_ListView_Modelle, Nachricht_symbol_Modelle, Nachricht_short_text_Modelle, Nachricht_full_text_Modelle)


            Exit Sub
        End If


        ' Arguments are matched by position: Impedanz_Inductor_Mag_LIN receives the callee's
        ' linear magnitude and Impedanz_Inductor_Mag its dB magnitude, which is why the latter is
        ' stored as MAG_LOG below. The RE and IM bounds come back updated through ByRef.
        Call Berechne_Impedanz_aus_Z1P_aus_Daten_File(DatenArray_Z1P, Impedanz_Inductor_Frequenz, Impedanz_Inductor_Mag_LIN, Impedanz_Inductor_Mag, Impedanz_Inductor_Phase, Impedanz_Inductor_RE, Impedanz_Inductor_IM, Daten_kommen_ab_Zeile, Daten_Frequenz_Einheit, Daten_Magnitude_Format, tmp_Z_Parameter_Zeile, Error_String, Min_RE, Max_RE, Min_IM, Max_IM)


        ' Runs over every slot of the arrays, which were sized from the data line count. Slots the
        ' parse did not fill stay at zero and take part in these bounds.
        For k As Integer = 0 To UBound(Impedanz_Inductor_Mag, 1)
            If Impedanz_Inductor_Mag(k) < Min_MAG_LOG Then Min_MAG_LOG = Impedanz_Inductor_Mag(k)
            If Impedanz_Inductor_Mag(k) > Max_MAG_LOG Then Max_MAG_LOG = Impedanz_Inductor_Mag(k)
            If Impedanz_Inductor_Phase(k) < Min_phase Then Min_phase = Impedanz_Inductor_Phase(k)
            If Impedanz_Inductor_Phase(k) > Max_phase Then Max_phase = Impedanz_Inductor_Phase(k)
            If Impedanz_Inductor_Mag_LIN(k) < Min_MAG_Lin Then Min_MAG_Lin = Impedanz_Inductor_Mag_LIN(k)
            If Impedanz_Inductor_Mag_LIN(k) > Max_MAG_Lin Then Max_MAG_Lin = Impedanz_Inductor_Mag_LIN(k)
        Next

        ' Counts the direct data nodes of all model nodes under the second root, this one
        ' included. The count plus one indexes the line style tables: models with 1 and 2 data
        ' nodes give 3, so entry 4 is used.
        Dim ZahlderLinienInChart As Integer = 0

        For Each Knoten_suche_vorhandene_Sub As Object In TreeView_Modelle_parameter.Nodes(1).Nodes
            ZahlderLinienInChart += Knoten_suche_vorhandene_Sub.GetNodeCount(False)
        Next

        Dim Unterknoten As New My_Modelle_Node


        Unterknoten.Text = "impedance from Z1P file"
        ' The data node takes its parent's Name, while its Text is fixed.
        Unterknoten.Name = Knoten_Level_1.Name
        Unterknoten.Tag = "Impedanz_aus_Mue"

        Unterknoten.Modelle_Daten_Typ = "Inductor"

        Unterknoten.Info_welcher_Algo = "Velritec"

        Unterknoten.x_data_Node = Impedanz_Inductor_Frequenz
        Unterknoten.y_data_Node_RE = Impedanz_Inductor_RE
        Unterknoten.y_data_Node_IM = Impedanz_Inductor_IM
        Unterknoten.y_data_Node_MAG_LOG = Impedanz_Inductor_Mag
        Unterknoten.y_data_Node_Phase = Impedanz_Inductor_Phase
        Unterknoten.y_data_Node_MAG_Lin = Impedanz_Inductor_Mag_LIN


        Unterknoten.y_max_data_Node_MAG_LOG = Max_MAG_LOG
        Unterknoten.y_max_data_Node_Phase = Max_phase
        Unterknoten.y_max_data_Node_MAG_LIN = Max_MAG_Lin

        Unterknoten.y_max_data_Node_RE = Max_RE
        Unterknoten.y_max_data_Node_IM = Max_IM

        Unterknoten.y_min_data_Node_MAG_LOG = Min_MAG_LOG
        Unterknoten.y_min_data_Node_Phase = Min_phase
        Unterknoten.y_min_data_Node_MAG_LIN = Min_MAG_Lin

        Unterknoten.y_min_data_Node_RE = Min_RE
        Unterknoten.y_min_data_Node_IM = Min_IM


        ' The geometry set on the model node (-1 and 0 when it comes from
        ' Lese_Daten_Z1P_in_den_Tree) is carried over unchanged.
        Unterknoten.Modell_Kern_Radius_aussen = Knoten_Level_1.Modell_Kern_Radius_aussen
        Unterknoten.Modell_Kern_Radius_innen = Knoten_Level_1.Modell_Kern_Radius_innen
        Unterknoten.Modell_Kern_Laenge = Knoten_Level_1.Modell_Kern_Laenge
        Unterknoten.Modell_Kern_Wire_Anzahl = Knoten_Level_1.Modell_Kern_Wire_Anzahl

        Unterknoten.Modelle_data_Node_Strich_Farbe = Linien_Farben_S_Parameter(ZahlderLinienInChart + 1)
        Unterknoten.Modelle_data_Node_Strich_Dicke = Linien_Dicke_S_Parameter(ZahlderLinienInChart + 1)
        Unterknoten.Modelle_data_Node_Strich_Art = Linien_Art_S_Parameter(ZahlderLinienInChart + 1)

        Unterknoten.SelectedImageIndex = 0
        Unterknoten.ImageIndex = 0

        Knoten_Level_1.Nodes.Add(Unterknoten)
        Knoten_Level_1.ExpandAll()

    End Sub


    ''' <summary>
    ''' Every output array is indexed by data line, so index i of each array describes the same
    ''' frequency point. The RE and IM bounds are only widened, never reset.
    ''' </summary>
    Public Sub Berechne_Impedanz_aus_Z1P_aus_Daten_File(DatenArray_Z1P As Array, ByRef Impedanz_Inductor_Frequenz() As Decimal, ByRef Impedanz_Inductor_Mag() As Decimal, ByRef Impedanz_Inductor_Mag_in_dB() As Decimal, ByRef Impedanz_Inductor_Phase() As Decimal, ByRef Impedanz_Inductor_RE() As Decimal, ByRef Impedanz_Inductor_IM() As Decimal, Daten_kommen_ab_Zeile As Integer, Daten_Frequenz_Einheit As String, Daten_Magnitude_Format As String, tmp_Z_Parameter_Zeile() As String, ByRef Error_String As String, ByRef y_Daten_min_RE As Decimal, ByRef y_Daten_max_RE As Decimal, ByRef y_Daten_min_IM As Decimal, ByRef y_Daten_max_IM As Decimal)


        Dim tmp_namearray As Object = Nothing

        ' Fields may be separated by commas, spaces or tabs in any mix; RemoveEmptyEntries makes a
        ' run of separators count as one.
        Dim Splitter_String() As String = {",", " ", vbTab}

        ' Each array gets UBound+1 slots, one per data line. The ReDim calls below replace
        ' whatever arrays the caller passed in.
        Dim Temp_Z_Real() As Decimal = New Decimal(UBound(tmp_Z_Parameter_Zeile, 1)) {}
        Dim Temp_Z_Img() As Decimal = New Decimal(UBound(tmp_Z_Parameter_Zeile, 1)) {}


        Dim Temp_Impedanz() As Decimal = New Decimal(UBound(tmp_Z_Parameter_Zeile, 1)) {}

        ReDim Impedanz_Inductor_Frequenz(UBound(tmp_Z_Parameter_Zeile, 1))
        ReDim Impedanz_Inductor_RE(UBound(tmp_Z_Parameter_Zeile, 1))
        ReDim Impedanz_Inductor_IM(UBound(tmp_Z_Parameter_Zeile, 1))

        ReDim Impedanz_Inductor_Mag(UBound(tmp_Z_Parameter_Zeile, 1))
        ReDim Impedanz_Inductor_Mag_in_dB(UBound(tmp_Z_Parameter_Zeile, 1))


        ReDim Impedanz_Inductor_Phase(UBound(tmp_Z_Parameter_Zeile, 1))

        Dim Frequenz_Band_Teiler As Double = 1

        ' The checks run in order and a later match overrides, since "HZ" is part of every unit.
        ' "GHz" matches HZ and then GHZ, giving 0.001, so 2.4 becomes 2.4 / 0.001 = 2400. "Hz"
        ' gives 1e6, so 2.4e9 also becomes 2400. Frequencies thus end up in MHz, and a unit
        ' without HZ keeps the divider 1.
        If InStr(Daten_Frequenz_Einheit.ToUpper, "HZ") <> 0 Then Frequenz_Band_Teiler = 1000000.0
        If InStr(Daten_Frequenz_Einheit.ToUpper, "KHZ") <> 0 Then Frequenz_Band_Teiler = 1000
        If InStr(Daten_Frequenz_Einheit.ToUpper, "MHZ") <> 0 Then Frequenz_Band_Teiler = 1
        If InStr(Daten_Frequenz_Einheit.ToUpper, "GHZ") <> 0 Then Frequenz_Band_Teiler = 0.001


        For i As Integer = 0 To UBound(tmp_Z_Parameter_Zeile, 1) Step 1

            ' An empty line ends the data; the slots after it stay at zero.
            If (tmp_Z_Parameter_Zeile(i).ToString.Length < 1) Then
                Exit For
            End If
            ' Column 0 goes into Temp_Z_Real and is used as the frequency. Columns 1 and 2 go into
            ' Temp_Z_Img and Temp_Impedanz and form the value pair, whose meaning depends on the
            ' format.
            tmp_namearray = tmp_Z_Parameter_Zeile(i).Split(Splitter_String, StringSplitOptions.RemoveEmptyEntries)

            Try

                ' A non-numeric field, or a line with fewer than three fields, throws here. The
                ' handler sets Error_String with the zero-based line index and stops the loop.
                ' Values are parsed as Double by CDbl and converted to Decimal on assignment.
                Temp_Z_Real(i) = CDbl(tmp_namearray(0))
                Temp_Z_Img(i) = CDbl(tmp_namearray(1))
                Temp_Impedanz(i) = CDbl(tmp_namearray(2))


            Catch ex As Exception
                Error_String = "error in line : " & i
                Exit For
            End Try

            Daten_Magnitude_Format = Daten_Magnitude_Format.ToUpper

            'daten_ri

            Impedanz_Inductor_Frequenz(i) = Temp_Z_Real(i) / Frequenz_Band_Teiler

            ' The conversion helpers take the pair as one string, the two numbers joined by "i".
            ' If no case matches the format, only the frequency is set for this line and the other
            ' arrays keep zero.
            Select Case Daten_Magnitude_Format


                ' In RI the pair is the real and imaginary part, stored as they are; magnitude, dB
                ' magnitude and phase are derived from them.
                Case "RI"

                    Impedanz_Inductor_RE(i) = Temp_Z_Img(i)
                    Impedanz_Inductor_IM(i) = Temp_Impedanz(i)
                    Impedanz_Inductor_Mag(i) = re_im_nach_Mag_Lin_Complex(Temp_Z_Img(i) & "i" & Temp_Impedanz(i))
                    Impedanz_Inductor_Mag_in_dB(i) = re_im_nach_Mag_DB_Complex(Temp_Z_Img(i) & "i" & Temp_Impedanz(i))
                    Impedanz_Inductor_Phase(i) = re_im_nach_Phase_Complex(Temp_Z_Img(i) & "i" & Temp_Impedanz(i))

                ' In MA the pair is linear magnitude and phase. RE and IM are derived from it, and
                ' the dB magnitude is then computed from those RE and IM values.
                Case "MA"

                    'daten_ma
                    Impedanz_Inductor_RE(i) = Mag_lin_Phase_in_re_complex(Temp_Z_Img(i) & "i" & Temp_Impedanz(i))
                    Impedanz_Inductor_IM(i) = Mag_lin_Phase_in_im_complex(Temp_Z_Img(i) & "i" & Temp_Impedanz(i))
                    Impedanz_Inductor_Mag(i) = Temp_Z_Img(i)
                    Impedanz_Inductor_Mag_in_dB(i) = re_im_nach_Mag_DB_Complex(Impedanz_Inductor_RE(i) & "i" & Impedanz_Inductor_IM(i))
                    Impedanz_Inductor_Phase(i) = Temp_Impedanz(i)

                ' In DB the pair is dB magnitude and phase. The linear magnitude is recomputed
                ' from the derived RE and IM rather than from the dB value directly.
                Case "DB"

                    'daten_db
                    Impedanz_Inductor_RE(i) = Mag_dB_Phase_in_re_complex(Temp_Z_Img(i) & "i" & Temp_Impedanz(i))
                    Impedanz_Inductor_IM(i) = Mag_dB_Phase_in_im_complex(Temp_Z_Img(i) & "i" & Temp_Impedanz(i))
                    Impedanz_Inductor_Mag(i) = re_im_nach_Mag_Lin_Complex(Impedanz_Inductor_RE(i) & "i" & Impedanz_Inductor_IM(i))
                    Impedanz_Inductor_Mag_in_dB(i) = Temp_Z_Img(i)
                    Impedanz_Inductor_Phase(i) = Temp_Impedanz(i)

            End Select

            ' The bounds start from the caller's values, so the caller's sentinels let the first
            ' parsed line set them. They are updated once for every line that got past parsing.
            If Impedanz_Inductor_RE(i) < y_Daten_min_RE Then y_Daten_min_RE = Impedanz_Inductor_RE(i)
            If Impedanz_Inductor_RE(i) > y_Daten_max_RE Then y_Daten_max_RE = Impedanz_Inductor_RE(i)
            If Impedanz_Inductor_IM(i) < y_Daten_min_IM Then y_Daten_min_IM = Impedanz_Inductor_IM(i)
            If Impedanz_Inductor_IM(i) > y_Daten_max_IM Then y_Daten_max_IM = Impedanz_Inductor_IM(i)

        Next

    End Sub

End Class
