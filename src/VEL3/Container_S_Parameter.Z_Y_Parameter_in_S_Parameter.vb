Imports Microsoft.Win32
Imports VEL_3D
Imports MathNet.Numerics
Imports System.Numerics


Partial Public Class Container_S_Parameter
    Inherits System.Windows.Forms.Form

    '-------------------------------------------------------------------------------------------------------
    'zwei ports, zweiport (immer 4 paraameter, da working ueberflüssig)
    Public Sub Z_Y_Parameter_in_S_Parameter(ByVal soll_Knoten_erzeugt_werden As Boolean, ByVal Knoten_mit_Daten As My_S_Parameter_Node, ByVal Knoten_iD_Nummer As Integer, ByVal Ziel_impedanz As Double)

        ' Converts the port matrix stored under Knoten_mit_Daten into scattering parameters
        ' normalised to Ziel_impedanz, one matrix per frequency point. The "Z" and "Y" branches
        ' are the same except for the formula line, so a change to one branch has to be repeated
        ' in the other. Tags other than "Z" and "Y" fall to Case Else and do nothing, and no
        ' result node is created.
        Select Case Knoten_mit_Daten.Tag
            'impedanzmatrix wird in streuparameter umgewandelt
            Case "Z"
                'hier kommt es weger falscher sortierung zu fehlern, wenn es parameter gibt, die sich innerhalb einer 1.1a Tran similations darstellung befinden.
                '1.1, 1.2, 1.3
                '2.1, 2.2, 2.3
                '3.1, 3.2, 3.3
                Dim mutterknoten As My_S_Parameter_Node
                Dim Child As My_S_Parameter_Node
                Dim daten_anzahl As Integer
                Dim knoten_anzahl As Integer
                If soll_Knoten_erzeugt_werden = True Then
                    ' The message list is cleared only when a new node is created. When a result
                    ' is recalculated, earlier messages stay in the list.
                    Nachrichten_ListView_S_Par.Items.Clear()
                    'der knoten, der zum selektierten knoten am meisten links liegt ist gesucht und kommt hier in die variable Q_Input
                    'hier muss nach den Z-Parametern gesucht werden
                    TreeView_S_parameter.SelectedNode = Knoten_mit_Daten 'markiere den ausgewählten knoten
                    mutterknoten = Knoten_mit_Daten
                Else
                    'hier geht es um einen ergebnisknoten...suche nach der childnodes eines bereits markierten knotens
                    mutterknoten = Knoten_mit_Daten
                    'hier steht dann der neue knoten selektiert da
                    TreeView_S_parameter.SelectedNode = Knoten_mit_Daten 'markiere den ausgewählten knotenknoten
                End If
                Child = mutterknoten.FirstNode
                System.Threading.Thread.Sleep(100)
                Panel4.Refresh()
                lbl_Fortschritt_S_Parameter.Top = 50
                lbl_Fortschritt_S_Parameter.Left = 10
                lbl_Fortschritt_S_Parameter.Height = 20
                lbl_Fortschritt_S_Parameter.Width = 500
                ProgressBar_S_Parameter.Top = lbl_Fortschritt_S_Parameter.Top + 25
                ProgressBar_S_Parameter.Left = 20
                ProgressBar_S_Parameter.Height = 10
                ProgressBar_S_Parameter.Width = 75
                lbl_Fortschritt_S_Parameter.Visible = True
                ProgressBar_S_Parameter.Visible = True
                System.Threading.Thread.Sleep(100)
                lbl_Fortschritt_S_Parameter.Text = "berechne S- Parameter start..."
                lbl_Fortschritt_S_Parameter.Refresh()
                'suche nach den zugehörigen input Q und output Q knoten
                'er sucht ein input und ein output node raus, diese sind X-Werte und steuern die anzahl der y-werte bei der berechnung.      
                'anzahl der childnodes (y-werte) ermitteln: es ist die UBound der qx-nodes
                knoten_anzahl = TreeView_S_parameter.SelectedNode.GetNodeCount(False) - 1
                'anzahl der X-messpunkte: entspricht der wurzel der childnode anzahl
                daten_anzahl = Math.Sqrt(CDbl(TreeView_S_parameter.SelectedNode.GetNodeCount(False)))
                'wir legen ein s-parameter array an, das ist genauso groß wie ein ergebnis array
                'das bedeutet, es wird das erste childnode mit qx-daten gesucht und in variable Input_Q_node übergeben
                'dann wird der index der matrixX_werte weitergezählt, die anzahl ergibt sich aus der länge der X-daten
                Dim ubound_data As Integer
                ubound_data = UBound(Child.x_data_Node, 1)
                'jetzt sind 2 komplett gefüllte Matrixen x und y
                Dim YZ_werte(ubound_data, knoten_anzahl, 1) As Decimal
                'hinzu kommen 5 parameter (dB, Grad, magnitude ,real imaginary), die wir extra berechnen müssen
                Dim S_Werte(ubound_data, knoten_anzahl, 4) As Decimal
                Dim X_Matrix(ubound_data) As Decimal
                'hier die getrennten y-werte für den realteil und den imaginärteil
                Dim y_werte_COMPLEX As System.Numerics.Complex
                knoten_anzahl = 0
                'laufe durch sämtliche child nodes theoretisch ist immer input und output vorhanden
                For Each Child In TreeView_S_parameter.SelectedNode.Nodes
                    For X_zaehler = 0 To ubound_data
                        ' X_Matrix is rewritten by every child, so after the loop it holds the
                        ' last child's x values. The children are expected to share one frequency
                        ' axis.
                        X_Matrix(X_zaehler) = Child.x_data_Node(X_zaehler) 'übertrage daten sauber
                        YZ_werte(X_zaehler, knoten_anzahl, 0) = Child.y_data_Node_RE(X_zaehler)
                        YZ_werte(X_zaehler, knoten_anzahl, 1) = Child.y_data_Node_IM(X_zaehler)
                    Next
                    knoten_anzahl = knoten_anzahl + 1
                Next
                'die streuparameter berechnet
                'ermittle die normierung der parameter s zu z_referenz
                'also s-parameter = (z_err - z_referenz ) / (z_err + z_referenz )
                'greife auf impedanzmatrix aus messung zu und normiere die s-paramter zur z_referenz
                'das ist die tatsaechliche impedanz, bei der gemessen wurde
                Dim I_Matrix_Z_normiert As MathNet.Numerics.LinearAlgebra.Complex32.Matrix = MathNet.Numerics.LinearAlgebra.Matrix(Of Complex32).Build.Random(daten_anzahl, daten_anzahl)
                Dim Identitymatrix_einsen As New Complex(1.0, 0)
                Dim I_Matrix_normiert As MathNet.Numerics.LinearAlgebra.Complex32.Matrix = MathNet.Numerics.LinearAlgebra.Matrix(Of Complex32).Build.DenseDiagonal(daten_anzahl, daten_anzahl, Identitymatrix_einsen)
                'balkendiagramm setzen
                ProgressBar_S_Parameter.Minimum = 0
                ProgressBar_S_Parameter.Maximum = UBound(YZ_werte, 1)

                Dim indexA As Integer
                Dim indexB As Integer
                ' Declared as Object, so batch(indexA, indexB) and its .Real and .Imaginary are
                ' resolved at run time against the result matrix.
                Dim batch As Object
                For X_zaehler = 0 To ubound_data
                    ' Pending window messages are processed here, so user input on the form can
                    ' run while the calculation is still in progress.
                    My.Application.DoEvents()

                    indexA = 0
                    indexB = 0
                    For Y_zaehler = 0 To UBound(YZ_werte, 2)
                        ' The Decimal parts are widened to Double. The assignment that follows
                        ' stores them in the single-precision matrix.
                        y_werte_COMPLEX = New Complex(YZ_werte(X_zaehler, Y_zaehler, 0), YZ_werte(X_zaehler, Y_zaehler, 1))
                        'fülle die matrixen
                        I_Matrix_Z_normiert(indexA, indexB) = y_werte_COMPLEX

                        ' Children fill the matrix column by column, so child k goes to row k Mod
                        ' daten_anzahl and column k \ daten_anzahl. With 4 children the order is
                        ' (0,0), (1,0), (0,1), (1,1). The tree must therefore list S11, S21, S12,
                        ' S22 in that order.
                        If (Y_zaehler + 1) Mod daten_anzahl = 0 Then ' Spaltenumbruch
                            indexA = 0
                            indexB = indexB + 1
                        Else
                            indexA = indexA + 1
                        End If
                    Next
                    ' S = (Z/Z0 - I)(Z/Z0 + I)^-1 with Z0 = Ziel_impedanz. For a one-port with Z =
                    ' 100 and Z0 = 50 this gives (2 - 1)/(2 + 1) = 1/3, which is about -9.54 dB.
                    ' Ziel_impedanz must be nonzero here, because 1/0 in Double gives infinity and
                    ' does not raise an exception.
                    batch = ((1 / Ziel_impedanz) * I_Matrix_Z_normiert - I_Matrix_normiert) * ((1 / Ziel_impedanz) * I_Matrix_Z_normiert + I_Matrix_normiert).Inverse

                    'aus den einzelnen matrixen kann nun eine matrix errechnet werden
                    indexA = 0
                    indexB = 0
                    Try
                        'wir sind an den spalten matrixelement interessiert beim streuparameter
                        For Y_zaehler = 0 To UBound(YZ_werte, 2)
                            'cast von complex32 zu complex und interpretation
                            'in der mitte spiegelung
                            If Double.IsNaN(batch(indexA, indexB).Real) Or Double.IsNaN(batch(indexA, indexB).Imaginary) Then
                                'wenn matrix singulär, ist Gl. nicht lösbar und der Anwender wird gewarnt
                                S_Werte(X_zaehler, Y_zaehler, 0) = 1.0E+21
                                S_Werte(X_zaehler, Y_zaehler, 1) = 0
                                S_Werte(X_zaehler, Y_zaehler, 2) = 0
                                S_Werte(X_zaehler, Y_zaehler, 3) = 0
                                S_Werte(X_zaehler, Y_zaehler, 4) = 0
                                'Meldungen ausgeben
                                '4: Error

                                'neue dBuV Nachricht zusammenstellen
                                Nachricht_short_text_dBuv = "Matrix Singular for frequency : S" & CStr(indexA + 1) & CStr(indexB + 1) & " @ f:" & wandle_Zahl_in_m_u_n_p(X_Matrix(X_zaehler) * 1000000.0) & "Hz"
                                Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
                                Nachricht_symbol_dBuv = 4

                                'Nachrichten Liste gefüllt
                                Meine_Nachricht_S_Par(Nachrichten_ListView_S_Par, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
                            Else
                                'das daten array ist ein double array, welches wir von dem komplexen wert S_complex füllen
                                'dieser wert wird umgewandelt somit kann nichts schief gehen
                                'batch ist vom typ complex32 und wird hier in complex umgewandelt
                                Dim S_complex As New Complex(batch(indexA, indexB).Real, batch(indexA, indexB).Imaginary)

                                'cast von complex32 zu complex und interpretation
                                S_Werte(X_zaehler, Y_zaehler, 0) = CDec(20 * System.Math.Log10(System.Math.Max(S_complex.Magnitude, Double.Epsilon))) '20log(Rf)                  '---->imp dB
                                ' Complex.Phase is in radians in (-pi, pi], so the stored angle
                                ' lies between -180 and 180 degrees.
                                S_Werte(X_zaehler, Y_zaehler, 1) = CDec((180.0 / System.Math.PI) * S_complex.Phase) '=WENN(E3<0;E3+360;E3)*PI()/180  '---->imp degree
                                S_Werte(X_zaehler, Y_zaehler, 2) = CDec(S_complex.Magnitude) 'Magnitude
                                S_Werte(X_zaehler, Y_zaehler, 3) = CDec(S_complex.Real) 'Realpart
                                S_Werte(X_zaehler, Y_zaehler, 4) = CDec(S_complex.Imaginary) 'Imaginarypart

                            End If
                            If (Y_zaehler + 1) Mod daten_anzahl = 0 Then ' Spaltenumbruch
                                indexA = 0
                                indexB = indexB + 1
                            Else
                                indexA = indexA + 1
                            End If
                        Next
                    Catch ex As Exception
                        ' The Catch block overwrites the entries of the frequency row from the
                        ' failing entry on with the values of the previous frequency. Entries
                        ' already written in the Try block are kept. At the first frequency
                        ' (X_zaehler = 0) the remaining entries keep their zeros.
                        Dim Fehler_index As Integer = indexB * daten_anzahl + indexA
                        For Y_zaehler = 0 To UBound(YZ_werte, 2)
                            If X_zaehler > 0 AndAlso Y_zaehler >= Fehler_index Then
                                S_Werte(X_zaehler, Y_zaehler, 0) = S_Werte(X_zaehler - 1, Y_zaehler, 0)
                                S_Werte(X_zaehler, Y_zaehler, 1) = S_Werte(X_zaehler - 1, Y_zaehler, 1)
                                S_Werte(X_zaehler, Y_zaehler, 2) = S_Werte(X_zaehler - 1, Y_zaehler, 2)
                                S_Werte(X_zaehler, Y_zaehler, 3) = S_Werte(X_zaehler - 1, Y_zaehler, 3)
                                S_Werte(X_zaehler, Y_zaehler, 4) = S_Werte(X_zaehler - 1, Y_zaehler, 4)
                            End If
                            'weiterzählen
                            'erhöhe die indexe A und B grobschlächtig
                            If (Y_zaehler + 1) Mod daten_anzahl = 0 Then ' Spaltenumbruch
                                indexA = 0
                                indexB = indexB + 1
                            Else
                                indexA = indexA + 1
                            End If
                        Next

                        'neue dBuV Nachricht zusammenstellen
                        Nachricht_short_text_dBuv = "division durch null in line  ! " & X_zaehler
                        Nachricht_full_text_dBuv = "division durch null in line  ! " & X_zaehler
                        Nachricht_symbol_dBuv = 4

                        'Nachrichten Liste gefüllt
                        Meine_Nachricht_S_Par(Nachrichten_ListView_S_Par, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
                    End Try
                    ProgressBar_S_Parameter.Value = X_zaehler
                    ProgressBar_S_Parameter.Refresh()
                Next
                System.Threading.Thread.Sleep(50)
                lbl_Fortschritt_S_Parameter.Text = "berechne S- Parameter ende..."
                lbl_Fortschritt_S_Parameter.Refresh()
                System.Threading.Thread.Sleep(50)
                ProgressBar_S_Parameter.Visible = False
                lbl_Fortschritt_S_Parameter.Visible = False

                'knoten eintragen S-Parameter
                'neuen knoten erzeugen, mit daten füllen
                If soll_Knoten_erzeugt_werden = True Then

                    'über den parentende_S_par wird der vorgangsknoten übergeben
                    erzeuge_aus_berechneten_S_Parameter_einen_neuen_Knoten(mutterknoten, X_Matrix, S_Werte, "S", daten_anzahl, "", True, 0, "")
                    TreeView_S_parameter.Focus()
                    With TreeView_S_parameter
                        'die selektion aufheben, da die selektion durch daten_browser.reset_listbox ermittelt wird
                        .SelectedNode = Nothing
                    End With
                Else

                    'über den parentende_S_par wird der vorgangsknoten übergeben
                    erzeuge_aus_berechneten_S_Parameter_einen_neuen_Knoten(mutterknoten, X_Matrix, S_Werte, "S", daten_anzahl, "", False, Knoten_iD_Nummer, "")
                    TreeView_S_parameter.Focus()
                    With TreeView_S_parameter
                        'die selektion aufheben, da die selektion durch daten_browser.reset_listbox ermittelt wird
                        .SelectedNode = Nothing
                    End With
                End If
                TreeView_S_parameter.Focus()
                With TreeView_S_parameter
                    'die selektion aufheben, da die selektion durch daten_browser.reset_listbox ermittelt wird
                    .SelectedNode = Nothing
                End With

            Case "Y"
                'stelle die folgende matrix dar
                '1.1, 1.2, 1.3
                '2.1, 2.2, 2.3
                '3.1, 3.2, 3.3
                Dim mutterknoten As My_S_Parameter_Node
                Dim Child As My_S_Parameter_Node
                Dim daten_anzahl As Integer
                Dim knoten_anzahl As Integer
                If soll_Knoten_erzeugt_werden = True Then
                    Nachrichten_ListView_S_Par.Items.Clear()
                    'der knoten, der zum selektierten knoten am meisten links liegt ist gesucht und kommt hier in die variable Q_Input
                    'hier muss nach den Z-Parametern gesucht werden
                    TreeView_S_parameter.SelectedNode = Knoten_mit_Daten 'markiere den ausgewählten knoten
                    mutterknoten = Knoten_mit_Daten
                Else
                    'hier geht es um einen ergebnisknoten...suche nach der childnodes eines bereits markierten knotens
                    mutterknoten = Knoten_mit_Daten
                    'hier steht dann der neue knoten selektiert da
                    TreeView_S_parameter.SelectedNode = Knoten_mit_Daten 'markiere den ausgewählten knotenknoten
                End If
                Child = mutterknoten.FirstNode
                System.Threading.Thread.Sleep(100)
                Panel4.Refresh()
                lbl_Fortschritt_S_Parameter.Top = 50
                lbl_Fortschritt_S_Parameter.Left = 10
                lbl_Fortschritt_S_Parameter.Height = 20
                lbl_Fortschritt_S_Parameter.Width = 500
                ProgressBar_S_Parameter.Top = lbl_Fortschritt_S_Parameter.Top + 25
                ProgressBar_S_Parameter.Left = 20
                ProgressBar_S_Parameter.Height = 10
                ProgressBar_S_Parameter.Width = 75
                lbl_Fortschritt_S_Parameter.Visible = True
                ProgressBar_S_Parameter.Visible = True
                System.Threading.Thread.Sleep(100)
                lbl_Fortschritt_S_Parameter.Text = "berechne S- Parameter start..."
                lbl_Fortschritt_S_Parameter.Refresh()
                'suche nach den zugehörigen input Q und output Q knoten
                'er sucht ein input und ein output node raus, diese sind X-Werte und steuern die anzahl der y-werte bei der berechnung.      
                'anzahl der childnodes (y-werte) ermitteln: es ist die UBound der qx-nodes
                knoten_anzahl = TreeView_S_parameter.SelectedNode.GetNodeCount(False) - 1
                'anzahl der X-messpunkte: entspricht der wurzel der childnode anzahl
                daten_anzahl = Math.Sqrt(CDbl(TreeView_S_parameter.SelectedNode.GetNodeCount(False)))
                'wir legen ein s-parameter array an, das ist genauso groß wie ein ergebnis array
                'das bedeutet, es wird das erste childnode mit qx-daten gesucht und in variable Input_Q_node übergeben
                'dann wird der index der matrixX_werte weitergezählt, die anzahl ergibt sich aus der länge der X-daten
                Dim ubound_data As Integer
                ubound_data = UBound(Child.x_data_Node, 1)
                'jetzt sind 2 komplett gefüllte Matrixen x und y
                Dim YZ_werte(ubound_data, knoten_anzahl, 1) As Decimal
                'hinzu kommen 5 parameter (dB, Grad, magnitude ,real imaginary), die wir extra berechnen müssen
                Dim S_Werte(ubound_data, knoten_anzahl, 4) As Decimal
                Dim X_Matrix(ubound_data) As Decimal
                'hier die getrennten y-werte für den realteil und den imaginärteil
                Dim y_werte_COMPLEX As System.Numerics.Complex
                knoten_anzahl = 0
                'laufe durch sämtliche child nodes theoretisch ist immer input und output vorhanden
                For Each Child In TreeView_S_parameter.SelectedNode.Nodes
                    For X_zaehler = 0 To ubound_data
                        X_Matrix(X_zaehler) = Child.x_data_Node(X_zaehler) 'übertrage daten sauber
                        YZ_werte(X_zaehler, knoten_anzahl, 0) = Child.y_data_Node_RE(X_zaehler)
                        YZ_werte(X_zaehler, knoten_anzahl, 1) = Child.y_data_Node_IM(X_zaehler)
                    Next
                    knoten_anzahl = knoten_anzahl + 1
                Next
                'die streuparameter berechnet
                'ermittle die normierung der parameter s zu z_referenz
                'also s-parameter = (z_err - z_referenz ) / (z_err + z_referenz )
                'greife auf impedanzmatrix aus messung zu und normiere die s-paramter zur z_referenz
                'das ist die tatsaechliche impedanz, bei der gemessen wurde
                Dim I_Matrix_Z_normiert As MathNet.Numerics.LinearAlgebra.Complex32.Matrix = MathNet.Numerics.LinearAlgebra.Matrix(Of Complex32).Build.Random(daten_anzahl, daten_anzahl)
                Dim Identitymatrix_einsen As New Complex(1.0, 0)
                Dim I_Matrix_normiert As MathNet.Numerics.LinearAlgebra.Complex32.Matrix = MathNet.Numerics.LinearAlgebra.Matrix(Of Complex32).Build.DenseDiagonal(daten_anzahl, daten_anzahl, Identitymatrix_einsen)

                'balkendiagramm setzen
                ProgressBar_S_Parameter.Minimum = 0
                ProgressBar_S_Parameter.Maximum = UBound(YZ_werte, 1)

                Dim indexA As Integer
                Dim indexB As Integer
                Dim batch As Object
                For X_zaehler = 0 To ubound_data
                    My.Application.DoEvents()

                    indexA = 0
                    indexB = 0
                    For Y_zaehler = 0 To UBound(YZ_werte, 2)
                        y_werte_COMPLEX = New Complex(YZ_werte(X_zaehler, Y_zaehler, 0), YZ_werte(X_zaehler, Y_zaehler, 1))
                        'fülle die matrixen
                        I_Matrix_Z_normiert(indexA, indexB) = y_werte_COMPLEX

                        If (Y_zaehler + 1) Mod daten_anzahl = 0 Then ' Spaltenumbruch
                            indexA = 0
                            indexB = indexB + 1
                        Else
                            indexA = indexA + 1
                        End If
                    Next
                    ' Admittance form S = (I - Z0*Y)(I + Z0*Y)^-1. For Y = 0.01 and Z0 = 50 this
                    ' gives (1 - 0.5)/(1 + 0.5) = 1/3, the same result as a 100 ohm impedance in
                    ' the Z case. With Ziel_impedanz = 0 the result is the identity matrix.
                    batch = (I_Matrix_normiert - Ziel_impedanz * I_Matrix_Z_normiert) * (I_Matrix_normiert + Ziel_impedanz * I_Matrix_Z_normiert).Inverse

                    'aus den einzelnen matrixen kann nun eine matrix errechnet werden
                    indexA = 0
                    indexB = 0
                    Try
                        'wir sind an den spalten matrixelement interessiert beim streuparameter
                        For Y_zaehler = 0 To UBound(YZ_werte, 2)
                            'cast von complex32 zu complex und interpretation
                            'cast von complex32 zu complex und interpretation
                            'in der mitte spiegelung
                            If Double.IsNaN(batch(indexA, indexB).Real) Or Double.IsNaN(batch(indexA, indexB).Imaginary) Then
                                'wenn matrix singulär, ist Gl. nicht lösbar und der Anwender wird gewarnt
                                S_Werte(X_zaehler, Y_zaehler, 0) = 1.0E+21
                                S_Werte(X_zaehler, Y_zaehler, 1) = 0
                                S_Werte(X_zaehler, Y_zaehler, 2) = 0
                                S_Werte(X_zaehler, Y_zaehler, 3) = 0
                                S_Werte(X_zaehler, Y_zaehler, 4) = 0
                                'Meldungen ausgeben
                                '4: Error

                                'neue dBuV Nachricht zusammenstellen
                                Nachricht_short_text_dBuv = "Matrix Singular for frequency : S" & CStr(indexA + 1) & CStr(indexB + 1) & " @ f:" & wandle_Zahl_in_m_u_n_p(X_Matrix(X_zaehler) * 1000000.0) & "Hz"
                                Nachricht_full_text_dBuv = Nachricht_short_text_dBuv
                                Nachricht_symbol_dBuv = 4

                                'Nachrichten Liste gefüllt
                                Meine_Nachricht_S_Par(Nachrichten_ListView_S_Par, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
                            Else
                                'das daten array ist ein double array, welches wir von dem komplexen wert S_complex füllen
                                'dieser wert wird umgewandelt somit kann nichts schief gehen
                                'batch ist vom typ complex32 und wird hier in complex umgewandelt
                                Dim S_complex As New Complex(batch(indexA, indexB).Real, batch(indexA, indexB).Imaginary)

                                'cast von complex32 zu complex und interpretation
                                S_Werte(X_zaehler, Y_zaehler, 0) = CDec(20 * System.Math.Log10(System.Math.Max(S_complex.Magnitude, Double.Epsilon))) '20log(Rf)                  '---->imp dB
                                S_Werte(X_zaehler, Y_zaehler, 1) = CDec((180.0 / System.Math.PI) * S_complex.Phase) '=WENN(E3<0;E3+360;E3)*PI()/180  '---->imp degree
                                S_Werte(X_zaehler, Y_zaehler, 2) = CDec(S_complex.Magnitude) 'Magnitude
                                S_Werte(X_zaehler, Y_zaehler, 3) = CDec(S_complex.Real) 'Realpart
                                S_Werte(X_zaehler, Y_zaehler, 4) = CDec(S_complex.Imaginary) 'Imaginarypart
                            End If
                            If (Y_zaehler + 1) Mod daten_anzahl = 0 Then ' Spaltenumbruch
                                indexA = 0
                                indexB = indexB + 1
                            Else
                                indexA = indexA + 1
                            End If
                        Next
                    Catch ex As Exception
                        Dim Fehler_index As Integer = indexB * daten_anzahl + indexA
                        For Y_zaehler = 0 To UBound(YZ_werte, 2)
                            If X_zaehler > 0 AndAlso Y_zaehler >= Fehler_index Then
                                S_Werte(X_zaehler, Y_zaehler, 0) = S_Werte(X_zaehler - 1, Y_zaehler, 0)
                                S_Werte(X_zaehler, Y_zaehler, 1) = S_Werte(X_zaehler - 1, Y_zaehler, 1)
                                S_Werte(X_zaehler, Y_zaehler, 2) = S_Werte(X_zaehler - 1, Y_zaehler, 2)
                                S_Werte(X_zaehler, Y_zaehler, 3) = S_Werte(X_zaehler - 1, Y_zaehler, 3)
                                S_Werte(X_zaehler, Y_zaehler, 4) = S_Werte(X_zaehler - 1, Y_zaehler, 4)
                            End If
                            'weiterzählen
                            'erhöhe die indexe A und B grobschlächtig
                            If (Y_zaehler + 1) Mod daten_anzahl = 0 Then ' Spaltenumbruch
                                indexA = 0
                                indexB = indexB + 1
                            Else
                                indexA = indexA + 1
                            End If
                        Next
                        'neue dBuV Nachricht zusammenstellen
                        Nachricht_short_text_dBuv = "division durch null in line  ! " & X_zaehler
                        Nachricht_full_text_dBuv = "division durch null in line  ! " & X_zaehler
                        Nachricht_symbol_dBuv = 4

                        'Nachrichten Liste gefüllt
                        Meine_Nachricht_S_Par(Nachrichten_ListView_S_Par, Nachricht_symbol_dBuv, Nachricht_short_text_dBuv, Nachricht_full_text_dBuv)
                    End Try
                    ProgressBar_S_Parameter.Value = X_zaehler
                    ProgressBar_S_Parameter.Refresh()
                Next
                System.Threading.Thread.Sleep(50)
                lbl_Fortschritt_S_Parameter.Text = "berechne S- Parameter ende..."
                lbl_Fortschritt_S_Parameter.Refresh()
                System.Threading.Thread.Sleep(50)
                ProgressBar_S_Parameter.Visible = False
                lbl_Fortschritt_S_Parameter.Visible = False
                'knoten eintragen S-Parameter
                'neuen knoten erzeugen, mit daten füllen
                If soll_Knoten_erzeugt_werden = True Then

                    'über den parentende_S_par wird der vorgangsknoten übergeben
                    erzeuge_aus_berechneten_S_Parameter_einen_neuen_Knoten(mutterknoten, X_Matrix, S_Werte, "S", daten_anzahl, "", True, 0, "")
                    TreeView_S_parameter.Focus()
                    With TreeView_S_parameter
                        'die selektion aufheben, da die selektion durch daten_browser.reset_listbox ermittelt wird
                        .SelectedNode = Nothing
                    End With
                Else

                    'über den parentende_S_par wird der vorgangsknoten übergeben
                    erzeuge_aus_berechneten_S_Parameter_einen_neuen_Knoten(mutterknoten, X_Matrix, S_Werte, "S", daten_anzahl, "", False, Knoten_iD_Nummer, "")
                    TreeView_S_parameter.Focus()
                    With TreeView_S_parameter
                        'die selektion aufheben, da die selektion durch daten_browser.reset_listbox ermittelt wird
                        .SelectedNode = Nothing
                    End With
                End If
                TreeView_S_parameter.Focus()
                With TreeView_S_parameter
                    'die selektion aufheben, da die selektion durch daten_browser.reset_listbox ermittelt wird
                    .SelectedNode = Nothing
                End With
            Case Else
        End Select
    End Sub


End Class
