' Writes drawing calls as an SVG 1.1 document into an in-memory stream. The constructor creates
' the MemoryStream and an indented UTF-8 XmlTextWriter over it. Begin must run next; it writes the
' XML declaration, the SVG doctype and the svg root with the stored width and height. Each Draw
' method then appends one element inside that root, turning System.Drawing pens and brushes into
' inline styles built from the colour's red, green and blue. End closes every open element and
' flushes, after which SVGDocument holds the whole document.
Imports System.Drawing.Drawing2D
Imports System.Xml
Imports System.IO
Imports System.Reflection
Imports System.Text
Public Class SVGRenderer

    Private _Width As Double

    Private _Height As Double

    Private _SVGDocument As MemoryStream

    Public ReadOnly Property Absolute As Boolean
        Get
            Return True
        End Get
    End Property

    Public Property Width As Double
        Get
            Return _Width
        End Get
        Set(value As Double)
            _Width = value
        End Set
    End Property

    Public Property Height As Double
        Get
            Return _Height
        End Get
        Set(value As Double)
            _Height = value
        End Set
    End Property

    Public Property SVGDocument As MemoryStream
        Get
            Return _SVGDocument
        End Get
        Set(value As MemoryStream)
            _SVGDocument = value
        End Set
    End Property


    Private m_writer As XmlTextWriter

    Private ReadOnly Property Writer As XmlTextWriter
        Get
            Return m_writer
        End Get
    End Property

    ''' <summary>
    ''' Maps GDI+ dash styles to SVG stroke-dasharray values. A pen whose DashStyle is not listed,
    ''' such as Custom, makes the dictionary lookup in DrawLine throw KeyNotFoundException.
    ''' </summary>
    Private dashStyles As New Dictionary(Of DashStyle, String) From {{DashStyle.Solid, "0"}, {DashStyle.Dash, "5 5"}, {DashStyle.Dot, "1 1"}, {DashStyle.DashDot, "5 2 1"}, {DashStyle.DashDotDot, "5 2 1 2 1 2"}}

    Public Sub New(ByVal width As Double, ByVal height As Double)
        SVGDocument = New MemoryStream()
        ' All elements go straight into the stream created above, so assigning SVGDocument later
        ' does not redirect the output.
        m_writer = New XmlTextWriter(Me.SVGDocument, Encoding.UTF8)
        m_writer.Formatting = Formatting.Indented
        Me.Width = width
        Me.Height = height
    End Sub

    Public Sub Begin()
        Dim myAssembly As System.Reflection.Assembly
        Dim version As String

        myAssembly = System.Reflection.Assembly.GetExecutingAssembly()
        version = myAssembly.GetName().Version.ToString()

        Writer.WriteStartDocument()
        Writer.WriteDocType("svg", "-//W3C//DTD SVG 1.1//EN", "http://www.w3.org/Graphics/SVG/1.1/DTD/svg11.dtd", Nothing)
        ' The root element is left open here; the Draw methods write inside it and End closes it.
        Writer.WriteStartElement("svg", "http://www.w3.org/2000/svg")
        Writer.WriteAttributeString("version", "1.1")
        Writer.WriteAttributeString("width", Width.ToString())
        Writer.WriteAttributeString("height", Height.ToString())

    End Sub

    Public Sub [End]()
        ' WriteEndDocument closes the svg root and any other open element. Flush pushes buffered
        ' output into the MemoryStream, whose position then sits after the written bytes, so a
        ' reader must rewind it first.
        Writer.WriteEndDocument()
        Writer.Flush()
    End Sub

    Public Sub StartSection(ByVal tag As Object)

    End Sub


    Public Sub DrawLine(Pen As Pen, X_start As Integer, Y_start As Integer, X_end As Integer, Y_end As Integer)
        m_writer.WriteStartElement("line")
        m_writer.WriteAttributeString("x1", X_start.ToString)
        m_writer.WriteAttributeString("y1", Y_start.ToString)
        m_writer.WriteAttributeString("x2", X_end.ToString)
        m_writer.WriteAttributeString("y2", Y_end.ToString)
        ' One style attribute carries the pen's RGB colour, its width and the dash pattern looked
        ' up in dashStyles.
        m_writer.WriteAttributeString("style", "stroke:rgb(" & Pen.Color.R & "," & Pen.Color.G & "," & Pen.Color.B & ");stroke-width:" & Pen.Width.ToString & ";" & "stroke-dasharray:" & dashStyles(Pen.DashStyle))
        m_writer.WriteEndElement()
    End Sub

    Public Sub DrawRectangle(Pen As Pen, X_start As Integer, Y_start As Integer, X_Witdh As Integer, Y_Height As Integer, Optional fill As Boolean = False)
        Dim PenWidth As Single = Pen.Width
        Dim PenColor As Color = Pen.Color
        m_writer.WriteStartElement("rect")
        m_writer.WriteAttributeString("x", X_start.ToString)
        m_writer.WriteAttributeString("y", Y_start.ToString)
        m_writer.WriteAttributeString("width", X_Witdh.ToString)
        m_writer.WriteAttributeString("height", Y_Height.ToString)
        ' Unfilled rectangles get fill-opacity 0 so only the outline shows; filled ones use the
        ' pen colour for both fill and stroke.
        If Not fill Then
            m_writer.WriteAttributeString("style", "fill-opacity:" & 0 & ";stroke:rgb(" & Pen.Color.R & "," & Pen.Color.G & "," & Pen.Color.B & ");stroke-width:" & Pen.Width.ToString)
        Else
            m_writer.WriteAttributeString("style", "fill: rgb(" & Pen.Color.R & "," & Pen.Color.G & "," & Pen.Color.B & ");stroke:rgb(" & Pen.Color.R & "," & Pen.Color.G & "," & Pen.Color.B & ");stroke-width:" & Pen.Width.ToString)

        End If
        m_writer.WriteEndElement()
    End Sub

    Public Sub DrawEllipse(Pen As Pen, X_start As Integer, Y_start As Integer, X_Witdh As Integer, Y_Witdh As Integer, startAngle As Integer, sweepAngle As Integer, Optional ByVal fill As Boolean = False)
        Dim PenWidth As Single = Pen.Width
        Dim PenColor As Color = Pen.Color
        Dim strokeWith As Integer = 1
        ' Evaluates to "1" when fill is set and "0" otherwise; this is the only way the fill
        ' argument affects the output.
        Dim fillOpacity As String = (If(fill, 255.0F, 0.0F) / 255.0F).ToString()

        m_writer.WriteStartElement("ellipse")
        ' SVG ellipses are given by centre and radii, so the bounding box is converted. Example: x
        ' 10, y 20, width 40, height 30 give cx 30, cy 35, rx 20, ry 15.
        m_writer.WriteAttributeString("cx", (X_start + (X_Witdh / 2)).ToString)
        m_writer.WriteAttributeString("cy", (Y_start + (Y_Witdh / 2)).ToString)
        m_writer.WriteAttributeString("rx", (X_Witdh / 2.ToString))
        m_writer.WriteAttributeString("ry", (Y_Witdh / 2.ToString))

        ' Fill and stroke are black with stroke width 1 whatever pen is passed, so the pen does
        ' not change the ellipse's colour or width.
        m_writer.WriteAttributeString("style", String.Format("fill-opacity:" & fillOpacity & ";fill:" & "rgb({0},{1},{2});stroke:rgb(0,0,0)" & ";stroke-width:" & strokeWith.ToString, 00, 00, 00))
        m_writer.WriteEndElement()
    End Sub

    Public Sub DrawText(drawString As String, drawFont As Font, drawBrush As Brush, X_Start As Single, Y_Start As Single, Optional drawFormat As Integer = 0)
        m_writer.WriteStartElement("text")
        m_writer.WriteAttributeString("x", X_Start.ToString)
        m_writer.WriteAttributeString("y", Y_Start.ToString)
        m_writer.WriteAttributeString("font-size", drawFont.Size & "px")
        m_writer.WriteAttributeString("font-family", drawFont.Name)
        ' Only a SolidBrush carries a single colour to copy; for other brushes no fill attribute
        ' is written and the SVG default fill applies.
        Dim solidBrush As SolidBrush = TryCast(drawBrush, SolidBrush)
        If solidBrush IsNot Nothing Then
            m_writer.WriteAttributeString("fill", "rgb(" & solidBrush.Color.R & "," & solidBrush.Color.G & "," & solidBrush.Color.B & ")")
        End If
        ' WriteString escapes XML special characters, so the text is stored literally.
        m_writer.WriteString(drawString)
        m_writer.WriteEndElement()
    End Sub
End Class
