''' <summary>
''' Binary serialization of this class also requires Ferraillage_HA and Ferraillage_HA_Tranchant to
''' be serializable.
''' </summary>
<Serializable> _
    Public Class Tremie
    Property _Ly As Double
    Property _Lx As Double
    Property _yA As Double '_A(x,y) = Lx/2 + y*Ly
    Property _xA As Double '_A(x,y) = xA*Ly + Lx
    Property _HA_Lx As New Ferraillage_HA
    Property _b_Lx As Double
    Property _HA_Ly As New Ferraillage_HA
    Property _b_Ly As Double
    Property _Cloison As Boolean = False 'Y a-t'il une cloison perpendiculaire au chevêtre ou cloisons qui longe parallèlement sur plus de 30cm ?
    Property _type_chevetre As Integer = 2 '1:vide / 2:circulation / 3:chambre / 4:salle_eau
    ''' <summary>
    ''' Unlike _HA_Lx and _HA_Ly, these stay Nothing until assigned.
    ''' </summary>
    Property _HA_Lx_Susp As Ferraillage_HA_Tranchant
    Property _HA_Ly_Susp As Ferraillage_HA_Tranchant
    End Class
