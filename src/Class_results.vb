' Plain data holders for a set of results. Result groups each quantity as a list of point records
' plus one max and one min record, and four quantities also get lists of interval maxima and
' minima. Each record class stores coordinates and one value. Every property carries XmlIgnore, so
' an XmlSerializer writes none of them. Nothing here fills the collections; the code that produces
' results must populate them.
Imports System.Xml.Serialization

<Serializable> Public Class Result
    ''' <summary>
    ''' The public parameterless constructor lets XmlSerializer create the type; all setup happens
    ''' in the property initializers.
    ''' </summary>
    Public Sub New()

    End Sub
    <XmlIgnore> Public Property Num As Integer
    ''' <summary>
    ''' Each list and record starts as a new empty instance, so a fresh Result holds no Nothing
    ''' references and, for example, Mx_max.M reads as 0.
    ''' </summary>
    <XmlIgnore> Public Property Mx As New List (Of M_x)
    <XmlIgnore> Public Property Mx_max As New M_x
    <XmlIgnore> Public Property Mx_min As New M_x
    <XmlIgnore> Public Property Mx_Interval_Max As New List(Of M_x)
    <XmlIgnore> Public Property Mx_Interval_min As New List(Of M_x)

    <XmlIgnore> Public Property My As New List (Of M_y)
    <XmlIgnore> Public Property My_Max As New M_y
    <XmlIgnore> Public Property My_min As New M_y
    <XmlIgnore> Public Property My_Interval_Max As New List(Of M_y)
    <XmlIgnore> Public Property My_Interval_min As New List(Of M_y)


    <XmlIgnore> Public Property Vx As New List (Of V_x)
    <XmlIgnore> Public Property Vx_Max As New V_x
    <XmlIgnore> Public Property Vx_min As New V_x
    <XmlIgnore> Public Property Vx_Interval_Max As New List(Of V_x)
    <XmlIgnore> Public Property Vx_Interval_min As New List(Of V_x)

    <XmlIgnore> Public Property Vy As New List (Of V_y)
    <XmlIgnore> Public Property Vy_Max As New V_y
    <XmlIgnore> Public Property Vy_min As New V_y
    <XmlIgnore> Public Property Vy_Interval_Max As New List(Of V_y)
    <XmlIgnore> Public Property Vy_Interval_min As New List(Of V_y)

    <XmlIgnore> Public Property Cz As New List (Of C_z)
    <XmlIgnore> Public Property Cz_Max As New C_z
    <XmlIgnore> Public Property Cz_min As New C_z

    <XmlIgnore> Public Property Rx As New List (Of R_x)
    <XmlIgnore> Public Property Rx_Max As New R_x
    <XmlIgnore> Public Property Rx_min As New R_x

    <XmlIgnore> Public Property Ry As New List (Of R_y)
    <XmlIgnore> Public Property Ry_Max As New R_y
    <XmlIgnore> Public Property Ry_min As New R_y

    ''' <summary>
    ''' R_angle is a lone Double with no list or extremes and defaults to 0.
    ''' </summary>
    <XmlIgnore> Public Property R_angle As Double

    <XmlIgnore> Public Property W_fl As New List (Of W_fl)
    <XmlIgnore> Public Property W_fl_Max As New W_fl
    <XmlIgnore> Public Property W_fl_min As New W_fl


End Class

<Serializable> Public Class M_x
    <XmlIgnore> Public Property x As Double
    <XmlIgnore> Public Property y As Double
    <XmlIgnore> Public Property M As Double
    ''' <summary>
    ''' Num appears only on M_x and M_y, not on the other record classes.
    ''' </summary>
    <XmlIgnore> Public Property Num As Integer
End Class

<Serializable> Public Class M_y
    <XmlIgnore> Public Property x As Double
    <XmlIgnore> Public Property y As Double
    <XmlIgnore> Public Property M As Double
    <XmlIgnore> Public Property Num As Integer
End Class

<Serializable> Public Class V_x
    <XmlIgnore> Public Property x As Double
    <XmlIgnore> Public Property y As Double
    <XmlIgnore> Public Property V As Double
End Class

<Serializable> Public Class V_y
    <XmlIgnore> Public Property x As Double
    <XmlIgnore> Public Property y As Double
    <XmlIgnore> Public Property V As Double
End Class

<Serializable> Public Class C_z
    <XmlIgnore> Public Property x As Double
    <XmlIgnore> Public Property y As Double
    <XmlIgnore> Public Property Cz As Double


End Class

''' <summary>
''' R_x keeps only a y position and R_y only an x position, while the other records store both
''' coordinates.
''' </summary>
<Serializable> Public Class R_x
    <XmlIgnore> Public Property y As Double
    <XmlIgnore> Public Property Rx As Double
End Class

<Serializable> Public Class R_y
    <XmlIgnore> Public Property x As Double
    <XmlIgnore> Public Property Ry As Double
End Class

<Serializable> Public Class W_fl
    <XmlIgnore> Public Property x As Double
    <XmlIgnore> Public Property y As Double
    <XmlIgnore> Public Property wfl As Double

End Class
