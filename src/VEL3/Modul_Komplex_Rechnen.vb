''' <summary>
''' Does complex arithmetic and conversions between rectangular and polar form on numbers carried as
''' text, with the letter i separating two values. In rectangular form "3i4" means 3+4i; in polar
''' form the first value is a magnitude (linear or in dB) and the second an angle in degrees. Each
''' function splits its input on "i", converts the pieces to Double under the current culture,
''' computes, and joins the results back with "i" through ToString, so one call's output can be
''' passed straight to another. The dB readers first convert through
''' Mag_in_dB_Phase_nach_Mag_in_Lin_Phase, and every phase calculation uses the same
''' quadrant-corrected arctangent, giving degrees in (-180, 180]. No state is kept between calls.
''' </summary>
Module Modul_Komplex_Rechnen

    ''' <summary>
    ''' Converts "reiim" into "magiphase" with linear magnitude and phase in degrees, e.g. "-1i1"
    ''' gives about 1.414 and 135.
    ''' </summary>
    Public Function polar_complex(ByVal C1_in As String) As String
        Dim out As String = ""
        Dim Mag_ As Double
        Dim re_ As Double
        Dim im_ As Double

        Dim c1 As Object
        Dim Phase_ As Double
        Dim rad_nach_grad As Double

        rad_nach_grad = (180 / System.Math.PI)

        ' An input without "i" yields a single element, so reading index 1 throws; a negative part
        ' such as "-3i-4" still splits cleanly because only "i" is the separator.
        c1 = Split(C1_in, "i")
        re_ = c1(0)
        im_ = c1(1)

        'Mag=sqrt(x^2+y^2)
        'Ph=atan(y/x)*
        Mag_ = System.Math.Sqrt(re_ ^ 2 + im_ ^ 2)
        ' On the imaginary axis Atan would divide by zero, so the angle is set directly; the
        ' origin "0i0" falls into the Else branch and reports -90.
        If re_ = 0 Then
            If im_ > 0 Then
                Phase_ = 90
            Else
                Phase_ = -90
            End If
        Else
            If re_ > 0 Then
                Phase_ = System.Math.Atan((im_ / re_)) * rad_nach_grad
            Else
                ' Atan only covers -90 to 90 degrees, so left-half-plane results are shifted by
                ' 180: "-1i-1" gives atan(1)=45, minus 180 = -135, and "-1i0" gives 180.
                If im_ >= 0 Then
                    Phase_ = System.Math.Atan((im_ / re_)) * rad_nach_grad
                    Phase_ += 180
                Else
                    Phase_ = System.Math.Atan((im_ / re_)) * rad_nach_grad
                    Phase_ -= 180
                End If
            End If
        End If
        out = Mag_.ToString & "i" & Phase_.ToString

        Return out
    End Function


    ''' <summary>
    ''' Returns the imaginary part of a polar value whose magnitude is in dB, e.g. "20i90" becomes
    ''' 10 linear times sin(90°) = 10.
    ''' </summary>
    Public Function Mag_dB_Phase_in_im_complex(ByVal C1_in As String) As Double
        Dim out As Double = 0
        C1_in = Mag_in_dB_Phase_nach_Mag_in_Lin_Phase(C1_in)


        Dim c1 As Object
        Dim pi_über_180 As Double = 1

        pi_über_180 = Math.PI / 180

        c1 = Split(C1_in, "i")
        out = CDbl(c1(0)) * System.Math.Sin(pi_über_180 * CDbl(c1(1)))

        Return out
    End Function

    ''' <summary>
    ''' Returns the real part of a polar value whose magnitude is in dB.
    ''' </summary>
    Public Function Mag_dB_Phase_in_re_complex(ByVal C1_in As String) As Double
        Dim out As Double = 0



        ' The marker texts are replaced by ±1000 dB before parsing so CDbl can read them; +1000 dB
        ' then becomes 10^50 linear in the next step.
        If InStr(C1_in, "+unendlich") <> 0 Then
            C1_in = Replace(C1_in, "+unendlich", "1000")
        End If
        If InStr(C1_in, "-unendlich") <> 0 Then
            C1_in = Replace(C1_in, "-unendlich", "-1000")
        End If


        C1_in = Mag_in_dB_Phase_nach_Mag_in_Lin_Phase(C1_in)


        Dim c1 As Object
        Dim pi_über_180 As Double = 1

        pi_über_180 = Math.PI / 180

        c1 = Split(C1_in, "i")
        out = CDbl(c1(0)) * System.Math.Cos(pi_über_180 * CDbl(c1(1)))

        Return out
    End Function

    ''' <summary>
    ''' Turns a dB-magnitude polar value into rectangular "reiim" text; the angle is taken in
    ''' degrees and scaled by pi/180 before Cos and Sin.
    ''' </summary>
    Public Function Mag_dB_Phase_in_re_im_complex(ByVal C1_in As String) As String
        Dim out As String = ""
        C1_in = Mag_in_dB_Phase_nach_Mag_in_Lin_Phase(C1_in)


        Dim c1 As Object
        Dim real As Double
        Dim imag As Double
        Dim pi_über_180 As Double = 1

        pi_über_180 = Math.PI / 180

        c1 = Split(C1_in, "i")

        'Re(Mag*e(Phase1*i))=Mag*cos(Phase1)+Mag*sin(Phase1)*i

        real = CDbl(c1(0)) * System.Math.Cos(pi_über_180 * CDbl(c1(1)))
        imag = CDbl(c1(0)) * System.Math.Sin(pi_über_180 * CDbl(c1(1)))

        out = real.ToString & "i" & imag.ToString

        Return out
    End Function

    ''' <summary>
    ''' Converts only the magnitude from dB to linear with 10^(dB/20), e.g. "40i30" gives "100i30";
    ''' the phase text after "i" is copied unchanged without being parsed.
    ''' </summary>
    Public Function Mag_in_dB_Phase_nach_Mag_in_Lin_Phase(ByVal C1_in As String) As String
        Dim out As String = ""
        Dim c1 As Object
        c1 = Split(C1_in, "i")
        out = 10 ^ (CDbl(c1(0)) / 20) & "i" & c1(1)
        ' c1(0) in dB => es gilt: MagInLin = 10^(MagInDB/20)
        ' Phase1(1)=Phase1

        Return out
    End Function

    ''' <summary>
    ''' Adds two rectangular values part by part, e.g. "1i2" and "3i4" give "4i6".
    ''' </summary>
    Public Function add_complex(ByVal C1_in As String, ByVal C2_in As String) As String
        Dim out As String = ""
        Dim re_1 As Double
        Dim im_1 As Double
        Dim re_2 As Double
        Dim im_2 As Double

        Dim c1 As Object

        c1 = Split(C1_in, "i")
        re_1 = CDbl(c1(0))
        im_1 = CDbl(c1(1))
        c1 = Split(C2_in, "i")
        re_2 = CDbl(c1(0))
        im_2 = CDbl(c1(1))

        out = (re_1 + re_2).ToString & "i" & (im_1 + im_2).ToString

        Return out
    End Function

    ''' <summary>
    ''' Returns the linear magnitude sqrt(re²+im²), converted implicitly from Double to String, e.g.
    ''' "3i4" gives "5".
    ''' </summary>
    Public Function abs_complex(ByVal C1_in As String) As String
        Dim out As String = ""
        Dim re_1 As Double
        Dim im_1 As Double

        Dim c1 As Object

        c1 = Split(C1_in, "i")
        re_1 = CDbl(c1(0))
        im_1 = CDbl(c1(1))

        'Mag=sqrt(x^2+y^2)
        out = (Math.Sqrt(re_1 ^ 2 + im_1 ^ 2))

        Return out
    End Function


    ''' <summary>
    ''' Subtracts the second rectangular value from the first, part by part.
    ''' </summary>
    Public Function sub_complex(ByVal C1_in As String, ByVal C2_in As String) As String
        Dim out As String = ""
        Dim re_1 As Double
        Dim im_1 As Double
        Dim re_2 As Double
        Dim im_2 As Double

        Dim c1 As Object

        c1 = Split(C1_in, "i")
        re_1 = CDbl(c1(0))
        im_1 = CDbl(c1(1))
        c1 = Split(C2_in, "i")
        re_2 = CDbl(c1(0))
        im_2 = CDbl(c1(1))

        out = (re_1 - re_2).ToString & "i" & (im_1 - im_2).ToString
        Return out
    End Function


    ''' <summary>
    ''' Multiplies via (a+bi)(c+di) = (ac-bd) + (ad+bc)i; "1i2" times "3i4" gives "-5i10".
    ''' </summary>
    Public Function mul_complex(ByVal C1_in As String, ByVal C2_in As String) As String
        Dim out As String = ""
        Dim re_1 As Double
        Dim im_1 As Double
        Dim re_2 As Double
        Dim im_2 As Double

        Dim c1 As Object

        c1 = Split(C1_in, "i")
        re_1 = CDbl(c1(0))
        im_1 = CDbl(c1(1))
        c1 = Split(C2_in, "i")
        re_2 = CDbl(c1(0))
        im_2 = CDbl(c1(1))

        out = (re_1 * re_2 - im_1 * im_2).ToString & "i" & (re_1 * im_2 + re_2 * im_1).ToString
        Return out
    End Function

    ''' <summary>
    ''' Divides by multiplying with the conjugate of the divisor and dividing by its squared
    ''' magnitude; "1i0" over "0i1" gives "0i-1". A divisor of "0i0" makes the denominator zero, so
    ''' Double division returns NaN or infinity instead of raising an exception.
    ''' </summary>
    Public Function div_complex(ByVal C1_in As String, ByVal C2_in As String) As String
        Dim out As String = ""
        Dim re_1 As Double
        Dim im_1 As Double
        Dim re_2 As Double
        Dim im_2 As Double

        Dim c1 As Object

        c1 = Split(C1_in, "i")
        re_1 = CDbl(c1(0))
        im_1 = CDbl(c1(1))
        c1 = Split(C2_in, "i")
        re_2 = CDbl(c1(0))
        im_2 = CDbl(c1(1))


        out = ((re_1 * re_2 + im_1 * im_2) / (re_2 ^ 2 + im_2 ^ 2)).ToString & "i" & ((re_2 * im_1 - re_1 * im_2) / (re_2 ^ 2 + im_2 ^ 2)).ToString
        Return out
    End Function


    ''' <summary>
    ''' Same as polar_complex except the magnitude is 20·log10 of the linear value, so "3i4" gives
    ''' about 13.98 dB; a zero magnitude gives negative infinity from Log10.
    ''' </summary>
    Public Function re_im_nach_Mag_dB_Phase_Complex(ByVal C1_in As String) As String
        Dim out As String = ""
        Dim c1 As Object
        Dim re_ As Double
        Dim im_ As Double

        Dim Phase_ As Double
        Dim Mag_ As Double
        Dim rad_nach_grad As Double

        rad_nach_grad = (180 / System.Math.PI)

        c1 = Split(C1_in, "i")
        re_ = c1(0)
        im_ = c1(1)

        'Mag=sqrt(x^2+y^2)
        'Ph=atan(y/x)*
        Mag_ = 20 * System.Math.Log10(System.Math.Sqrt(re_ ^ 2 + im_ ^ 2))
        If re_ = 0 Then
            If im_ > 0 Then
                Phase_ = 90
            Else
                Phase_ = -90
            End If
        Else
            If re_ > 0 Then
                Phase_ = System.Math.Atan((im_ / re_)) * rad_nach_grad
            Else
                If im_ >= 0 Then
                    Phase_ = System.Math.Atan((im_ / re_)) * rad_nach_grad
                    Phase_ += 180
                Else
                    Phase_ = System.Math.Atan((im_ / re_)) * rad_nach_grad
                    Phase_ -= 180
                End If
            End If
        End If
        out = Mag_.ToString & "i" & Phase_.ToString

        Return out
    End Function

    ''' <summary>
    ''' Returns only the linear magnitude as a Double, unlike abs_complex, which returns text.
    ''' </summary>
    Public Function re_im_nach_Mag_Lin_Complex(ByVal C1_in As String) As Double
        Dim out As Double = 0
        Dim c1 As Object
        Dim re_ As Double
        Dim im_ As Double

        Dim Mag_ As Double

        c1 = Split(C1_in, "i")
        re_ = c1(0)
        im_ = c1(1)

        'Mag=sqrt(x^2+y^2)
        Mag_ = System.Math.Sqrt(re_ ^ 2 + im_ ^ 2)
        out = Mag_

        Return out
    End Function

    ''' <summary>
    ''' Returns only the dB magnitude, 20·log10(sqrt(re²+im²)).
    ''' </summary>
    Public Function re_im_nach_Mag_DB_Complex(ByVal C1_in As String) As Double
        Dim out As Double = 0
        Dim c1 As Object
        Dim re_ As Double
        Dim im_ As Double

        Dim Mag_ As Double

        c1 = Split(C1_in, "i")
        re_ = c1(0)
        im_ = c1(1)

        'Mag=sqrt(x^2+y^2)
        Mag_ = 20 * System.Math.Log10(System.Math.Sqrt(re_ ^ 2 + im_ ^ 2))
        out = Mag_

        Return out
    End Function

    ''' <summary>
    ''' Returns only the phase in degrees, using the same quadrant rules as polar_complex.
    ''' </summary>
    Public Function re_im_nach_Phase_Complex(ByVal C1_in As String) As Double
        Dim out As Double = 0
        Dim c1 As Object
        Dim re_ As Double
        Dim im_ As Double

        Dim Phase_ As Double
        Dim rad_nach_grad As Double

        rad_nach_grad = (180 / System.Math.PI)

        c1 = Split(C1_in, "i")
        re_ = c1(0)
        im_ = c1(1)

        'Ph=atan(y/x)*
        If re_ = 0 Then
            If im_ > 0 Then
                Phase_ = 90
            Else
                Phase_ = -90
            End If
        Else
            If re_ > 0 Then
                Phase_ = System.Math.Atan((im_ / re_)) * rad_nach_grad
            Else
                If im_ >= 0 Then
                    Phase_ = System.Math.Atan((im_ / re_)) * rad_nach_grad
                    Phase_ += 180
                Else
                    Phase_ = System.Math.Atan((im_ / re_)) * rad_nach_grad
                    Phase_ -= 180
                End If
            End If
        End If
        out = Phase_

        Return out
    End Function

    ''' <summary>
    ''' Produces the same "magiphase" result as polar_complex.
    ''' </summary>
    Public Function re_im_nach_Mag_Lin_Phase_Complex(ByVal C1_in As String) As String
        Dim out As String = ""
        Dim c1 As Object
        Dim re_ As Double
        Dim im_ As Double

        Dim Phase_ As Double
        Dim Mag_ As Double
        Dim rad_nach_grad As Double

        rad_nach_grad = (180 / System.Math.PI)

        c1 = Split(C1_in, "i")
        re_ = c1(0)
        im_ = c1(1)


        'Mag=sqrt(x^2+y^2)
        'Ph=atan(y/x)*
        Mag_ = System.Math.Sqrt(re_ ^ 2 + im_ ^ 2)
        If re_ = 0 Then
            If im_ > 0 Then
                Phase_ = 90
            Else
                Phase_ = -90
            End If
        Else
            If re_ > 0 Then
                Phase_ = System.Math.Atan((im_ / re_)) * rad_nach_grad
            Else
                If im_ >= 0 Then
                    Phase_ = System.Math.Atan((im_ / re_)) * rad_nach_grad
                    Phase_ += 180
                Else
                    Phase_ = System.Math.Atan((im_ / re_)) * rad_nach_grad
                    Phase_ -= 180
                End If
            End If
        End If
        out = Mag_.ToString & "i" & Phase_.ToString

        Return out
    End Function

    ''' <summary>
    ''' Turns a polar value with linear magnitude into rectangular text, e.g. "2i90" gives roughly 0
    ''' and 2, since Cos of pi/2 in Double is tiny but not exactly zero.
    ''' </summary>
    Public Function Mag_lin_Phase_in_re_im_complex(ByVal C1_in As String) As String
        Dim out As String = ""

        Dim c1 As Object
        Dim real As Double
        Dim imag As Double
        Dim pi_über_180 As Double = 1

        ' 2·pi/360 equals pi/180, the same degree-to-radian factor used elsewhere.
        pi_über_180 = 2 * Math.PI / 360

        c1 = Split(C1_in, "i")

        'Re(Mag*e(Phase1*i))=Mag*cos(Phase1)+Mag*sin(Phase1)*i

        real = CDbl(c1(0)) * System.Math.Cos(pi_über_180 * CDbl(c1(1)))
        imag = CDbl(c1(0)) * System.Math.Sin(pi_über_180 * CDbl(c1(1)))

        out = real.ToString & "i" & imag.ToString

        Return out
    End Function

    ''' <summary>
    ''' Both parts are parsed, so malformed text in the imaginary part still throws even though only
    ''' the real part is returned.
    ''' </summary>
    Public Function re_complex(ByVal C1_in As String) As String
        Dim out As String = ""

        Dim c1 As Object
        Dim real As Double
        Dim imag As Double

        c1 = Split(C1_in, "i")

        real = CDbl(c1(0))
        imag = CDbl(c1(1))

        out = real.ToString
        Return out
    End Function
    ''' <summary>
    ''' Returns the imaginary part as text after parsing both halves.
    ''' </summary>
    Public Function im_complex(ByVal C1_in As String) As String
        Dim out As String = ""

        Dim c1 As Object
        Dim real As Double
        Dim imag As Double

        c1 = Split(C1_in, "i")

        real = CDbl(c1(0))
        imag = CDbl(c1(1))

        out = imag.ToString
        Return out
    End Function

    ''' <summary>
    ''' Returns the second value, parsed and reformatted, which for polar input is the phase.
    ''' </summary>
    Public Function nur_phase(ByVal C1_in As String) As String
        Dim out As String = ""
        Dim c1 As Object
        Dim phase As Double
        c1 = Split(C1_in, "i")
        phase = CDbl(c1(1))
        out = phase.ToString
        Return out
    End Function


    ''' <summary>
    ''' Returns the first value, parsed and reformatted, which for polar input is the magnitude.
    ''' </summary>
    Public Function nur_Mag(ByVal C1_in As String) As String
        Dim out As String = ""
        Dim c1 As Object
        Dim Mag As Double
        c1 = Split(C1_in, "i")
        Mag = CDbl(c1(0))
        out = Mag.ToString
        Return out
    End Function

    ''' <summary>
    ''' Returns the real part of a polar value whose magnitude is already linear, so a substituted
    ''' marker stays at ±1000 and is not raised to a power.
    ''' </summary>
    Public Function Mag_lin_Phase_in_re_complex(ByVal C1_in As String) As Double
        Dim out As Double = 0

        If InStr(C1_in, "+unendlich") <> 0 Then
            C1_in = Replace(C1_in, "+unendlich", "1000")
        End If
        If InStr(C1_in, "-unendlich") <> 0 Then
            C1_in = Replace(C1_in, "-unendlich", "-1000")
        End If

        Dim c1 As Object
        Dim pi_über_180 As Double = 1

        pi_über_180 = Math.PI / 180

        c1 = Split(C1_in, "i")
        out = CDbl(c1(0)) * System.Math.Cos(pi_über_180 * CDbl(c1(1)))

        Return out
    End Function


    ''' <summary>
    ''' Returns the imaginary part of a polar value with linear magnitude, mag·sin(phase in
    ''' degrees).
    ''' </summary>
    Public Function Mag_lin_Phase_in_im_complex(ByVal C1_in As String) As Double
        Dim out As Double = 0


        Dim c1 As Object
        Dim pi_über_180 As Double = 1

        pi_über_180 = Math.PI / 180

        c1 = Split(C1_in, "i")
        out = CDbl(c1(0)) * System.Math.Sin(pi_über_180 * CDbl(c1(1)))

        Return out
    End Function
End Module
