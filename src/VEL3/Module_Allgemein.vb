' Helper routines for string and number handling, with no shared state between them. SplitInParts
' cuts a string into fixed-length chunks. FindePräfix turns a Double into an engineering-prefixed
' display text. my_round rounds up or down, at the leading digit for values below one.
' wandle_text_mit_n_p_f_in_ENG rewrites prefixed number text into e-notation, and
' Prüfe_Knoten_Name makes a name unique among a tree node's children.
Option Strict Off
Option Explicit On

Module Module_Allgemein


    Public Function SplitInParts(s As String, partLength As Integer) As IEnumerable(Of String)
        If String.IsNullOrEmpty(s) Then
            Throw New ArgumentNullException("String cannot be null or empty.")
        End If

        If partLength <= 0 Then
            Throw New ArgumentException("Split length has to be positive.")
        End If

        ' The part count is the length divided by partLength, rounded up, and the last part takes
        ' whatever remains. For example, "abcdefg" with length 3 gives "abc", "def", "g". The
        ' argument checks run at call time, but the substrings are only built when the result is
        ' enumerated.
        Return Enumerable.Range(0, CInt(Math.Ceiling(CDbl(s.Length) / partLength))) _
                         .Select(Function(i) s.Substring(i * partLength, If((s.Length - i * partLength) >= partLength, partLength, Math.Abs(s.Length - i * partLength))))
    End Function

    Public Function FindePräfix(Wert As Double) As String
        Dim E, I As Integer
        Dim prafix As String, voruber As Boolean
        If Wert = 0 Then
            prafix = ""
            FindePräfix = Format(Wert, "0.000") & " " & prafix
            Exit Function
        End If
        ' These checks must stay ahead of the scaling loops. Infinity stays infinite when
        ' multiplied by 0.001, so the loop would never end. With NaN every comparison is false, so
        ' the negative branch's second loop would never end either.
        If Not IsNumeric(Wert) Then
            FindePräfix = "unendl."
            Exit Function
        End If
        If CStr(Wert) = "1.#INF" Then
            FindePräfix = "unendl."
            Exit Function
        End If
        If CStr(Wert) = "+unendlich" Then
            FindePräfix = "unendl."
            Exit Function
        End If
        If CStr(Wert) = "-1.#IND" Then
            FindePräfix = "unendl."
            Exit Function
        End If
        If CStr(Wert) = "n. def." Or Double.IsNaN(Wert) Or Double.IsInfinity(Wert) Then
            FindePräfix = "unendl."
            Exit Function
        End If
        E = 0
        prafix = ""
        If Wert = 0 Then GoTo b
        ''auf anzeigewert umrechnen
        If Wert > 0 Then
            While (Wert < 1)
                Wert = Wert * 1000
                E = E - 1
            End While
            Try


                While (Wert >= 1000)
                    Wert = Wert * 0.001
                    E = E + 1
                End While
            Catch ex As Exception
                Wert = Wert
            End Try
        Else
            While (Wert > -1)
                Wert = Wert * 1000
                E = E - 1
            End While
            While Not (Wert > -1000)
                Wert = Wert * 0.001
                E = E + 1
            End While
        End If
