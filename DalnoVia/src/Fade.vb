''' <summary>
''' Maps a normalized position to an output value through a piecewise curve shaped by editable
''' points, and pushes the result to a PropertyApplicator over a time window. Each FadePoint in
''' BandList, expected sorted by X, owns two handles whose offsets act as Bezier control points.
''' RecalcCoefs turns each adjacent pair into cubic coefficients A–D stored on the left point, and
''' CalcProgress evaluates the segment that contains the position. Points created by NewBand rerun
''' RecalcCoefs whenever they or their handles move. ApplyFade turns a time into a position, and
''' CalcBoundedProgress rescales it through the Bound rectangle.
''' </summary>
Public Class Fade

    Property BandList As New List(Of FadePoint)
    Property BoundLeft As Double = 0
    Property BoundRight As Double = 1
    Property BoundBottom As Double = 0
    Property BoundTop As Double = 1
    Property SelectedBand As FadePoint
    ''' <summary>
    ''' StartAt and Length use the same unit as the time passed to ApplyFade; Length spans the whole
    ''' curve from position 0 to 1.
    ''' </summary>
    Property StartAt As ULong
    Property Length As ULong
    Private isfade As Boolean = True
    ''' <summary>
    ''' True gives a rising 0→1 fade and False a flat 0.5 level; each set resets the end heights.
    ''' </summary>
    Property IsActuallyAFade As Boolean
        Get
            Return isfade
        End Get
        Set(value As Boolean)
            isfade = value

            ' With two points or fewer the list is rebuilt, even over edited end points. The new
            ' points lack the RecalcCoefs handler and Fade reference that NewBand adds, so the
            ' coefficients are recalculated here.
            If BandList.Count <= 2 Then
                BandList.Clear()

                If value Then
                    BandList.Add(New FadePoint(0, 0))
                    BandList.Add(New FadePoint(1, 1))
                Else
                    BandList.Add(New FadePoint(0, 0.5))
                    BandList.Add(New FadePoint(1, 0.5))
                End If

                'Put limits to the position
                BandList(0).PosLocked = True
                BandList(1).PosLocked = True
                RecalcCoefs()
            Else
                ' With more than two points only the end heights change, so intermediate points
                ' and all X positions stay. Points added through NewBand recalculate on these Y
                ' changes, but an end point built by the branch above has no handler, so its new Y
                ' waits for the next RecalcCoefs.
                If value Then
                    BandList.First.Y = 0
                    BandList.Last.Y = 1
                Else
                    BandList.First.Y = 0.5
                    BandList.Last.Y = 0.5
                End If
            End If
        End Set
    End Property
    Property DestinationObject As PropertyApplicator = Nothing

    ''' <summary>
    ''' BandList is initialized before the constructor body runs, so the setter call here builds the
    ''' two locked end points.
    ''' </summary>
    Public Sub New()
        IsActuallyAFade = True
        RecalcCoefs()
    End Sub

    ''' <summary>
    ''' Curve knot whose A–D describe the cubic running from this point to the next one in BandList;
    ''' RecalcCoefs never sets them on the last point.
    ''' </summary>
    Public Class FadePoint

        ''' <summary>
        ''' Raised on any change of X or Y, or of either handle's X or Y; NewBand subscribes
        ''' RecalcCoefs to it.
        ''' </summary>
        Event HasMoved()

        Property Fade As Fade
        Private posx As Double = 0 'Percentual positiion-> range: 0 - 1
        Private posy As Double = 0 'Percentual position -> range: 0 - 1
        Property A As Double = 0
        Property B As Double = 0
        Property C As Double = 0
        Property D As Double = 0
        Property PosLocked As Boolean = False

        Property X As Double
            Get
                Return posx
            End Get
            Set(value As Double)
                posx = value
                RaiseEvent HasMoved()
            End Set
        End Property

        Property Y As Double
            Get
                Return posy
            End Get
            Set(value As Double)
                posy = value
                RaiseEvent HasMoved()
            End Set
        End Property

        Public Sub New()
            ' Handles are offsets that RecalcCoefs adds to this point's position: by default 0.1
            ' to each side at the same height, giving a flat tangent at the knot.
            LeftHandle = New FadeHandle(-0.1, 0, Me)                    'Undefined value
            RightHandle = New FadeHandle(0.1, 0, Me)                    'Undefined value
            Init()
        End Sub

        Public Sub New(posx As Double, posy As Double)
            LeftHandle = New FadeHandle(-0.1, 0, Me)                    'Undefined value
            RightHandle = New FadeHandle(0.1, 0, Me)                    'Undefined value
            ' Setting X and Y raises HasMoved before any handler is attached, so no recalculation
            ' happens during construction.
            X = posx
            Y = posy

            Init()
        End Sub

        Property LeftHandle As FadeHandle
        Property RightHandle As FadeHandle

        Private Sub Init()
            AddHandler LeftHandle.HasMoved, AddressOf HandleMoved
            AddHandler RightHandle.HasMoved, AddressOf HandleMoved
        End Sub

        Private Sub HandleMoved()
            RaiseEvent HasMoved()
        End Sub

        Public Class FadeHandle
            Event HasMoved()

            Private posx As Double = 0 'Percentual positiion-> range: 0 - 1
            Private posy As Double = 0 'Percentual position -> range: 0 - 1
            Property X As Double
                Get
                    Return posx
                End Get
                Set(value As Double)
                    posx = value
                    RaiseEvent HasMoved()
                End Set
            End Property

            Property Y As Double
                Get
                    Return posy
                End Get
                Set(value As Double)
                    posy = value
                    RaiseEvent HasMoved()
                End Set
            End Property
            Property Parent As FadePoint = Nothing

            Public Sub New()

            End Sub

            Public Sub New(posx As Double, posy As Double, par As FadePoint)
                X = posx
                Y = posy
                Parent = par
            End Sub
        End Class


    End Class

    ''' <summary>
    ''' Evaluates A·p³+B·p²+C·p+D of the segment that starts at the last X below position, which
    ''' assumes BandList is sorted by X. With X values 0, 0.4 and 1, p=0.5 picks index 1, p=0.2 and
    ''' p=0 pick index 0, and any p beyond 1 extrapolates the last segment.
    ''' </summary>
    Function CalcProgress(position As Double) As Object
        If BandList.Count = 0 Then
            If IsActuallyAFade Then
                Return position
            Else
                Return 0.5
            End If
        End If

        Dim indx As Integer = 0

        ' The loop stops at Count-2, so the last point, which has no computed coefficients, is
        ' never chosen. A single point leaves index 0, whose coefficients RecalcCoefs never sets.
        For i = 0 To BandList.Count - 2
            If BandList(i).X < position Then
                indx = i
            Else
                Exit For
            End If
        Next

        'Apply Formula
        Return BandList(indx).A * position ^ 3 + BandList(indx).B * position ^ 2 + BandList(indx).C * position + BandList(indx).D
    End Function

    ''' <summary>
    ''' Maps position from BoundLeft..BoundRight onto 0..1, then scales the curve value onto
    ''' BoundBottom..BoundTop. With bounds 10..20 and 0..100, position 15 becomes 0.5, and a curve
    ''' value of 0.5 returns 50. Equal left and right bounds divide by zero.
    ''' </summary>
    Function CalcBoundedProgress(position As Double) As Double
        Return CalcProgress((position - BoundLeft) / (BoundRight - BoundLeft)) * (BoundTop - BoundBottom) + BoundBottom
    End Function

    ''' <summary>
    ''' Selection sort by X. The coefficients follow list order, so RecalcCoefs must run afterwards.
    ''' </summary>
    Sub SortBands()
        Dim sortedlist As New List(Of FadePoint)

        ' The loop bound is evaluated once, so it runs the original count of times while BandList
        ' shrinks by one each pass, which keeps BandList(0) valid.
        For x = 0 To BandList.Count - 1
            Dim minimum As FadePoint = BandList(0)
            For Each el In BandList
                If Not minimum.Equals(el) Then
                    ' The strict comparison keeps the earlier of two points with equal X, so ties
                    ' keep their order.
                    If el.X < minimum.X Then minimum = el
                End If
            Next
            sortedlist.Add(minimum)
            BandList.Remove(minimum)
        Next

        For Each el In sortedlist
            BandList.Add(el)
        Next

    End Sub

    ''' <summary>
    ''' The point is appended unsorted, and adding it computes nothing; call SortBands and then
    ''' RecalcCoefs before evaluating.
    ''' </summary>
    Function NewBand(PosX As Double, PosY As Double) As FadePoint
        Dim f As New FadePoint(PosX, PosY)
        f.Fade = Me
        AddHandler f.HasMoved, AddressOf RecalcCoefs
        BandList.Add(f)
        Return f
    End Function

    ''' <summary>
    ''' Example: StartAt 1000, Length 500, currenttime 1250 gives position 0.5. The ULong
    ''' subtraction needs currenttime ≥ StartAt, and DestinationObject must be set.
    ''' </summary>
    Sub ApplyFade(currenttime As ULong)
        DestinationObject.SetValue(CalcBoundedProgress((currenttime - StartAt) / Length))
    End Sub
    ''' <summary>
    ''' For each adjacent pair, fits y as a cubic in x through four points sampled from the Bezier
    ''' curve built from both knots and the handles between them.
    ''' </summary>
    Sub RecalcCoefs()

        For i = 0 To BandList.Count - 2
            Dim localfade As FadePoint = BandList(i)
            Dim curRightHandle As FadePoint.FadeHandle = localfade.RightHandle
            Dim nextfade As FadePoint = BandList(i + 1)
            Dim nextLeftHandle As FadePoint.FadeHandle = nextfade.LeftHandle

            Dim x0 As Double = localfade.X
            Dim y0 As Double = localfade.Y
            ' Handle offsets become absolute control points: P1 from this point's right handle and
            ' P2 from the next point's left handle.
            Dim x1 As Double = curRightHandle.X + x0
            Dim y1 As Double = curRightHandle.Y + y0
            Dim x2 As Double = nextLeftHandle.X + nextfade.X
            Dim y2 As Double = nextLeftHandle.Y + nextfade.Y
            Dim x3 As Double = nextfade.X
            Dim y3 As Double = nextfade.Y

            Dim z0 As Double = x0
            Dim h0 As Double = y0

            ' These are the Bezier points at t=1/3 (weights 8/27, 4/9, 2/9, 1/27) and, below, at
            ' t=2/3 (weights mirrored). For knots (0,0) and (1,1) with default handles they come
            ' to about (0.281, 0.259) and (0.719, 0.741).
            Dim z1 As Double = (2 / 3) ^ 3 * x0 + 4 / 9 * x1 + 2 / 9 * x2 + (1 / 3) ^ 3 * x3
            Dim h1 As Double = (2 / 3) ^ 3 * y0 + 4 / 9 * y1 + 2 / 9 * y2 + (1 / 3) ^ 3 * y3

            Dim z2 As Double = (1 / 3) ^ 3 * x0 + 2 / 9 * x1 + 4 / 9 * x2 + (2 / 3) ^ 3 * x3
            Dim h2 As Double = (1 / 3) ^ 3 * y0 + 2 / 9 * y1 + 4 / 9 * y2 + (2 / 3) ^ 3 * y3

            Dim z3 As Double = x3
            Dim h3 As Double = y3

            ' The four coefficients solve a·z³+b·z²+c·z+d = h at all four samples, so the
            ' polynomial matches the Bezier only there. The shared denominator is the product of
            ' all pairwise differences of z0..z3, so equal x samples make the Double division
            ' return infinity or NaN.
            Dim a As Double = (z0 ^ 2 * (z1 * (h2 - h3) - z2 * (h1 - h3) + z3 * (h1 - h2)) - z0 * (z1 ^ 2 * (h2 - h3) - z2 ^ 2 * (h1 - h3) + z3 ^ 2 * (h1 - h2)) + z1 ^ 2 * (z2 * (h0 - h3) - z3 * (h0 - h2)) - z1 * (z2 ^ 2 * (h0 - h3) - z3 ^ 2 * (h0 - h2)) + z2 * (z2 - z3) * z3 * (h0 - h1)) / ((z0 ^ 3 - z0 ^ 2 * (z1 + z2 + z3) + z0 * (z1 * (z2 + z3) + z2 * z3) - z1 * z2 * z3) * (z1 ^ 2 - z1 * (z2 + z3) + z2 * z3) * (z2 - z3))
            Dim b As Double = -(z0 ^ 3 * (z1 * (h2 - h3) - z2 * (h1 - h3) + z3 * (h1 - h2)) - z0 * (z1 ^ 3 * (h2 - h3) - z2 ^ 3 * (h1 - h3) + z3 ^ 3 * (h1 - h2)) + z1 ^ 3 * (z2 * (h0 - h3) - z3 * (h0 - h2)) - z1 * (z2 ^ 3 * (h0 - h3) - z3 ^ 3 * (h0 - h2)) + z2 * (z2 ^ 2 - z3 ^ 2) * z3 * (h0 - h1)) / ((z0 ^ 3 - z0 ^ 2 * (z1 + z2 + z3) + z0 * (z1 * (z2 + z3) + z2 * z3) - z1 * z2 * z3) * (z1 ^ 2 - z1 * (z2 + z3) + z2 * z3) * (z2 - z3))
            Dim c As Double = (z0 ^ 3 * (z1 ^ 2 * (h2 - h3) - z2 ^ 2 * (h1 - h3) + z3 ^ 2 * (h1 - h2)) - z0 ^ 2 * (z1 ^ 3 * (h2 - h3) - z2 ^ 3 * (h1 - h3) + z3 ^ 3 * (h1 - h2)) + z1 ^ 3 * (z2 ^ 2 * (h0 - h3) - z3 ^ 2 * (h0 - h2)) - z1 ^ 2 * (z2 ^ 3 * (h0 - h3) - z3 ^ 3 * (h0 - h2)) + z2 ^ 2 * (z2 - z3) * z3 ^ 2 * (h0 - h1)) / ((z0 ^ 3 - z0 ^ 2 * (z1 + z2 + z3) + z0 * (z1 * (z2 + z3) + z2 * z3) - z1 * z2 * z3) * (z1 ^ 2 - z1 * (z2 + z3) + z2 * z3) * (z2 - z3))
            Dim d As Double = (z0 ^ 3 * (z1 ^ 2 * (z2 * h3 - z3 * h2) - z1 * (z2 ^ 2 * h3 - z3 ^ 2 * h2) + z2 * (z2 - z3) * z3 * h1) - z0 ^ 2 * (z1 ^ 3 * (z2 * h3 - z3 * h2) - z1 * (z2 ^ 3 * h3 - z3 ^ 3 * h2) + z2 * (z2 + z3) * (z2 - z3) * z3 * h1) + z0 * (z1 ^ 3 * (z2 ^ 2 * h3 - z3 ^ 2 * h2) - z1 ^ 2 * (z2 ^ 3 * h3 - z3 ^ 3 * h2) + z2 ^ 2 * (z2 - z3) * z3 ^ 2 * h1) - z1 * (z1 ^ 2 - z1 * (z2 + z3) + z2 * z3) * z2 * (z2 - z3) * z3 * h0) / ((z0 ^ 3 - z0 ^ 2 * (z1 + z2 + z3) + z0 * (z1 * (z2 + z3) + z2 * z3) - z1 * z2 * z3) * (z1 ^ 2 - z1 * (z2 + z3) + z2 * z3) * (z2 - z3))

            BandList(i).A = a
            BandList(i).B = b
            BandList(i).C = c
            BandList(i).D = d
        Next
    End Sub

End Class
