' Runs a short battle animation in which a random subset of live units fire beams at units of the
' opposing side, with bombs spawned where each shot lands. SetTargetSelect fills the shared ShotUi
' and TarUi arrays, index by index, and f39_BeamNewAdd_Bef then reads them, so selection must run
' before firing. Ensyutu_000 drives the frames and, once pr_EnsyutuEnd is set, beamKesu cancels
' every beam and bomb animation.
Partial Public Class f_39Assesse2
    Inherits Form

    Structure CreUp
        Dim mp As Long
        Dim p As Long
        Dim p2 As Long
        Dim UpRID As Integer
    End Structure

    Sub SetTargetSelect()
        Dim ShotCng As Long = 0
        ReDim ShotUi(ShotCng + 1 - 1)
        ' A unit with D_Ships(2) above zero joins ShotUi only when rTrue(0.1) also returns true.
        For E As Integer = 0 To UBound(UD)
            If (UD(E).D_Ships(2) > 0) And (rTrue(0.1) = True) Then
                ReDim Preserve ShotUi(ShotCng + 1 - 1)
                ShotUi(ShotCng) = E
                Call sKa(ShotCng, 1)
            End If
        Next
        RndSwap(ShotUi, False)
        ReDim TarUi(UBound(ShotUi))
        ' A TarUi entry left at -1 marks a shooter without a live target, which the firing loop
        ' skips.
        InitArray_Lng(TarUi, -1)
        If ShotCng = 0 Then Exit Sub
        Dim AngBC, AngBT As Single
        Dim u1 As UnitData
        Dim joutai As Integer
        ' Each shooter draws 11 random units (0 to 10) from the opposite side's range. A pick
        ' replaces the current target when it has either a smaller relative angle or a shorter
        ' distance, so the first live pick closer than 999999 is always taken.
        ShotCng = 10
        For E As Integer = 0 To UBound(ShotUi)
            u1 = UD(CInt(ShotUi(E)))
            AngBC = (u1.oVec.Vec.Ang + 180) Mod 360
            AngBC = SaAng(u1.oVec.Vec.Ang, AngBC, 1)
            AngBT = 999999.0
            For E2 As Long = 0 To ShotCng
                pr_Side = u1.A_Side
                joutai = 1 - pr_Side
                Dim p As Long = rRndCI(UDst(joutai).cnt, UDst(joutai).st)
                Dim B As UnitData = UD(CInt(p))
                If B.D_Ships(2) > 0 Then
                    Dim c, d As Single
                    xy1_2toAngle_Pos(u1.oVec.Vec.Now, B.oVec.Vec.Now, c, d)
                    c = SaAng(u1.oVec.Vec.Ang, c, 1)
                    If (AngBC > c) Or (AngBT > d) Then
                        TarUi(E) = p
                        AngBC = c
                        AngBT = d
                    End If
                End If
            Next
        Next
    End Sub

    Sub Ensyutu_000()
        ' The first 21 frames fire new shots each frame, and the next 21 only redraw. Setting
        ' pr_EnsyutuEnd on any frame clears all beams and bombs and redraws once.
        For E As Integer = 0 To 20
            DispFleet002(0)
            f39_BeamNewAdd_Bef()
            If pr_EnsyutuEnd Then GoTo f
            Wait(0.05)
        Next
        For E As Integer = 0 To 20
            DispFleet002(0)
            If pr_EnsyutuEnd Then GoTo f
            Wait(0.05)
        Next
        Exit Sub
f:
        beamKesu()
        DispFleet002(0)
    End Sub
    Sub beamKesu()
        For E As Integer = 0 To UBound(beD)
            beD(E).AniID = -1
        Next
        For E As Integer = 0 To UBound(bomD)
            bomD(E).AniID = -1
        Next
    End Sub


    Sub f39_BeamNewAdd_Bef()
        SetTargetSelect()
        Dim u1 As UnitData
        Dim u2 As UnitData
        For E As Integer = 0 To UBound(ShotUi)
            If TarUi(E) = -1 Then Continue For
            u1 = UD(CInt(ShotUi(E)))
            u2 = UD(CInt(TarUi(E)))
            ' The beam runs from the shooter's current position to the target's current position.
            BeamNewAdd(CInt(ShotUi(E)), rRndCI(5, 5), u1.oVec.Vec.Now, u2.oVec.Vec.Now)
            BombNewAdd(rRndCI(3, 1), rRndCI(3, 3), u2.oVec.Vec.Now)
        Next
    End Sub

End Class
