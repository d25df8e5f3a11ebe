' Runs a ship powering estimate from the dimensions held in Ship_Dimensions and shows its results
' on the form. Power_Estimation creates a fresh Powering object and passes it the hull, appendage,
' propeller and speed values, along with the form's own Rt_ fields and Eta_H. It then copies the
' coefficients, efficiencies and propeller figures into text boxes. From the displayed values it
' derives the Froude number and the roughness, frictional and wave resistances. It then calls
' EHP_BHP, Open_KtKq and NOR15MCR on the same object, designs the propeller and repaints the four
' charts, while the resistance button draws the component breakdown onto PictureResistance on
' demand.
Partial Public Class Ship_Powering
    Inherits System.Windows.Forms.Form

    Friend WithEvents TxtCf As System.Windows.Forms.TextBox
    Friend WithEvents TxtCw As System.Windows.Forms.TextBox
    Friend WithEvents TxtHull As System.Windows.Forms.TextBox
    Friend WithEvents TxtWake As System.Windows.Forms.TextBox
    Friend WithEvents TxtThd As System.Windows.Forms.TextBox
    Friend WithEvents TxtEi As System.Windows.Forms.TextBox
    Friend WithEvents TxtDCf As System.Windows.Forms.TextBox
    Friend WithEvents TxtEta_R As System.Windows.Forms.TextBox
    Friend WithEvents TxtEta_O As System.Windows.Forms.TextBox
    Friend WithEvents TxtVMCR As System.Windows.Forms.TextBox
    Friend WithEvents TxtDp As System.Windows.Forms.TextBox
    Friend WithEvents TxtAE As System.Windows.Forms.TextBox
    Friend WithEvents TxtPd As System.Windows.Forms.TextBox
    Friend WithEvents TxtAdj As System.Windows.Forms.TextBox

    '_______________________ Powering______________

    Dim obj As Object
    ''' <summary>
    ''' Appendage and interaction resistances passed to both obj.Powering and obj.EHP_BHP; after
    ''' obj.Powering the form formats them into TxtRAdd and the TxtRt boxes.
    ''' </summary>
    Dim Rt_Strut As Single
    Dim Rt_Body As Single
    Dim Rt_Interaction As Single
    Dim Rt_Whirling As Single
    Dim Rt_Fin As Single
    Dim Rt_Pod As Single
    ''' <summary>
    ''' Hull efficiency, given as the last argument of obj.Powering and shown afterwards in TxtHull.
    ''' </summary>
    Dim Eta_H As Single
    Dim Rt_Rud As Single
    Dim AE As Single
    Dim PR As Single

    Private Sub Power_Estimation()
        ' obj is declared As Object, so every call on it below is bound at run time, and a
        ' misnamed member or mismatched argument list fails only when that call executes.
        obj = New Powering
        ' Each estimate fills the result lists anew; rows of an earlier one would lengthen the
        ' tables that NOR15MCR and the charts read.
        PoweringView.Items.Clear()
        Propeller_Performance.Items.Clear()
        PropellerGeometry.Items.Clear()

        obj.Powering(Ship_Dimensions.Drive, _
                     Ship_Dimensions.LPP, _
                     Ship_Dimensions.LPPM, _
                     Ship_Dimensions.LWL, _
                     Ship_Dimensions.Beam, _
                     Ship_Dimensions.Dm, _
                     Ship_Dimensions.WSurf, _
                     Ship_Dimensions.CB, _
                     Ship_Dimensions.CP, _
                     Ship_Dimensions.CWP, _
                     Ship_Dimensions.LCB, _
                     Ship_Dimensions.Z, _
                     Ship_Dimensions.Eta_T, _
                     Ship_Dimensions.rpm, _
                     Ship_Dimensions.BHP, _
                     Ship_Dimensions.R_Chord, _
                     Ship_Dimensions.R_Thickness, _
                     Ship_Dimensions.R_Span, _
                     Ship_Dimensions.R_Area, _
                     Ship_Dimensions.B_Chord, _
                     Ship_Dimensions.B_Span, _
                     Ship_Dimensions.B_Area, _
                     Ship_Dimensions.F_Chord, _
                     Ship_Dimensions.F_Span, _
                     Ship_Dimensions.F_Area, _
                     Ship_Dimensions.KForm, _
                     Ship_Dimensions.DCf, _
                     Ship_Dimensions.Cf, _
                     Ship_Dimensions.Cw, _
                     Rt_Rud, _
                     Rt_Strut, _
                     Rt_Body, _
                     Rt_Fin, _
                     Rt_Interaction, _
                     Rt_Whirling, _
                     Rt_Pod, _
                     Ship_Dimensions.Wm, _
                     Ship_Dimensions.Ei, _
                     Ship_Dimensions.Thd, _
                     Ship_Dimensions.Dp, _
                     Ship_Dimensions.Pd, _
                     Ship_Dimensions.AE, _
                     Ship_Dimensions.ADJ, _
                     Ship_Dimensions.Eta_R, _
                     Ship_Dimensions.Eta_O, _
                     Ship_Dimensions.Vs, _
                     Ship_Dimensions.Cav, _
                     Ship_Dimensions.PropW, _
                     Ship_Dimensions.PropM, _
                     Eta_H)

        ' Cf, Cw and DCf are shown multiplied by 1000; for example, a Cf of 0.00152 appears as
        ' 1.5200, and the resistance lines below divide by 1000 again to undo this.
        TxtCf.Text = Format(Ship_Dimensions.Cf * 1000, "0.0000")
        TxtCw.Text = Format(Ship_Dimensions.Cw * 1000, "0.0000")
        TxtDCf.Text = Format(Ship_Dimensions.DCf * 1000, "0.0000")
        TxtWake.Text = Format(Ship_Dimensions.Wm, "0.0000")
        TxtEi.Text = Format(Ship_Dimensions.Ei, "0.0000")
        TxtThd.Text = Format(Ship_Dimensions.Thd, "0.0000")
        TxtEta_R.Text = Format(Ship_Dimensions.Eta_R, "0.0000")
        TxtEta_O.Text = Format(Ship_Dimensions.Eta_O, "0.0000")
        TxtHull.Text = Format(Eta_H, "0.0000")

        TxtVMCR.Text = Format(Ship_Dimensions.Vs, "0.00")
        ' The Froude number is taken from the text in TxtVMCR, so it uses the speed already
        ' rounded to two decimals; the string is converted implicitly, and the result is a string
        ' formatted to three decimals.
        Ship_Dimensions.Fn = Format(TxtVMCR.Text * MFact / (Ship_Dimensions.LWL * Gravitacy) ^ 0.5, "0.000")

        TxtDp.Text = Format(Ship_Dimensions.Dp, "0.00")
        TxtPd.Text = Format(Ship_Dimensions.Pd, "0.000")
        TxtAE.Text = Format(Ship_Dimensions.AE, "0.000")
        TxtAdj.Text = Format(Ship_Dimensions.ADJ, "0.0000")

        ' Only the exact string "Rudder" shows the rudder resistance; any other Drive value,
        ' including differently cased text, shows the pod resistance.
        If Ship_Dimensions.Drive = "Rudder" Then
            TxtRAdd.Text = Format(Rt_Rud, "0")
        Else
            TxtRAdd.Text = Format(Rt_Pod, "0")
        End If

        ' Each component follows R = C × ½ρV²S with the four-decimal coefficient text, not the
        ' unrounded value, then divides by 1000; for example, a shown Cf of 1.5 with RhoSea 1025,
        ' TxtVMCR × MFact equal to 10 and WSurf 2000 gives 0.0015 × 0.5 × 1025 × 100 × 2000 / 1000
        ' ≈ 154.
        TxtRDelta.Text = Format(TxtDCf.Text / 1000 * 0.5 * RhoSea * (TxtVMCR.Text * MFact) ^ 2 * Ship_Dimensions.WSurf / 1000, "0")
        TxtRFriction.Text = Format(TxtCf.Text / 1000 * 0.5 * RhoSea * (TxtVMCR.Text * MFact) ^ 2 * Ship_Dimensions.WSurf / 1000, "0")
        TxtRwave.Text = Format(TxtCw.Text / 1000 * 0.5 * RhoSea * (TxtVMCR.Text * MFact) ^ 2 * Ship_Dimensions.WSurf / 1000, "0")

        TxtRtStrut.Text = Format(Rt_Strut, "0.00")
        TxtRtbody.Text = Format(Rt_Body, "0.00")
        TxtRtInteraction.Text = Format(Rt_Interaction, "0.00")
        TxtRtWhirling.Text = Format(Rt_Whirling, "0.00")
        TxtRtFin.Text = Format(Rt_Fin, "0.00")

        ' EHP_BHP receives the appendage dimensions and the same Rt_ fields again, on the Powering
        ' instance that has just run the estimate.
        obj.EHP_BHP(Ship_Dimensions.Drive, _
                    Ship_Dimensions.WSurf, _
                    Ship_Dimensions.Dp, _
                    Ship_Dimensions.R_Chord, _
                    Ship_Dimensions.R_Thickness, _
                    Ship_Dimensions.R_Span, _
                    Ship_Dimensions.R_Area, _
                    Ship_Dimensions.B_Chord, _
                    Ship_Dimensions.B_Span, _
                    Ship_Dimensions.B_Area, _
                    Ship_Dimensions.F_Chord, _
                    Ship_Dimensions.F_Span, _
                    Ship_Dimensions.F_Area, _
                    Rt_Strut, _
                    Rt_Body, _
                    Rt_Fin, _
                    Rt_Interaction, _
                    Rt_Whirling, _
                    Rt_Pod)

        ' Open_KtKq is called before NOR15MCR, which receives the engine BHP and rpm; both run on
        ' the same object after the estimate and before Prop_Design.
        obj.Open_KtKq()
        obj.NOR15MCR(Ship_Dimensions.BHP, Ship_Dimensions.rpm)

        '_________ Design a suitable propeller for the ship____________
        Prop_Design()
        ' Refresh invalidates each picture box and repaints it at once, so its paint code redraws
        ' with the new results.
        PictureResistance.Refresh()
        PicturePod.Refresh()
        PicturePowering.Refresh()
        PicturePropeller.Refresh()


    End Sub

    Private Sub Btn_Per_Resistances_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Per_Resistances.Click
        ' The Graphics holds an unmanaged drawing surface for the control, so it is disposed once
        ' Component_Resistance has finished drawing with it.
        Dim g As Graphics = Me.PictureResistance.CreateGraphics
        Call Component_Resistance(g, PictureResistance)
        g.Dispose()

    End Sub
End Class
