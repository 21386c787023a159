' Holds two helpers for the model form: one turns tab-separated x/y text into a point set mirrored
' about x = 0, the other fits a polynomial to a node's x and y1 data and reports the result. The
' fit reads its degree, variable name, decimal limit and two checkboxes from form controls. It
' writes the polynomial and its term-by-term antiderivative as text into two text boxes, and
' evaluates the curve either at the node's own x values or on a grid set in Modelle_Melde_Fenster.
' It then passes coefficients, curve and text to Erzeuge_Unterknoten_Kondensator_Ergebnis. The two
' methods share no state and can be called in any order.
Partial Public Class Container_Modelle
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the text's leading numeric rows plus their mirror image as "x&lt;Tab&gt;y" lines
    ''' joined by CrLf, or an empty string when the first row is not numeric.
    ''' </summary>
    Public Function Spiegel_Daten_aus_Textbox(ByVal TextBox_In As TextBox) As String

        Dim zaehler As Integer = 0
        Dim Gespiegelt As String = ""
        Dim zerlegt As String()
        Dim z
        Dim s


        ' Splitting on all three line-break forms with RemoveEmptyEntries drops blank lines, so
        ' they neither end the data block nor count as rows.
        Dim seperator As String() = New String(2) {vbCrLf, vbCr, vbLf}
        zerlegt = TextBox_In.Text.Split(seperator, StringSplitOptions.RemoveEmptyEntries)

        ' Counts rows only up to the first one whose first field is not numeric, so any rows after
        ' a header or text line are ignored.
        For z = 0 To UBound(zerlegt)
            ' A numeric row without a tab yields a one-element array, and reading s(1) further
            ' down then throws.
            s = zerlegt(z).Split(vbTab)
            If Not IsNumeric(s(0)) Then Exit For
            zaehler += 1
        Next

        If zaehler = 0 Then Return Gespiegelt
        ' For n counted rows My_data has n columns and data has 2n-1, because the mirrored and
        ' original halves share one middle column.
        Dim My_data(1, zaehler - 1) As Double ' x und y-Array
        Dim data(1, UBound(My_data, 2) * 2) As Double 'x und y- Array doppelt gespiegelt (1.Spalte x-Koordinate, 2.SPalte y-Koordinate)
        zaehler = 0

        For z = 0 To UBound(My_data, 2)
            s = zerlegt(z).Split(vbTab)
            If Not IsNumeric(s(0)) Then Exit For
            ' Assigning the string fields to Double relies on implicit conversion, which follows
            ' the current culture's number format.
            My_data(0, z) = s(0)
            My_data(1, z) = s(1)
            ' Originals go into columns n-1 to 2n-2 of data; the mirror loop below fills columns 0
            ' to n-1.
            data(0, z + UBound(My_data, 2)) = s(0)
            data(1, z + UBound(My_data, 2)) = s(1)
        Next

        ' Runs after the copy loop, so the shared middle column ends up holding -x(0) and y(0).
        ' Example: x = 0, 1, 2 with y = a, b, c gives x = -2, -1, 0, 1, 2 with y = c, b, a, b, c.
        For z = 0 To UBound(My_data, 2)
            data(0, z) = My_data(0, UBound(My_data, 2) - z) * -1.0
            data(1, z) = My_data(1, UBound(My_data, 2) - z)
        Next

        ' The text is built in a temporary TextBox that is never shown; only its Text value is
        ' returned.
        Dim Textbox_Begrenzt As New TextBox
        For z = 0 To UBound(data, 2)
            Textbox_Begrenzt.Text = Textbox_Begrenzt.Text & data(0, z) & vbTab & data(1, z) & vbCrLf
        Next
        Gespiegelt = Textbox_Begrenzt.Text

        Return Gespiegelt

    End Function



    ''' <summary>
    ''' Fits a polynomial of the degree in Modelle_Kondensator_TextBox2 to n's x and y1 arrays,
    ''' formats it and its antiderivative, evaluates the fitted curve and stores everything through
    ''' Erzeuge_Unterknoten_Kondensator_Ergebnis.
    ''' </summary>
    Sub Suche_Funktion_Polynom(ByVal n As My_Modelle_Node)


        ' The guard checks the form field aktueller_Node_Kondensator, not the parameter n, which
        ' is used unchecked below.
        If Not IsNothing(aktueller_Node_Kondensator) Then


            Dim Regression_Object As New RegressionObject
            Dim i As Integer
            ' The text converts implicitly to the degree, so non-numeric input throws here before
            ' any output is cleared.
            Regression_Object.Degree = Modelle_Kondensator_TextBox2.Text
            Dim xstep As Integer
            Dim x_fit As Double
            Dim ncoeff As Integer


            ' Loops over the x array's bounds, so the y1 array must be at least as long as it.
            For i = 0 To UBound(n.Modelle_x_data_Node, 1)
                Regression_Object.XYAdd((n.Modelle_x_data_Node(i)), (n.Modelle_y1_data_Node(i)))
            Next


            ' Each coefficient i is written as sign, absolute value, "*", the variable name from
            ' TextBox6, "^" and i. Example: coefficients 2 and -3 with variable U give
            ' "+2*U^0-3*U^1". CheckBox1 limits the decimals to the count in TextBox7.
            If Modelle_Kondensator_CheckBox2.Checked = False Then
                Modelle_Kondensator_TextBox1.Clear()

                For i = 0 To Regression_Object.Degree - 0 Step 1
                    ' Only a strictly positive sign gets "+", so a zero coefficient is written as
                    ' "-0".
                    If Math.Sign(Regression_Object(i)) = 1 Then
                        If Modelle_Kondensator_CheckBox1.Checked = False Then
                            Modelle_Kondensator_TextBox1.AppendText("+" & Math.Abs(Regression_Object(i)) & "*" & Modelle_Kondensator_TextBox6.Text & "^" & i)
                        Else
                            Modelle_Kondensator_TextBox1.AppendText("+" & Zahl_NachkommaStellen_Begrenzen(Math.Abs(Regression_Object(i)), Modelle_Kondensator_TextBox7.Text) & "*" & Modelle_Kondensator_TextBox6.Text & "^" & i)
                        End If
                    Else
                        If Modelle_Kondensator_CheckBox1.Checked = False Then
                            Modelle_Kondensator_TextBox1.AppendText("-" & Math.Abs(Regression_Object(i)) & "*" & Modelle_Kondensator_TextBox6.Text & "^" & i)
                        Else
                            Modelle_Kondensator_TextBox1.AppendText("-" & Zahl_NachkommaStellen_Begrenzen(Math.Abs(Regression_Object(i)), Modelle_Kondensator_TextBox7.Text) & "*" & Modelle_Kondensator_TextBox6.Text & "^" & i)
                        End If
                    End If
                Next
            Else 'gerade x-Potenzen
                Modelle_Kondensator_TextBox1.Clear()

                ' Even-power mode skips odd i in the text. The regression itself still fits every
                ' power up to Degree, so the even-only output drops the odd coefficients after the
                ' fit.
                For i = 0 To Regression_Object.Degree Step 1
                    If ((i Mod 2) = 0) Then
                        If Math.Sign(Regression_Object(i)) = 1 Then
                            If Modelle_Kondensator_CheckBox1.Checked = False Then
                                Modelle_Kondensator_TextBox1.AppendText("+" & Math.Abs(Regression_Object(i)) & "*" & Modelle_Kondensator_TextBox6.Text & "^" & i)
                            Else
                                Modelle_Kondensator_TextBox1.AppendText("+" & Zahl_NachkommaStellen_Begrenzen(Math.Abs(Regression_Object(i)), Modelle_Kondensator_TextBox7.Text) & "*" & Modelle_Kondensator_TextBox6.Text & "^" & i)
                            End If
                        Else
                            If Modelle_Kondensator_CheckBox1.Checked = False Then
                                Modelle_Kondensator_TextBox1.AppendText("-" & Math.Abs(Regression_Object(i)) & "*" & Modelle_Kondensator_TextBox6.Text & "^" & i)
                            Else
                                Modelle_Kondensator_TextBox1.AppendText("-" & Zahl_NachkommaStellen_Begrenzen(Math.Abs(Regression_Object(i)), Modelle_Kondensator_TextBox7.Text) & "*" & Modelle_Kondensator_TextBox6.Text & "^" & i)
                            End If
                        End If
                    End If
                Next
            End If


            ' Writes the term-by-term antiderivative: coefficient c at power i becomes
            ' c*x**(i+1)/(i+1). Example: 2 at i = 1 gives "+2*U**2/2". This text uses "**" for
            ' powers, while TextBox1 uses "^".
            If Modelle_Kondensator_CheckBox2.Checked = False Then
                Modelle_Kondensator_TextBox8.Clear()
                Modelle_Kondensator_TextBox8.AppendText("Q=")
                For i = 0 To Regression_Object.Degree - 0 Step 1
                    If Math.Sign(Regression_Object(i)) = 1 Then
                        If Modelle_Kondensator_CheckBox1.Checked = False Then
                            Modelle_Kondensator_TextBox8.AppendText("+" & Math.Abs(Regression_Object(i)) & "*" & Modelle_Kondensator_TextBox6.Text & "**" & i + 1 & "/" & i + 1)
                        Else
                            Modelle_Kondensator_TextBox8.AppendText("+" & Zahl_NachkommaStellen_Begrenzen(Math.Abs(Regression_Object(i)), Modelle_Kondensator_TextBox7.Text) & "*" & Modelle_Kondensator_TextBox6.Text & "**" & i + 1 & "/" & i + 1)
                        End If
                    Else
                        If Modelle_Kondensator_CheckBox1.Checked = False Then
                            Modelle_Kondensator_TextBox8.AppendText("-" & Math.Abs(Regression_Object(i)) & "*" & Modelle_Kondensator_TextBox6.Text & "**" & i + 1 & "/" & i + 1)
                        Else
                            Modelle_Kondensator_TextBox8.AppendText("-" & Zahl_NachkommaStellen_Begrenzen(Math.Abs(Regression_Object(i)), Modelle_Kondensator_TextBox7.Text) & "*" & Modelle_Kondensator_TextBox6.Text & "**" & i + 1 & "/" & i + 1)
                        End If
                    End If
                Next
            Else 'gerade x-Potenzen
                Modelle_Kondensator_TextBox8.Clear()
                Modelle_Kondensator_TextBox8.AppendText("Q=")
                For i = 0 To Regression_Object.Degree Step 1
                    If ((i Mod 2) = 0) Then
                        If Math.Sign(Regression_Object(i)) = 1 Then
                            If Modelle_Kondensator_CheckBox1.Checked = False Then
                                Modelle_Kondensator_TextBox8.AppendText("+" & Math.Abs(Regression_Object(i)) & "*" & Modelle_Kondensator_TextBox6.Text & "**" & i + 1 & "/" & i + 1)
                            Else
                                Modelle_Kondensator_TextBox8.AppendText("+" & Zahl_NachkommaStellen_Begrenzen(Math.Abs(Regression_Object(i)), Modelle_Kondensator_TextBox7.Text) & "*" & Modelle_Kondensator_TextBox6.Text & "**" & i + 1 & "/" & i + 1)
                            End If
                        Else
                            If Modelle_Kondensator_CheckBox1.Checked = False Then
                                Modelle_Kondensator_TextBox8.AppendText("-" & Math.Abs(Regression_Object(i)) & "*" & Modelle_Kondensator_TextBox6.Text & "**" & i + 1 & "/" & i + 1)
                            Else
                                Modelle_Kondensator_TextBox8.AppendText("-" & Zahl_NachkommaStellen_Begrenzen(Math.Abs(Regression_Object(i)), Modelle_Kondensator_TextBox7.Text) & "*" & Modelle_Kondensator_TextBox6.Text & "**" & i + 1 & "/" & i + 1)
                            End If
                        End If
                    End If
                Next
            End If


            'y-Werte Fit Funktion aufzeichnen
            Dim fit_x() As Double = New Double(0) {}
            Dim fit_y() As Double = New Double(0) {}

            ' When the checkbox on the other form is set, the curve is sampled on an evenly spaced
            ' grid read from that form's text boxes instead of at the measured x values.
            If Modelle_Melde_Fenster.Modelle_Kondensator_X_Daten_Erzeugen_zum_Vergleich_CheckBox1.Checked = True Then 'Hilfsdaten
                Dim x_start As Double = Modelle_Melde_Fenster.Modelle_Kondensator_X_Start_TextBox1.Text
                Dim x_ende As Double = Modelle_Melde_Fenster.Modelle_Kondensator_X_Ende_TextBox1.Text
                Dim x_schritt As Double = Modelle_Melde_Fenster.Modelle_Kondensator_X_Step_TextBox1.Text

                ' The number of intervals is rounded by CInt, so the grid has xstep+1 points.
                ' Example: start 0, end 1 and step 0.25 give xstep = 4 and points 0, 0.25, 0.5,
                ' 0.75, 1. A step of zero makes the quotient infinite, and CInt then throws.
                xstep = CInt((x_ende - x_start) / x_schritt)

                x_fit = x_start

                ReDim fit_x(xstep)
                ReDim fit_y(xstep)

                For i = 0 To xstep

                    fit_x(i) = x_fit
                    fit_y(i) = 0

                    For ncoeff = 0 To Regression_Object.Degree() Step 1
                        ' Each curve value is the sum of coefficient(k) * x^k over all k from 0 to
                        ' Degree.
                        fit_y(i) = fit_y(i) + Regression_Object(ncoeff) * fit_x(i) ^ ncoeff
                    Next ncoeff
                    x_fit += x_schritt
                Next i


                ' In even-power mode the grid is walked again and every value is recomputed from
                ' the even coefficients only, so the full-polynomial values above are overwritten.
                If Modelle_Kondensator_CheckBox2.Checked = True Then 'gerade x-Potenzen

                    x_fit = x_start

                    For i = 0 To xstep

                        fit_x(i) = x_fit
                        fit_y(i) = 0

                        For ncoeff = 0 To Regression_Object.Degree() Step 1

                            If ((ncoeff Mod 2) = 0) Then
                                fit_y(i) = fit_y(i) + Regression_Object(ncoeff) * fit_x(i) ^ ncoeff
                            End If

                        Next ncoeff
                        x_fit += x_schritt
                    Next i
                End If

            Else 'nur Stützpunkte
                ' Without the grid the curve is evaluated at each measured x value, so fit_x has
                ' the same length as the node's x data.
                ReDim fit_x(UBound(n.Modelle_x_data_Node, 1)) 'Stützpunkte
                ReDim fit_y(UBound(n.Modelle_x_data_Node, 1)) 'Funktionswerte

                For i = 0 To UBound(n.Modelle_x_data_Node, 1) 'Jeden x-Wert der Originaldaten (Stützpunkte) durchlaufen
                    fit_x(i) = (n.Modelle_x_data_Node(i))
                    fit_y(i) = 0

                    For ncoeff = 0 To Regression_Object.Degree() Step 1
                        fit_y(i) = fit_y(i) + Regression_Object(ncoeff) * fit_x(i) ^ ncoeff
                    Next ncoeff
                Next i

                ' The same even-only recomputation as in the grid case, applied at the measured
                ' points.
                If Modelle_Kondensator_CheckBox2.Checked = True Then 'Falls gerade Funktionen gewählt wurden, dann Funktionswerte entspechend berechnen
                    For i = 0 To UBound(n.Modelle_x_data_Node, 1) 'Jeden x-Wert der Originaldaten (Stützpunkte) durchlaufen
                        fit_x(i) = (n.Modelle_x_data_Node(i))
                        fit_y(i) = 0

                        For ncoeff = 0 To Regression_Object.Degree() Step 1

                            If ((ncoeff Mod 2) = 0) Then
                                fit_y(i) = fit_y(i) + Regression_Object(ncoeff) * fit_x(i) ^ ncoeff
                            End If

                        Next ncoeff
                    Next i
                End If

            End If


            ' The coefficients are copied into a plain array, indexed by power, to be passed on
            ' together with the curve, the antiderivative text and the degree text under the label
            ' "Poly Fit".
            Dim fitpark(Regression_Object.Degree) As Double


            For i = 0 To Regression_Object.Degree()
                fitpark(i) = Regression_Object(i)
            Next i

            'Fitkurve aufzeichnen

            Erzeuge_Unterknoten_Kondensator_Ergebnis(fitpark, fit_x, fit_y, "Poly Fit", n, Modelle_Kondensator_TextBox8.Text, Modelle_Kondensator_TextBox2.Text)

        End If
    End Sub

End Class
