''' <summary>
''' Farbumrechnung HSL → RGB (H, S, L je 0..1), für die Farbskala der 3D Legende.
''' </summary>
Public Class RGBHSL

    Public Class HSL
        Public H As Double
        Public S As Double
        Public L As Double
    End Class

    ''' <summary>
    ''' Each channel samples one hue curve, red at H+1/3, green at H and blue at H-1/3. For example,
    ''' H=0, S=1, L=0.5 give q=1 and p=0, which is pure red.
    ''' </summary>
    Public Shared Function HSL_to_RGB(hsl As HSL) As Color
        Dim q As Double = If(hsl.L < 0.5, hsl.L * (1 + hsl.S), hsl.L + hsl.S - hsl.L * hsl.S)
        Dim p As Double = 2 * hsl.L - q
        Return Color.FromArgb(Farbanteil(p, q, hsl.H + 1 / 3), Farbanteil(p, q, hsl.H), Farbanteil(p, q, hsl.H - 1 / 3))
    End Function

    Private Shared Function Farbanteil(p As Double, q As Double, t As Double) As Integer
        ' One wrap in each direction is enough to bring t into 0..1 when H lies within 0..1.
        If t < 0 Then t += 1
        If t > 1 Then t -= 1
        Dim v As Double
        If t < 1 / 6 Then
            v = p + (q - p) * 6 * t
        ElseIf t < 1 / 2 Then
            v = q
        ElseIf t < 2 / 3 Then
            v = p + (q - p) * (2 / 3 - t) * 6
        Else
            v = p
        End If
        Return CInt(Math.Round(v * 255))
    End Function
End Class
