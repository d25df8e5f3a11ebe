' Estimates a ship's service speed and sizes its propeller, then tabulates power against speed and
' derives operating points from that table. Powering repeats resistance, wake, propeller-series
' and cavitation calculations until the speed that the given brake power can drive stops changing.
' EHP_BHP fills Ship_Powering.PoweringView with seven speed rows through Powering_Result, and
' Open_KtKq fills the open-water list through KtKq_Data. NOR15MCR reads columns 0, 23 and 24 of
' PoweringView, so it must run after EHP_BHP has filled that view. All methods share the obj field
' and read constants and ship data from FOC.
Imports System.Math
Public Class Powering

    ''' <summary>
    ''' Holds whichever helper was created last and is replaced before each use. It is declared As
    ''' Object, so calls such as obj.KForm and obj.Kt are resolved at run time.
    ''' </summary>
    Private obj As Object

    ''' <summary>
    ''' Powering iterates service speed against resistance and propeller efficiency. It returns the chosen
    ''' Dp, Pd and AE, the efficiencies, the cavitation number and the propeller weight and moment
    ''' through its ByRef arguments.
    ''' </summary>
    Public Sub Powering(ByVal Drive As Object, _
                  ByVal LPP As Object, ByVal LPPM As Object, ByVal LWL As Object, _
                  ByVal BM As Object, ByVal DM As Object, ByVal WSurf As Object, _
                  ByVal CB As Object, ByVal CP As Object, ByVal CWP As Object, ByVal LCB As Object, _
                  ByVal IZ As Object, ByVal Eta_T As Object, ByVal Rev As Object, _
                  ByVal BHP As Object, ByVal Chord_Strut As Object, ByVal Thick_Strut As Object, _
                  ByVal Span_Strut As Object, ByVal Area_Strut As Object, _
                  ByVal Chord_Body As Object, ByVal Span_Body As Object, ByVal Area_Body As Object, _
                  ByVal Chord_Fin As Object, ByVal Span_Fin As Object, ByVal Area_Fin As Object, _
                  ByRef KForm As Object, ByRef DelCf As Object, ByRef Cf As Object, _
                  ByRef Cw As Object, ByRef Rt_Rud As Object, _
                  ByRef Rt_Strut As Object, ByRef Rt_Body As Object, ByRef Rt_Fin As Object, _
                  ByRef Rt_Interaction As Object, ByRef Rt_Whirling As Object, ByRef Rt_Pod As Object, _
                  ByRef Wm As Object, ByRef Ei As Object, ByRef Thd As Object, ByRef Dp As Object, ByRef Pd As Object, ByRef AE As Object, _
                  ByRef ADJ As Object, _
                  ByRef Eta_R As Object, ByRef Eta_O As Object, _
                  ByRef Vs As Object, ByRef Cavi As Object, ByRef PWeight As Object, ByRef PMoment As Object, _
                  ByRef Eta_H As Object)

        ''0.1.VARIABEL
        Dim CoefA(4), CoefB(4), CoefC(4), CoefD(4), AEList(4), DpList(4), PdList(4), AEAList(4), KtList(4), EtaOList(4) As Single
        Dim VsKnot, VsMS, Fn, Rn, Cts, Rts, Ehp, EhpCoef As Single
        Dim SqrtBp, Ws, VaKnot, J, KQReq, KqCalc As Single
        Dim SectionSpeed, DynPress, PropRadius, ShaftHead, TauC, Eta_D As Single
        Dim Zz, A As Integer

        ''0.2.Koefisien Bentuk
        If KForm = 0 Then
            ' KForm and DelCf are computed only when the caller passes zero, so a value supplied
            ' by the caller is kept. KForm comes back as a string rounded to four decimals by
            ' Format.
            obj = New KForm
            KForm = Format(obj.KForm(BM / DM * CB, BM, DM, LWL, CP, LCB), "0.0000") 'Koefisien Bentuk KForm
        End If

        If DelCf = 0 Then
            obj = New DelCf
            DelCf = obj.DelCf(LWL)
        End If

        ''0.3.VmTPAworking
        VsKnot = ((-0.4 * CB * BM / LPP) + 0.2) * (LWL * FOC.Gravitacy) ^ 0.5 / FOC.MFact

        ''0.4.Daya Efektif
        Dp = 3.75 * ((BHP * Eta_T / VsKnot) / (Rev / 10.0) ^ 2) ^ 0.25

        ' The starting VsKnot matches Fn = 0.2 - 0.4·CB·BM/LPP. For example, CB 0.7 and BM/LPP
        ' 0.15 give Fn 0.158. Dp starts from an estimate built from BHP·Eta_T, VsKnot and Rev, and
        ' each pass replaces it with the interpolated diameter. Zz counts the passes.
        Zz = 0
        ' The loop ends when a pass changes the speed by no more than 0.01 knot, or after the 30th
        ' pass.
        Do
            Zz = Zz + 1
            ''1.1.1.Variabel Perhitungan 
            VsMS = VsKnot * FOC.MFact
            ' Fn and Rn use the waterline length and the speed of the current pass, so every
            ' coefficient below follows the current speed guess.
            Fn = VsMS / (LWL * FOC.Gravitacy) ^ 0.5
            Rn = VsMS * LWL / FOC.Visc

            ' Cf depends on Rn and KForm, and Cw on Fn and a CB·CWP·DM/BM term; Ct combines both
            ' with DelCf.
            obj = New Cfks
            Cf = obj.Cfks(Rn, KForm)
            obj = New Cw
            Cw = obj.Cw(CB * CWP * (DM / BM), Fn)
            obj = New Ct
            Cts = obj.Ct(DelCf, Cf, Cw)

            ''1.2.KPUR
            Select Case Drive
                Case "Rudder"
                    obj = New Rudder
                    Call obj.R_Rudder(VsMS, Area_Strut, Span_Strut, Rt_Rud)
                    obj = New RT
                    Rts = obj.RT(Cts, VsKnot, WSurf, Rt_Rud)
                Case "Podded"
                    obj = New Pod
                    ' The pod appendage resistance takes the current Dp, so it moves with the
                    ' diameter chosen on the previous pass.
                    Call obj.R_Pod(1, Dp, VsMS, Chord_Strut, Thick_Strut, Span_Strut, Area_Strut, Chord_Body, Span_Body, Area_Body, Chord_Fin, Span_Fin, Area_Fin, Rt_Body, Rt_Strut, Rt_Fin, Rt_Interaction, Rt_Whirling, Rt_Pod)
                    obj = New RT
                    Rts = obj.RT(Cts, VsKnot, WSurf, Rt_Pod)
            End Select
            obj = New EHP
            Ehp = obj.EHP(Rts, VsKnot)

            ' Wm and Thd both take Dp as an input, so wake and thrust deduction are recomputed
            ' each pass along with the diameter.
            obj = New Wake
            Wm = obj.Wm(BM, DM, WSurf, LWL, CB, CP, LCB, Fn, Dp)
            Ei = obj.EI(LPP, BM, DM, Wm)

            obj = New Thd
            Thd = obj.Thd(BM, DM, CB, LWL, CP, LCB, Dp, Fn)

            ' Each IZ case loads four cubic coefficient sets for its own four area ratios. IZ = 4
            ' uses 0.30 to 0.70; any other IZ uses 0.35 to 0.80. These four sets drive the
            ' diameter, pitch and area calculations below.
            If IZ = 4 Then
                CoefA(1) = 0.0032 : CoefB(1) = -0.1691 : CoefC(1) = 12.392 : CoefD(1) = 2.292
                CoefA(2) = 0.0215 : CoefB(2) = -0.6399 : CoefC(2) = 15.383 : CoefD(2) = -2.8914
                CoefA(3) = 0.0026 : CoefB(3) = -0.1818 : CoefC(3) = 11.883 : CoefD(3) = 3.7153
                CoefA(4) = 0.0035 : CoefB(4) = -0.2064 : CoefC(4) = 12.004 : CoefD(4) = 3.0981
                AEList(1) = 0.3
                AEList(2) = 0.4
                AEList(3) = 0.55
                AEList(4) = 0.7
            ElseIf IZ <> 4 Then
                CoefA(1) = 0.0055 : CoefB(1) = -0.2493 : CoefC(1) = 12.264 : CoefD(1) = 1.5994
                CoefA(2) = 0.0037 : CoefB(2) = -0.1976 : CoefC(2) = 11.772 : CoefD(2) = 2.5746
                CoefA(3) = 0.0046 : CoefB(3) = -0.2168 : CoefC(3) = 11.615 : CoefD(3) = 2.5487
                CoefA(4) = -0.0042 : CoefB(4) = -0.0524 : CoefC(4) = 10.629 : CoefD(4) = 4.2333
                AEList(1) = 0.35
                AEList(2) = 0.5
                AEList(3) = 0.65
                AEList(4) = 0.8
            End If

            ' Ws is the wake product that turns ship speed into advance speed. VaKnot is the advance
            ' speed in knots.
            Ws = Wm * Ei
            VaKnot = VsKnot * Ws
            ' SqrtBp combines Rev, delivered power and VaKnot^2.5 into the single input of the
            ' diameter cubics.
            SqrtBp = (Rev * (BHP * Eta_T) ^ 0.5 / VaKnot ^ 2.5) ^ 0.5

            ' Each pass of this loop produces a diameter, a pitch ratio, Kt, open-water efficiency
            ' and a required area ratio for one area ratio from AEList.
            For A = 1 To 4 Step 1

                ' Each area ratio has its own cubic in SqrtBp, scaled by VaKnot/Rev, to give a diameter.
                DpList(A) = (CoefA(A) * SqrtBp ^ 3 + CoefB(A) * SqrtBp ^ 2 + CoefC(A) * SqrtBp + CoefD(A)) * VaKnot / Rev
                ' J = Va/(n·D), with VaKnot converted to m/s and Rev converted to rev/s.
                J = FOC.MFact * VaKnot / (Rev * DpList(A) / 60)
                ' KQReq is the torque coefficient that the delivered power requires at this
                ' diameter and at Rev/60 rev/s; it falls with DpList(A)^5.
                KQReq = 0.7355 * BHP * Eta_T / (6.4402649407 * (Rev / 60) ^ 3 * DpList(A) ^ 5)
                ' The pitch search starts at 0.4 and only moves upward in steps of 0.001. The
                ' result is the first Pd on that grid where KqCalc/10 lies within 0.0001 of KQReq.
                ' KqCalc keeps the value from the final step and feeds Etao below.
                PdList(A) = 0.4

                Do
                    obj = New KtKq
                    KqCalc = obj.Kq(J, AEList(A), PdList(A), IZ)
                    If Abs(KqCalc / 10 - KQReq) >= 0.0001 Then
                        PdList(A) = PdList(A) + 0.001
                    Else
                        Exit Do
                    End If
                Loop

                obj = New KtKq
                KtList(A) = obj.Kt(J, AEList(A), PdList(A), IZ)
                obj = New KtKq
                EtaOList(A) = obj.Etao(J, KtList(A), KqCalc)

                ' Eta_R here uses this ratio's pitch and feeds only AEAList(A). After the
                ' interpolation it is computed again with the final Pd.
                obj = New Eta_R
                Eta_R = obj.Eta_R(CB, CP, LCB, BM, DM, PdList(A), Fn)

                ' Because 0.5·DpList(A)·2 equals DpList(A), this is 0.7·π·n·D: the rotational
                ' speed of the section at seven tenths of the radius.
                SectionSpeed = 0.7 * FOC.Pi * (Rev / 60) * 0.5 * DpList(A) * 2

                DynPress = 52.25 * ((FOC.MFact * VaKnot) ^ 2 + SectionSpeed ^ 2)

                ' ShaftHead is DM less the radius and 0.1, so a larger diameter lowers the head
                ' and with it the cavitation number.
                PropRadius = (DpList(A) / 2 + 0.1)

                ShaftHead = DM - PropRadius

                ' Cavi is rounded to four decimals before TauC uses it, so TauC sees the rounded
                ' value.
                Cavi = Format((10100 + 1025# * ShaftHead) / DynPress, "0.0000")

                TauC = 0.0065 * Cavi ^ 3 - 0.1901 * Cavi ^ 2 + 0.4001 * Cavi + 0.0295

                ' The required area ratio is thrust-power loading divided by DynPress, TauC, the
                ' disc area πD²/4 and a pitch correction (1.067 - 0.229·Pd). A higher cavitation
                ' load therefore asks for more area.
                AEAList(A) = (75 * BHP * Eta_T * EtaOList(A) * Eta_R / (FOC.MFact * VaKnot)) / (DynPress * TauC * (FOC.Pi * DpList(A) ^ 2 / 4) * (1.067 - 0.229 * PdList(A)))

            Next A

            ' ''1.3.4.INTERPOLASI PADA A
            Dim AEAGraph(3), DpGraph(3), PdGraph(3), EtaOGraph(3), AEAReqGraph(3), KTGraph(3) As Single

            ' AE is found first over the upper three area ratios. If it falls below the lowest of
            ' them, every graph is rebuilt from list entries 1 to 3 and AE is found again. Dp, Pd
            ' and Eta_O are always interpolated at AE over the same three points that produced it.
            AEAReqGraph(1) = AEAList(2)
            AEAReqGraph(2) = AEAList(3)
            AEAReqGraph(3) = AEAList(4)

            If IZ = 4 Then
                obj = New Interpolation
                AEAGraph(1) = 0.4
                AEAGraph(2) = 0.55
                AEAGraph(3) = 0.7
                AE = obj.InterpolationAE(AEAGraph, AEAReqGraph)
                ' Below 0.4 the upper set no longer brackets AE, so the set 0.30, 0.40 and 0.55 is
                ' used instead.
                If AE < 0.4 Then
                    AEAGraph(1) = 0.3
                    AEAGraph(2) = 0.4
                    AEAGraph(3) = 0.55
                    DpGraph(1) = DpList(1)
                    DpGraph(2) = DpList(2)
                    DpGraph(3) = DpList(3)
                    PdGraph(1) = PdList(1)
                    PdGraph(2) = PdList(2)
                    PdGraph(3) = PdList(3)
                    EtaOGraph(1) = EtaOList(1)
                    EtaOGraph(2) = EtaOList(2)
                    EtaOGraph(3) = EtaOList(3)
                    AEAReqGraph(1) = AEAList(1)
                    AEAReqGraph(2) = AEAList(2)
                    AEAReqGraph(3) = AEAList(3)
                    KTGraph(1) = KtList(1)
                    KTGraph(2) = KtList(2)
                    KTGraph(3) = KtList(3)
                    AE = obj.InterpolationAE(AEAGraph, AEAReqGraph)
                    Dp = obj.InterpolationABCDF(AEAGraph, DpGraph, AE)
                    Pd = obj.InterpolationABCDF(AEAGraph, PdGraph, AE)
                    Eta_O = obj.InterpolationABCDF(AEAGraph, EtaOGraph, AE)
                Else
                    DpGraph(1) = DpList(2)
                    DpGraph(2) = DpList(3)
                    DpGraph(3) = DpList(4)
                    PdGraph(1) = PdList(2)
                    PdGraph(2) = PdList(3)
                    PdGraph(3) = PdList(4)
                    EtaOGraph(1) = EtaOList(2)
                    EtaOGraph(2) = EtaOList(3)
                    EtaOGraph(3) = EtaOList(4)
                    AEAReqGraph(1) = AEAList(2)
                    AEAReqGraph(2) = AEAList(3)
                    AEAReqGraph(3) = AEAList(4)
                    KTGraph(1) = KtList(2)
                    KTGraph(2) = KtList(3)
                    KTGraph(3) = KtList(4)
                    AE = obj.InterpolationAE(AEAGraph, AEAReqGraph)
                    Dp = obj.InterpolationABCDF(AEAGraph, DpGraph, AE)
                    Pd = obj.InterpolationABCDF(AEAGraph, PdGraph, AE)
                    Eta_O = obj.InterpolationABCDF(AEAGraph, EtaOGraph, AE)
                End If
            End If
            If IZ <> 4 Then

                obj = New Interpolation
                AEAGraph(1) = 0.5
                AEAGraph(2) = 0.65
                AEAGraph(3) = 0.8
                AE = obj.InterpolationAE(AEAGraph, AEAReqGraph)
                ' The IZ <> 4 branch follows the same rule, with 0.5 as the switch point, 0.50 to
                ' 0.80 as the upper set and 0.35 to 0.65 as the lower set.
                If AE < 0.5 Then
                    AEAGraph(1) = 0.35
                    AEAGraph(2) = 0.5
                    AEAGraph(3) = 0.65
                    DpGraph(1) = DpList(1)
                    DpGraph(2) = DpList(2)
                    DpGraph(3) = DpList(3)
                    PdGraph(1) = PdList(1)
                    PdGraph(2) = PdList(2)
                    PdGraph(3) = PdList(3)
                    EtaOGraph(1) = EtaOList(1)
                    EtaOGraph(2) = EtaOList(2)
                    EtaOGraph(3) = EtaOList(3)
                    AEAReqGraph(1) = AEAList(1)
                    AEAReqGraph(2) = AEAList(2)
                    AEAReqGraph(3) = AEAList(3)
                    KTGraph(1) = KtList(1)
                    KTGraph(2) = KtList(2)
                    KTGraph(3) = KtList(3)

                    AE = obj.InterpolationAE(AEAGraph, AEAReqGraph)
                    Dp = obj.InterpolationABCDF(AEAGraph, DpGraph, AE)
                    Pd = obj.InterpolationABCDF(AEAGraph, PdGraph, AE)
                    Eta_O = obj.InterpolationABCDF(AEAGraph, EtaOGraph, AE)

                Else
                    DpGraph(1) = DpList(2)
                    DpGraph(2) = DpList(3)
                    DpGraph(3) = DpList(4)
                    PdGraph(1) = PdList(2)
                    PdGraph(2) = PdList(3)
                    PdGraph(3) = PdList(4)
                    EtaOGraph(1) = EtaOList(2)
                    EtaOGraph(2) = EtaOList(3)
                    EtaOGraph(3) = EtaOList(4)
                    AEAReqGraph(1) = AEAList(2)
                    AEAReqGraph(2) = AEAList(3)
                    AEAReqGraph(3) = AEAList(4)
                    KTGraph(1) = KtList(2)
                    KTGraph(2) = KtList(3)
                    KTGraph(3) = KtList(4)

                    AE = obj.InterpolationAE(AEAGraph, AEAReqGraph)
                    Dp = obj.InterpolationABCDF(AEAGraph, DpGraph, AE)
                    Pd = obj.InterpolationABCDF(AEAGraph, PdGraph, AE)
                    Eta_O = obj.InterpolationABCDF(AEAGraph, EtaOGraph, AE)

                End If
            End If

            ' From here Eta_O holds a string rounded to four decimals. Eta_D below uses that
            ' rounded value.
            Eta_O = Format(Eta_O, "0.0000")

            obj = New Eta_R
            Eta_R = obj.Eta_R(CB, CP, LCB, BM, DM, Pd, Fn)

            ' Eta_H divides Thd by the same wake product Ws that converted VsKnot to VaKnot.
            Eta_H = Thd / Ws

            Eta_D = Eta_H * Eta_O * Eta_T * Eta_R

            ' EhpCoef treats EHP as scaling with the cube of speed, so Vs is the speed at which
            ' that cubic equals 0.7355·BHP·Eta_D, converted back to knots.
            EhpCoef = Ehp / VsMS ^ 3
            Vs = (0.7355 * BHP * Eta_D / EhpCoef) ^ (1 / 3) / FOC.MFact

            ' Convergence is tested before VsKnot is updated, so Vs and the propeller values
            ' returned come from the final pass.
            If Abs(Vs - VsKnot) <= 0.01 Then GoTo EndIteration

            ' The first pass jumps straight to the new speed. Later passes go halfway, so VsKnot
            ' 12 and Vs 13 give 13 + (12 - 13)·0.5 = 12.5. Halving the step damps oscillation
            ' between passes.
            If Zz = 1 Then
                VsKnot = Vs
            End If

            If Zz < 1 Or Zz > 1 Then
                VsKnot = Vs + (VsKnot - Vs) * 0.5
            End If

            If Zz = 30 Then GoTo EndIteration

        Loop

EndIteration:

        ' Format returns strings, so the ByRef outputs go back to the caller as rounded text
        ' rather than numbers.
        Vs = Format(Vs, "0.00")
        Dp = Format(Dp, "0.00")
        Pd = Format(Pd, "0.0000")
        AE = Format(AE, "0.0000")
        ' ADJ uses VaKnot from the last pass and the rounded Dp.
        ADJ = Format(FOC.MFact * VaKnot / (Rev * Dp / 60), "0.0000")

        ' Propeller weight and moment are computed from the rounded Dp, Pd and AE strings and are
        ' themselves rounded to whole numbers.
        obj = New Prop_Weight_Moment
        PWeight = Format(obj.PropWeight(Dp, AE), "0")
        obj = New Prop_Weight_Moment
        PMoment = Format(obj.PropMoment(IZ, Dp, Pd, AE), "0")

    End Sub


    ''' <summary>
    ''' Builds seven rows at whole-knot speeds, from three knots below to three above the TxtVMCR
    ''' speed. Each row takes ship data from FOC.Ship_Dimensions and is handed to Powering_Result.
    ''' </summary>
    Public Sub EHP_BHP(ByVal Drive As Object, _
                       ByVal WSurf As Object, ByVal Dp As Object, _
                       ByVal Chord_Strut As Object, ByVal Thick_Strut As Object, _
                       ByVal Span_Strut As Object, ByVal Area_Strut As Object, _
                       ByVal Chord_Body As Object, ByVal Span_Body As Object, ByVal Area_Body As Object, _
                       ByVal Chord_Fin As Object, ByVal Span_Fin As Object, ByVal Area_Fin As Object, _
                       ByRef Rt_Strut As Object, ByRef Rt_Body As Object, ByRef Rt_Fin As Object, _
                       ByRef Rt_Interaction As Object, ByRef Rt_Whirling As Object, ByRef Rt_Pod As Object)

        ''0.1.Varibel
        Dim VM_knot As Integer
        Dim VM_MS, Fn, Rn, DelCfs, Cfs, Cws, Cts, Rt_Rud, Rts, Ehps, DispTerm, CADME As Single
        Dim Wm, Ei, Td, Ws, Va, Thrust, KTJ2, Adj, Kt, KtJ2Calc, rpm As Single
        Dim Kq, Eta_O, Eta_R, Eta_H, Eta_D, Bhp As Single
        Dim i As Integer

        ''0.2.Rumus Kawan


        For i = 0 To 6 Step 1

            ' VM_knot is an Integer, so CInt rounds the sum. With TxtVMCR "12.4", i = 0 gives
            ' CInt(9.4) = 9 and i = 6 gives 15.
            VM_knot = CInt(i - 3 + CDbl(Ship_Powering.TxtVMCR.Text))
            VM_MS = VM_knot * FOC.MFact

            Fn = VM_MS / (FOC.Ship_Dimensions.LWL * FOC.Gravitacy) ^ 0.5

            Rn = VM_MS * FOC.Ship_Dimensions.LWL / FOC.Visc

            obj = New DelCf
            DelCfs = obj.DelCf(FOC.Ship_Dimensions.LWL)

            obj = New Cfks
            Cfs = obj.Cfks(Rn, FOC.Ship_Dimensions.KForm)

            obj = New Cw
            Cws = obj.Cw(FOC.Ship_Dimensions.CB * FOC.Ship_Dimensions.CWP * (FOC.Ship_Dimensions.Dm / FOC.Ship_Dimensions.Beam), Fn)

            obj = New Ct
            Cts = obj.Ct(DelCfs, Cfs, Cws)

            ''12.3.KPUR
            Select Case Drive
                Case "Rudder"
                    obj = New Rudder
                    Call obj.R_Rudder(VM_MS, Area_Strut, Span_Strut, Rt_Rud)
                    obj = New RT
                    Rts = obj.RT(Cts, VM_knot, WSurf, Rt_Rud)
                Case "Podded"
                    obj = New Pod
                    Call obj.R_Pod(1, Dp, VM_MS, Chord_Strut, Thick_Strut, Span_Strut, Area_Strut, Chord_Body, Span_Body, Area_Body, Chord_Fin, Span_Fin, Area_Fin, Rt_Body, Rt_Strut, Rt_Fin, Rt_Interaction, Rt_Whirling, Rt_Pod)
                    obj = New RT
                    Rts = obj.RT(Cts, VM_knot, WSurf, Rt_Pod)
            End Select

            obj = New EHP
            Ehps = obj.EHP(Rts, VM_knot)

            ' CADME is V³·(1.025·DISV)^(2/3)/EHP with V in m/s, so a higher EHP at the same speed
            ' lowers it.
            DispTerm = (1.025 * FOC.Ship_Dimensions.DISV) ^ (2 / 3)
            CADME = (VM_knot * FOC.MFact) ^ 3 * DispTerm / Ehps

            obj = New Wake
            ' Wake and thrust deduction use FOC.Ship_Dimensions.Dp; the Dp argument reaches only
            ' the pod resistance call.
            Wm = obj.Wm(FOC.Ship_Dimensions.Beam, FOC.Ship_Dimensions.Dm, FOC.Ship_Dimensions.WSurf, FOC.Ship_Dimensions.LWL, FOC.Ship_Dimensions.CB, FOC.Ship_Dimensions.CP, FOC.Ship_Dimensions.LCB, Fn, FOC.Ship_Dimensions.Dp)

            Ei = obj.EI(FOC.Ship_Dimensions.LPP, FOC.Ship_Dimensions.Beam, FOC.Ship_Dimensions.Dm, Wm)

            obj = New Thd
            Td = obj.Thd(FOC.Ship_Dimensions.Beam, FOC.Ship_Dimensions.Dm, FOC.Ship_Dimensions.CB, FOC.Ship_Dimensions.LWL, FOC.Ship_Dimensions.CP, FOC.Ship_Dimensions.LCB, FOC.Ship_Dimensions.Dp, Fn)

            Ws = Wm * Ei

            Va = VM_knot * FOC.MFact * Ws

            ' Thrust is resistance divided by Td. KTJ2 is the Kt/J² that thrust requires at this
            ' Va and diameter.
            Thrust = Rts / Td

            KTJ2 = Thrust * 1000 / (FOC.RhoSea * Va ^ 2 * FOC.Ship_Dimensions.Dp ^ 2)

            ' Adj stands for J. It starts at 0.1 and rises in steps of 0.001 while the propeller's
            ' Kt/J² stays at or above KTJ2 - 0.005; the first Adj past that point is kept. rpm
            ' then follows from J = Va/(n·D).
            Adj = 0.1
            obj = New KtKq
            Do
                Kt = obj.Kt(Adj, FOC.Ship_Dimensions.AE, FOC.Ship_Dimensions.Pd, FOC.Ship_Dimensions.Z)

                KtJ2Calc = Kt / Adj ^ 2

                If KTJ2 - KtJ2Calc <= 0.005 Then
                    Adj = Adj + 0.001
                Else
                    Exit Do
                End If
            Loop

            ''10.2.Rumus Kawan
            rpm = Va / (Adj * FOC.Ship_Dimensions.Dp) * 60
            ' Eta_H uses the same Td / Ws form as in Powering.
            Eta_H = Td / Ws

            obj = New KtKq
            Kq = obj.Kq(Adj, FOC.Ship_Dimensions.AE, FOC.Ship_Dimensions.Pd, FOC.Ship_Dimensions.Z)
            Eta_O = obj.Etao(Adj, Kt, Kq)

            obj = New Eta_R
            Eta_R = obj.Eta_R(FOC.Ship_Dimensions.CB, FOC.Ship_Dimensions.CP, FOC.Ship_Dimensions.LCB, FOC.Ship_Dimensions.Beam, FOC.Ship_Dimensions.Dm, FOC.Ship_Dimensions.Pd, Fn)

            Eta_D = Eta_H * Eta_O * FOC.Ship_Dimensions.Eta_T * Eta_R
            ' Bhp is EHP divided by the total efficiency, Eta_D = Eta_H·Eta_O·Eta_T·Eta_R.
            Bhp = Ehps / Eta_D

            ' The order of the arguments fixes the column order of PoweringView, which NOR15MCR
            ' reads by index.
            Powering_Result(Ship_Powering.PoweringView, VM_knot, VM_knot * FOC.MFact, Fn, Rn, Cfs, Cws, Cts, Rts, Ehps, CADME, Td, Wm, Ei, Ws, Va, Adj, KTJ2, Kt, Kq, Eta_O, Eta_R, Eta_H, Eta_D, rpm, Bhp)
        Next i
    End Sub

    ''' <summary>
    ''' Lists Kt, Kq and Eta_O of the current propeller in Ship_Powering.Propeller_Performance for
    ''' up to 101 values of J.
    ''' </summary>
    Public Sub Open_KtKq()
        Dim J, Kq As Single
        Dim Kt, EtaO As Single
        ' Here J holds the advance coefficient, from 0 to 1.00 in steps of 0.01. It is passed as
        ' the first argument to Kq, Kt and Etao.
        For i As Integer = 0 To 100 Step 1
            J = 0.01 * i
            obj = New KtKq
            Kq = obj.Kq(J, FOC.Ship_Dimensions.AE, FOC.Ship_Dimensions.Pd, FOC.Ship_Dimensions.Z)
            Kt = obj.Kt(J, FOC.Ship_Dimensions.AE, FOC.Ship_Dimensions.Pd, FOC.Ship_Dimensions.Z)
            EtaO = obj.Etao(J, Kt, Kq)
            ' The check comes before the row is added, so the table ends at the last J where both
            ' Kt and Kq are non-negative.
            If Kq < 0 Or Kt < 0 Then Exit For
            KtKq_Data(Ship_Powering.Propeller_Performance, J, Kt, Kq, EtaO)
        Next i
    End Sub

    ''' <summary>
    ''' Adds one row with J to two decimals and Kt, Kq and efficiency to three.
    ''' </summary>
    Public Sub KtKq_Data(ByVal VView As Object, ByVal AdjE As Object, ByVal KTE As Object, ByVal KQE As Object, ByVal Eta As Object)
        Dim Item As ListViewItem = VView.Items.Add(Format(AdjE, "0.00"))
        Item.SubItems.Add(Format(KTE, "0.000"))
        Item.SubItems.Add(Format(KQE, "0.000"))
        Item.SubItems.Add(Format(Eta, "0.000"))
    End Sub

    ''' <summary>
    ''' Column indexes follow this order: Vs is 0, Vm is 1 and so on through rpm at 23 and Bhp at
    ''' 24. Cf, Cw and Ct are shown multiplied by 1000.
    ''' </summary>
    Public Sub Powering_Result(ByVal VView As Object, _
                               ByVal Vs As Object, ByVal Vm As Object, ByVal Fn As Object, ByVal Rn As Object, _
                               ByVal Cfs As Object, ByVal Cws As Object, ByVal Cts As Object, ByVal Rts As Object, _
                               ByVal Ehp As Object, _
                               ByVal CADME As Object, ByVal Td As Object, ByVal Wm As Object, ByVal Ei As Object, ByVal Ws As Object, _
                               ByVal Va As Object, ByVal Adj As Object, ByVal KTJ2 As Object, ByVal Kt As Object, ByVal Kq As Object, _
                               ByVal Eta_O As Object, ByVal Eta_R As Object, ByVal Eta_H As Object, ByVal Eta_D As Object, ByVal rpm As Object, ByVal Bhp As Object)

        Dim Item As ListViewItem = VView.Items.Add(Format(Vs, "0.00"))
        Item.SubItems.Add(Format(Vm, "0.00"))
        Item.SubItems.Add(Format(Fn, "0.0000"))
        Item.SubItems.Add(Format(Rn, "0"))
        Item.SubItems.Add(Format(Cfs * 1000, "0.000"))
        Item.SubItems.Add(Format(Cws * 1000, "0.000"))
        Item.SubItems.Add(Format(Cts * 1000, "0.000"))
        Item.SubItems.Add(Format(Rts, "0"))
        Item.SubItems.Add(Format(Ehp, "0"))
        Item.SubItems.Add(Format(CADME, "0"))
        Item.SubItems.Add(Format(Td, "0.0000"))
        Item.SubItems.Add(Format(Wm, "0.0000"))
        Item.SubItems.Add(Format(Ei, "0.0000"))
        Item.SubItems.Add(Format(Ws, "0.0000"))
        Item.SubItems.Add(Format(Va, "0.00"))
        Item.SubItems.Add(Format(Adj, "0.0000"))
        Item.SubItems.Add(Format(KTJ2, "0.0000"))
        Item.SubItems.Add(Format(Kt, "0.0000"))
        Item.SubItems.Add(Format(Kq, "0.0000"))
        Item.SubItems.Add(Format(Eta_O, "0.0000"))
        Item.SubItems.Add(Format(Eta_R, "0.0000"))
        Item.SubItems.Add(Format(Eta_H, "0.0000"))
        Item.SubItems.Add(Format(Eta_D, "0.0000"))
        Item.SubItems.Add(Format(rpm, "0.0"))
        Item.SubItems.Add(Format(Bhp, "0"))

    End Sub

    ''' <summary>
    ''' Fills the MCR, NOR and 15%-margin text boxes, and reads speed and rpm at each power level
    ''' from the PoweringView table through B_Spline.BSpline2.
    ''' </summary>
    Public Sub NOR15MCR(ByVal MCR As Object, ByVal rpmMCR As Object)
        Dim Percent15 As Single
        Dim LowEnd(3, 10) As Single
        Dim i As Integer
        FOC.Tempo = New Single(3, 10) {}
        ' TxtMCR shows 0.7355·MCR rounded to a whole number, and the NOR and margin values below
        ' are derived from this text.
        Ship_Powering.TxtMCR.Text = Format(0.7355 * MCR, "0")
        Ship_Powering.TxtRMCR.Text = Format(rpmMCR, "0")
        ' FOC.Tempo row 1 takes the Bhp column (24), row 2 the speed column (0) and row 3 the rpm
        ' column (23). Item i-1 goes to column i, for the first Count-1 rows of the view.
        For i = 1 To Ship_Powering.PoweringView.Items.Count - 1 Step 1
            FOC.Tempo(1, i) = Ship_Powering.PoweringView.Items(i - 1).SubItems(24).Text
            FOC.Tempo(2, i) = Ship_Powering.PoweringView.Items(i - 1).SubItems(0).Text
            FOC.Tempo(3, i) = Ship_Powering.PoweringView.Items(i - 1).SubItems(23).Text
        Next i
        ' NOR is 0.9 of TxtMCR; for example, TxtMCR "1000" gives "900".
        Ship_Powering.TxtNOR.Text = Format(Ship_Powering.TxtMCR.Text * 0.9, "0")
        obj = New B_Spline
        Call obj.BSpline2(Ship_Powering.PoweringView.Items.Count - 1, FOC.Tempo, 1, Ship_Powering.TxtNOR.Text, LowEnd)
        ' The speed and rpm shown are what BSpline2 leaves in LowEnd(2,1) and LowEnd(3,1) for the
        ' target power.
        Ship_Powering.TxtVNOR.Text = Format(LowEnd(2, 1), "0.00")
        Ship_Powering.TxtRNOR.Text = Format(LowEnd(3, 1), "0.00")

        ' Row 2 of FOC.Tempo is filled again from the speed column before the second call; rows 1
        ' and 3 are left as they are.
        For i = 1 To Ship_Powering.PoweringView.Items.Count - 1 Step 1
            FOC.Tempo(2, i) = Ship_Powering.PoweringView.Items(i - 1).SubItems(0).Text
        Next i
        Percent15 = 15.0! ''Cuma Ikutti Table % Pilih Dibawah 0.9MCR
        ' The margin power is NOR/1.15, so "900" gives 782.6, shown as "783".
        Ship_Powering.Txt15MCR.Text = Format(Ship_Powering.TxtNOR.Text / (1.0 + Percent15 / 100), "0")

        obj = New B_Spline
        Call obj.BSpline2(Ship_Powering.PoweringView.Items.Count - 1, FOC.Tempo, 1, Ship_Powering.Txt15MCR.Text, LowEnd)
        Ship_Powering.TxtV15.Text = Format(LowEnd(2, 1), "0.00")
        Ship_Powering.TxtR15.Text = Format(LowEnd(3, 1), "0.00")


    End Sub

End Class
