Option Strict Off
Option Explicit On
Partial Public Class Prop_Design
    ''' <summary>
    ''' Fills rows 1 to NN of AJ, KTE, KQE and Eta and returns NN. IZ picks the data set: an IZ of 4
    ''' reads slots 1-4 of T and q, any other IZ reads slots 5-8.
    ''' </summary>
    Public Sub JKTKQ(ByVal IZ, ByVal q, ByVal T, ByVal PIT, ByVal Pd, ByVal AE, ByRef NN, ByRef AJ, ByRef KTE, ByRef KQE, ByRef Eta)

        'REALLY THE ORIGINAL SUBROUTINE LISTED IN THE NSRDC
        'MEMORENDUM IS OF NO USE AT ALL. THIS IS A REDESIGNED
        'SUBROUTINE THAT DOES THE ENTIRE JOB NOW AND CORRECTS
        'MANY OF THE ERRORS THAT OCCURED IN THE ORIGINAL
        'SUBROUTINE JKTKQ

        'COMMON PROPELLERS IN THE NSRDC DATABANK HAVE NO
        'AD/AO GREATER THAT 1.0. THE MODIFICATIONS IN CODE HERE
        'ALLOW THE OPEN WATER CHARACTERISTICS OF THESE DIFFICULT
        'PROPELLERS TO BE FOUND. FOR PROPELLERS OF SIX BLADES
        'OR LESS WITH AD/AO NOT GREATER THAT 0.75 THE NSRDC DATA IS
        'FAIRLY CONTINUOUS. THIS IS PARTICULARLY SO WITH JK.
        'THIS IS NOT TRUE AS AD/AO INCREASES BEYOND 0.75. AT THESE
        'HIGH BLADE AREAS, JT AND JQ BECOME IMPRACTONABLE AND
        'JK IS Mildly considered. JK IS MORE ERRATIC AT AREAS
        'GREATER THAN 0.75 WITH BLADE NUMBER GREATER THAN SIX.

        'obtain characteristics of prop

        Dim PT68 As Single = 0.18
        Dim NZP2 As Integer
        Dim MZ, NP1, NP2, II As Integer
        Dim PIT1, PIT2, PIT3 As Single
        Dim TC1, TC2, TC3, TC4, QTE1, QTE2, QTE3, QTE4 As Single
        Dim KTW1, KTW2, KTW3, KTW4, KQW1, KQW2, KQW3, KQW4 As Single
        'SET THE POWER COEFFICIENTS
        'FIND RADIAL EXTENT OF GIVEN CHARACTERISTICS.
        'MZ=SET TO GO UP THE Z COLUMN OF THE PITCH ARRAY
        'IF AT PBCF=1.1 LOOK AT PITCH ONE COLUMN FURTHER OUT
        NZP2 = IZ - 3
        'IZ=THE RADIAL INCREMENT LOCATION. MZ=THE FIRST COLUMN
        ' USED TO FIND BLADE THICKNESS RATIO
        MZ = 3
' Searches up from column 3 for the first pitch column at or above Pd and keeps the two columns
' below it, so Pd is bracketed by three columns.
L1:     NP1 = MZ - 2
        NP2 = MZ - 1
        If (PIT(MZ) - Pd) < 0 Then GoTo L4
        If (PIT(MZ) - Pd) = 0 Then GoTo L10
        If (PIT(MZ) - Pd) > 0 Then GoTo L10
' A Pd of 1.1 or more fixes the columns at 6, 7 and 8 instead of searching further.
L4:     If (Pd - 1.1) < 0 Then GoTo L6
        If (Pd - 1.1) = 0 Then GoTo L5
        If (Pd - 1.1) > 0 Then GoTo L5
L6:     MZ = MZ + 1
        GoTo L1
L5:     MZ = 8
        NP2 = 7
        NP1 = 6
L10:    'NP1,NP2,AND MZ ARE THE CORRECT COLUMN LOCATION
        PIT1 = PIT(NP1)
        PIT2 = PIT(NP2)
        PIT3 = PIT(MZ)
        ' The row count grows with the chosen column: an MZ of 5 gives 9 rows, advance ratios 0 to
        ' 0.8.
        NN = MZ + 4
        If NZP2 = 1 Then GoTo L20
        If NZP2 < 1 Or NZP2 > 1 Then GoTo L30

        '********************************FIND TC
