''' <summary>
''' Progress of the plate calculation: RdM_Plaque shows it, moves ProgressIndicator once per plate
''' and combination, then hides and disposes it.
''' </summary>
Public Class frmTaskProgress

End Class
