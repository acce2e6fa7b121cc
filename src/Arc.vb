' Represents a circular arc by its center, radius, direction code and start and end points. It
' converts to a Circle and to flat 1-based arrays, and computes tool-radius offsets, tangent
' vectors, distance from a point, arc–arc intersections and arc length. The array constructor and
' toArray share one layout, so an array written by toArray rebuilds the same arc. offset, offPnt,
' tanvec, intAA and Leng all branch on the direction code. intAA and MinDist take raw
' intersections from Circle.Intsect and Line.intLA, then judge them against the arc's range.
Option Explicit On
Imports System

Public Class Arc
    Dim Cpnt As Pnt '中心
    Dim Rad As Double '半径　
    ''' <summary>
    ''' In Leng, 3 forces the start-to-end sweep to a non-negative angle and 2 to a non-positive
    ''' one; any other value keeps the raw angle difference.
    ''' </summary>
    Dim Hoko As Integer '　方向　Cpnt中心にSpnt→Epntへ動く 
    Dim SPnt As Pnt
    Dim EPnt As Pnt

    ''' <summary>
    ''' The default is the unit quarter arc from (1,0) to (0,1) around the origin, with direction 3.
    ''' </summary>
    Public Sub New()
        Cpnt = New Pnt(0.0, 0.0)
        Rad = 1.0
        Hoko = 3
        SPnt = New Pnt(1.0, 0.0)
        EPnt = New Pnt(0.0, 1.0)
    End Sub

    Public Sub New(ByVal Cp As Pnt, ByVal radius As Double, ByVal hoko2 As Integer, ByVal Sp As Pnt, ByVal Ep As Pnt)
        Cpnt = Cp
        Rad = radius
        Hoko = hoko2
        SPnt = Sp
        EPnt = Ep
    End Sub

    Public Sub New(ByVal Cpx As Double, ByVal Cpy As Double, ByVal radius As Double, ByVal hoko2 As Integer, ByVal Spx As Double, ByVal Spy As Double, ByVal Epx As Double, ByVal Epy As Double)
        Cpnt = New Pnt(Cpx, Cpy)
        Rad = radius
        Hoko = hoko2
        SPnt = New Pnt(Spx, Spy)
        EPnt = New Pnt(Epx, Epy)
    End Sub

    ''' <summary>
    ''' Reads the layout toArray writes: 1–2 center, 3 radius, 4 direction, 5–6 start, 7–8 end;
    ''' index 0 is ignored. Adding 0.1 before CInt shifts rounding, e.g. 2.45 becomes 3 rather than
    ''' 2.
    ''' </summary>
    Public Sub New(ByVal aa() As Double)

        Cpnt = New Pnt(aa(1), aa(2))
        Rad = aa(3)
        Hoko = CInt(aa(4) + 0.1)
        SPnt = New Pnt(aa(5), aa(6))
        EPnt = New Pnt(aa(7), aa(8))
    End Sub

    Public Property Cpt() As Pnt
        Get
            Return Cpnt
        End Get
        Set(ByVal Value As Pnt)
            Cpnt = Value
        End Set
    End Property
    Public Property R() As Double
        Get
            Return Rad
        End Get
        Set(ByVal Value As Double)
            Rad = Value
        End Set
    End Property
    Public Property Hko() As Integer
        Get
            Return Hoko
        End Get
        Set(ByVal Value As Integer)
            Hoko = Value
        End Set
    End Property
    Public Property Spt() As Pnt
        Get
            Return SPnt
        End Get
        Set(ByVal Value As Pnt)
            SPnt = Value
        End Set
    End Property
    Public Property Ept() As Pnt
        Get
            Return EPnt
        End Get
        Set(ByVal Value As Pnt)
            EPnt = Value
        End Set
    End Property
    Public Sub Copy(ByVal ARC1 As Arc)
        Cpnt = ARC1.Cpt
        Rad = ARC1.R
        Hoko = ARC1.Hko
        SPnt = ARC1.Spt
        EPnt = ARC1.Ept
    End Sub
    ''' <summary>
    ''' Only center and radius carry over, so the result is the full circle and direction and
    ''' endpoints are lost.
    ''' </summary>
    Public Function toCir() As Circle
        Dim C1 As New Circle
        C1.Cpt = Cpnt
        C1.R = Rad
        Return C1
    End Function
    ''' <summary>
    ''' aa must have an upper bound of at least 8; index 0 is left untouched.
    ''' </summary>
    Public Sub toArray(ByRef aa() As Double) 'toArray Array変換
        aa(1) = Cpnt.X
        aa(2) = Cpnt.Y
        aa(3) = Rad
        aa(4) = Hoko
        aa(5) = SPnt.X
        aa(6) = SPnt.Y
        aa(7) = EPnt.X
        aa(8) = EPnt.Y
    End Sub
    ''' <summary>
    ''' This 3D layout puts vl after each endpoint as its z and needs index 10, so New(aa) cannot
    ''' read it back.
    ''' </summary>
    Public Sub toArray3(ByVal vl As Double, ByRef vv() As Double) 'toArray Array変換
        vv(1) = Cpnt.X
        vv(2) = Cpnt.Y
        vv(3) = Rad
        vv(4) = Hoko
        vv(5) = SPnt.X
        vv(6) = SPnt.Y
        vv(7) = vl
        vv(8) = EPnt.X
        vv(9) = EPnt.Y
        vv(10) = vl
    End Sub

    ''' <summary>
    ''' The copy keeps center and direction, moves both endpoints along their radial vectors by off,
    ''' and changes the radius to match. Example: Rad 10, off 2 gives R 12 in the first branch and 8
    ''' in the second; off 15 in the second branch gives -5, which becomes 5.
    ''' </summary>
    Public Function offset(ByVal ioff As Integer, ByVal off As Double) As Arc '工具径補正にて使用
        '円弧データをオフセット
        ' ioff  オフセット方向
        '  off オフセット値
        Dim rr() As Double
        Dim rr2() As Double
        ReDim rr(2)
        ReDim rr2(2)

        ' Declared As Object, so the members below are resolved late, by name and without regard
        ' to case.
        Dim arc2 As Object
        arc2 = New Arc
        Dim p1 As Object = New Pnt
        Dim p2 As Object = New Pnt
        arc2.hko = Me.Hoko
        arc2.cpt = Me.Cpnt
        Dim sv As Pnt = Me.SPnt.Vect(Me.Cpnt)
        Dim ev As Pnt = Me.EPnt.Vect(Me.Cpnt)
        ' Dividing by Rad scales the radial vector to length off when it has length Rad; Rad must
        ' be nonzero.
        p1.x = off * sv.X / Me.Rad
        p1.y = off * sv.Y / Me.Rad
        p2.x = off * ev.X / Me.Rad
        p2.y = off * ev.Y / Me.Rad
        If (Me.Hoko = 2 And ioff = 41) Or (Me.Hoko = 3 And ioff = 42) Then '半径補正外形,半径補正内径
            arc2.spt = Me.SPnt - CType(p1, Pnt)
            arc2.ept = Me.EPnt - CType(p2, Pnt)
            arc2.R = Me.Rad + off
        Else
            arc2.spt = Me.SPnt + CType(p1, Pnt)
            arc2.ept = Me.EPnt + CType(p2, Pnt)
            arc2.R = Me.Rad - off
            If arc2.R < 0 Then
                arc2.R = off - Me.Rad
            End If
        End If

        Return arc2
    End Function
    ''' <summary>
    ''' Moves a single endpoint (ichi 1 start, otherwise end) the same way offset moves both. lor 1
    ''' and 2 play the role of ioff 41 and 42 in pairing with Hoko 2 and 3. No new arc is built.
    ''' </summary>
    Public Function offPnt(ByVal ichi As Integer, _
                           ByVal lor As Integer, ByVal Kyori As Double) As Pnt
        Dim vv As Pnt
        '円弧データをオフセット
        '  ichi 1:始点,2:終点
        ' off オフセット値

        If ichi = 1 Then
            vv = Me.SPnt.Vect(Me.Cpnt)
        Else
            vv = Me.EPnt.Vect(Me.Cpnt)
        End If

        Dim p1 As New Pnt
        p1.X = Kyori * vv.X / Me.Rad
        p1.Y = Kyori * vv.Y / Me.Rad

        If (Me.Hoko = 2 And lor = 1) Or (Me.Hoko = 3 And lor = 2) Then  '半径補正内径
            If ichi = 1 Then
                offPnt = Me.SPnt - p1
            Else
                offPnt = Me.EPnt - p1
            End If
        Else
            If ichi = 1 Then
                offPnt = Me.SPnt + p1
            Else
                offPnt = Me.EPnt + p1
            End If
        End If

        Return offPnt
    End Function
    ''' <summary>
    ''' Returns the radius at the start (iss 1) or end, turned a quarter turn and divided by its
    ''' length. Example: radius vector (5,0) gives (0,1) for Hoko 3 with ip 2, and (0,-1) in the
    ''' default branch.
    ''' </summary>
    Public Function tanvec(ByVal iss As Integer, ByVal ip As Integer) As Pnt
        Dim vv As Pnt
        Dim vt As Object = New Pnt
        ' ichi 1:始点,2:終点
        If iss = 1 Then
            vv = Me.SPnt - Me.Cpnt
        Else
            vv = Me.EPnt - Me.Cpnt
        End If

        Dim leng As Double
        Dim l1, l2 As Double

        leng = vv.Leng
        If (Me.Hoko = 3 And ip = 2) Or (Me.Hoko = 2 And ip = 1) Then
            l1 = -1.0
            l2 = 1.0
        Else
            l1 = 1.0
            l2 = -1.0
        End If

        vt.X = l1 * vv.Y / leng
        vt.y = l2 * vv.X / leng

        Return vt.Init
    End Function

    ''' <summary>
    ''' Intersects the line from pnt1 through the center with this arc. Code 4 is read as one hit in
    ''' pp1, code 5 as two hits of which the nearer wins. Any other code falls back to the nearer
    ''' endpoint.
    ''' </summary>
    Public Sub MinDist(ByVal pnt1 As Pnt, ByRef dist As Double)
        Dim pp1 As New Pnt '仮定点
        Dim pp2 As New Pnt
        Dim ln1 As Line
        Dim dist1, dist2, dista As Double
        Dim rstn As Integer
        ln1 = New Line(pnt1, Me.Cpnt)
        rstn = ln1.intLA(Me, pp1, pp2)
        If rstn = 4 Then
            dist = pnt1.Leng(pp1)
        ElseIf rstn = 5 Then
            dist1 = pnt1.Leng(pp1)
            dist2 = pnt1.Leng(pp2)
            If dist1 < dist2 Then
                dist = dist1
            Else
                dist = dist2
            End If
        Else
            dist1 = pnt1.Leng(Me.SPnt)
            dist2 = pnt1.Leng(Me.EPnt)
            If dist1 < dist2 Then
                dist = dist1
            Else
                dist = dist2
            End If
        End If
    End Sub

    ''' <summary>
    ''' Intersects the two full circles, then tests each hit against both arcs. Return 0 means the
    ''' circles miss. For a single hit, 1 means inside both arcs and 3 otherwise. For two hits, 5
    ''' means both are inside, 4 exactly one, and 2 neither.
    ''' </summary>
    Public Function intAA(ByVal Arc1 As Arc, ByRef p1 As Pnt, ByRef p2 As Pnt) As Integer
        '円弧と円弧の交点を求める処理
        '入力:ARC1:円弧,D1,D2:円弧のToleranceData
        '出力 : end    1: 0;1;2;
        '  戻り1,2は1交点2交点のとき
        '   戻り3:範囲外でARCの延長線上に交点有,
        '   戻り4:範囲内で 　　　　　　〃
        '   戻り5:範囲外で 　　　　　　〃
        '   p1 : 交点1
        '   p2 : 交点2
        Dim i, j, end1, ik As Integer
        Dim tt1, tt2 As Double
        Dim Const1 As Double
        Dim CC1, CC2 As New Circle
        Dim L1, L2, L3, L4, l5, l6 As Line
        ' Tolerance for the Line / results, so a value within 0.0001 of zero still counts as
        ' inside.
        Const1 = 0.0001
        CC1.Cpt = Me.Cpnt
        CC1.R = Me.Rad
        CC2.Cpt = Arc1.Cpt
        CC2.R = Arc1.R
        i = CC1.Intsect(CC2, p1, p2)
        If i = 0 Then
            end1 = 0 '膨大したCirleとArcに交点なし
            Return end1
        End If
        'p1,p2について判定する
        If Me.Hoko < 2.5 Then
            L1 = New Line(Me.EPnt, Me.SPnt)
            L2 = New Line(Me.EPnt, p1)
            L3 = New Line(Me.EPnt, p2)
        Else
            L1 = New Line(Me.SPnt, Me.EPnt)
            L2 = New Line(Me.SPnt, p1)
            L3 = New Line(Me.SPnt, p2)
        End If
        If Arc1.Hko < 2.5 Then
            l4 = New Line(Arc1.Ept, Arc1.Spt)
            l5 = New Line(Arc1.Ept, p1)
            l6 = New Line(Arc1.Ept, p2)
        Else
            l4 = New Line(Arc1.Spt, Arc1.Ept)
            l5 = New Line(Arc1.Spt, p1)
            l6 = New Line(Arc1.Spt, p2)
        End If
        ' A result at or below the tolerance, or negative, puts the point inside the arc; both
        ' arcs must agree.
        tt1 = L1 / L2
        tt2 = l4 / l5
        If i = 1 Then
            If (Math.Abs(tt1) <= Const1 Or tt1 < 0) And (Math.Abs(tt2) <= Const1 Or tt2 < 0) Then
                end1 = 1  '範囲内のとき
            Else
                end1 = 3  '範囲外で交点有
            End If
        Else
            If (Math.Abs(tt1) <= Const1 Or tt1 < 0) And (Math.Abs(tt2) <= Const1 Or tt2 < 0) Then
                ik = 1 'p1は範囲内　　
            Else
                ik = 0 'p1は範囲外
            End If
            tt1 = L1 / L3
            tt2 = l4 / l6 '∠(BCCc’)
            If (Math.Abs(tt1) <= Const1 Or tt1 < 0) And (Math.Abs(tt2) <= Const1 Or tt2 < 0) Then 'p2は範囲内 
                If ik = 1 Then '1は範囲内　2交点とも範囲内
                    end1 = 5
                Else
                    ' Runs only when p2 alone is inside both arcs; p1 is reassigned before code 4
                    ' is returned.
                    p1 = p2.Chgpnt(p1)
                    end1 = 4 '片方が範囲内　他方は範囲外
                End If
            Else
                If ik = 1 Then
                    end1 = 4 '片方が範囲内　他方は範囲外
                Else
                    end1 = 2 '　2交点とも範囲外
                End If
            End If
        End If

        Return end1
    End Function
    ''' <summary>
    ''' Sweep angle times radius, with the sweep taken from the angles of the start and end vectors.
    ''' Example: Rad 5 and a raw difference of -π/2 with Hoko 3 become 3π/2, giving about 23.56.
    ''' </summary>
    Public Function Leng() As Double
        Dim Pi2 As Double = 2.0 * Math.PI
        Dim VS, VE As Pnt
        Dim sa, length As Double
        Dim a1 As Double
        VS = Me.SPnt - Me.Cpnt
        VE = Me.EPnt - Me.Cpnt
        a1 = VS.ang
        sa = VE.ang - a1
        ' A sweep under 0.0005 rad on an arc with radius under 500 counts as a full turn. Example:
        ' start equal to end with Rad 10 gives 20π ≈ 62.83.
        If Me.Rad < 500 And Math.Abs(sa) < 0.0005 Then
            sa = Pi2
        Else
            If sa < 0 And Me.Hoko = 3 Then
                sa = sa + Pi2
            ElseIf sa > 0 And Me.Hoko = 2 Then
                sa = sa - Pi2
            End If
        End If
        length = Math.Abs(sa)
        Leng = Me.Rad * length
    End Function
End Class
