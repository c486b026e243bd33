' Routes each keystroke typed into the form's text boxes, grouped under the regions Ferraillage
' TS, Espacement and Stock barres HA, to one shared routine, Gestion_Keypress. Each handler is
' bound with a Handles clause. It passes on its KeyPressEventArgs together with its own box and
' the flags True and False, the same pair in every handler here. No handler keeps state or reads
' sender. Whatever the shared routine decides about a keystroke reaches WinForms through that same
' event object, for instance through e.Handled. WinForms raises KeyPress before the character is
' inserted, so the Text the routine sees is still the text from before the key.
Partial Public Class frmFerraillage
    Inherits System.Windows.Forms.Form

#Region "Ferraillage TS"
    ''' <summary>
    ''' Fires once per typed character, after KeyDown and before the character enters TxtC32. Keys
    ''' with no character, such as the arrows or Delete, raise no KeyPress and so never reach
    ''' Gestion_Keypress.
    ''' </summary>
    Private Sub TxtC32_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtC32.KeyPress
        ' The box itself is passed rather than sender. If the box is renamed in the designer, both
        ' this argument and the Handles clause must follow, or the build fails.
        Gestion_Keypress(e, TxtC32, True, False)
    End Sub

    ''' <summary>
    ''' TxtC32 and TxtC40 sit in this region, while the rest of the TxtC row is handled under Stock
    ''' barres HA. All of them make the same call, so where they sit changes nothing at run time.
    ''' </summary>
    Private Sub TxtC40_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtC40.KeyPress
        Gestion_Keypress(e, TxtC40, True, False)
    End Sub

    ''' <summary>
    ''' The forty txtST boxes come in size groups 10, 15, 20, 25, 30, 35, 40, 50, 60 and 65, with
    ''' suffixes drawn from L, la, CL, CLa, CsL, CsLa, DmL and DmT. Not every size has every suffix,
    ''' and each box has its own handler.
    ''' </summary>
    Private Sub txtST10L_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtST10L.KeyPress
        ' Worked case: with txtST10L holding 12 and the user typing 5, Gestion_Keypress sees Text
        ' equal to "12" and e.KeyChar equal to "5". The box shows 125 only if e.Handled is still
        ' False when the event returns.
        Gestion_Keypress(e, txtST10L, True, False)
    End Sub

    Private Sub txtST10la_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtST10la.KeyPress
        Gestion_Keypress(e, txtST10la, True, False)
    End Sub

    Private Sub txtST10DmL_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtST10DmL.KeyPress
        Gestion_Keypress(e, txtST10DmL, True, False)
    End Sub

    Private Sub txtST10DmT_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtST10DmT.KeyPress
        Gestion_Keypress(e, txtST10DmT, True, False)
    End Sub

    ''' <summary>
    ''' Handles needs the control declared WithEvents, which the designer does for the controls it
    ''' creates. A box built at run time would need AddHandler instead.
    ''' </summary>
    Private Sub txtST15CL_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtST15CL.KeyPress
        Gestion_Keypress(e, txtST15CL, True, False)
    End Sub

    Private Sub txtST15CLa_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtST15CLa.KeyPress
        Gestion_Keypress(e, txtST15CLa, True, False)
    End Sub

    Private Sub txtST20DmL_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtST20DmL.KeyPress
        Gestion_Keypress(e, txtST20DmL, True, False)
    End Sub

    Private Sub txtST20DmT_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtST20DmT.KeyPress
        Gestion_Keypress(e, txtST20DmT, True, False)
    End Sub

    Private Sub txtST20L_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtST20L.KeyPress
        Gestion_Keypress(e, txtST20L, True, False)
    End Sub

    Private Sub txtST20la_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtST20la.KeyPress
        Gestion_Keypress(e, txtST20la, True, False)
    End Sub

    Private Sub txtST25CL_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtST25CL.KeyPress
        Gestion_Keypress(e, txtST25CL, True, False)
    End Sub

    Private Sub txtST25CLa_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtST25CLa.KeyPress
        Gestion_Keypress(e, txtST25CLa, True, False)
    End Sub

    ''' <summary>
    ''' Size 25 is the only group with all eight suffixes, and the CsL and CsLa pair appears nowhere
    ''' else.
    ''' </summary>
    Private Sub txtST25CsL_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtST25CsL.KeyPress
        Gestion_Keypress(e, txtST25CsL, True, False)
    End Sub

    Private Sub txtST25CsLa_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtST25CsLa.KeyPress
        Gestion_Keypress(e, txtST25CsLa, True, False)
    End Sub

    Private Sub txtST25DmL_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtST25DmL.KeyPress
        Gestion_Keypress(e, txtST25DmL, True, False)
    End Sub

    Private Sub txtST25DmT_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtST25DmT.KeyPress
        Gestion_Keypress(e, txtST25DmT, True, False)
    End Sub

    Private Sub txtST25L_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtST25L.KeyPress
        Gestion_Keypress(e, txtST25L, True, False)
    End Sub

    Private Sub txtST25la_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtST25la.KeyPress
        Gestion_Keypress(e, txtST25la, True, False)
    End Sub

    Private Sub txtST30DmL_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtST30DmL.KeyPress
        Gestion_Keypress(e, txtST30DmL, True, False)
    End Sub

    Private Sub txtST30DmT_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtST30DmT.KeyPress
        Gestion_Keypress(e, txtST30DmT, True, False)
    End Sub

    Private Sub txtST30L_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtST30L.KeyPress
        Gestion_Keypress(e, txtST30L, True, False)
    End Sub

    Private Sub txtST30la_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtST30la.KeyPress
        Gestion_Keypress(e, txtST30la, True, False)
    End Sub

    Private Sub txtST35DmL_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtST35DmL.KeyPress
        Gestion_Keypress(e, txtST35DmL, True, False)
    End Sub

    Private Sub txtST35DmT_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtST35DmT.KeyPress
        Gestion_Keypress(e, txtST35DmT, True, False)
    End Sub

    Private Sub txtST35L_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtST35L.KeyPress
        Gestion_Keypress(e, txtST35L, True, False)
    End Sub

    Private Sub txtST35la_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtST35la.KeyPress
        Gestion_Keypress(e, txtST35la, True, False)
    End Sub

    ''' <summary>
    ''' Removing a box from the form means deleting its handler as well, since a Handles clause
    ''' cannot name a control that no longer exists.
    ''' </summary>
    Private Sub txtST40CL_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtST40CL.KeyPress
        Gestion_Keypress(e, txtST40CL, True, False)
    End Sub

    Private Sub txtST40CLa_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtST40CLa.KeyPress
        Gestion_Keypress(e, txtST40CLa, True, False)
    End Sub

    Private Sub txtST50CL_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtST50CL.KeyPress
        Gestion_Keypress(e, txtST50CL, True, False)
    End Sub

    Private Sub txtST50CLa_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtST50CLa.KeyPress
        Gestion_Keypress(e, txtST50CLa, True, False)
    End Sub

    Private Sub txtST50DmL_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtST50DmL.KeyPress
        Gestion_Keypress(e, txtST50DmL, True, False)
    End Sub

    Private Sub txtST50DmT_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtST50DmT.KeyPress
        Gestion_Keypress(e, txtST50DmT, True, False)
    End Sub

    Private Sub txtST50L_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtST50L.KeyPress
        Gestion_Keypress(e, txtST50L, True, False)
    End Sub

    Private Sub txtST50la_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtST50la.KeyPress
        Gestion_Keypress(e, txtST50la, True, False)
    End Sub

    Private Sub txtST60DmL_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtST60DmL.KeyPress
        Gestion_Keypress(e, txtST60DmL, True, False)
    End Sub

    Private Sub txtST60DmT_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtST60DmT.KeyPress
        Gestion_Keypress(e, txtST60DmT, True, False)
    End Sub

    Private Sub txtST60L_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtST60L.KeyPress
        Gestion_Keypress(e, txtST60L, True, False)
    End Sub

    Private Sub txtST60la_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtST60la.KeyPress
        Gestion_Keypress(e, txtST60la, True, False)
    End Sub

    Private Sub txtST65CL_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtST65CL.KeyPress
        Gestion_Keypress(e, txtST65CL, True, False)
    End Sub

    Private Sub txtST65CLa_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtST65CLa.KeyPress
        Gestion_Keypress(e, txtST65CLa, True, False)
    End Sub
