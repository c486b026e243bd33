' Replacement for the maker's library Section_Acier, which can't be had.
' frmSectionAcier is a plain stand-in for the steel-section calculator; BétonClass holds the cement
' classes under the program's own convention (bet.Classe 0 = S, 1 = N, 2 = R).
Namespace Section_Acier

    Public Enum BétonClass
        CLASSE_S = 0
        CLASSE_N = 1
        CLASSE_R = 2
    End Enum

    ''' <summary>Stand-in window of the steel-section calculator.</summary>
    Public Class frmSectionAcier
        Inherits Form

        Public Sub New()
            Text = "Calculette de sections d'armatures"
            Size = New Size(420, 160)
            StartPosition = FormStartPosition.CenterScreen
            Controls.Add(New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter,
                                         .Text = "Calculette non disponible dans cette version (module de remplacement)."})
        End Sub
    End Class

End Namespace
