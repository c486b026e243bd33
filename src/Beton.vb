''' <summary>
''' Holds the concrete settings: partial factors, the grade fck, and the derived strengths and
''' modulus, which Initialisation fills from a fixed table keyed by fck. The derived values sit in
''' private fields behind read-only properties, so XmlSerializer does not store them. Set fck and
''' call Initialisation before reading fcm, fctm, fctk05 or Ecm, including after loading from XML.
''' </summary>
<Serializable()>
Public Class Beton
    ''' <summary>
    ''' All four stay 0 on a new object until Initialisation matches fck.
    ''' </summary>
    Private x_fctm As Double, x_fctk05 As Double, x_Ecm As Double, x_fcm As Integer
    Public Property γcd As Double = 1.5
    Public Property γca As Double = 1
    Public Property fck As Integer
    Public ReadOnly Property fcm() As Integer
        Get
            Return x_fcm
        End Get
    End Property
    Public Property Limitation_Contrainte_Beton As Boolean
    Public ReadOnly Property fctm() As Double
        Get
            Return x_fctm
        End Get
    End Property
    Public ReadOnly Property fctk05() As Double
        Get
            Return x_fctk05
        End Get
    End Property
    Public Property dg As Double = 0.02
    Public ReadOnly Property Ecm() As Double
        Get
            Return x_Ecm
        End Get
    End Property
    Public Property Classe As Integer

    Public Property Ciment As Integer

    ''' <summary>
    ''' Only the fourteen listed fck values match; any other, such as 65, leaves all four derived
    ''' values unchanged. In every row fcm is fck + 8 (30 gives 38), and fctk05 is about 0.7 × fctm
    ''' rounded to one decimal (2.9 × 0.7 = 2.03 gives 2).
    ''' </summary>
    Public Sub Initialisation()
        Select Case fck
            ' Ecm rises with fck, from 27000 at 12 to 44000 at 90.
            Case 12
                x_fctm = 1.6
                x_fcm = 20
                x_fctk05 = 1.1
                x_Ecm = 27000
            Case 16
                x_fctm = 1.9
                x_fcm = 24
                x_fctk05 = 1.3
                x_Ecm = 29000
            Case 20
                x_fctm = 2.2
                x_fcm = 28
                x_fctk05 = 1.5
                x_Ecm = 30000
            Case 25
                x_fctm = 2.6
                x_fcm = 33
                x_fctk05 = 1.8
                x_Ecm = 31000
            Case 30
                x_fctm = 2.9
                x_fcm = 38
                x_fctk05 = 2
                x_Ecm = 33000
            Case 35
                x_fctm = 3.2
                x_fcm = 43
                x_fctk05 = 2.2
                x_Ecm = 34000
            Case 40
                x_fctm = 3.5
                x_fcm = 48
                x_fctk05 = 2.5
                x_Ecm = 35000
            Case 45
                x_fctm = 3.8
                x_fcm = 53
                x_fctk05 = 2.7
                x_Ecm = 36000
            Case 50
                x_fctm = 4.1
                x_fcm = 58
                x_fctk05 = 2.9
                x_Ecm = 37000
            Case 55
                x_fctm = 4.2
                x_fcm = 63
                x_fctk05 = 3
                x_Ecm = 38000
            Case 60
                x_fctm = 4.4
                x_fcm = 68
                x_fctk05 = 3.1
                x_Ecm = 39000
            Case 70
                x_fctm = 4.6
                x_fcm = 78
                x_fctk05 = 3.2
                x_Ecm = 41000
            Case 80
                x_fctm = 4.8
                x_fcm = 88
                x_fctk05 = 3.4
                x_Ecm = 42000
            Case 90
                x_fctm = 5
                x_fcm = 98
                x_fctk05 = 3.5
                x_Ecm = 44000
        End Select

    End Sub


End Class