b:
        ' "Meg" keeps mega apart from "m" for milli. When E is beyond ±8, the scaled number is
        ' returned with an empty prefix.
        Select Case E
            Case -8
                prafix = "y"    'yocto

            Case -7
                prafix = "z"    'zepto

            Case -6
                prafix = "a"    'atto

            Case -5
                prafix = "f"    'femto

            Case -4
                prafix = "p"    'piko

            Case -3
                prafix = "n"    'nano

            Case -2
                prafix = "u"    'mikro

            Case -1
                prafix = "m"    'milli

            Case 0
                prafix = ""     '1

            Case 1    'KILO
                prafix = "K"

            Case 2
                prafix = "Meg"

            Case 3
                prafix = "G"

            Case 4
                prafix = "T"

            Case 5
                prafix = "P"

            Case 6
                prafix = "E"

            Case 7
                prafix = "Z"

            Case 8
                prafix = "Y"

        End Select
        FindePräfix = Format(Wert, "0.000") & " " & prafix
    End Function
    Public Function my_round(wert As Double, Auf_Ab As String, faktor As Double) As Decimal
        If (Auf_Ab <> "auf" AndAlso Auf_Ab <> "ab") Then
            MessageBox.Show("falscher rundungsaufruf ", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        ' A mode other than "auf" or "ab" only shows the message. zw_wert then keeps the input, so
        ' the value comes back unchanged.
        Dim Wert_dez As Decimal = wert
        Dim vor_der_umrechnung, typ
        vor_der_umrechnung = Math.Sign(Wert_dez)
        Dim exp As String
        Dim zw_wert As String = wert
        ' The exponent is read from scientific notation. For example, 0.0234 gives E-002, so exp
        ' is 0.01. Rounding up then gives 2.34 → 3 → 0.03, and rounding down gives 0.02.
        Dim FirstArray() As String = Wert_dez.ToString("E").Split("E")
        exp = (10 ^ FirstArray(1))
        If Auf_Ab = "auf" Then
            If Wert_dez < 1 Then
                Wert_dez = Wert_dez * (1 / exp)
                Wert_dez = Math.Ceiling(Wert_dez)
                zw_wert = Wert_dez * exp
            Else
                ' Values of one or more are rounded to whole numbers, not to their leading digit.
                zw_wert = Math.Ceiling(Wert_dez)
            End If
        End If
        If Auf_Ab = "ab" Then
            If Wert_dez < 1 Then
                Wert_dez = Wert_dez * (1 / exp)
                Wert_dez = Math.Floor(Wert_dez)
                zw_wert = Wert_dez * exp
            Else
                zw_wert = Math.Floor(Wert_dez)
            End If
        End If
        Wert_dez = zw_wert
        Return Wert_dez
    End Function
    Public Function wandle_text_mit_n_p_f_in_ENG(zahl As String) As String
        Dim wieder_zahl As String
        Dim V As Integer
        wieder_zahl = zahl
        ' Prefixes are checked in a fixed order and the first match replaces all of its
        ' occurrences. "Meg" must come before "M", and "M" before the case-sensitive "m". For
        ' example, "4,7k" gives "4.7e3" and "2Meg" gives "2e6".
        zahl = Replace(zahl, ",", ".")
        zahl = Replace(zahl, "µ", "u")

        ' Only k and g are matched without regard to case, by lowering the whole string before
        ' replacing.
        If InStr(zahl, "k") <> 0 Or InStr(zahl, "K") <> 0 Then
            zahl = zahl.ToLower
            wieder_zahl = Replace(zahl, "k", "e3")
            Return wieder_zahl
        End If
        If InStr(zahl, "Meg") <> 0 Then
            wieder_zahl = Replace(zahl, "Meg", "e6")
            Return wieder_zahl
        End If
        If InStr(zahl, "M") <> 0 Then
            wieder_zahl = Replace(zahl, "M", "e6")
            Return wieder_zahl
        End If
        If InStr(zahl, "g") <> 0 Or InStr(zahl, "G") <> 0 Then
            zahl = zahl.ToLower
            wieder_zahl = Replace(zahl, "g", "e9")
            Return wieder_zahl
        End If
        If InStr(zahl, "m") <> 0 Then
            wieder_zahl = Replace(zahl, "m", "e-3")
            Return wieder_zahl
        End If
        If InStr(zahl, "u") <> 0 Then
            wieder_zahl = Replace(zahl, "u", "e-6")
            Return wieder_zahl
        End If
        If InStr(zahl, "n") <> 0 Then
            wieder_zahl = Replace(zahl, "n", "e-9")
            Return wieder_zahl
        End If
        If InStr(zahl, "p") <> 0 Then
            wieder_zahl = Replace(zahl, "p", "e-12")
            Return wieder_zahl
        End If
        If InStr(zahl, "f") <> 0 Then
            wieder_zahl = Replace(zahl, "f", "e-15")
            Return wieder_zahl
        End If
        If InStr(zahl, "a") <> 0 Then
            wieder_zahl = Replace(zahl, "a", "e-18")
            Return wieder_zahl
        End If
        If InStr(zahl, "z") <> 0 Then
            wieder_zahl = Replace(zahl, "z", "e-21")
            Return wieder_zahl
        End If
        wieder_zahl = zahl
        Return wieder_zahl
    End Function
    Public Function Prüfe_Knoten_Name(suche_in_Knoten As TreeNode, Knotenname As String) As String
        Dim n As TreeNode
        Dim gefunden As Boolean
        Dim Name_1() As String
        ReDim Name_1(0)
        ' After each child the array grows by one, so it always ends with an extra unset slot.
        For Each n In suche_in_Knoten.Nodes
            Name_1(UBound(Name_1)) = n.Text
            ReDim Preserve Name_1(UBound(Name_1) + 1)
        Next
        ' "_1" is appended until no sibling has the same text. For example, with children "R1" and
        ' "R1_1", the name "R1" becomes "R1_1_1". DoEvents keeps the interface responsive while
        ' this repeats.
        Do
            gefunden = False
            For i As Integer = 0 To UBound(Name_1)
                If Name_1(i) = Knotenname Then
                    Knotenname = Name_1(i) & "_1"
                    gefunden = True
                    Exit For
                End If
            Next
            Application.DoEvents()
        Loop While gefunden = True
        Prüfe_Knoten_Name = Knotenname
    End Function
End Module
