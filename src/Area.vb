' Keeps a 3D bounding box in one array: indices 1–3 hold the minimums, 4–6 the maximums and 7–9
' the extents (max minus min). Shapes are fed in as points through Pnt, which widens the box and
' recomputes all three extents. Line, Arc and Crcl reduce their shapes to such points, and Arc
' adds the axis-extreme points its sweep crosses. Setting one min or max through its property
' refreshes only that axis's extent, while the length properties are read-only in effect.
Option Explicit On
Public Class Area
    '***  座標最大最小構造体  ***
    Dim MaxMin(9) As Double
    ''' <summary>
    ''' Starts min at 10000 and max at -10000, so the first point inside ±10000 sets both. A point
    ''' beyond that range moves only one side. Extents of -10000 mark a box with no points.
    ''' </summary>
    Public Sub New() 'MaxMin初期設定 Xmin,Ymin,Zmin,Xmax,Ymax,Zmax
        MaxMin(1) = 10000
        MaxMin(2) = 10000
        MaxMin(3) = 10000
        MaxMin(4) = -10000
        MaxMin(5) = -10000
        MaxMin(6) = -10000
        MaxMin(7) = -10000
        MaxMin(8) = -10000
        MaxMin(9) = -10000
    End Sub
    ''' <summary>
    ''' Starts as a single point, so all three extents are 0.
    ''' </summary>
    Public Sub New(ByVal ax As Double, ByVal ay As Double, ByVal az As Double)  'MaxMin初期設定 Xmin,Ymin,Zmin,Xmax,Ymax,Zmax
        MaxMin(1) = ax
        MaxMin(2) = ay
        MaxMin(3) = az
        MaxMin(4) = ax
        MaxMin(5) = ay
        MaxMin(6) = az
        MaxMin(7) = 0
        MaxMin(8) = 0
        MaxMin(9) = 0
    End Sub
    Public Property Xmin() As Double
        Get
            Return MaxMin(1)
        End Get
        Set(ByVal Value As Double)
            MaxMin(1) = Value
            MaxMin(7) = MaxMin(4) - MaxMin(1)
        End Set
    End Property
    Public Property Ymin() As Double
        Get
            Return MaxMin(2)
        End Get
        Set(ByVal Value As Double)
            MaxMin(2) = Value
            MaxMin(8) = MaxMin(5) - MaxMin(2)
        End Set
    End Property
    Public Property Zmin() As Double
        Get
            Return MaxMin(3)
        End Get
        Set(ByVal Value As Double)
            MaxMin(3) = Value
            MaxMin(9) = MaxMin(6) - MaxMin(3)
        End Set
    End Property
    Public Property Xmax() As Double
        Get
            Return MaxMin(4)
        End Get
        Set(ByVal Value As Double)
            MaxMin(4) = Value
            MaxMin(7) = MaxMin(4) - MaxMin(1)
        End Set
    End Property
    Public Property Ymax() As Double
        Get
            Return MaxMin(5)
        End Get
        Set(ByVal Value As Double)
            MaxMin(5) = Value
            MaxMin(8) = MaxMin(5) - MaxMin(2)
        End Set
    End Property
    Public Property Zmax() As Double
        Get
            Return MaxMin(6)
        End Get
        Set(ByVal Value As Double)
            MaxMin(6) = Value
            MaxMin(9) = MaxMin(6) - MaxMin(3)
        End Set
    End Property
    ''' <summary>
    ''' Assigning XLen, YLen or ZLen does nothing; extents change only through the min/max setters
    ''' or Pnt.
    ''' </summary>
    Public Property XLen() As Double
        Get
            Return MaxMin(7)
        End Get
        Set(ByVal Value As Double)

        End Set
    End Property
    Public Property YLen() As Double
        Get
            Return MaxMin(8)
        End Get
        Set(ByVal Value As Double)

        End Set
    End Property
    Public Property ZLen() As Double
        Get
            Return MaxMin(9)
        End Get
        Set(ByVal Value As Double)

        End Set
    End Property
    Public Sub clear()

        MaxMin(1) = 10000
        MaxMin(2) = 10000
        MaxMin(3) = 10000
        MaxMin(4) = -10000
        MaxMin(5) = -10000
        MaxMin(6) = -10000
        MaxMin(7) = -10000
        MaxMin(8) = -10000
        MaxMin(9) = -10000
    End Sub
    ''' <summary>
    ''' V needs an upper bound of at least 9; V(0) is not written.
    ''' </summary>
    Public Sub GetAll(ByRef V() As Double)
        Dim i As Integer
        For i = 1 To 9
            V(i) = MaxMin(i)
        Next i
    End Sub
    ''' <summary>
    ''' Each axis is widened on its own. Example: box (0,0,0)–(2,2,0) plus point (3,-1,0) gives Xmax
    ''' 3, Ymin -1, XLen 3 and YLen 3.
    ''' </summary>
    Public Sub Pnt(ByVal x As Double, ByVal y As Double, ByVal z As Double)

        If x < MaxMin(1) Then
            MaxMin(1) = x
        End If
        If y < MaxMin(2) Then
            MaxMin(2) = y
        End If
        If z < MaxMin(3) Then
            MaxMin(3) = z
        End If
        If x > MaxMin(4) Then
            MaxMin(4) = x
        End If
        If y > MaxMin(5) Then
            MaxMin(5) = y
        End If
        If z > MaxMin(6) Then
            MaxMin(6) = z
        End If
        MaxMin(7) = MaxMin(4) - MaxMin(1)
        MaxMin(8) = MaxMin(5) - MaxMin(2)
        MaxMin(9) = MaxMin(6) - MaxMin(3)
    End Sub
    Public Sub Line(ByVal Lin1 As Line)
        Dim l1(4) As Double
        Lin1.toArray(l1)
        Call Me.Pnt(l1(1), l1(2), az) 'sp
        Call Me.Pnt(l1(3), l1(4), bz)    'ep
    End Sub
    ''' <summary>
    ''' Takes the array layout written by Arc.toArray. The endpoints are added first, then any
    ''' axis-extreme circle points that fall strictly inside the sweep.
    ''' </summary>
    Public Sub Arc(ByVal arc1() As Double)
        Dim x, y As Double
        Dim shx, shy As Double
        Dim sep, cpt, spt As Pnt
        Dim hk As Integer
        Dim vs, ve As Pnt
        Dim ls, le As Line
        Dim ost, oed, tha, dtha, pi As Double
        Dim i As Integer
        cpt = New Pnt(arc1(1), arc1(2))
        spt = New Pnt(arc1(5), arc1(6))
        sep = New Pnt(arc1(7), arc1(8))
        Call Me.Pnt(arc1(5), arc1(6), az) 'sp
        Call Me.Pnt(arc1(7), arc1(8), bz)    'ep
        hk = CInt(arc1(4) + 0.1)
        ' With direction 2 the start and end are swapped, so the sweep always runs from ost up to
        ' oed.
        If hk = 2 Then
            ls = New Line(cpt, sep)
            le = New Line(cpt, spt)
        Else
            ls = New Line(cpt, spt)
            le = New Line(cpt, sep)
        End If

        ost = ls.Ang
        oed = le.Ang
        ' Keeps oed above ost. Example: ost 1.5 and oed -1.5 give oed ≈ 4.78, so the sweep crosses
        ' π/2 and π.
        If (oed - ost) < 0 Then
            oed = oed + 2 * Math.PI
        End If
        pi = Math.PI / 2.0
        tha = -Math.PI
        ' tha walks from -π to 5π/2 in steps of π/2, which pi holds. Example: center (0,0), radius
        ' 5, Hoko 3 from (0,5) to (0,-5) adds (-5,0), pushing Xmin to -5 though both ends have x
        ' 0.
        For i = 1 To 8
            ' Angles at or below ost are skipped because the endpoints are already in the box; the
            ' loop stops once tha passes oed.
            If tha > oed Then
                Exit For
            ElseIf tha > ost Then
                shx = arc1(1) + arc1(3) * Math.Cos(tha)
                shy = arc1(2) + arc1(3) * Math.Sin(tha)
                Call Me.Pnt(shx, shy, 0)
            End If
            tha = tha + pi
        Next
    End Sub
    ''' <summary>
    ''' Uses cir(1), cir(2) as the center and cir(3) as the radius. It adds the lower-left and
    ''' upper-right corners of the enclosing square at z 0.
    ''' </summary>
    Public Sub Crcl(ByVal cir() As Double)
        Dim x, y As Double

        x = cir(1) - cir(3)
        y = cir(2) - cir(3)
        Call Me.Pnt(x, y, 0)
        x = cir(1) + cir(3)
        y = cir(2) + cir(3)
        Call Me.Pnt(x, y, 0)
    End Sub
End Class
