Partial Public Class Ship_Powering
    Inherits Form

    ''' <summary>
    ''' Parameters are untyped, so indexing is late-bound. Element writes reach the caller's arrays
    ''' because ByVal copies only the reference.
    ''' </summary>
    Sub wrbeiw(ByVal nu, ByVal k0, ByVal fjm, ByVal KT, ByVal KQ, _
               ByVal ktvis, ByVal kqvis, ByVal suc3, ByVal sucq, _
               ByVal rkt, ByVal rkq, ByVal eta)


        Dim di4 As Single = -0.0434 * fjm ^ 3 + 0.053 * fjm ^ 2 + 0.2181 * fjm + 0.1443
        Dim pblock As Single = -0.2166 * fjm ^ 3 + 0.6312 * fjm ^ 2 + 0.2398 * fjm - 0.0082

        Dim ktfac As Single
        ktfac = 2.467401

        ' Equation (25) p. 121

        skave2(ktfac, KT)
        KT(1) = KT(1) * k0

        skave2(0.5 * ktfac, KQ)
        KQ(1) = KQ(1) * k0

        ' Scaled only after the KT and KQ calls, so those use the unscaled value and the later
        ' terms use the scaled one.
        ktfac = ktfac * k0

        ktvis(1) = ktvis(1) * ktfac

        kqvis(1) = kqvis(1) * ktfac * 0.5
        ktvis(2) = ktvis(2) * ktfac
        kqvis(2) = kqvis(2) * ktfac * 0.5

        ' the skin frictional correction for the screw torque due to KQ changes ...

        skave2(FOC.Pi * ktfac, suc3)
        sucq = FOC.Pi * ktfac * sucq * 0.5

        '
        ' RKT's simply reflect the change in KT, which occurs as a 
        ' result of the correction for skin friction
        '

        rkt(1) = (-KT(1) - ktvis(1)) - 0.33 * suc3(1)
        ' Case 2 differs from case 1 only in ktvis(2).
        rkt(2) = (-KT(1) - ktvis(2)) - 0.33 * suc3(1)
        '
        ' And, similarly, for KQ
        '
        rkq(1) = 10 * KQ(1) + 10 * kqvis(1) + 10 * 0.33 * sucq

        rkq(2) = 10 * KQ(1) + 10 * kqvis(2) + 10 * 0.33 * sucq


        '****************
        ' And, finally, if ETA were increased due to skin frictional correction, then so would be RTE (equation 13)
        '
        ' However, as noted in the text, ETA is held to the DTMB 4119 value.
        ' By not including an expression for RETA, that in effect is what
        ' is being accomplished.
        '
        eta(1) = fjm * rkt(1) * 0.5 / FOC.Pi / (rkq(1) / 10)
        ' rkq holds 10 KQ, so eta = J*KT/(2*pi*rkq/10); e.g. J=0.8, rkt=0.2, rkq=0.3 gives 0.849.
        eta(2) = fjm * rkt(2) * 0.5 / FOC.Pi / (rkq(2) / 10)

        '
        ' Thus, we are now done with our estimates of thrust and torque coefficients and 
        ' corrections as well as those of the open water efficiency.
        '

    End Sub


End Class