L20:    For II = 1 To NN
            ' Each area slot of this row is first interpolated to Pd. The area step below then
            ' combines three of these results.
            Call PARA(PIT1, PIT2, PIT3, T(II, NP1, 1), T(II, NP2, 1), T(II, MZ, 1), Pd, TC1, 1)
            Call PARA(PIT1, PIT2, PIT3, T(II, NP1, 2), T(II, NP2, 2), T(II, MZ, 2), Pd, TC2, 1)
            Call PARA(PIT1, PIT2, PIT3, T(II, NP1, 3), T(II, NP2, 3), T(II, MZ, 3), Pd, TC3, 1)
            Call PARA(PIT1, PIT2, PIT3, T(II, NP1, 4), T(II, NP2, 4), T(II, MZ, 4), Pd, TC4, 1)
            Call PARA(PIT1, PIT2, PIT3, q(II, NP1, 1), q(II, NP2, 1), q(II, MZ, 1), Pd, QTE1, 1)
            Call PARA(PIT1, PIT2, PIT3, q(II, NP1, 2), q(II, NP2, 2), q(II, MZ, 2), Pd, QTE2, 1)
            Call PARA(PIT1, PIT2, PIT3, q(II, NP1, 3), q(II, NP2, 3), q(II, MZ, 3), Pd, QTE3, 1)
            Call PARA(PIT1, PIT2, PIT3, q(II, NP1, 4), q(II, NP2, 4), q(II, MZ, 4), Pd, QTE4, 1)
            ' Below 0.4 the lower three area slots are used, otherwise the upper three.
            If AE < 0.4 Then GoTo L37 Else GoTo L40
            '************************************AE>=.4
L40:        Call PARA(0.4, 0.55, 0.7, TC2, TC3, TC4, AE, KTE(II), 1)
            Call PARA(0.4, 0.55, 0.7, QTE2, QTE3, QTE4, AE, KQE(II), 1)
            GoTo L38
            '************************************AE<.4
L37:        Call PARA(0.3, 0.4, 0.55, TC1, TC2, TC3, AE, KTE(II), 1)
            Call PARA(0.3, 0.4, 0.55, QTE1, QTE2, QTE3, AE, KQE(II), 1)
' J steps by 0.1 from zero: row 1 is J = 0, row 11 is J = 1.0.
L38:        AJ(II) = (II - 1) / 10
            ' 6.283 stands for 2π, so this is J·KT/(2π·KQ). At J = 0 the efficiency is zero.
            Eta(II) = AJ(II) * KTE(II) / (6.283 * KQE(II))
        Next
        ' Keeps the first data set from running on into the second set's loop.
        Exit Sub
        '**********************************this fix was used throughout model testingand found to be much
        'more usefull for getting a corrected Kt **************************
        '*************************************** was done after v=1.5
        'ANCHOR CORRECTION
        '++++++++++++++++++++++++++++++++CORRECTION FACTOR ALGORITHM HERE
L30:    For II = 1 To NN
            Call PARA(PIT1, PIT2, PIT3, T(II, NP1, 5), T(II, NP2, 5), T(II, MZ, 5), Pd, KTW1, 1)
            Call PARA(PIT1, PIT2, PIT3, T(II, NP1, 6), T(II, NP2, 6), T(II, MZ, 6), Pd, KTW2, 1)
            Call PARA(PIT1, PIT2, PIT3, T(II, NP1, 7), T(II, NP2, 7), T(II, MZ, 7), Pd, KTW3, 1)
            Call PARA(PIT1, PIT2, PIT3, T(II, NP1, 8), T(II, NP2, 8), T(II, MZ, 8), Pd, KTW4, 1)

            Call PARA(PIT1, PIT2, PIT3, q(II, NP1, 5), q(II, NP2, 5), q(II, MZ, 5), Pd, KQW1, 1)
            Call PARA(PIT1, PIT2, PIT3, q(II, NP1, 6), q(II, NP2, 6), q(II, MZ, 6), Pd, KQW2, 1)
            Call PARA(PIT1, PIT2, PIT3, q(II, NP1, 7), q(II, NP2, 7), q(II, MZ, 7), Pd, KQW3, 1)
            Call PARA(PIT1, PIT2, PIT3, q(II, NP1, 8), q(II, NP2, 8), q(II, MZ, 8), Pd, KQW4, 1)
            ' This set's area slots sit at 0.35, 0.5, 0.65 and 0.8. The split at 0.5 takes the
            ' lower or upper three.
            If AE < 0.5 Then GoTo L39 Else GoTo L50
            '***************************************AE>=.5
L50:        Call PARA(0.5, 0.65, 0.8, KTW2, KTW3, KTW4, AE, KTE(II), 1)
            Call PARA(0.5, 0.65, 0.8, KQW2, KQW3, KQW4, AE, KQE(II), 1)
            GoTo L49
            '**************************************AE<.5
L39:        Call PARA(0.35, 0.5, 0.65, KTW1, KTW2, KTW3, AE, KTE(II), 1)
            Call PARA(0.35, 0.5, 0.65, KQW1, KQW2, KQW3, AE, KQE(II), 1)
L49:        AJ(II) = (II - 1) / 10
            Eta(II) = AJ(II) * KTE(II) / (6.283 * KQE(II))
        Next
        'anchor correction ends here
    End Sub
End Class
