' Shows the current side's eligible characters as a scrollable grid of cards and lets the user
' pick one for the role chosen by TLstFlg1: the player character (0), a fleet slot (1), an
' important post (2) or a plain list (3). Each card shows a face, a rank badge, a name, an
' attribute hexagon and an ability pie. f_0TListStartSettei must run before the form is shown:
' FirstSet_SArr fills SArr, SetZero reads TListID and TLstFlg1 to set the mode state, and
' Set_Slide lays out the grid and sorts by rank, which also fills MyD and the combo box. Disp_bef2
' redraws every cell from TCatei, the first shown column, which the drag handlers, scroll bar and
' combo box all move. Mouse moves hit-test the cell into clXY, clNML and SelAi. A release either
' snaps the drag to a column or, for a click, runs the appointment checks and hands the choice to
' ClickTeitoku, which closes the form.
Option Explicit On
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Math
Imports privaza.m_3DMapJikken

Public Class f_0TList
    ''' <summary>
    ''' Nonzero while a press on iTBook is held; MouseDown sets it to 1, MouseUp clears it, and
    ''' MouseMove scrolls columns only while it is set.
    ''' </summary>
    Private drFlg As Integer
    ''' <summary>
    ''' Index 0 is the drag anchor and index 1 the current pointer; MouseMove moves the anchor's X
    ''' to the pointer each time it scrolls a column, so the remaining offset restarts near zero.
    ''' </summary>
    Private drPos(1) As cDrug
    ''' <summary>
    ''' Anchor position saved at MouseDown, because drPos(0) moves during the drag; MouseUp measures
    ''' the whole drag from it when no column step is allowed.
    ''' </summary>
    Private drPos_0 As vXyz
    ''' <summary>
    ''' Listed characters in display order; each n is an AMst index, and Value holds the sort key
    ''' written just before each sort.
    ''' </summary>
    Private SArr() As sArray
    Private selID As Integer '現在選択中のMydリンデックス
    ''' <summary>
    ''' Side copied from SelSide in FirstSet_SArr; buSide_Click depends on this, since it changes
    ''' SelSide only around that call and PrSelSide keeps the chosen side afterwards.
    ''' </summary>
    Private PrSelSide As Integer
    Private xn, xn2, yn, yn2 As Integer
    Private mw, mh As Integer
    Private maPos() As vXyz

    Private CePos As vXyz
    Private CeiM() As PosEn
    Private CeID As Integer
    Private iMain() As PictureBox
    Private bimg As Image
    Private bPos As vXyz
    Private EPos As vXyz
    Private Const YCnt As Integer = 4 'YAxis
    ''' <summary>
    ''' Display table, indexed column first and row second, with rows in SArr order; column 0 holds
    ''' the AMst index as text and column 30 the unique ID.
    ''' </summary>
    Private MyD(,) As String
    ''' <summary>
    ''' Upper bound of SArr at the last Set_Lst, so the count label shows DCnt + 1 names.
    ''' </summary>
    Private DCnt As Integer
    Private lDMyD() As Object
    Private DLi As Integer
    Private DCby As Single
    Private lDName() As Object
#Region "MyDCi"
    ''' <summary>
    ''' Column numbers into MyD; entry 4 (30) is the unique-ID column used to restore the combo
    ''' selection, and entry 5 (0) is the AMst-index column read back when the combo changes.
    ''' </summary>
    Private MyDCi() As Object
    ''' <summary>
    ''' MyD columns that Set_Lst pads with a full-width space instead of a half-width one when it
    ''' builds the combo text.
    ''' </summary>
    Private MyDCi2() As Object
#End Region 'MyDCi
    Private DiCnt As Integer
    ''' <summary>
    ''' Offset and scale of the rank badge drawn on each card, relative to the card's top-left
    ''' corner.
    ''' </summary>
    Private TgPos As GradePos
    ''' <summary>
    ''' Centre, scale and radius of the ability chart relative to a card's top-left corner; its
    ''' centre is also the point tested for clNML = 1.
    ''' </summary>
    Private AbPos As GradePos
    ''' <summary>
    ''' The six hexagon vertices, computed once in Slide_NumSet around dPos with radius AbPos.Pos.R
    ''' and shifted onto each card when it is drawn.
    ''' </summary>
    Private HexPos(5) As vXyz

    Private SelD As Integer
    Private DCePos As vXyz
    Private DCeID As Integer
    Private SelDi As Integer
    Private Dby As Single
    Private DXYn As vXyz
    Private DRC As vXyz
    Private DDisSTi As Integer
    Private DBarMaxW As Single

    Private Const Dw As Integer = 33
    Private Const Dh As Integer = 33
    Private Const Dw_2 As Integer = 17
    ''' <summary>
    ''' Set to 3 in Slide_NumSet; cmbT_SelectedIndexChanged passes DrecutN + 1 to CalcDiv to turn a
    ''' list row into a column.
    ''' </summary>
    Private DrecutN As Integer

    Private ShPos As vXyz
    Private vi, vj As Integer
    Private vst, ved As Integer
    Private vPos, vPos2 As vXyz
    Private vstr As String
    Private vgimg As Image
    ''' <summary>
    ''' True only in mode 0. It removes post names from cards, hover text and combo text, and makes
    ''' a click on a face ask for confirmation and then close the form.
    ''' </summary>
    Private prResFlg As Boolean

    ''' <summary>
    ''' Size of the iMD face frame, read in Slide_NumSet; it is the clickable face area of each card
    ''' and the grid's left margin.
    ''' </summary>
    Private MDwh As PosEn
    ''' <summary>
    ''' Client size recorded in Slide_NumSet; the Resize handler pins the form's height to
    ''' FormWH.WH.Y.
    ''' </summary>
    Private FormWH As PosEn

#Region "[Sort]"
    ''' <summary>
    ''' The buttons buSort00 to buSort09, found by name and indexed by the C_sr constants; each Tag
    ''' holds the next sort direction as a Boolean.
    ''' </summary>
    Private buSort() As Object
    Private subA() As Boolean '帝国遠征部隊副司令官 委任状 提督リスト
    ''' <summary>
    ''' AMst index, as text, last passed to NotSetSubA; it is reset to -1 when the pointer leaves
    ''' every hit zone.
    ''' </summary>
    Private subAID As String

    ''' <summary>
    ''' Sort IDs equal to the two-digit suffix of each buSort button's name; sortBuSort_bef parses
    ''' that suffix back into these numbers.
    ''' </summary>
    Private C_srName As Integer = 0
    Private C_srRank As Integer = 1
    Private C_srCom As Integer = 2
    Private C_srMan As Integer = 3
    Private C_srInt As Integer = 4
    Private C_srMob As Integer = 5
    Private C_srAtt As Integer = 6
    Private C_srDef As Integer = 7
    Private C_srGender As Integer = 8
    Private C_srAtb As Integer = 9
#End Region '[Sort]
    ''' <summary>
    ''' Radius passed to rePosTrue when testing whether the pointer is on a card's ability chart.
    ''' </summary>
    Private Abi_r As Integer = 20

    ''' <summary>
    ''' Highest rank ID treated as eligible. Characters whose B_RankID(1) is larger are drawn dimmed
    ''' with a grey frame and grey text, and never get the selection frame.
    ''' </summary>
    Private pr_ToukRank As Integer
    ''' <summary>
    ''' Axis switches for scrolling: X is 1 and Y is 0, so the drag offset moves cards only sideways
    ''' and only the column count gets spare cells.
    ''' </summary>
    Private T_C As vXyz
    ''' <summary>
    ''' Grid geometry inside iTBook: LT is the origin of cell (0, 0) and WH the size of one cell.
    ''' </summary>
    Private T_En As PosEn
    ''' <summary>
    ''' Number of columns (X) and rows (Y) of cells; the column count also gets the spare columns
    ''' set up in Slide_NumSet.
    ''' </summary>
    Private T_Dn As PosEn

    ''' <summary>
    ''' Spare columns kept on each side of the visible grid, so cards exist to slide into view
    ''' during a drag.
    ''' </summary>
    Private YobunN As Integer = 2
    ''' <summary>
    ''' Number of whole cells covered by the grid origin offset, rounded up; Chk_Now_TBook uses it
    ''' so the integer division does not round toward zero left of the origin.
    ''' </summary>
    Private pr_nn As vXyz

    ''' <summary>
    ''' Set during the release animation and the opening tutorial; while it is set, the mouse
    ''' handlers ignore input.
    ''' </summary>
    Private pr_TmFlg As Boolean

    ''' <summary>
    ''' Index 1 is the cell (column, row) under the pointer, set by Chk_Now_TBook; index 0 is the
    ''' copy saved at MouseDown.
    ''' </summary>
    Private clXY(2) As vXyz
    ''' <summary>
    ''' What the pointer is over: -1 nothing, 0 a card's face, 1 its ability chart. The chart test
    ''' runs second, so it wins where the two areas overlap.
    ''' </summary>
    Private clNML As Integer
    ''' <summary>
    ''' clNML as it was at MouseDown, so MouseUp acts on where the press began rather than where it
    ''' ended.
    ''' </summary>
    Private DrNML As Integer
    Private DrNML2 As Integer

    ''' <summary>
    ''' Column of SArr drawn at grid column xi = YobunN. An entry's SArr position is (xi + TCatei) *
    ''' rows + row, so negative values leave columns on the left empty.
    ''' </summary>
    Private TCatei As Integer
    ''' <summary>
    ''' SArr position under the pointer, written by retCiJi on every hit test.
    ''' </summary>
    Private pr_SArri As Long
    ''' <summary>
    ''' AMst index of the highlighted character, or -1 when there is none; it is set by the hit test
    ''' and by the combo box.
    ''' </summary>
    Private SelAi As Long

    Private pr_mClNML As Integer
    ''' <summary>
    ''' When True, a combo change moves the mouse cursor onto the combo box. Sort buttons clear it
    ''' for the one change their re-sort causes, and the combo handler sets it back.
    ''' </summary>
    Private CursolKyouseiIdou As Boolean = True
    Public Sub New()

        ' この呼び出しはデザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub
    ''' <summary>
    ''' Clears TListID. In mode 0 every close is cancelled, so a character must be picked; in other
    ''' modes the form is disposed only when the user closes it.
    ''' </summary>
    Public Sub form_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        TListID = 0
        If TLstFlg1 = 0 Then
            e.Cancel = True
        Else
            If e.CloseReason = CloseReason.UserClosing Then
                Dispose()
            End If
        End If

    End Sub
    ''' <summary>
    ''' Returns False and disposes the form when no character qualifies. Otherwise it sets the
    ''' background, then SetZero, then Set_Slide, in that order, because Set_Slide's first sort
    ''' builds list text that depends on the prResFlg set by SetZero.
    ''' </summary>
    Public Function f_0TListStartSettei() As Boolean
        Dim rFlg As Boolean = True

        If FirstSet_SArr() = False Then
            Dim fMsg As String
            fMsg = "任命可能な提督が着任していません。"
            m_frmShow.Show_fMsg(fMsg, 0, 0, -1, -1, "002", 0, "", 1, "")
            Dispose()
            rFlg = False
        Else
            m_frmShow.BGaDraw_Bef(Me, "bg09")
            SetZero()
            Set_Slide()

        End If
        Return rFlg

    End Function
    ''' <summary>
    ''' Rebuilds SArr from AMst with the characters of PrSelSide whose B_CanDo is 1, in every mode.
    ''' It returns True when at least one is added; with no match SArr is left as it was and False
    ''' is returned.
    ''' </summary>
    Public Function FirstSet_SArr() As Boolean
        PrSelSide = SelSide
        Dim rFlg As Boolean = False

        Dim A As Integer
        Dim ReSi As Long
        ReSi = 0
        For A = 0 To UBound(AMst)
            Dim sarr, sarr2, sarr3 As Boolean

            sarr = False
            sarr2 = False
            sarr3 = False
            If TLstFlg1 <> 2 And AMst(A).A_Side = PrSelSide Then
                sarr = AMst(A).B_CanDo = 1
            End If
            If TLstFlg1 = 2 And AMst(A).A_Side = PrSelSide Then
                Dim vRank As Integer = 99
                Dim b As Integer

                For b = 0 To UBound(IPMst(PrSelSide).b)
                    If vRank > IPMst(PrSelSide).b(b).MinRank Then
                        vRank = IPMst(PrSelSide).b(b).MinRank
                    End If
                Next b
                sarr3 = (AMst(A).B_RankID(1) <= vRank) And AMst(A).B_CanDo = 1
                sarr3 = AMst(A).B_CanDo = 1
            End If
            If sarr = True Or sarr2 = True Or sarr3 = True Then
                ' Grows SArr by one slot per match, using the count so far as the new upper bound;
                ' the sKa call below is the only place ReSi can change.
                ReDim Preserve Me.SArr(CInt(ReSi))

                Me.SArr(CInt(ReSi)).n = A

                sKa(ReSi, 1)

            End If

        Next
        If ReSi > 0 Then
            rFlg = True
        End If
        Return rFlg
    End Function
    ''' <summary>
    ''' Shows buReset, l1 and iMD only when GetFlg_PMode returns True; iMD's size is still used for
    ''' layout when it is hidden.
    ''' </summary>
    Public Sub SetDebObj()
        Dim fDebug As Boolean
        fDebug = GetFlg_PMode()
        buReset.Visible = fDebug

        l1.Visible = fDebug
        iMD.Visible = fDebug
    End Sub
    ''' <summary>
    ''' Sets the state for one opening from the caller's TListID and TLstFlg1: rank threshold,
    ''' title, side buttons, badge position and close button.
    ''' </summary>
    Private Sub SetZero()
        SelAi = -1
        SetDebObj()

        ' TListID selects the eligibility threshold: 4, 8 or 1, or 15 for any other value.
        Select Case TListID
            Case 1
                pr_ToukRank = 4 '　提督として名を連ねているか？
            Case 2
                pr_ToukRank = 8
            Case 3
                pr_ToukRank = 1
            Case Else
                pr_ToukRank = 15
        End Select
        ' Picks and right clicks close the list by Dispose, which raises no FormClosing, so the
        ' caller's list ID is cleared here once it has been read.
        TListID = 0
        ' The badge sits 1 pixel in from the left and 11 pixels above the bottom of the face
        ' frame, at quarter scale.
        TgPos.Pos.X = 1
        TgPos.Pos.Y = (iMD.Height - 11)
        TgPos.by = 0.25

        Const Rn As Integer = -2
        Dim T As String = "　"
        ' Title by mode: 0 asks for the player's name, 1 names the fleet post being filled, 2 says
        ' important-post appointment, 3 says admiral list.
        If TLstFlg1 = 0 Then
            T = "卿の名は？"
        ElseIf TLstFlg1 = 1 Then
            T = reSyokusekiName(SelSide, SelFi(SelSide), SelFoi, 0) + "任命"
        ElseIf TLstFlg1 = 2 Then
            T = "要職任命"
        ElseIf TLstFlg1 = 3 Then
            T = "提督リスト"
        End If
        Me.Text = T

        SelD = -1

        buSide0.Visible = False
        buSide1.Visible = False
        ' In mode 0 the title is also shown as a message with image 0.jpg, and the side buttons
        ' appear only when TestTlflg2 is nonzero.
        Select Case TLstFlg1
            Case 0
                Dim buCode As String

                buCode = "0"

                m_frmShow.Show_fMsg(T, 0, 0, -1, -1, "001", 0, "", 1, buCode & ".jpg")

                mu_Qui("03", 1)
                If TestTlflg2 <> 0 Then
                    buSide0.Visible = True
                    buSide1.Visible = True
                End If

            Case 1
        End Select
        ' Image.FromFile throws if Gazo/iBall.gif is missing, so the form cannot open without that
        ' file.
        bimg = Image.FromFile("Gazo/iBall.gif")
        bPos.X = iMD.Width - 10
        bPos.Y = 5

        ' Mode 0 hides the close button, in line with FormClosing refusing to close in that mode.
        If TLstFlg1 = 0 Then
            prResFlg = True
        End If
        If TLstFlg1 = 0 Then
            buClose.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Button layout has to come before Slide_NumSet, which sorts through buSort(C_srRank), and the
    ''' first draw needs the geometry Slide_NumSet computes.
    ''' </summary>
    Private Sub Set_Slide()
        Slide_AddObj()

        Slide_NumSet()

        Disp_bef2(1)
    End Sub
    ''' <summary>
    ''' Derives the cell size from the name label and face frame, then sizes iTBook to four rows and
    ''' the form around it. It counts columns and rows, sorts by rank (which fills the list), then
    ''' places the frame pieces, the scroll bar and the hexagon.
    ''' </summary>
    Public Sub Slide_NumSet()
        T_C.X = 1
        T_C.Y = 0

        SetEnfromObj(MDwh, iMD)

        T_En.LT.X = MDwh.WH.X
        T_En.LT.Y = 6

        ' A cell is 1.3 label widths wide and 1.2 times (face plus label) high; for example, a
        ' 100-pixel label and a 50-pixel face with a 20-pixel label height give a 130 by 84 cell.
        T_En.WH.X = CSng(lNameD.Width * 1.3)
        T_En.WH.Y = CSng((iMD.Height + lNameD.Height) * 1.2)

        ' Four rows plus 1.5 times the top margin; with WH.Y at 84 and LT.Y at 6, iTBook is 345
        ' pixels high, so T_Dn.WH.Y below comes out as 4.
        iTBook.Height = CInt(T_En.WH.Y * 4 + T_En.LT.Y * 1.5)

        Dim FSiz As vXyz
        ' The client area repeats iTBook's left margin on the right and at the bottom.
        FSiz.X = iTBook.Left + iTBook.Width + iTBook.Left
        FSiz.Y = iTBook.Top + iTBook.Height + iTBook.Left

        ' The Resize handler keeps the height at FormWH, so it is known before the size is set.
        FormWH.WH.Y = FSiz.Y
        Me.ClientSize = New Size(CInt(FSiz.X), CInt(FSiz.Y))
        SetEnfromObj(FormWH, Me)

        If False = True Then
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
            iTBook.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        End If
        ' Whole cells that fit; for example, a 700-pixel-wide iTBook with 130-pixel cells gives 5
        ' before sKa is passed the 2 * YobunN spare columns for the scrolling axis.
        T_Dn.WH.X = iTBook.Width \ T_En.WH.X
        T_Dn.WH.Y = iTBook.Height \ T_En.WH.Y

        If T_C.X <> 0 Then
            sKa(T_Dn.WH.X, 2 * YobunN)
        End If
        If T_C.Y <> 0 Then
            sKa(T_Dn.WH.Y, 2 * YobunN)
        End If
        ' The origin offset LT.X equals the face width, so a 50-pixel face and 130-pixel cells
        ' give pr_nn.X = 1 and a starting TCatei of -2.
        pr_nn.X = CSng(Ceiling(T_En.LT.X / T_En.WH.X))
        pr_nn.Y = CSng(Ceiling(T_En.LT.Y / T_En.WH.Y))

        TCatei = CInt(-(pr_nn.X + 1))

        Dby = 0
        DrecutN = 3
        ' subA is sized to AMst rather than SArr, because Disp_bef2 and NotSetSubA index it by
        ' AMst index.
        ReDim subA(UBound(AMst))
        subAID = CStr(-1)
        ' The opening order is by rank; this sort also runs Set_Lst, which fills MyD and the combo
        ' box before the first draw.
        sortBuSort_bef(buSort(C_srRank))

        picWaku0.Parent = iTBook
        picWaku1.Parent = iTBook
        picWaku2.Parent = iTBook
        picWaku3.Parent = iTBook

        SetObjPos(picWaku0, DCePos, dPos)

        SetObj(picWaku1, picWaku0.Left, (picWaku0.Top + picWaku0.Height), 0, 0)
        SetObj(picWaku2, picWaku0.Left + picWaku0.Width, picWaku0.Top, 0, 0)
        SetObj(picWaku3, picWaku1.Left + picWaku1.Width, picWaku2.Top + picWaku2.Height, 0, 0)
        ' The scroll range in columns is the number of list columns minus the visible ones, plus
        ' the spare columns.
        sBar.Maximum = CInt(Ceiling(UBound(SArr) / T_Dn.WH.Y) - T_Dn.WH.X + YobunN + 1)

        ' Hidden when SArr has 12 or fewer entries with 4 rows, i.e. when the list fits in three
        ' columns.
        If UBound(SArr) < T_Dn.WH.Y * 3 Then
            sBar.Visible = False
        End If

        ' The chart centre is 35 pixels right of the face frame's right edge and halfway down it;
        ' a radius of 30 at half scale gives 15 pixels.
        AbPos.Pos.X = MDwh.WH.X + 35
        AbPos.Pos.Y = CSng(MDwh.WH.Y * 0.5)
        AbPos.by = 0.5
        AbPos.Pos.R = 30 * AbPos.by
        ' Vertices start at 270 degrees and step by a sixth of a turn.
        For A As Integer = 0 To UBound(HexPos)
            Get360_nKakkei(dPos, AbPos.Pos.R, HexPos(A), 270, A, UBound(HexPos) + 1)
        Next A
    End Sub
    ''' <summary>
    ''' Rebuilds MyD in SArr's current order, formats each row as a fixed-width combo item, and
    ''' restores the selection to the side's last pick; every sort ends by calling it.
    ''' </summary>
    Public Sub Set_Lst()
        Dim Mcnt As Integer = 30
        ' Display width for each MyD column; a width of 0 keeps that column out of the combo text.
        Dim DW(Mcnt) As Single
        Dim FV1 As Single
        FV1 = 3

        ReDim MyDCi(5)
        MyDCi(0) = 25
        MyDCi(1) = 1
        MyDCi(2) = 3
        MyDCi(3) = 27
        MyDCi(4) = 30
        MyDCi(5) = 0

        '性別、属性

        ReDim MyDCi2(4)
        MyDCi2(0) = 1
        MyDCi2(1) = 4
        MyDCi2(2) = 24
        MyDCi2(3) = 26
        MyDCi2(4) = 28

        Dim i As Integer
        Dim j As Integer
        Dim ReSi As Integer
        ReSi = 0
        For i = 0 To UBound(SArr)

            With AMst(SArr(i).n)
                If True = True Then
                    ' ReDim Preserve can change only the last dimension of an array, which is why
                    ' the row is MyD's second index.
                    ReDim Preserve MyD(Mcnt, ReSi)

                    j = 0
                    MyD(j, ReSi) = CStr(SArr(i).n)
                    DW(j) = 0
                    j += 1

                    Dim T As String
                    T = .A_Name(1)

                    MyD(j, ReSi) = T
                    DW(j) = 10
                    j += 1

                    MyD(j, ReSi) = .A_Name(0)
                    DW(j) = 0
                    j += 1

                    MyD(j, ReSi) = CStr(.B_RankID(1))
                    DW(j) = 0
                    j += 1

                    T = RMst(.B_RankID(1)).A_Name
                    MyD(j, ReSi) = T
                    DW(j) = 4
                    j += 1


                    ' Each ability has three values; only index 2 gets a nonzero width and is
                    ' shown, and index 2 is also the key sortBuSort uses.
                    MyD(j, ReSi) = RetStr(.B_Com(0), 3, " ")
                    DW(j) = 0
                    j += 1

                    MyD(j, ReSi) = RetStr(.B_Com(1), 3, " ")
                    DW(j) = 0
                    j += 1

                    MyD(j, ReSi) = RetStr(.B_Com(2), 3, " ")
                    DW(j) = FV1
                    j += 1

                    MyD(j, ReSi) = RetStr(.B_Man(0), 3, " ")
                    DW(j) = 0
                    j += 1

                    MyD(j, ReSi) = RetStr(.B_Man(1), 3, " ")
                    DW(j) = 0
                    j += 1

                    MyD(j, ReSi) = RetStr(.B_Man(2), 3, " ")
                    DW(j) = FV1
                    j += 1

                    MyD(j, ReSi) = RetStr(.B_Int(0), 3, " ")
                    DW(j) = 0
                    j += 1

                    MyD(j, ReSi) = RetStr(.B_Int(1), 3, " ")
                    DW(j) = 0
                    j += 1

                    MyD(j, ReSi) = RetStr(.B_Int(2), 3, " ")
                    DW(j) = FV1
                    j += 1

                    MyD(j, ReSi) = RetStr(.B_Mob(0), 3, " ")
                    DW(j) = 0
                    j += 1

                    MyD(j, ReSi) = RetStr(.B_Mob(1), 3, " ")
                    DW(j) = 0
                    j += 1

                    MyD(j, ReSi) = RetStr(.B_Mob(2), 3, " ")
                    DW(j) = FV1
                    j += 1



                    MyD(j, ReSi) = RetStr(.B_Att(0), 3, " ")
                    DW(j) = 0
                    j += 1

                    MyD(j, ReSi) = RetStr(.B_Att(1), 3, " ")
                    DW(j) = 0
                    j += 1

                    MyD(j, ReSi) = RetStr(.B_Att(2), 3, " ")
                    DW(j) = FV1
                    j += 1

                    MyD(j, ReSi) = RetStr(.B_Def(0), 3, " ")
                    DW(j) = 0
                    j += 1

                    MyD(j, ReSi) = RetStr(.B_Def(1), 3, " ")
                    DW(j) = 0
                    j += 1

                    MyD(j, ReSi) = RetStr(.B_Def(2), 3, " ")
                    DW(j) = FV1
                    j += 1

                    MyD(j, ReSi) = CStr(.C_Gender)
                    DW(j) = 0
                    j += 1

                    T = retGender(.C_Gender, "性")
                    MyD(j, ReSi) = " " & T & " "
                    DW(j) = 4
                    j += 1

                    MyD(j, ReSi) = CStr(.C_Atb)
                    DW(j) = 0
                    j += 1


                    T = AtbMst(.C_Atb).Name

                    MyD(j, ReSi) = " " & T & " "
                    DW(j) = 4
                    j += 1

                    Dim Nc As String
                    Dim Nd As String

                    Nc = ""
                    ' Post code and post name come from GetAssignSyokuseki only outside mode 0, so
                    ' those two columns stay blank when choosing the player character.
                    If prResFlg = False Then
                        GetAssignSyokuseki(.A_UniID, GC.PSide, Nc, Nd)
                    End If
                    MyD(j, ReSi) = Nc
                    DW(j) = 0
                    j += 1
                    MyD(j, ReSi) = Nd
                    DW(j) = 11
                    j += 1

                    MyD(j, ReSi) = .C_FaceFile
                    DW(j) = 0
                    j += 1

                    MyD(j, ReSi) = .A_UniID
                    DW(j) = 0

                    ReSi += 1

                End If

            End With

        Next i
        DCnt = UBound(SArr)
        Dim V As String()

        V = Nothing
        Dim ri, rj As Integer
        ' One combo line per row: each column with a nonzero width adds a space, then the value
        ' passed to RetStrL with width DW and a pad character.
        For ri = 0 To UBound(SArr)
            ReDim Preserve V(ri)
            For rj = 0 To UBound(MyD)
                If DW(rj) <> 0 Then
                    Dim Tc As String
                    Tc = " "
                    If rj = MyDCi2(0) OrElse rj = MyDCi2(1) OrElse rj = MyDCi2(2) OrElse rj = MyDCi2(3) OrElse rj = MyDCi2(4) Then
                        Tc = "　"
                    End If

                    sKa(V(ri), " " & RetStrL(MyD(rj, ri), CInt(DW(rj)), Tc))


                End If

            Next rj
        Next ri

        cmbT.Items.Clear()
        cmbT.Items.AddRange(V)
        Dim ReSi2 As Long

        ' Finds the row whose unique-ID column equals the side's last pick, or row 0 if none
        ' matches. Changing SelectedIndex raises SelectedIndexChanged, which scrolls the grid to
        ' that row.
        ReSi2 = Get_cmbTSelI_SelAUID(MyD, pub_SelAUID(PrSelSide), MyDCi(4))

        cmbT.SelectedIndex = CInt(ReSi2)

        HaichiYosumi(lCntT, buSort09, 9, 0, 0)
        lCntT.Text = CStr(DCnt + 1) + "名"

    End Sub
    ''' <summary>
    ''' Linear search of MyD rows in column p1N: the first match wins, and no match returns 0.
    ''' </summary>
    Private Function Get_cmbTSelI_SelAUID(ByVal pMyD(,) As String, ByVal pAUID As String, ByVal p1N As Integer) As Long
        Dim ReSi As Long = 0
        Dim A As Integer
        For A = 0 To UBound(pMyD, 2)
            If pMyD(p1N, A) = pAUID Then
                ReSi = A
                Exit For
            End If
        Next A
        Return ReSi
    End Function
    ''' <summary>
    ''' Gathers buSort00 to buSort09 and lays them out left to right from buSort00. There is a
    ''' one-pixel gap between buttons, except that C_srMan to C_srDef each sit flush against the
    ''' button before.
    ''' </summary>
    Private Sub Slide_AddObj()
        ReDim buSort(C_srAtb)

        For A As Integer = 0 To UBound(buSort)
            ' Looking up a missing name in Controls gives Nothing and the next line then fails, so
            ' all ten button names must exist.
            buSort(A) = Controls("buSort" & RetStr0(A, 2))
            Dim fs As Integer = 1

            If A > C_srCom And A <= C_srDef Then
                fs = 0
            End If
            If A > C_srName Then
                buSort(A).Left = buSort(A - 1).Left + buSort(A - 1).Width + fs
            End If
        Next A
    End Sub

    ''' <summary>
    ''' Draws each cell into a new bitmap: every column xi including spares and every row yi is
    ''' mapped to an SArr entry through TCatei. It draws face, badge, frame, text, selection frame,
    ''' hexagon and two-layer ability pie, then swaps the bitmap into iTBook.
    ''' </summary>
    Private Sub Disp_bef2(Optional ByVal pflg As Integer = 0)
        Me.DoubleBuffered = True
        Dim fImg As Bitmap
        Dim fFont As Font = New Font(lNameD.Font.Name, lNameD.Font.SizeInPoints)

        Dim sf As StringFormat = New System.Drawing.StringFormat()
        sf.Alignment = StringAlignment.Center

        fImg = New Bitmap(iTBook.Width, iTBook.Height)

        Dim ptm As vXyz
        ' Current drag offset, pointer minus anchor; it is added to every card only on the axes
        ' enabled in T_C, so a drag slides the cards until MouseUp snaps them.
        ptm = fKaPos(drPos(1).Pos, drPos(0).Pos, -1)

        g = Graphics.FromImage(fImg)
        ' p holds another screen's pen, which is left alone; a card's own pen is disposed when the
        ' next card makes one, and the last stays in p.
        Dim svP As Pen = p

        ' xi runs up to T_Dn.WH.X inclusive, one column past the counted ones, so a card entering
        ' from the right edge is drawn too.
        For xi As Single = 0 To T_Dn.WH.X
            For yi As Single = 0 To T_Dn.WH.Y - 1
                Dim SArri As Long

                ' Column-major mapping: with TCatei at -2 and 4 rows, cell xi = 2, yi = 1 gives (2
                ' - 2) * 4 + 1 = 1, the second entry. Positions below 0 or past the end draw
                ' nothing.
                SArri = CLng((xi + TCatei) * T_Dn.WH.Y + yi)

                If SArri > -1 And SArri <= UBound(SArr) Then
                    SArri = SArr(CInt(SArri)).n

                    If SArri > -1 Then
                        With AMst(SArri)
                            ' Each column is drawn YobunN cells left of its index, so xi values
                            ' below YobunN fall left of the origin and only show while dragged in.
                            vPos.X = T_En.LT.X + T_En.WH.X * (xi - YobunN) + ptm.X * T_C.X
                            vPos.Y = T_En.LT.Y + T_En.WH.Y * (yi) + ptm.Y * T_C.Y

                            vPos2.X = vPos.X + GFace(SArri).Width * 0.5
                            vPos2.Y = vPos.Y + GFace(SArri).Height * 0.5
                            Dim bt As Single
                            bt = 1
                            ' Characters whose rank ID exceeds pr_ToukRank get their face drawn
                            ' with a 0.2 colour factor instead of 1.
                            If pr_ToukRank < .B_RankID(1) Then
                                bt = 0.2
                            End If
                            Common_GifDisp_Pos(g, GFace(SArri), vPos2, 0, 1, dPos, False, 1, bt, bt, bt)

                            vPos2 = fKaPos(vPos, TgPos.Pos, 1)
                            vgimg = GGrade(PrSelSide, .B_RankID(1))
                            GDraw_SimplePos(g, vPos2, vgimg, TgPos.by, False)

                            EPos.X = iMD.Width
                            EPos.Y = iMD.Height

                            If p IsNot svP Then p.Dispose()
                            p = New Pen(Color.White, 2)
                            If pr_ToukRank < .B_RankID(1) Then
                                p.Dispose()
                                p = New Pen(Color.DimGray, 1)
                            End If
                            com_SimpleSquare(g, vPos, EPos, p)

                            ' The text is the post line (outside mode 0) followed by the name,
                            ' centred in a label-sized box 3 pixels below the face.
                            vstr = ""
                            If prResFlg = False Then
                                stKa(vstr, retAUIDtoSyokuseki(.A_UniID, 1) + NL(1))
                            End If

                            stKa(vstr, retName_Ai(CStr(SArri), 1) + NL(1))


                            Dim rectF As RectangleF
                            Dim pXY As PosEn
                            pXY.LT.X = CSng(vPos.X - (lNameD.Width - iMD.Width) * 0.5)
                            pXY.LT.Y = vPos.Y + iMD.Height + 3

                            rectF = New RectangleF(pXY.LT.X, pXY.LT.Y, lNameD.Width, lNameD.Height)
                            g.FillRectangle(Brushes.Transparent, rectF)

                            If pr_ToukRank < .B_RankID(1) Then
                                g.DrawString(vstr, fFont, Brushes.Gray, rectF, sf)
                            Else
                                g.DrawString(vstr, fFont, Brushes.White, rectF, sf)
                            End If

                            ' The thick frame marks SelAi only while the pointer is on a face
                            ' (clNML is 0) and only for eligible characters; it is drawn over the
                            ' plain frame.
                            If SelAi = SArri And clNML = 0 Then
                                If pr_ToukRank < .B_RankID(1) Then
                                Else
                                    p.Dispose()
                                    p = New Pen(FlProp(0, 2).lColor, 5)
                                    com_SimpleSquare(g, vPos, EPos, p)
                                End If
                            End If

                            ' Hexagon vertices moved to this card's chart centre and filled using
                            ' G_Atb(C_Atb \ 7); for example, C_Atb 15 uses entry 2.
                            Dim ab(UBound(HexPos)) As Point
                            Dim vx(UBound(HexPos)) As vXyz

                            Dim C As Integer
                            For C = 0 To UBound(vx)
                                vx(C) = fKaPos(HexPos(C), fKaPos(vPos, AbPos.Pos, 1), 1)
                            Next C
                            rePoint_fromPosArr(ab, vx)

                            resetPen(p, Color.Aqua, 1)
                            resetPen(p, Color.Red, 1)
                            Com_DrawPorigon(g, ab, G_Atb(.C_Atb \ 7))

                            ' Ab_n values are read as percentages of the chart radius: a value of
                            ' 80 with a 15-pixel radius draws a 12-pixel slice. Layer 2 is drawn
                            ' first in AbiColor2, then layer 0 over it in AbiColor.
                            Dim Ab_n(2, 5) As Integer
                            Set_AbiCnt(CInt(SArri), Ab_n)

                            Dim r As Integer
                            Dim ss As Integer
                            Dim g1 As PosEn
                            Dim br As SolidBrush
                            r = 0
                            ' Characters toggled on by NotSetSubA get each slice moved by an
                            ' offset of 4 along Dxy for the slice's direction.
                            If subA(SArri) = True Then
                                r = 4
                            End If
                            Dim i2 As Integer
                            For i As Integer = 0 To 1
                                If i = 0 Then
                                    ss = 2
                                End If
                                If i = 1 Then
                                    ss = 0
                                End If
                                For A As Integer = 0 To 5
                                    Dim ptm2 As vXyz
                                    ptm2 = fKaPos(vPos, AbPos.Pos, 1)

                                    ' The slice direction starts at 270 degrees and steps by 60,
                                    ' wrapped into 0 to 359; for example, A = 2 gives 30.
                                    i2 = ((A * 60) + 270 + 360) Mod 360
                                    Dim DRE As vXyz
                                    DRE = fJoPos(Dxy(i2), r)
                                    sKaPos(ptm2, DRE, 1)

                                    '●頂点
                                    Dim R2 As Single

                                    R2 = CSng(AbPos.Pos.R * Ab_n(ss, A) * 0.01)

                                    g1.LT.X = ptm2.X - R2
                                    g1.LT.Y = ptm2.Y - R2
                                    g1.WH.X = R2 * 2
                                    g1.WH.Y = R2 * 2
                                    ' Each slice covers 60 degrees centred on its direction, so it
                                    ' starts 30 degrees before the axis angle.
                                    g1.Ce.X = (A * 60) + 270 - 30
                                    g1.Ce.Y = 60

                                    br = New SolidBrush(AbiColor(A))
                                    If i = 0 Then

                                        resetBrush(br, AbiColor2(A))
                                    End If
                                    ' A new brush is made for each slice and disposed right away;
                                    ' the outline uses the shared pen recoloured by resetPen.
                                    g.FillPie(br, g1.LT.X, g1.LT.Y, g1.WH.X, g1.WH.Y, g1.Ce.X, g1.Ce.Y)
                                    br.Dispose()

                                    resetPen(p, AbiColor2(A), 1)
                                    g.DrawPie(p, g1.LT.X, g1.LT.Y, g1.WH.X, g1.WH.Y, g1.Ce.X, g1.Ce.Y)

                                Next A

                            Next i


                        End With
                    End If

                End If

            Next yi

        Next xi
        g.Dispose()
        fFont.Dispose()
        sf.Dispose()
        ' The old image is disposed only after the new one has been assigned, so the PictureBox
        ' never holds a disposed bitmap.
        Dim oldImg As Image = iTBook.Image
        iTBook.Image = fImg
        If oldImg IsNot Nothing Then oldImg.Dispose()
    End Sub
    ''' <summary>
    ''' Ignored while an animation runs. Otherwise it starts a drag, records the anchor, and saves
    ''' the current cell and hit kind so MouseUp judges the press by where it began.
    ''' </summary>
    Private Sub iTBook_MouseDown(sender As Object, e As MouseEventArgs) Handles iTBook.MouseDown
        If pr_TmFlg = True Then
        Else
            drFlg = 1

            crDrReset(drPos, e)
            drPos_0 = drPos(0).Pos

            clXY(0).X = clXY(1).X
            clXY(0).Y = clXY(1).Y
            DrNML = clNML
        End If

    End Sub
    ''' <summary>
    ''' Hides the hover label and parks it at the form's right edge; MouseMove checks that position
    ''' to decide whether the label still needs hiding.
    ''' </summary>
    Private Sub iTBook_MouseLeave(sender As Object, e As EventArgs) Handles iTBook.MouseLeave

        lpName.Left = CInt(Me.Width)
        lpName.Visible = False

    End Sub
    ''' <summary>
    ''' Works out the SArr position under the pointer as (TCatei + YobunN + column) * rows + row,
    ''' matching Disp_bef2, where visible column c is drawn at xi = c + YobunN. For example, -2 + 2
    ''' + 1 with 4 rows and row 3 gives 7. The rest writes a readout to ltest001.
    ''' </summary>
    Public Function retCiJi(ByRef rSArri As Long) As Boolean
        Dim SArri As Integer

        SArri = CInt(((TCatei + YobunN + clXY(1).X) * T_Dn.WH.Y + clXY(1).Y))
        rSArri = SArri

        Dim CiJi As String = ""
        stKa(CiJi, "x:" & CStr(clXY(1).X) & NL(1))
        stKa(CiJi, "y:" & CStr(clXY(1).Y) & NL(2))

        stKa(CiJi, "(TCatei + pr_nn.X + clXY(1).X) * T_Dn.WH.Y + clXY(1).Y" & NL(1))
        stKa(CiJi, "(" & CStr(TCatei) & " + " & CStr(pr_nn.X) & " + " & CStr(clXY(1).X) & ") *" & CStr(T_Dn.WH.Y) & " + " & CStr(clXY(1).Y) & NL(1))

        stKa(CiJi, "tsarri:" & CStr(SArri))
        If SArri >= 0 And SArri <= UBound(SArr) Then
            stKa(CiJi, AMst(SArr(SArri).n).A_Name(1))
        End If
        stKa(CiJi, "clNML : " & clNML)
        ltest001.Text = CiJi
    End Function
    ''' <summary>
    ''' Hit test: converts the pointer to a cell and an SArr entry and sets clNML. Whenever the
    ''' pointer is inside iTBook over an existing entry, SelAi is updated, even in the gap between
    ''' cards.
    ''' </summary>
    Private Sub Chk_Now_TBook(ByVal pDrP As cDrug)
        ' Adding pr_nn cells before the integer division and subtracting them after keeps points
        ' left of the origin from rounding to column 0. For example, x = 20 with LT.X 50,
        ' 130-pixel cells and pr_nn 1 gives (20 - 50 + 130) \ 130 - 1 = -1.
        clXY(1).X = CLng(pDrP.Pos.X - T_En.LT.X + pr_nn.X * T_En.WH.X) \ T_En.WH.X - pr_nn.X
        clXY(1).Y = CLng(pDrP.Pos.Y - T_En.LT.Y + pr_nn.Y * T_En.WH.Y) \ T_En.WH.Y - pr_nn.Y

        retCiJi(pr_SArri)
        ' Stays -1 unless one of the tests below matches.
        clNML = -1
        If fAreaInPos(pDrP.Pos, iTBook) Then

            If pr_SArri > -1 And pr_SArri <= UBound(SArr) Then
                Dim EPn As PosEn
                EPn.LT.X = T_En.LT.X + T_En.WH.X * clXY(1).X
                EPn.LT.Y = T_En.LT.Y + T_En.WH.Y * clXY(1).Y

                ' The face area is the cell origin plus the face frame size; drPos(1) is the same
                ' pointer MouseMove passes in.
                EPn.WH = MDwh.WH

                If PosInPosEn(EPn, drPos(1).Pos) Then
                    clNML = 0
                End If

                Dim ptm2 As vXyz
                ptm2 = fKaPos(EPn.LT, AbPos.Pos, 1)
                If rePosTrue(drPos(1).Pos, ptm2, Abi_r) Then
                    clNML = 1
                End If

                SelAi = SArr(CInt(pr_SArri)).n
            End If
        End If

        Dim ssx As String
        ssx = ""
        sKa(ssx, "clNML:" & clNML & NL(1))
        l1.Text = ssx

    End Sub
    ''' <summary>
    ''' Skipped when reTiming(2) returns True or an animation runs. While dragging, each cell width
    ''' of sideways travel moves TCatei one column before a redraw; otherwise it shows or hides the
    ''' hover label for the face or chart under the pointer.
    ''' </summary>
    Private Sub iTBook_MouseMove(sender As Object, e As MouseEventArgs) Handles iTBook.MouseMove
        Dim ptm As vXyz
        If reTiming(2) Or pr_TmFlg Then
        Else
            SetClDr(drPos(1), e)

            ptm = fKaPos(drPos(1).Pos, drPos(0).Pos, -1)
            Chk_Now_TBook(drPos(1))

            If drFlg <> 0 Then
                ' For example, a 140-pixel drag to the right with 130-pixel cells has ptm.X at
                ' 140, so -1 is passed to sKa with TCatei and the anchor X jumps to the pointer.
                If Abs(ptm.X) > T_En.WH.X Then
                    Dim ci As Object = TCatei
                    sKa(ci, 0 - Sign(ptm.X))
                    TCatei = CInt(ci)
                    With clXY(0)
                        sKa(.X, Sign(ptm.X))
                        drPos(0).Pos.X = drPos(1).Pos.X
                    End With
                End If
                Disp_bef2()


            Else
                Dim NasN As String = ""

                lpName.AutoSize = True

                If clNML = 0 Then
                    If SelAi > -1 Then
                        With AMst(SelAi)
                            If prResFlg = False Then
                                sKa(NasN, retAUIDtoSyokuseki(.A_UniID, 0) + NL(1))
                            End If
                            sKa(NasN, retNameAbiCreNext(.A_UniID, 0))
                            lpName.Text = NasN

                            lpName.BackColor = AColor(SelSide)
                        End With

                    End If

                ElseIf clNML = 1 Then

                    If SelAi > -1 Then
                        With AMst(SelAi)

                            ' Over the ability chart the label shows no text, only the side
                            ' colour.
                            lpName.Text = NasN
                            lpName.BackColor = AColor(SelSide)
                        End With

                    End If

                End If

                ' The label is placed only when it is hidden, i.e. once on entering a hit zone. It
                ' is centred under the hovered cell's face in form coordinates, then kept inside
                ' the form by ObjInArea.
                Select Case clNML
                    Case 0, 1
                        If lpName.Visible = False Then
                            lpName.Text = NasN
                            Dim cPos As vXyz

                            cPos.X = (T_En.LT.X + (T_En.WH.X * clXY(1).X) + iTBook.Left - (lpName.Width - MDwh.WH.X) * 0.5)
                            cPos.Y = T_En.LT.Y + (T_En.WH.Y * clXY(1).Y) + MDwh.WH.Y + iTBook.Top + 6

                            SetObjPos(lpName, cPos, dPos)

                            ObjInArea(lpName, Me, 3, 3)

                            '一番下は次の行の内容が隠れていると、エリア選択ができないので、一番下でないように調整する
                            If e.Y > T_En.WH.Y * (T_Dn.WH.Y - 1) Then
                                lpName.Top = iTBook.Top + T_En.WH.Y * (T_Dn.WH.Y - 1) - lpName.Height
                            End If


                            lpName.Visible = True
                        End If
                    Case Else
                        subAID = CStr(-1)

                        If lpName.Left < Me.Width Then
                            lpName.Left = CInt(Me.Width)
                            lpName.Visible = False
                        End If

                End Select
                ' A move without a drag clears the drag data and redraws, so the selection frame
                ' follows SelAi.
                ClearDr(drPos)
                Disp_bef2(1)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Sets every subA entry to the opposite of subA(0), so all ability pies split or join
    ''' together; pAi is only recorded in subAID.
    ''' </summary>
    Private Sub NotSetSubA(ByVal pAi As Long)
        Dim ssu As Integer
        Dim sFlg As Boolean = Not subA(0)

        For ssu = 0 To UBound(AMst)
            subA(ssu) = sFlg

        Next ssu
        subAID = CStr(pAi)
        se_Qui("01", 1)

    End Sub
    ''' <summary>
    ''' Ends a drag: decides whether it passed half a cell, animates unless it was a click, steps
    ''' and clamps TCatei, then handles a left click as a pick for the mode and a right click as a
    ''' close.
    ''' </summary>
    Private Sub iTBook_MouseUp(sender As Object, e As MouseEventArgs) Handles iTBook.MouseUp
        If drFlg Then
            Dim DrDir, DrW As vXyz
            Dim DrMk As Integer = 3

            drFlg = 0

            ' Anchor minus pointer, the reverse of MouseMove's offset, so its sign is the
            ' direction in which TCatei steps.
            DrW = fKaPos(drPos(0).Pos, drPos(1).Pos, -1)

            ' A drag of more than half a cell counts as one column; with 130-pixel cells, 70
            ' pixels sets DrDir.X to the drag's sign and 60 pixels leaves it at 0.
            If Abs(DrW.X) > T_En.WH.X * 0.5 Then
                DrDir.X = Sign(DrW.X)
            End If
            If Abs(DrW.Y) > T_En.WH.Y * 0.5 Then
                DrDir.Y = Sign(DrW.Y)
            End If

            ' If rMinInMax rejects TCatei for this range, no column step is taken and the
            ' animation distance is measured from the MouseDown position instead.
            If Not (rMinInMax(TCatei, -YobunN + 1, Ceiling(UBound(SArr) / T_Dn.WH.Y) - T_Dn.WH.X + YobunN - 1, 0)) Then

                DrDir.X = 0


                DrW.X = CSng(fKa(drPos_0.X, -drPos(1).Pos.X))
            End If

            ' The travel still left is the offset minus one cell in the step direction, split into
            ' DrMk (3) parts; the loop applies two of them before the final redraw.
            DrW.Y = DrDir.Y * -T_En.WH.Y + DrW.Y
            DrW.X = DrDir.X * -T_En.WH.X + DrW.X

            DrW = fJoPos(DrW, 1 / DrMk)

            pr_TmFlg = True
            ' chkMove(drPos, 5, 300) returning True is taken as a click, here and below; a click
            ' skips the sound and the animation.
            If chkMove(drPos, 5, 300) = True Then
            Else
                se_Qui("402", 1)

                For k As Integer = 1 To DrMk - 1
                    sKaPos(drPos(1).Pos, DrW, 1)
                    Disp_bef2()
                    Wait(0.002)
                Next

            End If
            pr_TmFlg = False

            If T_C.Y <> 0 Then
            End If
            If T_C.X <> 0 Then
                Dim CiAdd As Object = TCatei
                sKa(CiAdd, DrDir.X)
                TCatei = CInt(CiAdd)
                CiAdd = TCatei
                ' Clamped from -YobunN up to the last column that still leaves YobunN spare
                ' columns.
                rMinMax(CiAdd, -YobunN, Ceiling((UBound(SArr) + 1) / T_Dn.WH.Y) - T_Dn.WH.X + YobunN)
                TCatei = CInt(CiAdd)
            End If
            If e.Button = Windows.Forms.MouseButtons.Left Then
                If chkMove(drPos, 5, 300) = True Then
                    If SelAi = -1 Then Exit Sub
                    ' Stored per side, so Set_Lst selects this character again the next time the
                    ' list opens.
                    pub_SelAUID(PrSelSide) = AMst(CInt(SelAi)).A_UniID

                    If TLstFlg1 < 2 Then
                        ' DrNML = 0 means the press started on a face; a press that started on the
                        ' chart toggles the split pies instead.
                        If DrNML = 0 Then
                            Dim AUID As String
                            AUID = AMst(SelAi).A_UniID
                            ' Mode 0: on OK, the ID is stored, saved and the form closed; on
                            ' Cancel the list stays open.
                            If prResFlg = True Then
                                Dim ftMsg_i As String

                                ftMsg_i = ""
                                ftMsg_i = retName_AUID(AUID, 0, "") + "でよろしいですか？"
                                m_frmShow.Show_fMsg(ftMsg_i, 1, 1, -1, -1, "001", 0, "", 1, "")
                                If fMsgP.rOkFlg = 1 Then
                                    se_Qui("404", 1)
                                    GC.PCUID = AUID
                                    SaveCoTxt()

                                    Dispose()

                                End If

                                crDrReset(drPos, e)

                                Exit Sub
                            End If

                            ' TyakuninChk may already have moved people out of their posts;
                            ' fi_Kainin then clears every other slot holding this ID before
                            ' ClickTeitoku writes it into the selected slot and closes the form.
                            If TyakuninChk(AUID) Then
                                fi_Kainin(AUID)

                                ClickTeitoku(AUID)
                                se_Kata()
                            End If
                        Else
                            If clNML = 1 And chkMove(drPos, 5, 300) Then
                                NotSetSubA(SelAi)
                            End If
                        End If

                    ElseIf TLstFlg1 = 2 Then
                        If DrNML = 0 Then
                            Dim AUID As String
                            AUID = AMst(CInt(SelAi)).A_UniID

                            If TyakuninChk_Yousyoku(AUID) Then
                                ClickTeitoku(AUID)
                            End If
                        End If
                    ElseIf TLstFlg1 = 3 Then
                        ' Mode 3 just plays a sound and closes.
                        ClickTeitoku()
                    End If

                End If
            Else
                ' Outside mode 0 a right click closes the list; in mode 0 it only plays a sound.
                If e.Button = Windows.Forms.MouseButtons.Right Then
                    If TLstFlg1 = 0 Then
                        se_Qui("002", 1)

                        Exit Sub
                    Else
                        Dim nIFlg As Boolean = False
                        If nIFlg Then
                            Exit Sub
                        Else
                            se_Pyui()
                            Dispose()
                        End If


                    End If


                End If
            End If
            ClearDr(drPos)
            Disp_bef2()
            TCatei = TCatei


        End If

        crDrReset(drPos, e)

    End Sub
    ''' <summary>
    ''' Scrolls the chosen row's column into view. When the form is visible it also highlights that
    ''' character and moves the cursor onto the combo box, unless a sort caused the change.
    ''' </summary>
    Private Sub cmbT_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbT.SelectedIndexChanged
        ClearDr(drPos)

        ' CalcDiv gets the index and DrecutN + 1; YobunN + 1 is subtracted so the chosen column
        ' does not land at the left edge, and rMinMax then clamps the result.
        TCatei = CInt(CalcDiv(cmbT.SelectedIndex, DrecutN + 1) - YobunN - 1)

        rMinMax(TCatei, -YobunN, Ceiling((UBound(SArr) + 1) / T_Dn.WH.Y) - T_Dn.WH.X + YobunN)

        If Me.Visible = True Then
            ' Column 0 of MyD holds the AMst index as text and is converted on assignment to
            ' SelAi.
            SelAi = MyD(MyDCi(5), cmbT.SelectedIndex)
            clNML = 0
            If CursolKyouseiIdou = True Then
                Dim AP1 As Point
                AP1 = Me.PointToScreen(New Point(CInt(cmbT.Left + cmbT.Width * 0.5), CInt(cmbT.Top + cmbT.Height * 0.5)))
                Cursor.Position = AP1
            End If
            CursolKyouseiIdou = True

            Disp_bef2(1)


        End If

    End Sub
    ''' <summary>
    ''' Checks whether the character may take important post pSelIPn on the player's side. The rank
    ''' must reach the post's MinRank, holders who break the post order are offered for dismissal,
    ''' and holding two posts is refused or warned about by side. Any Cancel jumps to yAfter and
    ''' returns False.
    ''' </summary>
    Private Function TyakuninChk_Yousyoku(ByVal pAUID As String) As Boolean
        Dim rFlg As Boolean = False
        Dim ddyFlg As Boolean = False
        Dim tSide As Integer = GC.PSide
        Dim tIPn As Integer = pSelIPn

        Dim T2 As String
        T2 = ""

        Dim rn As Long
        rn = rAUIDtoAi(pAUID)
        Dim tRank As Integer = AMst(rn).B_RankID(1)

        Dim minRank As Integer = IPMst(tSide).b(tIPn).MinRank
        Dim joretsu As Integer = IPMst(tSide).b(tIPn).Joretsu
        Dim mpst As ImportantPostDat = IPMst(tSide).b(tIPn)

        Dim pMst As ImportantPostDatbef = IPMst(tSide)
        ' Smaller rank IDs are higher ranks, as the message shows, so a rank ID above MinRank is
        ' too junior for the post.
        If tRank > minRank Then

            T2 = "要職 " & IPMst(tSide).b(tIPn).Name & "に就任するには " & RMst(minRank).A_Name & "以上の階級が必要です。"
            m_frmShow.Show_fMsg(T2, 0, 0, -1, -1, "001", 0, "", 1, "")
        Else
            Dim itsuiAi(UBound(IPMst(tSide).b)) As Integer
            Dim itsuiAttr(UBound(itsuiAi)) As Integer
            Dim itsuiNKUID(UBound(itsuiAi)) As String

            Dim A As Integer
            ' For each post, the holder's AMst index (or -1) and rank ID, with 99 marking a vacant
            ' post.
            For A = 0 To UBound(itsuiAi)
                itsuiAi(A) = rAUIDtoAi(IPMst(tSide).b(A).AdUID)
                itsuiAttr(A) = 99

                If itsuiAi(A) > -1 Then
                    itsuiAttr(A) = AMst(itsuiAi(A)).B_RankID(1)
                End If
            Next A

            Dim TluFlg As Boolean

            T2 = ""
            TluFlg = False
            For A = 0 To UBound(itsuiAi)
                If itsuiAttr(A) <> 99 Then
                    ' A holder breaks the order if their post has a smaller Joretsu and a larger
                    ' rank ID than the candidate, or a larger Joretsu and a smaller rank ID; such
                    ' holders are listed for dismissal. The target post itself, having equal
                    ' Joretsu, is never listed.
                    If pMst.b(A).Joretsu < mpst.Joretsu And itsuiAttr(A) > tRank Then
                        itsuiNKUID(A) = AMst(itsuiAi(A)).A_UniID
                        TluFlg = True
                    ElseIf pMst.b(A).Joretsu > mpst.Joretsu And itsuiAttr(A) < tRank Then
                        itsuiNKUID(A) = AMst(itsuiAi(A)).A_UniID
                        TluFlg = True
                    End If
                End If
            Next A

            If TluFlg = True Then
                If tSide = 0 Then
                    stKa(T2, "帝国における要職の序列は 軍務尚書、統帥本部総長、宇宙艦隊司令長官となっています。" & NL(1))
                    stKa(T2, "序列が下位の要職に階級が上位の提督を任命することはできません。" & NL(2))
                ElseIf tSide = 1 Then
                    stKa(T2, "同盟における要職の序列は 統合作戦本部長、宇宙艦隊司令長官＝統合作戦本部次長となっています。" & NL(2))
                    stKa(T2, "序列が下位の要職に階級が上位の提督を任命することはできません。" & NL(2))
                End If
            End If

            Dim U As Integer
            Dim itsuimsgFlg As Boolean
            U = 0
            itsuimsgFlg = False
            If TluFlg = True Then
                For A = 0 To UBound(itsuiNKUID)
                    If itsuiNKUID(A) <> "" Then
                        If U > 0 Then
                            stKa(T2, "、")
                        End If
                        stKa(T2, pMst.b(A).Name & " " & retName_Ai(itsuiAi(A), 1) & "")
                        sKa(U, 1)
                    End If
                Next A
                stKa(T2, "を解任し " & retName_Ai(rn, 1) & "を " & mpst.Name & "に着任させますか？")
                m_frmShow.Show_fMsg(T2, 1, 1, -1, -1, "001", 0, "", 1, "")
                If fMsgP.rOkFlg = 1 Then
                    itsuimsgFlg = True
                Else
                    GoTo yAfter
                End If
            End If


            Dim bakuryouSAi As Integer = -1
            Dim bakuryouSFlg As Boolean = False
            ' Finds another post the candidate already holds; if there are several, the last one
            ' found is kept.
            For A = 0 To UBound(itsuiAi)
                If A <> tIPn Then
                    If itsuiAi(A) = rn Then
                        bakuryouSFlg = True
                        bakuryouSAi = A
                    End If
                End If
            Next A

            Dim kangokuFlg As Boolean
            kangokuFlg = False
            T2 = ""
            If bakuryouSFlg = True Then
                ' Side 0 refuses holding two posts unless the rank ID is 0, and side 1 always
                ' refuses; otherwise the user confirms a warning that the post's effect is
                ' reduced.
                Select Case tSide
                    Case 0
                        If tRank > 0 Then
                            kangokuFlg = True
                        End If
                    Case 1
                        kangokuFlg = True
                End Select
                If kangokuFlg = True Then

                    Select Case tSide
                        Case 0
                            stKa(T2, "三長官を兼務できるのは元帥だけです。" & NL(1))
                            stKa(T2, pMst.b(bakuryouSAi).Name & "を辞し " & pMst.b(tIPn).Name & "に就任しますか？")
                        Case 1
                            stKa(T2, "わが同盟においては軍の要職を兼務することはできません。" & NL(1))
                            stKa(T2, pMst.b(bakuryouSAi).Name & "を辞し " & pMst.b(tIPn).Name & "に就任しますか？")
                    End Select

                    m_frmShow.Show_fMsg(T2, 1, 1, -1, -1, "001", 0, "", 1, "")
                    If fMsgP.rOkFlg = 1 Then
                        pMst.b(bakuryouSAi).AdUID = ""
                    Else
                        GoTo yAfter
                    End If
                Else
                    If (bakuryouSAi > -1) Then

                        stKa(T2, "三長官を兼務するとそのプラス効果は減少します。" & NL(2))
                        stKa(T2, "（二つ兼務で1/2、三つ兼務で1/3になります。能力が低い場合、二つ兼務で２倍、三つ兼務で３倍のマイナス効果）" & NL(2))
                        stKa(T2, mpst.Name & "も兼務しますか？")

                        m_frmShow.Show_fMsg(T2, 1, 1, -1, -1, "001", 0, "", 1, "")
                        If fMsgP.rOkFlg = 1 Then
                        Else
                            GoTo yAfter
                        End If
                    End If
                End If

            End If
            ' Order-breaking holders are dismissed only after all confirmations, so a Cancel on
            ' the two-posts question leaves them in place.
            If itsuimsgFlg = True Then

                Kainin_JoretsuFusei(itsuiNKUID)
            End If

            rFlg = True
        End If

