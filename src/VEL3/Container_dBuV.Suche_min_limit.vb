' Builds one combined limit curve from several limit lines and returns it as paired x values with
' matching y values. Each input line's points are read in pairs as segments, which are flattened
' into parallel start/end arrays. Segments for which berechne_Steigung returns nonzero are split
' wherever Schnittpunkt reports a crossing with another segment. All segment ends are then sorted,
' made unique and grouped into intervals. Each interval end gets a y value from
' suche_kleinsten_Y_Wert_aus_allen_Limits. When asked, the result is also stored as text lines and
' as a new My_dBuV_Node added and selected under the third root node of TreeView_dBuV.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Math

Imports Microsoft.Win32
Imports VEL3.Form_Explorer.Structures_Active_Form_Pointer_history
Imports VEL3.Form_Explorer.Structures_Active_Form
Imports Wind_Color = System.Drawing.Color
Imports winF = System.Windows.Forms
Imports sysByte = System.Byte


Partial Public Class Container_dBuV
    Inherits System.Windows.Forms.Form
#Region "Suche_min_limit"


    ''' <summary>
    ''' Both ByRef arrays are replaced, not extended, and come back with equal length; consecutive
    ''' elements (0,1), (2,3), … form one interval. Each input node must hold an even number of
    ''' x_data_Node entries, with y1_data_Node at least as long and index-aligned with it.
    ''' </summary>
    Public Sub Suche_min_limit(ByVal n_LimitLine_colect() As My_dBuV_Node, ByRef x_limits_Array() As Double, ByRef y_limits_Array() As Double, ByVal Erzeuge_Daten_knoten As Boolean)

        ' The outer loop runs from 0 to UBound - 1, so the last element of n_LimitLine_colect is
        ' never read here.
        Dim Anzahl_Daten_Messungen As Integer = UBound(n_LimitLine_colect) - 1
        Dim i_LimitLineNr As Integer
        Dim j_ArrayNode_Knots As Integer

        'fill timevalue_knots (laying of all of the current parameterline)
        Dim x1_limit_value_knots(0) As Double
        Dim x2_limit_value_knots(0) As Double
        ' The x1/x2/y1/y2 arrays hold one entry per segment at the same index, while
        ' x_limit_value_knots and y_limit_value_knots receive both ends of every segment in order.
        Dim x_limit_value_knots(0) As Double
        Dim y1_limit_value_knots(0) As Double
        Dim y2_limit_value_knots(0) As Double
        Dim y_limit_value_knots(0) As Double

        Dim x_endpoint_limit_knots As Double = 0

        ' Holds the end x of the previous segment and is never reset between limit lines. Because
        ' it starts at 0, a first segment that starts at x = 0 is also shifted below.
        Dim x_line_value_knots_Old As Double = 0

        Dim x_line_value_knots As Double 'is to sort on time Wert

        'inter_section_X
        Dim inter_section_X As Double
        Dim inter_section_YLimit As Double

        For i_LimitLineNr = 0 To Anzahl_Daten_Messungen Step 1

            ' Step 2 treats entries j and j+1 as the start and end of one segment; an odd entry
            ' count makes the j+1 read go out of range.
            For j_ArrayNode_Knots = 0 To UBound(n_LimitLine_colect(i_LimitLineNr).x_data_Node) Step 2

                x_line_value_knots = (n_LimitLine_colect(i_LimitLineNr).x_data_Node(j_ArrayNode_Knots))

                ' A segment starting exactly where the previous one ended is moved right by 1e-9.
                ' For segments 10→20 and 20→30 the stored ends are 10, 20, 20.000000001, 30, so
                ' the shared point becomes two distinct breakpoints.
                If x_line_value_knots = x_line_value_knots_Old Then
                    'extrapolate knot   limit_value_knots
                    x1_limit_value_knots(UBound(x1_limit_value_knots)) = x_line_value_knots + (0.000000001)
                    ' Arrays grow by writing into the last slot and then enlarging by one, so a
                    ' spare trailing slot always exists until it is trimmed after the loop.
                    ReDim Preserve x1_limit_value_knots(UBound(x1_limit_value_knots) + 1)

                    x_limit_value_knots(UBound(x_limit_value_knots)) = x_line_value_knots + (0.000000001)
                    ReDim Preserve x_limit_value_knots(UBound(x_limit_value_knots) + 1)

                Else
                    'extrapolate knot   limit_value_knots
                    x1_limit_value_knots(UBound(x1_limit_value_knots)) = x_line_value_knots
                    ReDim Preserve x1_limit_value_knots(UBound(x1_limit_value_knots) + 1)

                    x_limit_value_knots(UBound(x_limit_value_knots)) = x_line_value_knots
                    ReDim Preserve x_limit_value_knots(UBound(x_limit_value_knots) + 1)
                End If

                x_endpoint_limit_knots = (n_LimitLine_colect(i_LimitLineNr).x_data_Node(j_ArrayNode_Knots + 1))

                x2_limit_value_knots(UBound(x2_limit_value_knots)) = x_endpoint_limit_knots
                ReDim Preserve x2_limit_value_knots(UBound(x2_limit_value_knots) + 1)

                x_limit_value_knots(UBound(x_limit_value_knots)) = x_endpoint_limit_knots
                ReDim Preserve x_limit_value_knots(UBound(x_limit_value_knots) + 1)


                x_line_value_knots_Old = x_endpoint_limit_knots

                ' Both y values come from y1_data_Node: index j gives the segment start and j+1
                ' gives its end.
                y1_limit_value_knots(UBound(y1_limit_value_knots)) = (n_LimitLine_colect(i_LimitLineNr).y1_data_Node(j_ArrayNode_Knots))
                ReDim Preserve y1_limit_value_knots(UBound(y1_limit_value_knots) + 1)
                y_limit_value_knots(UBound(y_limit_value_knots)) = (n_LimitLine_colect(i_LimitLineNr).y1_data_Node(j_ArrayNode_Knots))
                ReDim Preserve y_limit_value_knots(UBound(y_limit_value_knots) + 1)

                y2_limit_value_knots(UBound(y2_limit_value_knots)) = (n_LimitLine_colect(i_LimitLineNr).y1_data_Node(j_ArrayNode_Knots + 1))
                ReDim Preserve y2_limit_value_knots(UBound(y2_limit_value_knots) + 1)
                y_limit_value_knots(UBound(y_limit_value_knots)) = (n_LimitLine_colect(i_LimitLineNr).y1_data_Node(j_ArrayNode_Knots + 1))
                ReDim Preserve y_limit_value_knots(UBound(y_limit_value_knots) + 1)

            Next j_ArrayNode_Knots


        Next i_LimitLineNr

        ' Removes the spare trailing slot. With no segments at all, UBound is 0 and the arrays
        ' become empty, so every later loop is skipped.
        ReDim Preserve x1_limit_value_knots(UBound(x1_limit_value_knots) - 1)
        ReDim Preserve x2_limit_value_knots(UBound(x2_limit_value_knots) - 1)
        ReDim Preserve x_limit_value_knots(UBound(x_limit_value_knots) - 1)
        ReDim Preserve y1_limit_value_knots(UBound(y1_limit_value_knots) - 1)
        ReDim Preserve y2_limit_value_knots(UBound(y2_limit_value_knots) - 1)
        ReDim Preserve y_limit_value_knots(UBound(y_limit_value_knots) - 1)


        '###################################################''
        '### compare all limitekinks with all limit_Line ####''
        '###################################################''

        Dim i_TimeLineNr As Integer

        ' The *_new arrays are filled with the same write-then-grow pattern and receive the split
        ' or copied segments.
        Dim x1_limit_value_knots_new(0) As Double
        Dim x2_limit_value_knots_new(0) As Double
        Dim x_limit_value_knot_new(0) As Double
        Dim y1_limit_value_knots_new(0) As Double
        Dim y2_limit_value_knots_new(0) As Double
        Dim y_limit_value_knot_new(0) As Double

        For j_ArrayNode_Knots = 0 To UBound(x1_limit_value_knots) Step 1
            'if the actuall combination already parralel do not calculate and write only knots array
            If UBound(x1_limit_value_knots) = 0 OrElse berechne_Steigung(x1_limit_value_knots(j_ArrayNode_Knots), x2_limit_value_knots(j_ArrayNode_Knots), y1_limit_value_knots(j_ArrayNode_Knots), y2_limit_value_knots(j_ArrayNode_Knots)) = 0 Then
                x1_limit_value_knots_new(UBound(x1_limit_value_knots_new)) = x1_limit_value_knots(j_ArrayNode_Knots)
                ReDim Preserve x1_limit_value_knots_new(UBound(x1_limit_value_knots_new) + 1)
                x_limit_value_knot_new(UBound(x_limit_value_knot_new)) = x1_limit_value_knots(j_ArrayNode_Knots)
                ReDim Preserve x_limit_value_knot_new(UBound(x_limit_value_knot_new) + 1)

                x2_limit_value_knots_new(UBound(x2_limit_value_knots_new)) = x2_limit_value_knots(j_ArrayNode_Knots)
                ReDim Preserve x2_limit_value_knots_new(UBound(x2_limit_value_knots_new) + 1)
                x_limit_value_knot_new(UBound(x_limit_value_knot_new)) = x2_limit_value_knots(j_ArrayNode_Knots)
                ReDim Preserve x_limit_value_knot_new(UBound(x_limit_value_knot_new) + 1)

                y1_limit_value_knots_new(UBound(y1_limit_value_knots_new)) = y1_limit_value_knots(j_ArrayNode_Knots)
                ReDim Preserve y1_limit_value_knots_new(UBound(y1_limit_value_knots_new) + 1)
                y_limit_value_knot_new(UBound(y_limit_value_knot_new)) = y1_limit_value_knots(j_ArrayNode_Knots)
                ReDim Preserve y_limit_value_knot_new(UBound(y_limit_value_knot_new) + 1)

                y2_limit_value_knots_new(UBound(y2_limit_value_knots_new)) = y2_limit_value_knots(j_ArrayNode_Knots)
                ReDim Preserve y2_limit_value_knots_new(UBound(y2_limit_value_knots_new) + 1)
                y_limit_value_knot_new(UBound(y_limit_value_knot_new)) = y2_limit_value_knots(j_ArrayNode_Knots)
                ReDim Preserve y_limit_value_knot_new(UBound(y_limit_value_knot_new) + 1)
            Else

                ' Compares segment j with every other segment. The result for each pair decides
                ' whether split pieces or an unchanged copy are appended.
                For i_TimeLineNr = 0 To UBound(x1_limit_value_knots) Step 1

                    If j_ArrayNode_Knots <> i_TimeLineNr Then

                        ' On a crossing, four segments are appended: j from its start to the
                        ' crossing, then from the crossing to its end, and the same for segment i.
                        ' The crossing point is taken from inter_section_X and
                        ' inter_section_YLimit as they stand after the call.
                        If Schnittpunkt(x1_limit_value_knots(j_ArrayNode_Knots), x2_limit_value_knots(j_ArrayNode_Knots), y1_limit_value_knots(j_ArrayNode_Knots), y2_limit_value_knots(j_ArrayNode_Knots), x1_limit_value_knots(i_TimeLineNr), x2_limit_value_knots(i_TimeLineNr), y1_limit_value_knots(i_TimeLineNr), y2_limit_value_knots(i_TimeLineNr), inter_section_X, inter_section_YLimit) = True Then

                            x1_limit_value_knots_new(UBound(x1_limit_value_knots_new)) = x1_limit_value_knots(j_ArrayNode_Knots)
                            ReDim Preserve x1_limit_value_knots_new(UBound(x1_limit_value_knots_new) + 1)
                            x_limit_value_knot_new(UBound(x_limit_value_knot_new)) = x1_limit_value_knots(j_ArrayNode_Knots)
                            ReDim Preserve x_limit_value_knot_new(UBound(x_limit_value_knot_new) + 1)
                            x2_limit_value_knots_new(UBound(x2_limit_value_knots_new)) = inter_section_X
                            ReDim Preserve x2_limit_value_knots_new(UBound(x2_limit_value_knots_new) + 1)
                            x_limit_value_knot_new(UBound(x_limit_value_knot_new)) = inter_section_X
                            ReDim Preserve x_limit_value_knot_new(UBound(x_limit_value_knot_new) + 1)
                            y1_limit_value_knots_new(UBound(y1_limit_value_knots_new)) = y1_limit_value_knots(j_ArrayNode_Knots)
                            ReDim Preserve y1_limit_value_knots_new(UBound(y1_limit_value_knots_new) + 1)
                            y_limit_value_knot_new(UBound(y_limit_value_knot_new)) = y1_limit_value_knots(j_ArrayNode_Knots)
                            ReDim Preserve y_limit_value_knot_new(UBound(y_limit_value_knot_new) + 1)
                            y2_limit_value_knots_new(UBound(y2_limit_value_knots_new)) = inter_section_YLimit
                            ReDim Preserve y2_limit_value_knots_new(UBound(y2_limit_value_knots_new) + 1)
                            y_limit_value_knot_new(UBound(y_limit_value_knot_new)) = inter_section_YLimit
                            ReDim Preserve y_limit_value_knot_new(UBound(y_limit_value_knot_new) + 1)

                            x1_limit_value_knots_new(UBound(x1_limit_value_knots_new)) = inter_section_X
                            ReDim Preserve x1_limit_value_knots_new(UBound(x1_limit_value_knots_new) + 1)
                            x_limit_value_knot_new(UBound(x_limit_value_knot_new)) = inter_section_X
                            ReDim Preserve x_limit_value_knot_new(UBound(x_limit_value_knot_new) + 1)
                            x2_limit_value_knots_new(UBound(x2_limit_value_knots_new)) = x2_limit_value_knots(j_ArrayNode_Knots)
                            ReDim Preserve x2_limit_value_knots_new(UBound(x2_limit_value_knots_new) + 1)
                            x_limit_value_knot_new(UBound(x_limit_value_knot_new)) = x2_limit_value_knots(j_ArrayNode_Knots)
                            ReDim Preserve x_limit_value_knot_new(UBound(x_limit_value_knot_new) + 1)
                            y1_limit_value_knots_new(UBound(y1_limit_value_knots_new)) = inter_section_YLimit
                            ReDim Preserve y1_limit_value_knots_new(UBound(y1_limit_value_knots_new) + 1)
                            y_limit_value_knot_new(UBound(y_limit_value_knot_new)) = inter_section_YLimit
                            ReDim Preserve y_limit_value_knot_new(UBound(y_limit_value_knot_new) + 1)
                            y2_limit_value_knots_new(UBound(y2_limit_value_knots_new)) = y2_limit_value_knots(j_ArrayNode_Knots)
                            ReDim Preserve y2_limit_value_knots_new(UBound(y2_limit_value_knots_new) + 1)
                            y_limit_value_knot_new(UBound(y_limit_value_knot_new)) = y2_limit_value_knots(j_ArrayNode_Knots)
                            ReDim Preserve y_limit_value_knot_new(UBound(y_limit_value_knot_new) + 1)

                            ' Segment i is split here as well. If segment i also has a nonzero
                            ' berechne_Steigung result, the same crossing is found again when i is
                            ' the outer segment, and the pieces are appended twice.
                            x1_limit_value_knots_new(UBound(x1_limit_value_knots_new)) = x1_limit_value_knots(i_TimeLineNr)
                            ReDim Preserve x1_limit_value_knots_new(UBound(x1_limit_value_knots_new) + 1)
                            x_limit_value_knot_new(UBound(x_limit_value_knot_new)) = x1_limit_value_knots(i_TimeLineNr)
                            ReDim Preserve x_limit_value_knot_new(UBound(x_limit_value_knot_new) + 1)
                            x2_limit_value_knots_new(UBound(x2_limit_value_knots_new)) = inter_section_X
                            ReDim Preserve x2_limit_value_knots_new(UBound(x2_limit_value_knots_new) + 1)
                            x_limit_value_knot_new(UBound(x_limit_value_knot_new)) = inter_section_X
                            ReDim Preserve x_limit_value_knot_new(UBound(x_limit_value_knot_new) + 1)
                            y1_limit_value_knots_new(UBound(y1_limit_value_knots_new)) = y1_limit_value_knots(i_TimeLineNr)
                            ReDim Preserve y1_limit_value_knots_new(UBound(y1_limit_value_knots_new) + 1)
                            y_limit_value_knot_new(UBound(y_limit_value_knot_new)) = y1_limit_value_knots(i_TimeLineNr)
                            ReDim Preserve y_limit_value_knot_new(UBound(y_limit_value_knot_new) + 1)
                            y2_limit_value_knots_new(UBound(y2_limit_value_knots_new)) = inter_section_YLimit
                            ReDim Preserve y2_limit_value_knots_new(UBound(y2_limit_value_knots_new) + 1)
                            y_limit_value_knot_new(UBound(y_limit_value_knot_new)) = inter_section_YLimit
                            ReDim Preserve y_limit_value_knot_new(UBound(y_limit_value_knot_new) + 1)

                            x1_limit_value_knots_new(UBound(x1_limit_value_knots_new)) = inter_section_X
                            ReDim Preserve x1_limit_value_knots_new(UBound(x1_limit_value_knots_new) + 1)
                            x_limit_value_knot_new(UBound(x_limit_value_knot_new)) = inter_section_X
                            ReDim Preserve x_limit_value_knot_new(UBound(x_limit_value_knot_new) + 1)
                            x2_limit_value_knots_new(UBound(x2_limit_value_knots_new)) = x2_limit_value_knots(i_TimeLineNr)
                            ReDim Preserve x2_limit_value_knots_new(UBound(x2_limit_value_knots_new) + 1)
                            x_limit_value_knot_new(UBound(x_limit_value_knot_new)) = x2_limit_value_knots(i_TimeLineNr)
                            ReDim Preserve x_limit_value_knot_new(UBound(x_limit_value_knot_new) + 1)
                            y1_limit_value_knots_new(UBound(y1_limit_value_knots_new)) = inter_section_YLimit
                            ReDim Preserve y1_limit_value_knots_new(UBound(y1_limit_value_knots_new) + 1)
                            y_limit_value_knot_new(UBound(y_limit_value_knot_new)) = inter_section_YLimit
                            ReDim Preserve y_limit_value_knot_new(UBound(y_limit_value_knot_new) + 1)
                            y2_limit_value_knots_new(UBound(y2_limit_value_knots_new)) = y2_limit_value_knots(i_TimeLineNr)
                            ReDim Preserve y2_limit_value_knots_new(UBound(y2_limit_value_knots_new) + 1)
                            y_limit_value_knot_new(UBound(y_limit_value_knot_new)) = y2_limit_value_knots(i_TimeLineNr)
                            ReDim Preserve y_limit_value_knot_new(UBound(y_limit_value_knot_new) + 1)

                        Else  ' both lines cross not 

                            ' A segment is appended unchanged once for every partner it does not
                            ' cross, so it can appear several times. Repeated x values are removed
                            ' later by Distinct, and repeated entries in x1/x2/y1/y2 only repeat
                            ' the membership and lookup data.
                            x1_limit_value_knots_new(UBound(x1_limit_value_knots_new)) = x1_limit_value_knots(j_ArrayNode_Knots)
                            ReDim Preserve x1_limit_value_knots_new(UBound(x1_limit_value_knots_new) + 1)
                            x_limit_value_knot_new(UBound(x_limit_value_knot_new)) = x1_limit_value_knots(j_ArrayNode_Knots)
                            ReDim Preserve x_limit_value_knot_new(UBound(x_limit_value_knot_new) + 1)
                            x2_limit_value_knots_new(UBound(x2_limit_value_knots_new)) = x2_limit_value_knots(j_ArrayNode_Knots)
                            ReDim Preserve x2_limit_value_knots_new(UBound(x2_limit_value_knots_new) + 1)
                            x_limit_value_knot_new(UBound(x_limit_value_knot_new)) = x2_limit_value_knots(j_ArrayNode_Knots)
                            ReDim Preserve x_limit_value_knot_new(UBound(x_limit_value_knot_new) + 1)
                            y1_limit_value_knots_new(UBound(y1_limit_value_knots_new)) = y1_limit_value_knots(j_ArrayNode_Knots)
                            ReDim Preserve y1_limit_value_knots_new(UBound(y1_limit_value_knots_new) + 1)
                            y_limit_value_knot_new(UBound(y_limit_value_knot_new)) = y1_limit_value_knots(j_ArrayNode_Knots)
                            ReDim Preserve y_limit_value_knot_new(UBound(y_limit_value_knot_new) + 1)
                            y2_limit_value_knots_new(UBound(y2_limit_value_knots_new)) = y2_limit_value_knots(j_ArrayNode_Knots)
                            ReDim Preserve y2_limit_value_knots_new(UBound(y2_limit_value_knots_new) + 1)
                            y_limit_value_knot_new(UBound(y_limit_value_knot_new)) = y2_limit_value_knots(j_ArrayNode_Knots)
                            ReDim Preserve y_limit_value_knot_new(UBound(y_limit_value_knot_new) + 1)

                        End If

                    End If
                Next i_TimeLineNr

            End If

        Next j_ArrayNode_Knots

        ' Trims the spare slot. If every segment had a nonzero berechne_Steigung result and none
        ' crossed, nothing was appended, and these arrays become empty.
        ReDim Preserve x1_limit_value_knots_new(UBound(x1_limit_value_knots_new) - 1)
        ReDim Preserve x2_limit_value_knots_new(UBound(x2_limit_value_knots_new) - 1)
        ReDim Preserve x_limit_value_knot_new(UBound(x_limit_value_knot_new) - 1)
        ReDim Preserve y1_limit_value_knots_new(UBound(y1_limit_value_knots_new) - 1)
        ReDim Preserve y2_limit_value_knots_new(UBound(y2_limit_value_knots_new) - 1)
        ReDim Preserve y_limit_value_knot_new(UBound(y_limit_value_knot_new) - 1)


        ' The split segments replace the flattened ones for all later steps. Clone returns Object,
        ' which is converted back to Double() because Option Strict is Off.
        x1_limit_value_knots = x1_limit_value_knots_new.Clone
        x2_limit_value_knots = x2_limit_value_knots_new.Clone
        x_limit_value_knots = x_limit_value_knot_new.Clone
        y1_limit_value_knots = y1_limit_value_knots_new.Clone
        y2_limit_value_knots = y2_limit_value_knots_new.Clone
        y_limit_value_knots = y_limit_value_knot_new.Clone


        ' Sorting first and then removing duplicates gives ascending unique breakpoints. This
        ' intermediate list is rebuilt into pairs below.
        Array.Sort(x_limit_value_knots)
        x_limits_Array = x_limit_value_knots.Distinct.ToArray

        '' sortiere alle X - Werte für das Ergebnisarray ... alle werte die im Zwischenraum der parameter Linien y1 y2 liegen

        Dim index_X_Limit As Integer = 0
        ' tmp_arr collects the paired result; a breakpoint that both ends one interval and starts
        ' the next is stored twice.
        Dim tmp_arr(0) As Double
        Dim tmp_value_comper As Boolean = False

        ' The parity of index_X_Limit decides the role of each breakpoint: even starts an
        ' interval, odd ends one. Example: breakpoints 10, 20, 30, 40, where X_Wert_in_Limit_Line
        ' returns True for 20 and 30 and False for 40. The result is 10,20,20,30,30,40, giving the
        ' intervals 10–20, 20–30 and 30–40.
        For i_X_Limit As Integer = 0 To UBound(x_limits_Array) Step 1


            If index_X_Limit Mod 2 = 0 Then
                ' The smallest breakpoint always opens the first interval.
                If i_X_Limit = 0 Then
                    tmp_arr(UBound(tmp_arr)) = x_limits_Array(i_X_Limit)
                    ReDim Preserve tmp_arr(UBound(tmp_arr) + 1)

                Else
                    tmp_value_comper = False

                    ' Stops at the first segment for which X_Wert_in_Limit_Line returns True.
                    For j_ArrayNode_Knots = 0 To UBound(x1_limit_value_knots) Step 1

                        If X_Wert_in_Limit_Line(x_limits_Array(i_X_Limit), x1_limit_value_knots(j_ArrayNode_Knots), x2_limit_value_knots(j_ArrayNode_Knots)) = True Then
                            tmp_value_comper = True
                            Exit For
                        Else

                        End If
                    Next j_ArrayNode_Knots

                    ' In the start role, a breakpoint is kept only when no segment reports it.
                    ' Otherwise it is skipped, but the counter still advances, so the next
                    ' breakpoint takes the end role.
                    If tmp_value_comper = False Then
                        tmp_arr(UBound(tmp_arr)) = x_limits_Array(i_X_Limit)
                        ReDim Preserve tmp_arr(UBound(tmp_arr) + 1)
                    End If
                End If

            Else 'ungerader index ______________________________________________ index ist ungerade
                tmp_value_comper = False

                For j_ArrayNode_Knots = 0 To UBound(x1_limit_value_knots) Step 1

                    If X_Wert_in_Limit_Line(x_limits_Array(i_X_Limit), x1_limit_value_knots(j_ArrayNode_Knots), x2_limit_value_knots(j_ArrayNode_Knots)) = True Then
                        tmp_value_comper = True
                        Exit For
                    Else

                    End If
                Next j_ArrayNode_Knots

                ' The breakpoint closes the current interval and opens the next one. The extra
                ' increment, together with the one after the If, advances the counter by 2, so the
                ' next breakpoint again takes the end role.
                If tmp_value_comper = True Then
                    tmp_arr(UBound(tmp_arr)) = x_limits_Array(i_X_Limit)
                    ReDim Preserve tmp_arr(UBound(tmp_arr) + 1)
                    tmp_arr(UBound(tmp_arr)) = x_limits_Array(i_X_Limit)
                    ReDim Preserve tmp_arr(UBound(tmp_arr) + 1)
                    index_X_Limit = index_X_Limit + 1
                Else
                    ' When no segment reports the breakpoint, it closes the interval once, and the
                    ' next breakpoint takes the start role.
                    tmp_arr(UBound(tmp_arr)) = x_limits_Array(i_X_Limit)
                    ReDim Preserve tmp_arr(UBound(tmp_arr) + 1)
                End If

            End If


            index_X_Limit = index_X_Limit + 1
        Next i_X_Limit

        ReDim Preserve tmp_arr(UBound(tmp_arr) - 1)
        ' x_limits_Array now holds the paired breakpoints and may differ in length from the sorted
        ' unique list.
        x_limits_Array = tmp_arr.Clone

        ' ReDim without Preserve gives a fresh zero-filled array with one y slot per x.
        ReDim y_limits_Array(UBound(x_limits_Array))


        'Suche den Kleinsten y1  Wert
        Dim indexY As Integer = 0
        Dim x_anteil As Double = 0

        For j_ArrayNode_Knots = 0 To UBound(x_limits_Array)

            ' A nudge proportional to x: for x = 1,000,000 it is 0.000001. At x = 0 there is no
            ' nudge, and for negative x the direction flips.
            x_anteil = x_limits_Array(j_ArrayNode_Knots) / (1000000000000)

            ' Interval starts (even index) are looked up slightly to the right, and interval ends
            ' (odd index) slightly to the left. At a shared breakpoint, each side is therefore
            ' evaluated inside its own interval.
            If j_ArrayNode_Knots Mod 2 = 0 Then
                ' indexY is set to 0 before every call, so each lookup starts from the same value
                ' whatever the previous call left in it.
                indexY = 0
                y_limits_Array(j_ArrayNode_Knots) = suche_kleinsten_Y_Wert_aus_allen_Limits(x_limits_Array(j_ArrayNode_Knots) + x_anteil, x1_limit_value_knots, x2_limit_value_knots, y1_limit_value_knots, y2_limit_value_knots, indexY)

            Else
                indexY = 0
                y_limits_Array(j_ArrayNode_Knots) = suche_kleinsten_Y_Wert_aus_allen_Limits(x_limits_Array(j_ArrayNode_Knots) - x_anteil, x1_limit_value_knots, x2_limit_value_knots, y1_limit_value_knots, y2_limit_value_knots, indexY)
            End If
        Next j_ArrayNode_Knots
        Dim tmp_Collect() As String
        Dim tmp_New_Node As My_dBuV_Node
        Dim index_Color As Integer

        ' The rest only builds a display node; the ByRef results above are already complete.
        If Erzeuge_Daten_knoten = True Then


            ' Slots 0 to 2 take the header lines and slot 3 is the first growth slot for the data
            ' lines.
            ReDim tmp_Collect(3)
            tmp_Collect(0) = "Limit line worst cast calculation"
            ' The Date is turned into text with the current culture's format.
            tmp_Collect(1) = "created : " & DateTime.Now & " "
            tmp_Collect(2) = "comment :"


            ' Each interval produces a start line, an end line and a "-" separator, each line
            ' being x and y separated by a tab. With an odd element count, the last value gets no
            ' line.
            For j_ArrayNode_Knots = 0 To UBound(x_limits_Array) - 1 Step 2
                tmp_Collect(UBound(tmp_Collect)) = x_limits_Array(j_ArrayNode_Knots) & vbTab & y_limits_Array(j_ArrayNode_Knots)
                ReDim Preserve tmp_Collect(UBound(tmp_Collect) + 1)

                tmp_Collect(UBound(tmp_Collect)) = x_limits_Array(j_ArrayNode_Knots + 1) & vbTab & y_limits_Array(j_ArrayNode_Knots + 1)
                ReDim Preserve tmp_Collect(UBound(tmp_Collect) + 1)

                tmp_Collect(UBound(tmp_Collect)) = "-"
                ReDim Preserve tmp_Collect(UBound(tmp_Collect) + 1)
            Next
            ' Drops the spare slot; with no intervals, only the three header lines remain.
            ReDim Preserve tmp_Collect(UBound(tmp_Collect) - 1)

            tmp_New_Node = New My_dBuV_Node()


            index_Color = 0
            tmp_New_Node.Datei_roh_Daten = tmp_Collect
            ' The node text is whatever Prüfe_Knoten_Name returns for the base text "worst case
            ' limit" checked against the third root node.
            tmp_New_Node.Text = Prüfe_Knoten_Name(TreeView_dBuV.Nodes.Item(2), "worst case limit")


            ' The style index is the number of nodes already under the third root. It falls back
            ' to 0 once count + 1 reaches UBound(Linien_Farben_dBuV_time_Parameter_Color); for
            ' example, with an upper bound of 10, counts 9 and above all use 0.
            index_Color = TreeView_dBuV.Nodes(2).Nodes.Count
            If index_Color + 1 >= UBound(Linien_Farben_dBuV_time_Parameter_Color) Then
                index_Color = 0
            End If
            tmp_New_Node.Name = "Grenzwert"
            ' The Tag value equals the index of the root node this node is added under.
            tmp_New_Node.Tag = 2

            tmp_New_Node.Strich_Art_data_Node_y1 = Linien_Farben_dBuV_Limit_Parameter_StrichArt(index_Color)
            tmp_New_Node.Strich_Dicke_data_Node_y1 = Linien_Farben_dBuV_Limit_Parameter_StrichDicke(index_Color)
            tmp_New_Node.Farbe_data_Node_y1 = Linien_Farben_dBuV_Limit_Parameter_Color(index_Color)


            ' The node gets the same array objects as the ByRef results, so later element changes
            ' through either reference show in both.
            tmp_New_Node.x_data_Node = x_limits_Array
            tmp_New_Node.y1_data_Node = y_limits_Array


            ' Every child of the third root is cast to My_dBuV_Node, so any other node type there
            ' raises an InvalidCastException. All existing children are reset to default colours
            ' before the new node is highlighted.
            For Each node_tmp As My_dBuV_Node In TreeView_dBuV.Nodes.Item(2).Nodes
                node_tmp.BackColor = System.Drawing.Color.White
                node_tmp.ForeColor = System.Drawing.Color.Black

            Next

            ' The new node is appended last, so LastNode refers to it when it is selected and
            ' given the selection colours.
            TreeView_dBuV.Nodes.Item(2).Nodes.Add(tmp_New_Node)
            TreeView_dBuV.SelectedNode = TreeView_dBuV.Nodes.Item(2).LastNode
            TreeView_dBuV.Nodes.Item(2).LastNode.BackColor = Knoten_Selektiert_Back_Farbe_dBuV
            TreeView_dBuV.Nodes.Item(2).LastNode.ForeColor = Knoten_Selektiert_Fore_Farbe_dBuV

        End If


    End Sub
#End Region
End Class