#End Region

#Region "Espacement"
    ''' <summary>
    ''' These boxes get the same two flags as the TS boxes, so Gestion_Keypress treats spacing and
    ''' length entries exactly as it treats the bar entries. Giving one box different behaviour only
    ''' needs the literals in its own call changed.
    ''' </summary>
    Private Sub TxtEspMax_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtEspMax.KeyPress
        Gestion_Keypress(e, TxtEspMax, True, False)
    End Sub

    ''' <summary>
    ''' Visual Basic identifiers ignore case, so the mixed capitals of TxtEspmin next to TxtEspMax
    ''' do not matter to the compiler, and TxtEspMin would bind to the same control.
    ''' </summary>
    Private Sub TxtEspmin_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtEspmin.KeyPress
        Gestion_Keypress(e, TxtEspmin, True, False)
    End Sub

    Private Sub TxtInterval_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtInterval.KeyPress
        Gestion_Keypress(e, TxtInterval, True, False)
    End Sub

    Private Sub txtLongMaxHA_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtLongMaxHA.KeyPress
        Gestion_Keypress(e, txtLongMaxHA, True, False)
    End Sub

    Private Sub txtLongMaxTS_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtLongMaxTS.KeyPress
        Gestion_Keypress(e, txtLongMaxTS, True, False)
    End Sub

    ''' <summary>
    ''' Text assigned from code raises no KeyPress. Pasting raises one KeyPress for the paste
    ''' shortcut, not one per pasted character, so such content does not pass through
    ''' Gestion_Keypress character by character.
    ''' </summary>
    Private Sub TxtRecouvPortefeuille_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtRecouvPortefeuille.KeyPress
        Gestion_Keypress(e, TxtRecouvPortefeuille, True, False)
    End Sub

    ''' <summary>
    ''' This is the last handler of Espacement. A new spacing box needs its own handler with the
    ''' same call; otherwise its keystrokes skip Gestion_Keypress entirely.
    ''' </summary>
    Private Sub txtLapNP_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtLapNP.KeyPress
        Gestion_Keypress(e, txtLapNP, True, False)
    End Sub