yAfter:

        Return rFlg
    End Function
    ''' <summary>
    ''' Checks putting pAUID into slot SelFoi of the selected fleet: minimum ranks, the
    ''' commander-versus-staff rank order, and confirmation of everyone displaced. On OK it clears
    ''' the conflicting staff and the previous holder through fi_Kainin; the caller makes the new
    ''' assignment.
    ''' </summary>
    Public Function TyakuninChk(ByVal pAUID As Object) As Boolean
        Dim caFlg As Boolean = False
        Dim FRegi As Boolean = True

        Dim tAttrib(5) As Integer
        Dim oAUID As String
        Dim tAi As Long
        Dim bakuryouAttb(17) As Integer

        Dim tAFoi As Integer
        Dim tAFi As Integer

        ' The fleet's six slots as AMst indexes, with the candidate put into slot SelFoi, so the
        ' rank checks see the fleet as it would be.
        For A As Integer = 0 To 5
            tAttrib(A) = rAUIDtoAi(ffiFD(PrSelSide, SelFi(PrSelSide)).AUID(A))
        Next A
        tAttrib(SelFoi) = rAUIDtoAi(CStr(pAUID))

        For B As Integer = 0 To 17
            bakuryouAttb(B) = rAUIDtoAi(ffiFD(PrSelSide, B).AUID(0))
        Next B
        If SelFoi = 0 Then
            bakuryouAttb(SelFi(SelSide)) = rAUIDtoAi(CStr(pAUID))
        End If


        If tAttrib(SelFoi) > -1 Then
            Select Case SelFoi
                Case 0
                    ' Slot 0 needs a rank ID of 4 or lower and slots 1 to 3 need 8 or lower; slots
                    ' 4 and 5 have no minimum here.
                    If AMst(tAttrib(SelFoi)).B_RankID(1) > 4 Then
                        m_frmShow.Show_fMsg("艦隊司令官には少将以上の階級が必要です。", 0, 0, -1, -1, "001", 0, "", 1, "")
                        FRegi = False
                        GoTo yAfter
                    End If
                Case 1, 2, 3
                    If AMst(tAttrib(SelFoi)).B_RankID(1) > 8 Then
                        m_frmShow.Show_fMsg("主任幕僚には少佐以上の階級が必要です。", 0, 0, -1, -1, "001", 0, "", 1, "")
                        FRegi = False
                        GoTo yAfter

                    End If
            End Select
        End If


        Dim msg3, msg2 As String
        msg3 = ""
        msg2 = ""

        Dim rn As Integer = 0

        Dim sAUID() As String
        ReDim sAUID(0)
        Select Case SelFoi
            Case 0

                ' Commander case: every staff member whose rank ID is lower than the new
                ' commander's is listed for dismissal; rn counts them, and a total is added when
                ' there is more than one.
                If bakuryouRankChk(tAttrib, sAUID, 0) Then
                    For A As Integer = 0 To UBound(sAUID)
                        tAi = rAUIDtoAi(sAUID(A))
                        With AMst(tAi)
                            sKa(msg3, retName_AUID(sAUID(A), 1, "") & " ")
                            sKa(rn, 1)
                        End With
                    Next A
                    If rn > 1 Then
                        msg3 &= "以上" & CStr(rn) & "名"
                    End If
                    msg2 = "艦隊司令官は幕僚と同格もしくは上位の階級でなければなりません。" & NL(2) & msg3 & "を解任して " & retName_AUID(CStr(pAUID), 1, "") & "を艦隊司令に任命しますか？"


                End If
            Case 1, 2, 3, 4, 5
                ' Staff case: with pflg 1 the check stops at the first conflict and reports the
                ' commander as the one to dismiss.
                If bakuryouRankChk(tAttrib, sAUID, 1) Then
                    sKa(msg3, retName_AUID(sAUID(0), 1, "") & " ")
                    msg2 = "幕僚は艦隊司令官と同格もしくは低い階級でなければなりません。" & NL(2) & msg3 & "を解任して " & retName_AUID(CStr(pAUID), 1, "") & "を" & retOfName(SelFoi, 0) & "に任命しますか？"

                End If
        End Select

        Dim SarasuFlg As Boolean = False
        Dim NyuusyokuFlg As Boolean = False

        If msg2 <> "" Then
            m_frmShow.Show_fMsg(msg2, 1, 1, -1, -1, "001", 0, "", 1, "")
            If fMsgP.rOkFlg = 1 Then
                SarasuFlg = True
            Else
                FRegi = False
            End If
        End If

        If FRegi = False Then GoTo yAfter

        oAUID = ffiFD(SelSide, SelFi(SelSide)).AUID(SelFoi)
        ' Choosing the current holder again returns True with no questions and no changes.
        If pAUID = oAUID Then
            FRegi = True
            GoTo yAfter
        Else
            msg2 = ""
            If oAUID <> "" Then
                msg2 = "解任　" + retName_AUID(oAUID, 1, "")
                If SarasuFlg = True Then


                    For A As Integer = 0 To UBound(sAUID)
                        stKa(msg2, "　" + retName_AUID(sAUID(A), 1, ""))
                    Next A

                End If
                stKa(msg2, NL(2))
                caFlg = True
            End If
            ' If the candidate already holds a slot in fleets 0 to 4, that post is named in the
            ' message so the move is confirmed.
            If TakantaiChk(CStr(pAUID), SelFi(SelSide), SelFoi, tAFi, tAFoi) Then
                msg2 &= "現" + reSyokusekiName(SelSide, tAFi, tAFoi, 1)
                caFlg = True
            End If

            sKa(msg2, retName_AUID(CStr(pAUID), 1, "") + " → ")
            sKa(msg2, reSyokusekiName(SelSide, SelFi(SelSide), SelFoi, 1) + "に任命。" + NL(2) + "よろしいですか？")

            ' Confirmation is asked only when someone is displaced or the candidate moves; filling
            ' an empty slot with someone who holds no post needs none.
            If caFlg = True Then
                m_frmShow.Show_fMsg(msg2, 1, 1, -1, -1, "001", 0, "", 1, "")
                If fMsgP.rOkFlg = 1 Then

                    NyuusyokuFlg = True
                Else
                    FRegi = False
                End If
            End If

            If FRegi = False Then GoTo yAfter

            ' Dismissals happen only after every question has been answered with OK.
            If SarasuFlg = True Then
                For A As Integer = 0 To UBound(sAUID)
                    fi_Kainin(sAUID(A))
                Next A
            End If


            If NyuusyokuFlg = True Then
                fi_Kainin(oAUID)

            End If

        End If

