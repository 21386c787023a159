''' <summary>
''' Least-squares polynomial regression used by the capacitor polynomial fit and the L(I) slope search:
''' points are added with XYAdd, Item(i) is the coefficient of x^i (i = 0..Degree), fitted by MathNet.Numerics.
''' </summary>
Public Class RegressionObject
    Public Property Degree As Integer = 1
    Private x_Werte As New List(Of Double)
    Private y_Werte As New List(Of Double)
    Private Koeffizienten() As Double
    Private Koeffizienten_Degree As Integer = -1

    Public Sub XYAdd(ByVal x As Double, ByVal y As Double)
        x_Werte.Add(x)
        y_Werte.Add(y)
        Koeffizienten = Nothing
    End Sub

    Default Public ReadOnly Property Item(ByVal i As Integer) As Double
        Get
            If Koeffizienten Is Nothing OrElse Koeffizienten_Degree <> Degree Then
                Koeffizienten = MathNet.Numerics.Fit.Polynomial(x_Werte.ToArray(), y_Werte.ToArray(), Degree)
                Koeffizienten_Degree = Degree
            End If
            Return Koeffizienten(i)
        End Get
    End Property
End Class