#End Region

#Region "Stock barres HA"
    ''' <summary>
    ''' The mandrel boxes of the HA stock tab (Longitudinal, Transversal, Coudés), each wired like
    ''' TxtC32 and TxtC40.
    ''' </summary>
    Private Sub TxtL6_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtL6.KeyPress
        ' The L and T rows each have ten boxes, 6 through 40. The C row stops at 25 in this region
        ' and continues with TxtC32 and TxtC40 under Ferraillage TS.
        Gestion_Keypress(e, TxtL6, True, False)
    End Sub

    Private Sub TxtL8_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtL8.KeyPress
        Gestion_Keypress(e, TxtL8, True, False)
    End Sub

    Private Sub TxtL10_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtL10.KeyPress
        Gestion_Keypress(e, TxtL10, True, False)
    End Sub

    Private Sub TxtL12_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtL12.KeyPress
        Gestion_Keypress(e, TxtL12, True, False)
    End Sub

    Private Sub TxtL14_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtL14.KeyPress
        Gestion_Keypress(e, TxtL14, True, False)
    End Sub

    Private Sub TxtL16_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtL16.KeyPress
        Gestion_Keypress(e, TxtL16, True, False)
    End Sub

    Private Sub TxtL20_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtL20.KeyPress
        Gestion_Keypress(e, TxtL20, True, False)
    End Sub

    Private Sub TxtL25_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtL25.KeyPress
        Gestion_Keypress(e, TxtL25, True, False)
    End Sub

    Private Sub TxtL32_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtL32.KeyPress
        Gestion_Keypress(e, TxtL32, True, False)
    End Sub

    Private Sub TxtL40_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtL40.KeyPress
        Gestion_Keypress(e, TxtL40, True, False)
    End Sub

    ''' <summary>
    ''' This starts the T row. Handler order in the file does not matter, since WinForms sends each
    ''' box's KeyPress only to the handlers bound to that box.
    ''' </summary>
    Private Sub TxtT6_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtT6.KeyPress
        Gestion_Keypress(e, TxtT6, True, False)
    End Sub

    Private Sub TxtT8_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtT8.KeyPress
        Gestion_Keypress(e, TxtT8, True, False)
    End Sub

    Private Sub TxtT10_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtT10.KeyPress
        Gestion_Keypress(e, TxtT10, True, False)
    End Sub

    Private Sub TxtT12_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtT12.KeyPress
        Gestion_Keypress(e, TxtT12, True, False)
    End Sub

    Private Sub TxtT14_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtT14.KeyPress
        Gestion_Keypress(e, TxtT14, True, False)
    End Sub

    Private Sub TxtT16_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtT16.KeyPress
        Gestion_Keypress(e, TxtT16, True, False)
    End Sub

    Private Sub TxtT20_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtT20.KeyPress
        Gestion_Keypress(e, TxtT20, True, False)
    End Sub

    Private Sub TxtT25_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtT25.KeyPress
        Gestion_Keypress(e, TxtT25, True, False)
    End Sub

    Private Sub TxtT32_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtT32.KeyPress
        Gestion_Keypress(e, TxtT32, True, False)
    End Sub

    Private Sub TxtT40_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtT40.KeyPress
        Gestion_Keypress(e, TxtT40, True, False)
    End Sub

    ''' <summary>
    ''' A box with no KeyPress handler still accepts typing. Only boxes named in a Handles clause
    ''' reach Gestion_Keypress.
    ''' </summary>
    Private Sub TxtC6_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtC6.KeyPress
        Gestion_Keypress(e, TxtC6, True, False)
    End Sub

    Private Sub TxtC8_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtC8.KeyPress
        Gestion_Keypress(e, TxtC8, True, False)
    End Sub

    Private Sub TxtC10_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtC10.KeyPress
        Gestion_Keypress(e, TxtC10, True, False)
    End Sub

    Private Sub TxtC12_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtC12.KeyPress
        Gestion_Keypress(e, TxtC12, True, False)
    End Sub

    Private Sub TxtC14_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtC14.KeyPress
        Gestion_Keypress(e, TxtC14, True, False)
    End Sub

    Private Sub TxtC16_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtC16.KeyPress
        Gestion_Keypress(e, TxtC16, True, False)
    End Sub

    Private Sub TxtC20_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtC20.KeyPress
        Gestion_Keypress(e, TxtC20, True, False)
    End Sub

    ''' <summary>
    ''' For KeyPress, sender is the control raising the event, so sender and the passed box are the
    ''' same object here. Code inside Gestion_Keypress can rely on the box argument without casting
    ''' sender.
    ''' </summary>
    Private Sub TxtC25_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtC25.KeyPress
        Gestion_Keypress(e, TxtC25, True, False)
    End Sub
#End Region

End Class
