' Builds the text lines of an NEC-style simulation input deck for one frequency and lets the user
' delete tree entries. The main routine reads wire geometry, RLC loads, sources and the ground
' choice from TreeView_3D, where each node's Name holds comma-separated fields, and appends GW,
' GE, LD, GN, EK, EX, FR, RP and EN cards to arrText in that order. It first gathers geometry into
' MODEL and loads and sources into two side lists. It gives loads and sources tags counting up
' from 200, writing each tag back into its tree node's Name. Later passes reread those lists to
' emit load and excitation cards that point at those tags.
Partial Public Class Container_3D
    Inherits System.Windows.Forms.Form

    Sub erzeuge_Input_Files_zur_Simulation(frequenz_Punkt As Double, max_Frequenz_in_MHz As Double, ByRef arrText As ArrayList, Min_Segmet_Anzahl_RLC As Integer, Min_Segmet_Anzahl_Quellen As Integer)
        Dim laengeLambdaViertel As Integer
        Dim m As System.Windows.Forms.TreeNode


        Me.Protokol_3D_TextBox.AppendText("Erstelle Datensatz für " & (frequenz_Punkt).ToString("0.000") & "MHz" & vbCrLf)
        ' arrText belongs to the caller and is emptied here, so it ends up holding only this deck;
        ' the CM/CE pair forms the comment header.
        arrText.Clear()
        arrText.Add("CM automatisch erstellt VEL3")
        arrText.Add("CE")
        'Modell Geometriedaten GW,itag, NS, Koordninaten,Radius
        'Knoten Daten LD,itag, NS, Ns, Zleitwert verlust, Zparallel verlust ,inductanz paralle verlust
        'Boden

        Dim itag As Integer = 200
        Dim tumin As String = "0"
        Dim trenn_char As String = " "
        Dim NS As Integer
        Dim x0, y0, z0, x, y, z, radius, laenge As Double
        ' This is the segment length for all wires: the free-space wavelength at the highest
        ' frequency, divided by the value in TextBox_3D_lambda_x. Example: 30 MHz gives
        ' 299792458/30e6 = 9.993 m, and a divisor of 10 gives 0.9993 m, so a wire's segment count
        ' is its length divided by 0.9993 m.
        Dim Lambda_min_verschoben = 2.99792458 * 10 ^ 8 / (max_Frequenz_in_MHz * 10 ^ 6)
        Lambda_min_verschoben = Lambda_min_verschoben / CDbl(Me.TextBox_3D_lambda_x.Text)

        Dim MODEL As New ArrayList

        ' Each top-level model node is added before its descendants, which the helper adds
        ' depth-first; all of them end up as GW wires with tag 1.
        For Each m In Me.TreeView_3D.Nodes.Item(Treeview_3D_Modelle).Nodes
            MODEL.Add(m.Name)
            TreeView_3D_Modell_Liste_für_NEC_Input(m, MODEL)
        Next
        'RLC
        Dim Modell_GeometrieData As New ArrayList

        Dim str As String
        Dim geoParams() As String
        ' Each series or parallel RLC node becomes its own short wire with a fresh tag (200, 201,
        ' …). It is queued in MODEL for its GW card and in Modell_GeometrieData for its LD card.
        For Each m In Me.TreeView_3D.Nodes.Item(Treeview_3D_RLC).Nodes

            geoParams = m.Name.Split(",")
            If geoParams(1) = "RLC_Ser" Then
                ' Replacing the two fields "LD,RLC_Ser" with the two fields "GW_LD,<tag>" keeps
                ' the coordinates at indices 3 to 8 and R, L and C at 10 to 12.
                MODEL.Add(Replace(m.Name, "LD,RLC_Ser", "GW_LD," & itag.ToString))
                Modell_GeometrieData.Add(m.Name & "," & "vergebener Tag :" & itag.ToString & "geometrieData" & Replace(m.Name, "LD,RLC_Ser", "GW_LD," & itag.ToString))

                ' The tag suffix always goes at the end of the Name. On a repeat run, the text
                ' after the last comma is the previous suffix, which is cut off and replaced, so a
                ' node never carries two suffixes.
                If InStr(m.Name, ",vergebener Tag :") = 0 Then
                    m.Name = m.Name & "," & "vergebener Tag :" & itag.ToString
                Else
                    m.Name = m.Name.Substring(0, InStrRev(m.Name, ",") - 1)
                    m.Name = m.Name & "," & "vergebener Tag :" & itag.ToString
                End If
                itag += 1
            End If
            If geoParams(1) = "RLC_Par" Then
                MODEL.Add(Replace(m.Name, "LD,RLC_Par", "GW_LD," & itag.ToString))
                Modell_GeometrieData.Add(m.Name & "," & "vergebener Tag :" & itag.ToString & "geometrieData" & Replace(m.Name, "LD,RLC_Ser", "GW_LD," & itag.ToString))
                If InStr(m.Name, ",vergebener Tag :") = 0 Then
                    m.Name = m.Name & "," & "vergebener Tag :" & itag.ToString
                Else
                    m.Name = m.Name.Substring(0, InStrRev(m.Name, ",") - 1)
                    m.Name = m.Name & "," & "vergebener Tag :" & itag.ToString
                End If
                itag += 1
            End If
        Next
        Dim Modell_GeometrieData_Quellen As New ArrayList
        ' A voltage source becomes two wires: a series-RLC wire from the start to the midpoint
        ' that carries the internal resistance, then an excitation wire from the midpoint to the
        ' end. A current source becomes one excitation wire.
        For Each m In Me.TreeView_3D.Nodes.Item(Treeview_3D_Quellen).Nodes
            geoParams = m.Name.Split(",")

            If geoParams(1) = "Spannung" Then


                geoParams(0) = "LD,RLC_Ser"
                geoParams(1) = itag.ToString
                geoParams(2) = "1"

                ' Setting the end to the midpoint, (end − start)/2 + start per axis, makes the
                ' first half the resistor wire. Example: (0,0,0)→(0,0,2) gives a load wire
                ' (0,0,0)→(0,0,1).
                geoParams(6) = ((geoParams(6) - geoParams(3)) / 2 + geoParams(3)).ToString
                geoParams(7) = ((geoParams(7) - geoParams(4)) / 2 + geoParams(4)).ToString
                geoParams(8) = ((geoParams(8) - geoParams(5)) / 2 + geoParams(5)).ToString
                ' The Innenwiderstand field (index 13) is renamed to R_Ser so the LD pass can
                ' strip that prefix like a normal series load; L and C are set to zero.
                geoParams(10) = Replace(geoParams(13), "Innenwiderstand", "R_Ser")
                geoParams(11) = "L_Ser0"
                geoParams(12) = "C_Ser0"

                geoParams(13) = "aus U"
                geoParams(14) = "aus U"
                ' Index 2 is skipped because index 0 already holds two fields. The rebuilt string
                ' therefore matches the RLC node layout, with the tag at index 2 and R, L and C at
                ' 10 to 12.
                str = geoParams(0) & "," & geoParams(1) & "," & geoParams(3) & "," & geoParams(4) & "," & geoParams(5) & "," & geoParams(6) & "," & geoParams(7) & "," & geoParams(8) & "," & geoParams(9) & "," & geoParams(10) & "," & geoParams(11) & "," & geoParams(12)
                MODEL.Add(Replace(str, "LD,RLC_Ser", "GW_LD," & itag.ToString))

                ' Adding the resistor wire to the RLC list makes the LD pass emit a series load
                ' card for it.
                Modell_GeometrieData.Add(str & "," & "vergebener Tag :" & itag.ToString & "geometrieData" & Replace(str, "LD,RLC_Ser", "GW_LD," & itag.ToString))

                itag += 1
                ' The Name is split again so the second wire starts from the original fields, now
                ' running from the midpoint to the original end.
                geoParams = m.Name.Split(",")
                geoParams(3) = ((geoParams(6) - geoParams(3)) / 2 + geoParams(3)).ToString
                geoParams(4) = ((geoParams(7) - geoParams(4)) / 2 + geoParams(4)).ToString
                geoParams(5) = ((geoParams(8) - geoParams(5)) / 2 + geoParams(5)).ToString
                str = ""
                For i As Integer = 0 To UBound(geoParams)
                    If i = UBound(geoParams) Then
                        str = str & geoParams(i)
                    Else
                        str = str & geoParams(i) & ","
                    End If
                Next
                MODEL.Add(Replace(str, "EX,Spannung", "GW_EX," & itag.ToString))
                Modell_GeometrieData_Quellen.Add(str & "," & "vergebener Tag :" & itag.ToString & "geometrieData" & Replace(str, "EX,Spannung", "GW_EX," & itag.ToString))
                ' The node keeps the tag of the excitation wire (the second of the two tags), not
                ' the resistor wire's tag.
                If InStr(m.Name, ",vergebener Tag :") = 0 Then
                    m.Name = m.Name & "," & "vergebener Tag :" & itag.ToString
                Else
                    m.Name = m.Name.Substring(0, InStrRev(m.Name, ",") - 1)
                    m.Name = m.Name & "," & "vergebener Tag :" & itag.ToString
                End If

                itag += 1
            End If
            ' geoParams was re-split from the Name after the voltage branch, so index 1 still
            ' reads "Spannung" there and this branch cannot also run for the same node.
            If geoParams(1) = "Strom" Then

                geoParams(0) = "GW_EX"
                geoParams(1) = itag.ToString
                geoParams(2) = "1"
                str = geoParams(0) & "," & geoParams(1) & "," & geoParams(2) & "," & geoParams(3) & "," & geoParams(4) & "," & geoParams(5) & "," & geoParams(6) & "," & geoParams(7) & "," & geoParams(8) & "," & geoParams(9) & "," & geoParams(10) & "," & geoParams(11) & "," & geoParams(12)
                MODEL.Add(str)
                str = m.Name
                ' This entry has no "geometrieData" part, so the EX pass finds the tag from the
                ' last ":" of the whole string and uses one segment.
                Modell_GeometrieData_Quellen.Add(str & "," & "vergebener Tag :" & itag.ToString)
                If InStr(m.Name, ",vergebener Tag :") = 0 Then
                    m.Name = m.Name & "," & "vergebener Tag :" & itag.ToString
                Else
                    m.Name = m.Name.Substring(0, InStrRev(m.Name, ",") - 1)
                    m.Name = m.Name & "," & "vergebener Tag :" & itag.ToString
                End If
                geoParams = m.Name.Split(",")
                itag += 1

            End If


        Next

        ' Entries are told apart by their first field; entries with any other first field produce
        ' no card.
        For Each t In MODEL
            geoParams = t.split(",")
            Select Case geoParams(0)
                Case "GW" 'Dratfelement 6 x y xx yy zz kreis 'strahlen
                    x0 = CDbl(geoParams(3))
                    y0 = CDbl(geoParams(4))
                    z0 = CDbl(geoParams(5))
                    x = CDbl(geoParams(6))
                    y = CDbl(geoParams(7))
                    z = CDbl(geoParams(8))
                    radius = CDbl(geoParams(9))
                    laenge = Math.Sqrt((x - x0) ^ 2 + (y - y0) ^ 2 + (z - z0) ^ 2)
                    ' Storing the quotient in an Integer rounds it to the nearest whole number.
                    ' Example: 20 m / 0.9993 m = 20.01 gives 20 segments, and 5 m gives 5, which
                    ' is raised to the minimum of 10.
                    laengeLambdaViertel = laenge / lambda_min_verschoben
                    If laengeLambdaViertel <= 10 Then laengeLambdaViertel = 10
                    geoParams(2) = laengeLambdaViertel
                    ' All model wires share tag 1; loads and sources keep their tags from 200 up,
                    ' so the LD and EX cards only reach load and source wires.
                    geoParams(1) = 1
                    geoParams(9) = radius 'radius

                    arrText.Add(geoParams(0) & trenn_char & geoParams(1) & trenn_char & geoParams(2) & trenn_char & geoParams(3) & trenn_char & geoParams(4) & trenn_char & geoParams(5) & trenn_char & geoParams(6) & trenn_char & geoParams(7) & trenn_char & geoParams(8) & trenn_char & geoParams(9))

                ' Load wires keep their assigned tag in field 1, and their segment count is held
                ' at Min_Segmet_Anzahl_RLC at least.
                Case "GW_LD" 'Modell Länge >0 lambda/2 
                    geoParams(0) = Replace(geoParams(0), "_LD", "")
                    geoParams(2) = "1"
                    geoParams(9) = "0.001"
                    x0 = CDbl(geoParams(3))
                    y0 = CDbl(geoParams(4))
                    z0 = CDbl(geoParams(5))
                    x = CDbl(geoParams(6))
                    y = CDbl(geoParams(7))
                    z = CDbl(geoParams(8))
                    laenge = Math.Sqrt((x - x0) ^ 2 + (y - y0) ^ 2 + (z - z0) ^ 2)
                    laengeLambdaViertel = laenge / lambda_min_verschoben
                    If laengeLambdaViertel <= Min_Segmet_Anzahl_RLC Then laengeLambdaViertel = Min_Segmet_Anzahl_RLC

                    geoParams(2) = laengeLambdaViertel
                    geoParams(9) = (laenge * 0.1).ToString("0.0000") 'Einhelitlicher Radius der kl Elemete da Seg >= 10
                    geoParams(9) = "1e-3"
                    ' The radius on the card is the text of TextBox_Anschlußdurchmesser, written
                    ' as it stands, overriding the values set just before.
                    geoParams(9) = Me.TextBox_Anschlußdurchmesser.Text
                    arrText.Add(geoParams(0) & trenn_char & geoParams(1) & trenn_char & geoParams(2) & trenn_char & geoParams(3) & trenn_char & geoParams(4) & trenn_char & geoParams(5) & trenn_char & geoParams(6) & trenn_char & geoParams(7) & trenn_char & geoParams(8) & trenn_char & geoParams(9))

                ' Source wires follow the same rules as load wires but use
                ' Min_Segmet_Anzahl_Quellen as the floor on segment count.
                Case "GW_EX" 'SPG oder strom Quelle Modell Länge >0 lambda/2
                    geoParams(0) = Replace(geoParams(0), "_EX", "")
                    geoParams(2) = "1"
                    geoParams(9) = "0.01"
                    x0 = CDbl(geoParams(3))
                    y0 = CDbl(geoParams(4))
                    z0 = CDbl(geoParams(5))
                    x = CDbl(geoParams(6))
                    y = CDbl(geoParams(7))
                    z = CDbl(geoParams(8))
                    laenge = Math.Sqrt((x - x0) ^ 2 + (y - y0) ^ 2 + (z - z0) ^ 2)
                    laengeLambdaViertel = laenge / lambda_min_verschoben
                    If laengeLambdaViertel <= Min_Segmet_Anzahl_Quellen Then laengeLambdaViertel = Min_Segmet_Anzahl_Quellen
                    geoParams(2) = laengeLambdaViertel
                    geoParams(9) = (laenge * 0.1).ToString("0.0000") 'Einhelitlicher Radius der kl Elemete da Seg >= 10
                    geoParams(9) = "1e-3"
                    geoParams(9) = Me.TextBox_Anschlußdurchmesser.Text
                    arrText.Add(geoParams(0) & trenn_char & geoParams(1) & trenn_char & geoParams(2) & trenn_char & geoParams(3) & trenn_char & geoParams(4) & trenn_char & geoParams(5) & trenn_char & geoParams(6) & trenn_char & geoParams(7) & trenn_char & geoParams(8) & trenn_char & geoParams(9))

            End Select

        Next
        'Boden Parameter
        Dim TumGroundFlag As String
        TumGroundFlag = "1"

        ' The first child of the ground node must exist. "freespace" gives 0, and any other text,
        ' including perfect ground, keeps 1.
        If Me.TreeView_3D.Nodes.Item(Treeview_3D_GND_Plane).Nodes(0).Text = "freespace" Then TumGroundFlag = "0"
        If Me.TreeView_3D.Nodes.Item(Treeview_3D_GND_Plane).Nodes(0).Text = "perfectly conducting ground" Then TumGroundFlag = "1"


        'Boden
        arrText.Add("GE" & trenn_char & TumGroundFlag)

        'Induktivitäs modell
        Dim EX As Integer
        Dim itag_alt As Integer
        Dim NS_alt As Integer
        Dim R As String
        Dim L As String
        Dim C As String

        ' The LD and EX cards take the tag the GW pass gave, from the text after the last ":".
        For Each t In Modell_GeometrieData


            ' Each entry is "<node fields>,vergebener Tag :<tag>geometrieData<GW_LD fields>".
            ' Splitting on the marker separates the load values from the wire coordinates.
            geoParams = Split(t, "geometrieData", , CompareMethod.Binary)
            ' The text after the last ":" in the first part is the tag just given. Earlier
            ' suffixes on a re-run Name come before it, so they never win.
            itag = Mid(geoParams(0), InStrRev(geoParams(0), ":") + 1)
            Dim geoParams0 = geoParams(0).Split(",")
            ' The load type goes into EX: 0 for series RLC here, and 1 for anything else, which
            ' the else branch treats as parallel.
            If geoParams0(1) = "RLC_Ser" Then
                NS = 1
                NS_alt = 1
                EX = 0
                ' Values are the field text with their prefix removed. Example: "R_Ser50" gives
                ' "50", and the voltage source's "L_Ser0" gives "0".
                R = Replace(geoParams0(10), "R_Ser", "")
                L = Replace(geoParams0(11), "L_Ser", "")
                C = Replace(geoParams0(12), "C_Ser", "")

                If geoParams.Length > 1 Then
                    geoParams0 = geoParams(1).Split(",")

                    x0 = CDbl(geoParams0(3))
                    y0 = CDbl(geoParams0(4))
                    z0 = CDbl(geoParams0(5))
                    x = CDbl(geoParams0(6))
                    y = CDbl(geoParams0(7))
                    z = CDbl(geoParams0(8))


                    laenge = Math.Sqrt((x - x0) ^ 2 + (y - y0) ^ 2 + (z - z0) ^ 2)
                    laengeLambdaViertel = laenge / lambda_min_verschoben

                    If laengeLambdaViertel <= Min_Segmet_Anzahl_RLC Then laengeLambdaViertel = Min_Segmet_Anzahl_RLC

                End If
                itag_alt = itag
                ' The segment count is recomputed the same way the GW card did it, then halved and
                ' rounded so the load sits on the middle segment. Example: 10 segments put it on
                ' segment 5, and 11 give 5.5, which rounds to 6.
                If laengeLambdaViertel >= 2 Then
                    NS = laengeLambdaViertel / 2
                    NS_alt = laengeLambdaViertel / 2
                Else
                    NS = 1
                    NS_alt = 1
                End If

            Else
                ' The parallel branch reads geoParams(1) without a length check, so these entries
                ' must carry the "geometrieData" part.
                NS = 1
                NS_alt = 1
                EX = 1
                R = Replace(geoParams0(10), "R_Par", "")
                L = Replace(geoParams0(11), "L_Par", "")
                C = Replace(geoParams0(12), "C_Par", "")
                geoParams0 = geoParams(1).Split(",")

                x0 = CDbl(geoParams0(3))
                y0 = CDbl(geoParams0(4))
                z0 = CDbl(geoParams0(5))
                x = CDbl(geoParams0(6))
                y = CDbl(geoParams0(7))
                z = CDbl(geoParams0(8))

                laenge = Math.Sqrt((x - x0) ^ 2 + (y - y0) ^ 2 + (z - z0) ^ 2)
                laengeLambdaViertel = laenge / lambda_min_verschoben
                If laengeLambdaViertel <= Min_Segmet_Anzahl_RLC Then laengeLambdaViertel = Min_Segmet_Anzahl_RLC
                itag_alt = itag
                If laengeLambdaViertel >= 2 Then
                    NS = laengeLambdaViertel / 2
                    NS_alt = laengeLambdaViertel / 2
                Else
                    NS = 1
                    NS_alt = 1
                End If

            End If
            ' Each LD card lists the type, the tag, the same segment as first and last segment,
            ' then R, L and C as text.
            arrText.Add("LD" & trenn_char & EX & trenn_char & itag_alt & trenn_char & NS & trenn_char & NS_alt & trenn_char & R & trenn_char & L & trenn_char & C)

            itag += 1

        Next


        Dim TumGroundType As String
        ' Ground flags on the GN card: "freespace" gives -1, perfect ground gives 1, and 1 is also
        ' the value when the text matches neither.
        TumGroundType = "1"

        'Boden
        If Me.TreeView_3D.Nodes.Item(Treeview_3D_GND_Plane).Nodes(0).Text = "freespace" Then TumGroundType = "-1"
        If Me.TreeView_3D.Nodes.Item(Treeview_3D_GND_Plane).Nodes(0).Text = "perfectly conducting ground" Then TumGroundType = "1"


        'Boden
        arrText.Add("GN" & trenn_char & TumGroundType)

        ' EK sits after the GN card and before the excitations.
        arrText.Add("EK")

        Dim quell_Typ As String = " " '0 für Spg quelle , 4 für Strom quelle
        Dim itagCA As String = " "
        Dim NS_CA As String = " "
        Dim NS_alt_CA As String = " "
        Dim spgCA_re As String = " "
        Dim spgCA_im As String = " "
        Dim st_re As String = " "
        Dim st_im As String = " "

        ' Each source entry yields one EX card, using the tag read back from its entry.
        For Each t In Modell_GeometrieData_Quellen

            geoParams = Split(t, "geometrieData", , CompareMethod.Binary)
            itag = Mid(geoParams(0), InStrRev(geoParams(0), ":") + 1)
            Dim geoParams0 = geoParams(0).Split(",")
            ' Voltage sources use type 0 and excite the middle segment of their excitation wire,
            ' found the same way as for loads.
            If geoParams0(1) = "Spannung" Then

                quell_Typ = "0"
                itagCA = itag
                NS_CA = "1"
                NS_alt_CA = "1"
                Dim amplitude = Replace(geoParams0(11), "Amplitude", "")
                Dim phase = Replace(geoParams0(12), "Phase", "")
                ' Amplitude (field 11) and phase (field 12) are joined with "i" for
                ' Mag_lin_Phase_in_re_im_complex, and re_complex and im_complex split the result
                ' into the two value fields.
                spgCA_re = re_complex(Mag_lin_Phase_in_re_im_complex(amplitude & "i" & phase))
                spgCA_im = im_complex(Mag_lin_Phase_in_re_im_complex(amplitude & "i" & phase))
                st_re = "0"
                st_im = "0"
                If geoParams.Length > 1 Then
                    geoParams0 = geoParams(1).Split(",")
                    x0 = CDbl(geoParams0(3))
                    y0 = CDbl(geoParams0(4))
                    z0 = CDbl(geoParams0(5))
                    x = CDbl(geoParams0(6))
                    y = CDbl(geoParams0(7))
                    z = CDbl(geoParams0(8))

                    laenge = Math.Sqrt((x - x0) ^ 2 + (y - y0) ^ 2 + (z - z0) ^ 2)
                    laengeLambdaViertel = laenge / lambda_min_verschoben

                    If laengeLambdaViertel <= Min_Segmet_Anzahl_Quellen Then laengeLambdaViertel = Min_Segmet_Anzahl_Quellen
                End If
                If laengeLambdaViertel >= 2 Then
                    NS_CA = CInt(laengeLambdaViertel / 2)
                    NS_alt_CA = CInt(laengeLambdaViertel / 2)
                Else
                    NS_CA = "1"
                    NS_alt_CA = "1"
                End If

            End If
            ' Current sources use type 4 with segment fields 1 and 0 and the same amplitude and
            ' phase conversion.
            If geoParams0(1) = "Strom" Then

                quell_Typ = "4"
                itagCA = itag
                NS_CA = "1"
                NS_alt_CA = "0"
                Dim amplitude = Replace(geoParams0(11), "Amplitude", "")
                Dim phase = Replace(geoParams0(12), "Phase", "")
                spgCA_re = re_complex(Mag_lin_Phase_in_re_im_complex(amplitude & "i" & phase))
                spgCA_im = im_complex(Mag_lin_Phase_in_re_im_complex(amplitude & "i" & phase))
                st_re = "0"
                st_im = "0"


            End If

            ' The card values are declared outside the loop, so an entry that matches neither
            ' source type repeats the previous entry's values.
            arrText.Add("EX" & trenn_char & quell_Typ & trenn_char & itagCA & trenn_char & NS_CA & trenn_char & NS_alt_CA & trenn_char & spgCA_re & trenn_char & spgCA_im & trenn_char & st_re & trenn_char & st_im)

            itag += 1

        Next
        'Einzelfrequenz
        Dim fre = frequenz_Punkt.ToString("0.000")

        ' One frequency, frequenz_Punkt with three decimals, is requested. The fixed RP card after
        ' it asks for 19 theta by 73 phi points at 5° steps from −90° and 0°, that is theta −90…0
        ' and phi 0…360.
        arrText.Add("FR" & trenn_char & "0" & trenn_char & "0" & trenn_char & tumin & trenn_char & tumin & trenn_char & fre & trenn_char & "0")

        'raumpunkt

        arrText.Add("RP 0 19 73 1003 -90 0 5 5")
        ' EN closes the deck, and a trailing empty string is added after it.
        arrText.Add("EN")
        arrText.Add("")

    End Sub

    ''' <summary>
    ''' Adds the Name of each descendant of n, not n itself, depth-first with parents before
    ''' children, to the shared list the caller passes in.
    ''' </summary>
    Sub TreeView_3D_Modell_Liste_für_NEC_Input(ByRef n As TreeNode, ByRef Modell_Liste_für_NEC_Input As ArrayList)
        Dim m As TreeNode

        For Each m In n.Nodes
            Modell_Liste_für_NEC_Input.Add(m.Name)
            TreeView_3D_Modell_Liste_für_NEC_Input(m, Modell_Liste_für_NEC_Input)
        Next
    End Sub
    ''' <summary>
    ''' Asks for confirmation, then removes the selected tree node along with its subtree.
    ''' </summary>
    Private Sub ToolStripMenuItem_delete_results_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem_delete_results.Click
        Dim Ergebnis As Integer
        Ergebnis = Windows.Forms.MessageBox.Show("sollen die Daten für " & Me.TreeView_3D.SelectedNode.Text & "gelöscht werden", "?", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        ' Any answer except No, which in this Yes/No box means Yes, removes the node.
        If Ergebnis <> System.Windows.Forms.DialogResult.No Then
            Me.TreeView_3D.Nodes.Remove(Me.TreeView_3D.SelectedNode)
        End If
    End Sub

End Class
