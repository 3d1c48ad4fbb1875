' Defines the 3D point, relative-vector and scene structures, and holds shared module-level scene
' state in oGinga, oSeikei, oCamera, oStage and mOSor. The helpers zero vectors and rotate points.
' revPos chains three single-axis SpinTrans3D rotations.
Option Strict On
Module m_3DMapJikken

  Public Structure vXyz
    Dim x As Single
    Dim y As Single
    Dim z As Single
    Dim r As Single
  End Structure

  Public Structure PlanetInfo
    Dim A_Name As String
  End Structure
  Public Structure RelativeVector
    Dim vBase As vXyz
    Dim vRelat As vXyz
    Dim vPos As vXyz
    Dim vEyes As vXyz
  End Structure
  Public Structure Seikei
    Dim n As Integer
    Dim Info As PlanetInfo
    Dim Vec As RelativeVector
  End Structure
  Public Structure Ginga
    Dim n As Integer
    Dim Vec As RelativeVector
  End Structure
  Public Structure Camera
    Dim obsFlg As Boolean
    Dim obsBase As vXyz
    Dim Vec As RelativeVector
  End Structure

  Public oGinga As Ginga
  Public oSeikei() As Seikei
  Public oCamera As Camera
  Public oStage() As Seikei

  Public mOSor() As MultiObj
  Public Structure MultiObj
    Dim oID As String
    Dim sor As sArray
  End Structure
  ''' <summary>
  ''' These are the pflg selectors for SpinTrans3D: 0 rotates about Y, 1 about X, and 2 about Z.
  ''' </summary>
  Public Const CYJiku = 0
  Public Const CXJiku = 1
  Public Const CZJiku = 2

  ''' <summary>
  ''' Only vBase, vRelat and vEyes are zeroed; vPos keeps its current value.
  ''' </summary>
  Public Sub Init_RVec(ByRef pVec As RelativeVector)
    Init_vXyz(pVec.vBase)
    Init_vXyz(pVec.vRelat)
    Init_vXyz(pVec.vEyes)
  End Sub
  Public Sub Init_vXyz_bef(ByRef pvXyz As vXyz, ByVal Setv As vXyz)
    ' CLng rounds each Single to a whole number using banker's rounding, so 2.5 becomes 2, 3.5
    ' becomes 4, and fractions are lost.
    Init_vXyz(pvXyz, CLng(Setv.x), CLng(Setv.y), CLng(Setv.z))
  End Sub
  ''' <summary>
  ''' Sets x, y and z only; the r field is left unchanged.
  ''' </summary>
  Public Sub Init_vXyz(ByRef pvXyz As vXyz, Optional ByVal px As Long = 0, Optional ByVal py As Long = 0, Optional ByVal pz As Long = 0)
    With pvXyz
      .x = px    '0
      .y = py    '0
      .z = pz    '0
    End With
  End Sub

  ''' <summary>
  ''' Rotates by pTmpV.y about Y, then pTmpV.x about X, then pTmpV.z about Z. The order matters
  ''' because rotations do not commute.
  ''' </summary>
  Public Function revPos(ByVal pvPos As vXyz,
                         ByVal pTmpV As vXyz) As vXyz
    Dim Rel As vXyz = SpinTrans3D(pvPos, pTmpV.y, CYJiku)
    Rel = SpinTrans3D(Rel, pTmpV.x, CXJiku)
    Rel = SpinTrans3D(Rel, pTmpV.z, CZJiku)
    Return Rel
  End Function

  Public Function SpinTrans3D(ByVal pPos As vXyz,
                              ByVal pAng As Single,
                              Optional ByVal pflg As Integer = 2) As vXyz
    Dim Rad As Double
    Dim rPos As vXyz = Nothing
    Dim c As Single, s As Single
    Dim R(2, 2) As Single
    ' The angle is in degrees and is converted to radians after reMod with 360.
    Rad = reMod(0.0F + pAng, 360) * Math.PI * (1.0 / 180.0)
    c = CSng(Math.Cos(Rad))
    s = CSng(Math.Sin(Rad))
    ' Any pflg other than 0 to 2 leaves R all zero, so the result is the origin.
    Select Case pflg
      Case 0
        ' For example, at 90 degrees c is about 0 and s is 1, so (1,0,0) maps to about (0,0,-1).
        R(0, 0) = c : R(0, 1) = 0 : R(0, 2) = s
        R(1, 0) = 0 : R(1, 1) = 1 : R(1, 2) = 0
        R(2, 0) = -s : R(2, 1) = 0 : R(2, 2) = c
      Case 1
        R(0, 0) = 1 : R(0, 1) = 0 : R(0, 2) = 0
        R(1, 0) = 0 : R(1, 1) = c : R(1, 2) = -s
        R(2, 0) = 0 : R(2, 1) = s : R(2, 2) = c
      Case 2
        R(0, 0) = c : R(0, 1) = -s : R(0, 2) = 0
        R(1, 0) = s : R(1, 1) = c : R(1, 2) = 0
        R(2, 0) = 0 : R(2, 1) = 0 : R(2, 2) = 1
    End Select
    ' This multiplies R by the column vector. The result's r stays 0 because rPos starts as
    ' Nothing.
    rPos.x = pPos.x * R(0, 0) + pPos.y * R(0, 1) + pPos.z * R(0, 2)
    rPos.y = pPos.x * R(1, 0) + pPos.y * R(1, 1) + pPos.z * R(1, 2)
    rPos.z = pPos.x * R(2, 0) + pPos.y * R(2, 1) + pPos.z * R(2, 2)
    Return rPos
  End Function

End Module
