''' <summary>
''' Type must be 1 to 4. Combinaison_ELU_ELS stops on any other value.
''' </summary>
<Serializable()> Public Class Combinaison
    Public Property Trav As Integer ' Numéro de travée
    Public Property Type As Integer    ' Type de combinaison (1 : ELU fondamental, 2 : ELU équilibre, 3 : ELS caractéristique, 4 : ELS quasi permanent)
    Public Property Charge As Integer ' Numéro de la charge
    Public Property Num As Integer    ' Numéro de combinaison
    Public Property Pond As Double
End Class