yAfter:
        Return FRegi

    End Function
    ''' <summary>
    ''' Scans fleets 0 to 4 and slots 0 to 5 of SelSide for pAUID, returning True with the first
    ''' match's fleet and slot in rFi and rFoi; when nothing matches they are left unchanged.
    ''' </summary>
    Public Function TakantaiChk(ByVal pAUID As String, ByVal pFi As Integer, ByVal pFoi As Integer, ByRef rFi As Integer, ByRef rFoi As Integer) As Boolean
        Dim TFi As Integer
        Dim TFoi As Integer
        Dim sMFlg As Boolean = False

        TFi = -1
        TFoi = -1


        For TFi = 0 To 4
            For TFoi = 0 To 5
                If ffiFD(SelSide, TFi).AUID(TFoi) = pAUID Then
                    sMFlg = True

                    rFi = TFi
                    rFoi = TFoi

                    Return sMFlg
                End If
            Next TFoi

        Next TFi
        Return sMFlg

    End Function

#Region "[着任条件確認]"
    ''' <summary>
    ''' Compares the commander in pAi(0) with each other filled slot holding a different character,
    ''' flagging slots where the commander's rank ID is larger. With pflg 1 it writes the
    ''' commander's ID and returns at once; otherwise it adds each flagged slot's ID to pKUID. It
    ''' returns False when nothing is flagged.
    ''' </summary>
    Private Function bakuryouRankChk(ByVal pAi() As Integer, ByRef pKUID() As String, Optional ByVal pflg As Integer = 0) As Boolean


        Dim C As Integer
        C = UBound(pKUID)

        '0:要職 1-5：幕僚
        For B As Integer = 1 To UBound(pAi)
            If (pAi(B) > -1 And pAi(0) > -1 _
                And pAi(B) <> pAi(0)) Then

                With AMst(pAi(B))
                    If AMst(pAi(0)).B_RankID(1) _
                        > .B_RankID(1) Then
                        If pflg = 1 Then
                            pKUID(C) = AMst(pAi(0)).A_UniID
                            bakuryouRankChk = True
                            Exit Function
                        Else
                            ReDim Preserve pKUID(CInt(C))
                            pKUID(C) = .A_UniID
                            sKa(C, 1)
                            bakuryouRankChk = True
                        End If
                    End If

                End With

            End If

        Next B


    End Function
    ''' <summary>
    ''' Empties every important post of SelSide whose holder ID appears in pFu; an empty string in
    ''' pFu only matches posts that are already vacant.
    ''' </summary>
    Private Sub Kainin_JoretsuFusei(ByVal pFu() As String)
        '序列フセイのため解任
        With IPMst(SelSide)
            Dim A As Integer
            Dim B As Integer
            For A = 0 To UBound(.b)
                For B = 0 To UBound(pFu)
                    If .b(A).AdUID = pFu(B) Then
                        .b(A).AdUID = ""

                    End If
                Next B

            Next A
        End With
    End Sub
    ''' <summary>
    ''' Removes pAUID from every slot of fleets 0 to 4 of PrSelSide. For each slot left empty, units
    ''' 0 to 9 attached to that slot number are reset to 0, and the fleet screen is redrawn if it is
    ''' visible.
    ''' </summary>
    Public Sub fi_Kainin(ByVal pAUID As String)
        Dim FI As Integer
        Dim FO As Integer
        For FI = 0 To 4
            For FO = 0 To 5
                With ffiFD(PrSelSide, FI)
                    If .AUID(FO) = pAUID Then
                        .AUID(FO) = ""
                    End If
                    If .AUID(FO) = "" Then
                        Dim UN As Integer
                        For UN = 0 To 9
                            With ffiFD(PrSelSide, FI).UD(UN)
                                If .B_AtcNo = FO Then
                                    .B_AtcNo = 0
                                End If
                            End With
                        Next UN
                    End If
                End With
            Next FO
        Next FI

        If f_11Hensei.Visible = True Then
            f_11Hensei.DispSentai()
        End If
    End Sub
#End Region '[着任条件確認]

    ''' <summary>
    ''' Applies the pick by mode: 0 sets the player character, 1 fills the selected fleet slot, 2
    ''' stores pSelAUID for the post screen, and 3 only plays a sound; then the form is disposed if
    ''' it is visible.
    ''' </summary>
    Public Sub ClickTeitoku(Optional ByVal pAUID As String = "")
        Select Case TLstFlg1
            Case 0
                GC.PCUID = pAUID

                se_Qui("405", 1)
            Case 1
                ffiFD(PrSelSide, SelFi(PrSelSide)).AUID(SelFoi) = pAUID
            Case 2
                pSelAUID = pAUID
                se_Qui("302", 1)

            Case 3
                se_Qui("302", 1)
        End Select

        If Me.Visible = True Then Dispose()


    End Sub
    ''' <summary>
    ''' Turns off the cursor jump for the combo change that the re-sort will cause.
    ''' </summary>
    Private Sub buSort_Click(sender As Object, e As EventArgs) Handles buSort09.Click, buSort08.Click, buSort07.Click, buSort06.Click, buSort05.Click _
        , buSort04.Click, buSort03.Click, buSort02.Click, buSort01.Click, buSort00.Click
        CursolKyouseiIdou = False
        sortBuSort_bef(sender)
    End Sub
    ''' <summary>
    ''' The button's last two name characters give the sort ID, and its Tag, which must parse as a
    ''' Boolean, gives the direction.
    ''' </summary>
    Public Sub sortBuSort_bef(sender As Object)
        Dim bID As Integer = CInt(fRight(sender.name, 2))
        Dim bTag As Boolean = CBool(sender.tag)

        sortBuSort_bef2(bID, bTag)
    End Sub
    ''' <summary>
    ''' Sorts, then places the budSort marker on the pressed button, showing ▼ when pTag is True and
    ''' ▲ otherwise.
    ''' </summary>
    Public Sub sortBuSort_bef2(pID As Integer, pTag As Boolean)
        sortBuSort(pID, pTag)


        HaichiYosumi(budSort, buSort(pID), 2, 0, 0)
        HaichiCe(budSort, buSort(pID), 7, 0, 0)

        Dim T As String
        T = "▲"
        If pTag = True Then
            T = "▼"
        End If
        budSort.Tag = pID
        budSort.Text = T
    End Sub
    ''' <summary>
    ''' Writes each entry's key into SArr.Value and sorts by it, with name and attribute sorting in
    ''' the opposite direction to the other keys. Every button's Tag then gets D and the pressed one
    ''' the reverse, so pressing it again flips the order; Set_Lst rebuilds the list.
    ''' </summary>
    Private Sub sortBuSort(pSoID As Integer, pTag As Boolean)

        Dim D As Boolean = pTag
        ClearDr(drPos)

        Select Case pSoID
            Case C_srName, C_srAtb
                D = Not D
        End Select

        For C As Integer = 0 To UBound(SArr)
            With AMst(SArr(C).n)
                Dim v As Object = ""
                Select Case pSoID
                    Case C_srName
                        v = .A_Name(CInt(1))
                    Case C_srRank
                        ' Sorting by rank uses C_Credit(1) rather than the rank ID.
                        v = .C_Credit(1)
                    Case C_srCom
                        v = .B_Com(2)
                    Case C_srMan
                        v = .B_Man(2)
                    Case C_srInt
                        v = .B_Int(2)
                    Case C_srMob
                        v = .B_Mob(2)
                    Case C_srAtt
                        v = .B_Att(2)
                    Case C_srDef
                        v = .B_Def(2)
                    Case C_srGender
                        v = .C_Gender
                    Case C_srAtb
                        v = .C_Atb
                End Select
                SArr(C).Value = v
            End With
        Next C

        RndQuickSort(SArr, LBound(SArr), UBound(SArr), D)

        Select Case pSoID
            Case C_srName, C_srAtb
                D = Not D
        End Select

        For C As Integer = 0 To UBound(buSort)
            buSort(C).tag = D
        Next C

        buSort(pSoID).tag = Not D
        Set_Lst()

    End Sub
    ''' <summary>
    ''' Takes the direction from the button's colour (MistyRose gives True) and inverts it for tags
    ''' 0, 1 and 8. It calls Sort_f10 for related buttons before the pressed one, so the pressed key
    ''' is sorted last, then rebuilds the list.
    ''' </summary>
    Public Sub SortBef_f10(ByVal sender As Object)
        ClearDr(drPos)

        Dim bButton As Button

        bButton = CType(sender, Button)
        Dim D As Color
        Dim D2 As Boolean
        If bButton.BackColor = Color.MistyRose Then
            D = Color.PaleTurquoise
            D2 = True
        Else
            D = Color.MistyRose
            D2 = False
        End If
        Select Case sender.Tag
            Case 0, 1, 8
                D2 = Not D2
            Case Else
        End Select

        Select Case sender.Tag
            Case 0
                Sort_f10(buSort01, D2)
            Case 1
                Sort_f10(buSort00, D2)
            Case 2 To 7
                Sort_f10(buSort01, Not D2)
                Sort_f10(buSort00, Not D2)
            Case 8
                Sort_f10(buSort00, D2)
            Case Else
        End Select

        Sort_f10(sender, D2)
        Set_Lst()

    End Sub
    ''' <summary>
    ''' Fills SArr.Value with the key picked by sender.Tag (0 for name through 8 for attribute) and
    ''' sorts with BSort in direction pJnflg; an unmatched Tag reuses the key left from the previous
    ''' entry.
    ''' </summary>
    Public Sub Sort_f10(ByVal sender As Object, Optional ByVal pJnflg As Boolean = False)

        Dim SoV As Object = ""

        For A As Integer = 0 To UBound(SArr)
            With AMst(SArr(A).n)

                Select Case sender.tag
                    Case 0
                        SoV = .A_Name(1)
                    Case 1
                        SoV = .B_RankID(1)
                    Case 2
                        SoV = .B_Com(2)
                    Case 3
                        SoV = .B_Man(2)
                    Case 4
                        SoV = .B_Int(2)
                    Case 5
                        SoV = .B_Mob(2)
                    Case 6
                        SoV = .B_Att(2)
                    Case 7
                        SoV = .B_Def(2)
                    Case 8
                        SoV = .C_Atb
                    Case Else
                End Select

            End With

            SArr(A).Value = SoV

        Next A

        BSort(SArr, pJnflg)
    End Sub

    ''' <summary>
    ''' Reloads the list for the side in the button's Tag. SelSide changes only for the
    ''' FirstSet_SArr call, which copies it into PrSelSide, so the new list stays in AMst order
    ''' until a sort button is used.
    ''' </summary>
    Private Sub buSide_Click(sender As Object, e As EventArgs) Handles buSide0.Click, buSide1.Click
        Dim svSide As Integer = SelSide
        SelSide = CInt(sender.tag)
        FirstSet_SArr()
        SelSide = svSide
        Set_Lst()
        Disp_bef2()
    End Sub

    Private Sub buClose_Click(sender As Object, e As EventArgs) Handles buClose.Click
        Me.Dispose()
    End Sub
    Private Sub sBar_Scroll(sender As Object, e As ScrollEventArgs) Handles sBar.Scroll
    End Sub
    ''' <summary>
    ''' The scroll bar value becomes TCatei directly, without the clamp the drag and combo paths
    ''' apply.
    ''' </summary>
    Private Sub sBar_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles sBar.ValueChanged
        TCatei = sBar.Value
        Disp_bef2()

    End Sub
    ''' <summary>
    ''' Closes the list and reopens the start screen.
    ''' </summary>
    Private Sub buReset_Click(ByVal sender As Object, ByVal e As EventArgs) Handles buReset.Click
        Me.Dispose()
        m_frmShow.f_0Show()
    End Sub
    ''' <summary>
    ''' Only the width can change: the height is forced back to the value recorded in Slide_NumSet,
    ''' then the grid is redrawn at the new width.
    ''' </summary>
    Private Sub f_0TList_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        Me.ClientSize = New Size(Me.ClientSize.Width, CInt(FormWH.WH.Y))
        Disp_bef2()

    End Sub
    ''' <summary>
    ''' Waits pWaitN seconds, loads message pmsgNo, and shows it with button code pOKBuCode.
    ''' </summary>
    Private Sub f0_Renzokumsg(ByVal pmsgNo As String, ByVal pOKBuCode As Integer, Optional ByVal pWaitN As Single = 0.5)

        Wait(pWaitN)
        ReadtutoRenzokumsg(pmsgNo)
        m_frmShow.Show_fMsg("", pOKBuCode, 0, -1, 300, "001", 0, "", 1, "")
    End Sub
    ''' <summary>
    ''' In mode 0 it shows tutorial message 0000, then 0002 and 0003 while each is confirmed; the
    ''' button code is 0 only while GC.tFlg(0) is still 0. pr_TmFlg blocks mouse input until the
    ''' tutorial ends.
    ''' </summary>
    Private Sub f_0TList_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        pr_TmFlg = True
        If TLstFlg1 = 0 Then
            Dim okID As Integer

            okID = 1
            If GC.tFlg(0) = 0 Then
                okID = 0
            End If
            f_0Tuto0(okID, "0000")
            GC.tFlg(0) = 1
            If fMsgP.rOkFlg = 1 Then
                f_0Tuto0(okID, "0002")
            End If
            If fMsgP.rOkFlg = 1 Then
                f_0Tuto0(okID, "0003")
            End If

        End If
        pr_TmFlg = False
    End Sub
    ''' <summary>
    ''' Shows help message 0001, then 0002 if it is confirmed.
    ''' </summary>
    Private Sub chkHelp_Click(sender As Object, e As EventArgs) Handles chkHelp.Click
        f_0Tuto0(1, "0001")

        If fMsgP.rOkFlg = 1 Then
            f_0Tuto0(1, "0002")
        End If

    End Sub
    Private Sub f_0Tuto0(ByVal pOkID As Integer, ByVal pMsgID As String)
        ReadtutoRenzokumsg(pMsgID)
        m_frmShow.Show_fMsg("", pOkID, 0, -1, 300, "001", 0, "", 1, "")

    End Sub
    ''' <summary>
    ''' Re-sorts by the column stored in the marker's Tag using that button's saved direction, which
    ''' reverses the current order.
    ''' </summary>
    Private Sub budSort_Click(sender As Object, e As EventArgs) Handles budSort.Click
        Dim bID As Integer = CInt(sender.tag)
        Dim bTag As Boolean = CBool(buSort(bID).tag)

        sortBuSort_bef2(bID, bTag)

    End Sub
End Class
