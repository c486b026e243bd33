Option Explicit On
Option Strict On

''' <summary>
''' Both values are whole numbers that default to 0.
''' </summary>
<Serializable()> Public Class Detail_Ndc
    Public Property FlexionAs As Integer = 0 ' Ajout de la ferraillage en flexion simple à chaque travée
    Public Property Moment_Flexion As Integer = 0 ' Moment de Flexion simple
End Class
