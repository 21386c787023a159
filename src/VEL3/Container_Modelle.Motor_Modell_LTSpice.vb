' Writes an LTspice hierarchical model of a three-phase permanent-magnet motor to disk when the
' toolbar button is clicked. It first writes the schematic (.asc) chosen in the save dialog, then
' a block symbol (.asy) with the same base name beside it. All geometry, parts and equations are
' fixed text; the only thing taken from the form is the chosen file name. The schematic has three
' parts: an electric stage (three phases with resistance, inductance and angle-dependent
' back-EMF), a mechanical stage that turns torque into speed and angle, and power and efficiency
' calculators. The symbol's pin names match the schematic's IOPIN labels, so the two files must
' change together.
Imports System.IO
Partial Public Class Container_Modelle
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both files are written inside the OK branch, so cancelling the dialog writes nothing. The
    ''' symbol path is derived from the schematic path only after the schematic has been closed.
    ''' </summary>
    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click

        ' Only a proposed base name; the .asy written later takes its base name from whatever name
        ' is finally chosen in the dialog.
        SaveFileDialog1.FileName = "My_E_Maschine"
        SaveFileDialog1.Filter = "LT Spice files (*.asc)|*.asc"
        ' RestoreDirectory puts the process's current directory back after the dialog closes, so
        ' relative paths used elsewhere are not redirected to the save folder.
        SaveFileDialog1.RestoreDirectory = True

        ' ShowDialog blocks until the user closes the dialog; any result other than OK skips both
        ' writes.
        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' FileMode.Create truncates an existing file of that name, so saving over an old model
            ' replaces it completely. FileShare.Read lets other programs read the file while it is
            ' being written.
            Dim fs As New IO.FileStream(SaveFileDialog1.FileName, IO.FileMode.Create, IO.FileAccess.ReadWrite, IO.FileShare.Read)
            ' The writer buffers its text and encodes it as UTF-8, which also covers the µ
            ' characters in the R8 and R9 values; nothing is certain to reach the disk until it is
            ' closed.
            Dim file1 As New IO.StreamWriter(fs)

            ' Header of the LTspice schematic format; SHEET gives the sheet number and the size of
            ' the drawing area.
            file1.WriteLine("Version 4")
            file1.WriteLine("SHEET 1 8668 3716")
            ' Each WIRE is one straight segment between two x,y points in schematic grid units.
            ' Nets form only where endpoints coincide, so these coordinates must line up exactly
            ' with the FLAG, IOPIN and SYMBOL positions below.
            file1.WriteLine("WIRE 2912 -496 2784 -496")
            file1.WriteLine("WIRE 3408 -496 3296 -496")
            file1.WriteLine("WIRE 3504 -496 3488 -496")
            file1.WriteLine("WIRE 2912 -352 2784 -352")
            file1.WriteLine("WIRE 3408 -352 3296 -352")
            ' Wires at y=32, 736 and 1440 form three identical rows, one per phase, each 704 units
            ' below the last; the rest of the phase circuitry repeats with the same offset.
            file1.WriteLine("WIRE 1056 32 928 32")
            file1.WriteLine("WIRE 1600 32 1472 32")
            file1.WriteLine("WIRE 1904 32 1776 32")
            file1.WriteLine("WIRE 1056 64 1056 32")
            file1.WriteLine("WIRE 1600 64 1600 32")
            file1.WriteLine("WIRE 1776 64 1776 32")
            ' Phase U input path: from the U terminal at -240 through R1, L1 and B1 to the common
            ' node at x=656.
            file1.WriteLine("WIRE 64 96 -240 96")
            file1.WriteLine("WIRE 192 96 192 48")
            file1.WriteLine("WIRE 192 96 144 96")
            file1.WriteLine("WIRE 224 96 192 96")
            file1.WriteLine("WIRE 240 96 224 96")
            file1.WriteLine("WIRE 464 96 320 96")
            file1.WriteLine("WIRE 656 96 544 96")
            file1.WriteLine("WIRE 224 240 224 96")
            file1.WriteLine("WIRE 240 240 224 240")
            file1.WriteLine("WIRE 336 240 320 240")
            file1.WriteLine("WIRE 5248 288 5120 288")
            ' Mechanical-stage node around 3808 464 (labelled Trq2Omega above it) joins B28's
            ' current source at 3696, capacitor Cangle1 at 3808 and damping resistor Rdamp1 at
            ' 3936.
            file1.WriteLine("WIRE 3808 464 3808 432")
            file1.WriteLine("WIRE 3808 464 3696 464")
            file1.WriteLine("WIRE 3936 464 3808 464")
            file1.WriteLine("WIRE 4384 464 4384 432")
            file1.WriteLine("WIRE 4384 464 4272 464")
            file1.WriteLine("WIRE 2912 480 2720 480")
            file1.WriteLine("WIRE 3440 480 3312 480")
            file1.WriteLine("WIRE 3696 480 3696 464")
            file1.WriteLine("WIRE 4272 480 4272 464")
            file1.WriteLine("WIRE 5248 480 5120 480")
            file1.WriteLine("WIRE 3808 496 3808 464")
            file1.WriteLine("WIRE 3936 496 3936 464")
            file1.WriteLine("WIRE 4384 496 4384 464")
            file1.WriteLine("WIRE 2720 512 2720 480")
            file1.WriteLine("WIRE 3696 592 3696 560")
            file1.WriteLine("WIRE 3808 592 3808 560")
            file1.WriteLine("WIRE 3936 592 3936 576")
            file1.WriteLine("WIRE 4272 592 4272 560")
            file1.WriteLine("WIRE 4384 592 4384 560")
            file1.WriteLine("WIRE 1056 736 928 736")
            file1.WriteLine("WIRE 1600 736 1472 736")
            file1.WriteLine("WIRE 1904 736 1776 736")
            file1.WriteLine("WIRE 1056 768 1056 736")
            file1.WriteLine("WIRE 1600 768 1600 736")
            file1.WriteLine("WIRE 1776 768 1776 736")
            file1.WriteLine("WIRE 3904 768 3712 768")
            file1.WriteLine("WIRE 4080 768 3904 768")
            file1.WriteLine("WIRE 64 784 -240 784")
            file1.WriteLine("WIRE 192 784 192 736")
            file1.WriteLine("WIRE 192 784 144 784")
            file1.WriteLine("WIRE 224 784 192 784")
            file1.WriteLine("WIRE 240 784 224 784")
            file1.WriteLine("WIRE 464 784 320 784")
            ' These vertical wires at x=656 join the far ends of all three phases into one star
            ' point, labelled N at 704 784.
            file1.WriteLine("WIRE 656 784 656 96")
            file1.WriteLine("WIRE 656 784 544 784")
            file1.WriteLine("WIRE 704 784 656 784")
            file1.WriteLine("WIRE 224 960 224 784")
            file1.WriteLine("WIRE 240 960 224 960")
            file1.WriteLine("WIRE 336 960 320 960")
            file1.WriteLine("WIRE 656 1072 656 784")
            file1.WriteLine("WIRE 736 1072 656 1072")
            file1.WriteLine("WIRE 4528 1232 4528 1200")
            file1.WriteLine("WIRE 5248 1392 4640 1392")
            file1.WriteLine("WIRE 4640 1424 4640 1392")
            file1.WriteLine("WIRE 1056 1440 928 1440")
            file1.WriteLine("WIRE 1600 1440 1472 1440")
            file1.WriteLine("WIRE 1904 1440 1776 1440")
            file1.WriteLine("WIRE 1056 1472 1056 1440")
            file1.WriteLine("WIRE 1600 1472 1600 1440")
            file1.WriteLine("WIRE 1776 1472 1776 1440")
            file1.WriteLine("WIRE 64 1488 -256 1488")
            file1.WriteLine("WIRE 192 1488 192 1440")
            file1.WriteLine("WIRE 192 1488 144 1488")
            file1.WriteLine("WIRE 224 1488 192 1488")
            file1.WriteLine("WIRE 240 1488 224 1488")
            file1.WriteLine("WIRE 320 1488 304 1488")
            file1.WriteLine("WIRE 464 1488 320 1488")
            file1.WriteLine("WIRE 656 1488 656 1072")
            file1.WriteLine("WIRE 656 1488 544 1488")
            file1.WriteLine("WIRE 4528 1616 4528 1584")
            file1.WriteLine("WIRE 224 1632 224 1488")
            file1.WriteLine("WIRE 240 1632 224 1632")
            file1.WriteLine("WIRE 336 1632 320 1632")
            ' Informational outputs: B10 and B16 drive the labelled RPM and TORQUE ports through
            ' these wires.
            file1.WriteLine("WIRE 3824 1728 3536 1728")
            file1.WriteLine("WIRE 4192 1728 3904 1728")
            file1.WriteLine("WIRE 3536 1760 3536 1728")
            file1.WriteLine("WIRE 3904 1760 3904 1728")
            file1.WriteLine("WIRE 3824 1984 3824 1728")
            file1.WriteLine("WIRE 4192 1984 4192 1728")

            ' FLAG names the net at a point, and a FLAG named 0 is ground. An IOPIN on the same
            ' point makes that net a port of the block, with In or Out as its direction. Labels
            ' sharing a name are one net even without a drawn wire.
            file1.WriteLine("FLAG -240 96 U")
            file1.WriteLine("IOPIN -240 96 In")
            file1.WriteLine("FLAG 1056 144 0")
            ' mult3, Angle_sin1 and M_U are phase U's internal nets. Phases V and W repeat the
            ' pattern with suffixes 1 and 2 (mult31/mult32, Angle_sin11/Angle_sin12).
            file1.WriteLine("FLAG 928 32 mult3")
            file1.WriteLine("FLAG 2912 -496 Omega")
            file1.WriteLine("FLAG 2912 -352 Angle")
            file1.WriteLine("FLAG 1600 144 0")
            file1.WriteLine("FLAG 1472 32 Angle_sin1")
            file1.WriteLine("FLAG 2912 480 Torque_EM")
            file1.WriteLine("FLAG 1776 144 0")
            file1.WriteLine("FLAG 1904 32 M_U")
            file1.WriteLine("FLAG -240 784 V")
            file1.WriteLine("IOPIN -240 784 In")
            file1.WriteLine("FLAG 1056 848 0")
            file1.WriteLine("FLAG 928 736 mult31")
            file1.WriteLine("FLAG 1600 848 0")
            file1.WriteLine("FLAG 1472 736 Angle_sin11")
            file1.WriteLine("FLAG 1776 848 0")
            file1.WriteLine("FLAG 1904 736 M_V")
            file1.WriteLine("FLAG 2720 592 0")
            file1.WriteLine("FLAG -256 1488 W")
            file1.WriteLine("IOPIN -256 1488 In")
            file1.WriteLine("FLAG 1056 1552 0")
            file1.WriteLine("FLAG 928 1440 mult32")
            file1.WriteLine("FLAG 1600 1552 0")
            file1.WriteLine("FLAG 1472 1440 Angle_sin12")
            file1.WriteLine("FLAG 1776 1552 0")
            file1.WriteLine("FLAG 1904 1440 M_W")
            ' l1-1, l2-1 and l3-1 label the node between each phase resistor and its inductor; B18
            ' reads the resistor voltage as V(U,l1-1) and so on.
            file1.WriteLine("FLAG 192 48 l1-1")
            file1.WriteLine("FLAG 704 784 N")
            ' Shares its name with the label at 2912 480, so B15's torque output reaches the
            ' mechanical stage without a drawn wire.
            file1.WriteLine("FLAG 3312 480 Torque_EM")
            file1.WriteLine("FLAG 5248 480 Torque_ext")
            file1.WriteLine("IOPIN 5248 480 In")
            file1.WriteLine("FLAG 3296 -352 Angle")
            file1.WriteLine("FLAG 3296 -496 Omega")
            file1.WriteLine("IOPIN 3296 -496 Out")
            file1.WriteLine("FLAG 3520 480 0")
            file1.WriteLine("FLAG 5040 480 0")
            ' int1 and int2 are the integrator nets; R8 and R9 link them to the Omega and Angle
            ' labels.
            file1.WriteLine("FLAG 3504 -496 int1")
            file1.WriteLine("FLAG 3488 -352 int2")
            file1.WriteLine("FLAG 4528 1696 0")
            file1.WriteLine("FLAG 4528 1584 angle_sum_deg")
            file1.WriteLine("FLAG 4528 1312 0")
            file1.WriteLine("FLAG 4528 1200 rounds")
            file1.WriteLine("FLAG 4640 1504 0")
            file1.WriteLine("FLAG 5248 1392 Rotor_Angle_DEG")
            file1.WriteLine("IOPIN 5248 1392 Out")
            file1.WriteLine("FLAG 4384 592 0")
            file1.WriteLine("FLAG 4272 592 0")
            file1.WriteLine("FLAG 4384 432 int2")
            file1.WriteLine("FLAG 4384 720 int1")
            file1.WriteLine("FLAG 4384 800 0")
            file1.WriteLine("FLAG 3536 1840 0")
            file1.WriteLine("FLAG 3824 1984 RPM")
            file1.WriteLine("IOPIN 3824 1984 Out")
            file1.WriteLine("FLAG 816 1072 0")
            ' The power and efficiency calculators sit at x=0 and x=1200; each behavioural source
            ' sits between a result label and ground.
            file1.WriteLine("FLAG 0 2400 0")
            file1.WriteLine("FLAG 0 2320 P_loss")
            file1.WriteLine("FLAG 0 2640 0")
            file1.WriteLine("FLAG 0 2560 P_mag")
            file1.WriteLine("FLAG 0 2896 0")
            file1.WriteLine("FLAG 0 2816 P_mech")
            file1.WriteLine("FLAG 192 736 l2-1")
            file1.WriteLine("FLAG 192 1440 l3-1")
            file1.WriteLine("FLAG 0 3392 0")
            file1.WriteLine("FLAG 0 3312 Cos_Phi")
            file1.WriteLine("FLAG 0 3664 0")
            file1.WriteLine("FLAG 0 3584 Efficiency_m")
            file1.WriteLine("FLAG 0 3136 0")
            file1.WriteLine("FLAG 0 3056 P_eff")
            file1.WriteLine("FLAG 3808 592 0")
            file1.WriteLine("FLAG 3696 592 0")
            file1.WriteLine("FLAG 3808 432 Trq2Omega")
            file1.WriteLine("FLAG 1200 3664 0")
            file1.WriteLine("FLAG 1200 3584 Efficiency_g")
            file1.WriteLine("FLAG 5248 288 Omega_ext")
            file1.WriteLine("IOPIN 5248 288 In")
            file1.WriteLine("FLAG 5040 288 Trq2Omega")
            file1.WriteLine("FLAG 3936 592 0")
            file1.WriteLine("FLAG 3904 1840 0")
            file1.WriteLine("FLAG 4192 1984 TORQUE")
            file1.WriteLine("IOPIN 4192 1984 Out")
            file1.WriteLine("FLAG 1088 496 0")
            file1.WriteLine("FLAG 1088 416 t")
            file1.WriteLine("FLAG 3712 848 0")
            file1.WriteLine("FLAG 3904 848 0")
            ' bv is LTspice's arbitrary behavioural voltage source; its SYMATTR Value holds the
            ' equation it enforces at every time step.
            file1.WriteLine("SYMBOL bv 1056 48 M0")
            file1.WriteLine("SYMATTR InstName B5")
            ' Back-EMF of phase U: Ke times the speed on Omega times the sine of the electrical
            ' angle, multiplied by V(t). V5 holds V(t) at 1 V, so the product is unchanged.
            ' Example: Ke=1.12, Omega=100 rad/s and a sine of 0.5 give 56 V.
            file1.WriteLine("SYMATTR Value V=V(t)*Ke*V(Omega)*V(Angle_sin1)")
            file1.WriteLine("SYMBOL bv 1600 48 M0")
            file1.WriteLine("SYMATTR InstName B6")
            ' The electrical angle is NPP times the mechanical angle plus a fixed offset;
            ' 30*2*Pi/360 turns 30 degrees into π/6 rad. Phases V and W use -90 and +150 degrees,
            ' so the three sines are 120 degrees apart. With NPP=3 and Angle=0.1 rad the argument
            ' is 0.3+0.524=0.824 rad.
            file1.WriteLine("SYMATTR Value V=sin((NPP*V(Angle))+(30*2*Pi/360))")
            file1.WriteLine("SYMBOL bv 1776 48 R0")
            file1.WriteLine("SYMATTR InstName B7")
            ' Phase U's torque share is the sine times the current through B1. That current is the
            ' phase current, since B1 is in series with R1 and L1.
            file1.WriteLine("SYMATTR Value V=V(Angle_sin1)*I(B1)")
            file1.WriteLine("SYMBOL bv 1056 752 M0")
            file1.WriteLine("SYMATTR InstName B12")
            file1.WriteLine("SYMATTR Value V=V(t)*Ke*V(Omega)*V(Angle_sin11)")
            file1.WriteLine("SYMBOL bv 1600 752 M0")
            file1.WriteLine("SYMATTR InstName B13")
            file1.WriteLine("SYMATTR Value V=sin((NPP*V(Angle))-(90*2*Pi/360))")
            file1.WriteLine("SYMBOL bv 1776 752 R0")
            file1.WriteLine("SYMATTR InstName B14")
            file1.WriteLine("SYMATTR Value V=V(Angle_sin11)*I(B2)")
            file1.WriteLine("SYMBOL bv 2720 496 R0")
            file1.WriteLine("SYMATTR InstName B15")
            ' Sums the three phase shares and scales them by 3/2·Kt to give the electromagnetic
            ' torque on Torque_EM. Example: with Kt=0.577 and a sum of 1, the torque is 0.866.
            file1.WriteLine("SYMATTR Value V=(3/2)*Kt*(V(M_U)+V(M_V)+V(M_W))")
            file1.WriteLine("SYMBOL bv 1056 1456 M0")
            file1.WriteLine("SYMATTR InstName B20")
            file1.WriteLine("SYMATTR Value V=V(t)*Ke*V(Omega)*V(Angle_sin12)")
            file1.WriteLine("SYMBOL bv 1600 1456 M0")
            file1.WriteLine("SYMATTR InstName B21")
            file1.WriteLine("SYMATTR Value V=sin((NPP*V(Angle))+(150*2*Pi/360))")
            file1.WriteLine("SYMBOL bv 1776 1456 R0")
            file1.WriteLine("SYMATTR InstName B22")
            file1.WriteLine("SYMATTR Value V=V(Angle_sin12)*I(B3)")

            ' L1 takes {LPH} and R1 takes {RPH} from the .param block written later, so changing a
            ' value means editing only that block. The braces make LTspice evaluate them as
            ' expressions.
            file1.WriteLine("SYMBOL ind2 224 112 R270")
            file1.WriteLine("WINDOW 0 32 56 VTop 2")
            file1.WriteLine("WINDOW 3 5 56 VBottom 2")
            file1.WriteLine("SYMATTR InstName L1")
            file1.WriteLine("SYMATTR Value {LPH}")
            file1.WriteLine("SYMATTR SpiceLine Rser=1u")
            file1.WriteLine("SYMATTR Type ind")
            file1.WriteLine("SYMBOL res 160 80 R90")
            file1.WriteLine("WINDOW 0 0 56 VBottom 2")
            file1.WriteLine("WINDOW 3 32 56 VTop 2")
            file1.WriteLine("SYMATTR InstName R1")
            file1.WriteLine("SYMATTR Value {RPH}")
            ' B1 places the back-EMF computed on mult3 inside phase U's series branch; B7 and B19
            ' read its current I(B1) as the phase current.
            file1.WriteLine("SYMBOL bv 448 96 R270")
            file1.WriteLine("WINDOW 0 32 56 VTop 2")
            file1.WriteLine("WINDOW 3 -32 56 VBottom 2")
            file1.WriteLine("SYMATTR InstName B1")
            file1.WriteLine("SYMATTR Value V=V(mult3)")
            file1.WriteLine("SYMBOL ind2 224 800 R270")
            file1.WriteLine("WINDOW 0 32 56 VTop 2")
            file1.WriteLine("WINDOW 3 5 56 VBottom 2")
            file1.WriteLine("SYMATTR InstName L2")
            file1.WriteLine("SYMATTR Value {LPH}")
            file1.WriteLine("SYMATTR SpiceLine Rser=1u")
            file1.WriteLine("SYMATTR Type ind")
            file1.WriteLine("SYMBOL res 160 768 R90")
            file1.WriteLine("WINDOW 0 0 56 VBottom 2")
            file1.WriteLine("WINDOW 3 32 56 VTop 2")
            file1.WriteLine("SYMATTR InstName R2")
            file1.WriteLine("SYMATTR Value {RPH}")
            file1.WriteLine("SYMBOL bv 448 784 R270")
            file1.WriteLine("WINDOW 0 32 56 VTop 2")
            file1.WriteLine("WINDOW 3 -32 56 VBottom 2")
            file1.WriteLine("SYMATTR InstName B2")
            file1.WriteLine("SYMATTR Value V=V(mult31)")
            file1.WriteLine("SYMBOL ind2 224 1504 R270")
            file1.WriteLine("WINDOW 0 32 56 VTop 2")
            file1.WriteLine("WINDOW 3 5 56 VBottom 2")
            file1.WriteLine("SYMATTR InstName L3")
            file1.WriteLine("SYMATTR Value {LPH}")
            file1.WriteLine("SYMATTR SpiceLine Rser=1u")
            file1.WriteLine("SYMATTR Type ind")
            file1.WriteLine("SYMBOL res 160 1472 R90")
            file1.WriteLine("WINDOW 0 0 56 VBottom 2")
            file1.WriteLine("WINDOW 3 32 56 VTop 2")
            file1.WriteLine("SYMATTR InstName R3")
            file1.WriteLine("SYMATTR Value {RPH}")
            file1.WriteLine("SYMBOL bv 448 1488 R270")
            file1.WriteLine("WINDOW 0 32 56 VTop 2")
            file1.WriteLine("WINDOW 3 -32 56 VBottom 2")
            file1.WriteLine("SYMATTR InstName B3")
            file1.WriteLine("SYMATTR Value V=V(mult32)")
            ' R4 and R5 (1 MΩ) tie Torque_EM and Torque_ext to ground, so both nets keep a DC path
            ' even when the Torque_ext pin is left unconnected.
            file1.WriteLine("SYMBOL res 3536 464 R90")
            file1.WriteLine("WINDOW 0 0 56 VBottom 2")
            file1.WriteLine("WINDOW 3 32 56 VTop 2")
            file1.WriteLine("SYMATTR InstName R4")
            file1.WriteLine("SYMATTR Value 1e6")
            file1.WriteLine("SYMBOL res 5024 496 R270")
            file1.WriteLine("WINDOW 0 32 56 VTop 2")
            file1.WriteLine("WINDOW 3 0 56 VBottom 2")
            file1.WriteLine("SYMATTR InstName R5")
            file1.WriteLine("SYMATTR Value 1e6")
            ' R8 and R9 of 1 µΩ are near-short links, from int1 to Omega and from int2 to Angle.
            file1.WriteLine("SYMBOL res 3392 -480 R270")
            file1.WriteLine("WINDOW 0 32 56 VTop 2")
            file1.WriteLine("WINDOW 3 0 56 VBottom 2")
            file1.WriteLine("SYMATTR InstName R8")
            file1.WriteLine("SYMATTR Value 1µ")
            file1.WriteLine("SYMBOL res 3392 -336 R270")
            file1.WriteLine("WINDOW 0 32 56 VTop 2")
            file1.WriteLine("WINDOW 3 0 56 VBottom 2")
            file1.WriteLine("SYMATTR InstName R9")
            file1.WriteLine("SYMATTR Value 1µ")
            ' Rotor angle in degrees, 0–360: B30 converts radians to degrees, B31 counts full
            ' turns with int(), and B32 subtracts those turns. Example: 13.09 rad gives 750°,
            ' rounds is 2, and Rotor_Angle_DEG is 750−720=30.
            file1.WriteLine("SYMBOL bv 4528 1600 R0")
            file1.WriteLine("SYMATTR InstName B30")
            file1.WriteLine("SYMATTR Value V=V(angle)*360/(2*Pi)")
            file1.WriteLine("SYMBOL bv 4528 1216 R0")
            file1.WriteLine("SYMATTR InstName B31")
            file1.WriteLine("SYMATTR Value V=int(V(angle_sum_deg)/360)")
            file1.WriteLine("SYMBOL bv 4640 1408 R0")
            file1.WriteLine("SYMATTR InstName B32")
            file1.WriteLine("SYMATTR Value V=V(angle_sum_deg)-(V(rounds)*360)")
            ' Cangle (1 F) is charged by B33 with a current equal to the speed. Its voltage int2
            ' is therefore the integral of speed, the shaft angle in radians; the .ic below sets
            ' its starting value.
            file1.WriteLine("SYMBOL cap 4368 496 R0")
            file1.WriteLine("SYMATTR InstName Cangle")
            file1.WriteLine("SYMATTR Value 1")
            ' bi2 is a behavioural current source; I=V(Trq2Omega) carries the speed value into the
            ' angle integrator.
            file1.WriteLine("SYMBOL bi2 4272 480 R0")
            file1.WriteLine("WINDOW 3 -140 92 Left 2")
            file1.WriteLine("SYMATTR Value I=V(Trq2Omega)")
            file1.WriteLine("SYMATTR InstName B33")
            ' B11 copies the speed onto int1, which R8 passes to the Omega output; the speed node
            ' itself supplies no current to that output.
            file1.WriteLine("SYMBOL bv 4384 704 R0")
            file1.WriteLine("SYMATTR InstName B11")
            file1.WriteLine("SYMATTR Value V=V(Trq2Omega)")
            ' Converts rad/s to RPM with 60/(2π); 314.16 rad/s gives 3000.
            file1.WriteLine("SYMBOL bv 3536 1744 R0")
            file1.WriteLine("SYMATTR InstName B10")
            file1.WriteLine("SYMATTR Value V=60*V(omega)/(2*Pi)")
            ' R6 (1 GΩ) ties the star-point net to ground, giving that otherwise floating node a
            ' DC reference while drawing negligible current.
            file1.WriteLine("SYMBOL res 720 1088 R270")
            file1.WriteLine("WINDOW 0 32 56 VTop 2")
            file1.WriteLine("WINDOW 3 0 56 VBottom 2")
            file1.WriteLine("SYMATTR InstName R6")
            file1.WriteLine("SYMATTR Value 1e9")
            file1.WriteLine("SYMBOL bv 0 2304 R0")
            file1.WriteLine("SYMATTR InstName B18")
            ' Copper loss: the voltage across each phase resistor times the current through it,
            ' summed over three phases. The resistor currents are negated, so the sign depends on
            ' R1–R3's drawn orientation.
            file1.WriteLine("SYMATTR Value V=V(U,l1-1)*-I(R1)+V(V,l2-1)*-I(R2)+V(W,l3-1)*-I(R3)")
            file1.WriteLine("SYMBOL bv 0 2544 R0")
            file1.WriteLine("SYMATTR InstName B19")
            ' Apparent power is taken as the sum of |phase voltage × phase current| over U, V and
            ' W.
            file1.WriteLine("SYMATTR Value V=abs(V(w)*I(B3))+abs(V(v)*I(B2))+abs(V(u)*I(B1))")
            file1.WriteLine("SYMBOL bv 0 2800 R0")
            file1.WriteLine("SYMATTR InstName B24")
            ' B28 carries Torque_EM−Torque_ext, so Torque_EM−I(B28) leaves only the external
            ' torque. Example: Torque_EM 1.2 and Torque_ext 1.0 give I(B28)=0.2 and 1.0 N·m; at
            ' 300 rad/s P_mech is 300 W.
            file1.WriteLine("SYMATTR Value V=abs(V(omega)*-(V(torque_em)-I(B28)))")

            file1.WriteLine("SYMBOL bv 0 3296 R0")
            file1.WriteLine("SYMATTR InstName B25")
            ' Cos_Phi = P_mag/(P_loss+P_mag); 20 W of loss with 80 W of apparent power gives 0.8.
            ' It becomes 0/0 when both powers are zero, as at rest with no current.
            file1.WriteLine("SYMATTR Value V=V(p_mag)/(V(p_loss)+V(p_mag))")
            file1.WriteLine("SYMBOL bv 0 3568 R0")
            file1.WriteLine("SYMATTR InstName B26")
            ' Motor efficiency is |P_mech/(Cos_Phi·P_mag)|, mechanical power over effective power,
            ' and B37 is its reciprocal. Example: P_mech 80, Cos_Phi 0.8 and P_mag 125 give P_eff
            ' 100, motor efficiency 0.8 and generator value 1.25.
            file1.WriteLine("SYMATTR Value V=abs(V(P_mech)/(V(Cos_Phi)*V(P_mag)))")

            file1.WriteLine("SYMBOL bv 0 3040 R0")
            file1.WriteLine("SYMATTR InstName B27")
            file1.WriteLine("SYMATTR Value V=V(p_mag)*V(cos_phi)")

            ' Speed integrator: B28 injects a current equal to the net torque into Cangle1 (value
            ' JM) and Rdamp1 (value 1/DM). The node voltage Trq2Omega therefore obeys JM·dω/dt =
            ' T_EM − T_ext − DM·ω: the capacitance plays inertia and the conductance plays viscous
            ' damping.
            file1.WriteLine("SYMBOL cap 3792 496 R0")
            file1.WriteLine("SYMATTR InstName Cangle1")
            file1.WriteLine("SYMATTR Value {JM}")
            file1.WriteLine("SYMATTR SpiceLine Rser=1")
            file1.WriteLine("SYMBOL bi2 3696 480 R0")
            file1.WriteLine("WINDOW 3 -148 159 Left 2")
            file1.WriteLine("SYMATTR Value I=(-V(Torque_ext)+V(Torque_EM))")
            file1.WriteLine("SYMATTR InstName B28")
            file1.WriteLine("SYMBOL bv 1200 3568 R0")
            file1.WriteLine("SYMATTR InstName B37")
            file1.WriteLine("SYMATTR Value V=abs((V(Cos_Phi)*V(P_mag))/V(P_mech))")
            ' R16 (1 µΩ) joins Omega_ext to Trq2Omega, so a speed source connected to Omega_ext in
            ' generator mode sets the shaft speed directly.
            file1.WriteLine("SYMBOL res 5024 304 R270")
            file1.WriteLine("WINDOW 0 32 56 VTop 2")
            file1.WriteLine("WINDOW 3 0 56 VBottom 2")
            file1.WriteLine("SYMATTR InstName R16")
            file1.WriteLine("SYMATTR Value 1e-6")
            file1.WriteLine("SYMBOL res 3920 480 R0")
            ' {1/DM} turns the damping coefficient into a resistance; DM=0.1m gives 10 kΩ.
            file1.WriteLine("SYMATTR InstName Rdamp1")
            file1.WriteLine("SYMATTR Value {1/DM}")
            file1.WriteLine("SYMBOL bv 3904 1744 R0")
            file1.WriteLine("SYMATTR InstName B16")
            file1.WriteLine("SYMATTR Value V=V(Torque_EM)")
            file1.WriteLine("SYMBOL res 336 224 R90")
            file1.WriteLine("WINDOW 0 0 56 VBottom 2")
            file1.WriteLine("WINDOW 3 32 56 VTop 2")
            file1.WriteLine("SYMATTR InstName R7")
            file1.WriteLine("SYMATTR Value 1000")
            file1.WriteLine("SYMBOL res 336 944 R90")
            file1.WriteLine("WINDOW 0 0 56 VBottom 2")
            file1.WriteLine("WINDOW 3 32 56 VTop 2")
            file1.WriteLine("SYMATTR InstName R10")
            file1.WriteLine("SYMATTR Value 1000")
            file1.WriteLine("SYMBOL res 336 1616 R90")
            file1.WriteLine("WINDOW 0 0 56 VBottom 2")
            file1.WriteLine("WINDOW 3 32 56 VTop 2")
            file1.WriteLine("SYMATTR InstName R11")
            file1.WriteLine("SYMATTR Value 1000")
            ' V5 holds net t at a constant 1 V. All three back-EMF equations multiply by V(t), so
            ' changing this source scales every phase's back-EMF together.
            file1.WriteLine("SYMBOL voltage 1088 400 R0")
            file1.WriteLine("WINDOW 123 0 0 Left 2")
            file1.WriteLine("WINDOW 39 0 0 Left 2")
            file1.WriteLine("SYMATTR InstName V5")
            file1.WriteLine("SYMATTR Value 1")
            file1.WriteLine("SYMBOL bv 3712 752 R0")
            file1.WriteLine("SYMATTR InstName B8")
            file1.WriteLine("SYMATTR Value V=(-V(Torque_ext)+V(Torque_EM))")
            file1.WriteLine("SYMBOL res 3888 752 R0")
            file1.WriteLine("SYMATTR InstName R17")
            file1.WriteLine("SYMATTR Value 1")

            ' A leading "!" makes a TEXT a SPICE directive, while ";" makes it plain sheet text.
            ' VB does not treat "\n" as an escape, so a backslash and an n land in the file, where
            ' LTspice splits the block into separate lines. These .param values feed the {…}
            ' expressions of the electric stage.
            file1.WriteLine("TEXT 1432 -304 Left 2 !.param RPH=5" & "\n" & ".param LPH=40m" & "\n" &
                            " " & "\n" & ".param Ke=1.12;1.12;" & "\n" & ".param Kt=0.57704775" & "\n" & ".param NPP=3")
            file1.WriteLine("TEXT -112 -704 Left 7 ;Electric Stage")
            ' Mechanical defaults; omega0 and angle0 are read by the .ic directives below, with
            ' angle0 in degrees.
            file1.WriteLine("TEXT 3584 -288 Left 2 !.param JM=0.1m" & "\n" & ".param DM=0.1m" & "\n" & ".param omega0=0                  ;209.44 bei 33.333 Hz" & "\n" & ".param angle0=0")
            file1.WriteLine("TEXT 3408 -704 Left 7 ;Mechanical Stage")
            file1.WriteLine("TEXT 3584 -528 Left 2 ;" & "----- PARAMETER DESCRIPTION ----- " & "\n" & " " & "\n" & "JM:" & "                Rotor Inertia  [N*m*s^2/rad]" & "\n" & "DM:" & "               Rotor Viscose Dumping [N*m*s/rad]" & "\n" & " " & "\n" &
                            "angle0:" & "          Initial shaft angle" & "\n" & "omega0:" & "        Initial angular velocity")
            file1.WriteLine("TEXT 4256 -528 Left 2 ;" & "----- PORT DESCRIPTION ----- " & "\n" & " " & "\n" & "Torque:" & "                       Internal Torque on the Rotor Shaft                OUTPUT" & "\n" & "Torque_ext:" & "                 External Torque (Load)                                  INPUT" & "\n" & "Angle:" & "                          Rotors's Turning Angle                                  OUTPUT" & "\n" & "omega:" & "                        Rotors's Angular Velocity                               OUTPUT" & "\n" & "Rotor_Angle_DEG:" & "     Rotor's Angle in degree (0-360)                      OUTPUT")

            ' .ic fixes the initial voltage on Trq2Omega, which is the starting speed, to omega0.
            file1.WriteLine("TEXT 3832 368 Left 2 !.ic V(Trq2Omega)={omega0}")
            ' Initial angle on int2, converted from degrees to radians; angle0=90 would give π/2 ≈
            ' 1.571.
            file1.WriteLine("TEXT 4408 408 Left 2 !.ic V(int2)={angle0*2*Pi/360}")

            file1.WriteLine("TEXT 1280 -536 Left 2 ;" & "----- PARAMETER DESCRIPTION ----- " & "\n" & " " & "\n" & "RPH:" & "                Stator Phase Resistance [ohm]" & "\n" & "LPH:" & "                 Stator Phase Inductance [Henry]" & "\n" & " " & "\n" &
                            "Ke:" & "                   EMF constant [V*s/rad]" & "\n" & "Kt:" & "                    Torque constant [N*m/A]" & "\n" & "NPP:" & "                Number of pole-pairs")

            file1.WriteLine("TEXT 104 2296 Left 5 ;Power loss")
            file1.WriteLine("TEXT 104 2512 Left 5 ;Apparent Power")
            file1.WriteLine("TEXT 104 2736 Left 5 ;Mechanical Power")

            file1.WriteLine("TEXT 104 3208 Left 5 ;Cos Phi")
            file1.WriteLine("TEXT 104 3440 Left 5 ;Efficiency Motor-Mode")
            file1.WriteLine("TEXT 96 2976 Left 5 ;Effective Power")

            file1.WriteLine("TEXT -136 2136 Left 6 ;MOTOR-Mode")
            file1.WriteLine("TEXT 1080 2136 Left 6 ;GENERATOR-Mode")
            file1.WriteLine("TEXT 1304 3440 Left 5 ;Efficiency Generator-Mode")
            ' The note only documents how DM is obtained; Rdamp1 is the part that actually uses
            ' it, as 1/DM.
            file1.WriteLine("TEXT 3560 -88 Left 2 ;REMARKS:" & "\n" & " " & "\n" & "DM: Calculated from mech. Power in idle state. DM = 1 / ( Pmech-loss/Omega^2)")

            file1.WriteLine("TEXT 4768 200 Left 2 ;External Inputs for Generator-Mode")
            file1.WriteLine("TEXT 4464 1072 Left 2 ;Calculation of current Rotor-Angle [Deg]")
            file1.WriteLine("TEXT 3400 1640 Left 2 ;Informationial Outputs")

            ' K1 couples L1, L2 and L3 with coefficient 0.66, so the phase inductors act as
            ' mutually coupled windings rather than independent coils.
            file1.WriteLine("TEXT 160 416 Left 2 !K1 L1 L2 L3 0.66")

            ' Written as ";" sheet text, so these equations are shown but not simulated; B15's
            ' Value is the one in effect.
            file1.WriteLine("TEXT 2744 640 Left 2 ;V=V(t)*Kt*(V(M_U)+V(M_V)+V(M_W))")
            file1.WriteLine("TEXT 2744 680 Left 2 ;V=(3/2)*Kt*(V(M_U)+V(M_V)+V(M_W))")
            file1.WriteLine("TEXT 3544 696 Left 2 ;I=(V(Torque_EM)+V(Torque_ext))")

            ' RECTANGLE lines only draw frames around the stages on the sheet and do not affect
            ' the simulation.
            file1.WriteLine("RECTANGLE Normal 2848 1904 -144 -608")
            file1.WriteLine("RECTANGLE Normal 5152 1904 3392 -608")
            file1.WriteLine("RECTANGLE Normal 4192 -128 3552 -576 2")
            file1.WriteLine("RECTANGLE Normal 5120 -128 4224 -576 2")
            file1.WriteLine("RECTANGLE Normal 1888 -144 1248 -576 2")
            file1.WriteLine("RECTANGLE Normal 992 3712 -144 2192 2")
            file1.WriteLine("RECTANGLE Normal 2192 3712 1056 2192 2")
            file1.WriteLine("RECTANGLE Normal 5152 560 4784 224 2")
            file1.WriteLine("RECTANGLE Normal 4256 1904 3392 1664 2")
            file1.WriteLine("RECTANGLE Normal 5152 1904 4464 1088 2")

            ' Closing the writer flushes its buffer and closes the underlying stream. The later
            ' Close and Dispose calls repeat that, and all of it happens before the symbol file is
            ' created.
            file1.Close()
            fs.Close()
            file1.Dispose()
            fs.Dispose()

            ' GetExtension returns the extension including its dot, such as ".asc". Cutting that
            ' many characters from the end leaves the path without its extension, so "motor.asc"
            ' becomes "motor.asy". If there is no extension it returns an empty string, and ".asy"
            ' is simply appended.
            Dim path As String = System.IO.Path.GetExtension(SaveFileDialog1.FileName)
            ' LTspice pairs a hierarchical block symbol with the schematic of the same name in the
            ' same folder, which is why only the extension changes.
            Dim symbolFileName As String = SaveFileDialog1.FileName.Substring(0, SaveFileDialog1.FileName.Length - path.Length) & ".asy"

            ' Schreiben der *.asy Datei
            Dim fs32 As New IO.FileStream(symbolFileName, IO.FileMode.Create, IO.FileAccess.ReadWrite, IO.FileShare.Read)
            ' Same overwrite mode and read sharing as the schematic file.
            Dim file2 As New IO.StreamWriter(fs32)

            file2.WriteLine("Version 4")
            ' BLOCK is the symbol type used for hierarchical schematics; the LINE, RECTANGLE and
            ' ARC entries below only draw its outline and arrows.
            file2.WriteLine("SymbolType BLOCK")
            file2.WriteLine("LINE Normal 271 -224 -272 -224")
            file2.WriteLine("LINE Normal 271 193 271 -224")
            file2.WriteLine("LINE Normal -272 193 271 193")
            file2.WriteLine("LINE Normal 511 -48 527 -63")
            file2.WriteLine("LINE Normal 527 -32 511 -48")
            file2.WriteLine("LINE Normal 512 0 528 -16")
            file2.WriteLine("LINE Normal 528 16 512 0")
            file2.WriteLine("LINE Normal -55 -213 -48 -224")
            file2.WriteLine("LINE Normal -42 -213 -55 -213")
            file2.WriteLine("LINE Normal -48 -224 -42 -213")
            file2.WriteLine("LINE Normal 405 -153 416 -160")
            file2.WriteLine("LINE Normal 405 -166 405 -153")
            file2.WriteLine("LINE Normal 416 -160 405 -166")
            file2.WriteLine("LINE Normal 57 -213 64 -224")
            file2.WriteLine("LINE Normal 70 -213 57 -213")
            file2.WriteLine("LINE Normal 64 -224 70 -213")
            file2.WriteLine("LINE Normal -320 -128 -286 -128")
            file2.WriteLine("LINE Normal -320 97 -320 -128")
            file2.WriteLine("LINE Normal -286 97 -320 97")
            file2.WriteLine("LINE Normal 406 -201 417 -208")
            file2.WriteLine("LINE Normal 406 -214 406 -201")
            file2.WriteLine("LINE Normal 417 -208 406 -214")
            file2.WriteLine("LINE Normal 416 -224 305 -224")
            file2.WriteLine("LINE Normal 416 -144 416 -224")
            file2.WriteLine("LINE Normal 304 -144 416 -144")
            file2.WriteLine("LINE Normal -32 -66 -256 -66")
            file2.WriteLine("RECTANGLE Normal 304 208 271 -240")
            file2.WriteLine("RECTANGLE Normal 528 32 304 -64")
            file2.WriteLine("RECTANGLE Normal -239 208 -272 193")
            file2.WriteLine("RECTANGLE Normal 161 -161 -112 -224")
            file2.WriteLine("RECTANGLE Normal -32 48 -256 -128")
            file2.WriteLine("ARC Normal -288 -224 -257 193 -272 -224 -272 193")

            ' TEXT entries in a symbol are static labels drawn on the block and play no part in
            ' the simulation.
            file2.WriteLine("TEXT 65 -202 Center 2 Angle [Deg]")
            file2.WriteLine("TEXT 385 -47 Left 2 Torque ext")
            file2.WriteLine("TEXT 384 1 Left 2 Omega_ext")
            file2.WriteLine("TEXT -241 -112 Left 2 VEL AC-Motor")
            file2.WriteLine("TEXT -240 -81 Left 2 TYPE: PMSM")
            file2.WriteLine("TEXT -243 -28 Left 2 Nn=3000 1/min")
            file2.WriteLine("TEXT -244 2 Left 2 Mn=1.27 Nm")
            file2.WriteLine("TEXT -243 30 Left 2 In=2.8 A")
            file2.WriteLine("TEXT 2 4 Left 2 Stand : 12.2022")
            file2.WriteLine("TEXT 1 35 Left 2 ")
            file2.WriteLine("TEXT -114 82 Left 2 ")
            file2.WriteLine("TEXT -200 115 Left 2 ")
            file2.WriteLine("TEXT -144 148 Left 2 ")
            file2.WriteLine("TEXT -64 176 Left 2 ")
            ' WINDOW 0 places the instance name, and windows 39 and 40 show SpiceLine and
            ' SpiceLine2 beneath the block.
            file2.WriteLine("WINDOW 0 -200 -224 Bottom 2")
            file2.WriteLine("WINDOW 39 -222 240 Left 2")
            file2.WriteLine("WINDOW 40 -222 275 Left 2")
            ' Per-instance parameter values for the block, using the same names as the schematic's
            ' .param lines.
            file2.WriteLine("SYMATTR SpiceLine RPH=5 LPH=40m Ke=1.12 NPP=3")
            file2.WriteLine("SYMATTR SpiceLine2 JM=8.3e-4 DM=0.0013 omega0=0 angle0=0")
            ' Each PIN gives a position, label placement and offset. Its PinName must equal one of
            ' the schematic's IOPIN labels (Omega_ext, Torque_ext, U, V, W, Rotor_Angle_DEG, RPM,
            ' TORQUE, Omega), and SpiceOrder sets the node order of the generated subcircuit call.
            ' Renaming a port means changing both files.
            file2.WriteLine("PIN 528 0 NONE 8")
            file2.WriteLine("PINATTR PinName Omega_ext")
            file2.WriteLine("PINATTR SpiceOrder 1")
            file2.WriteLine("PIN 528 -48 NONE 8")
            file2.WriteLine("PINATTR PinName Torque_ext")
            file2.WriteLine("PINATTR SpiceOrder 2")
            file2.WriteLine("PIN -320 -96 LEFT 8")
            file2.WriteLine("PINATTR PinName U")
            file2.WriteLine("PINATTR SpiceOrder 3")
            file2.WriteLine("PIN -320 -16 LEFT 8")
            file2.WriteLine("PINATTR PinName V")
            file2.WriteLine("PINATTR SpiceOrder 4")
            file2.WriteLine("PIN -320 64 LEFT 8")
            file2.WriteLine("PINATTR PinName W")
            file2.WriteLine("PINATTR SpiceOrder 5")
            file2.WriteLine("PIN 64 -224 NONE 8")
            file2.WriteLine("PINATTR PinName Rotor_Angle_DEG")
            file2.WriteLine("PINATTR SpiceOrder 6")
            file2.WriteLine("PIN -48 -224 TOP 8")
            file2.WriteLine("PINATTR PinName RPM")
            file2.WriteLine("PINATTR SpiceOrder 7")
            file2.WriteLine("PIN 416 -160 RIGHT 8")
            file2.WriteLine("PINATTR PinName TORQUE")
            file2.WriteLine("PINATTR SpiceOrder 8")
            file2.WriteLine("PIN 416 -208 RIGHT 8")
            file2.WriteLine("PINATTR PinName Omega")
            file2.WriteLine("PINATTR SpiceOrder 9")

            ' Same close-and-dispose sequence as for the schematic; the .asy is complete only
            ' after this.
            file2.Close()
            fs32.Close()
            file2.Dispose()
            fs32.Dispose()

        End If

    End Sub

End Class
