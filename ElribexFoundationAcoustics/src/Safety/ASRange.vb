' Models a box-shaped room as six planar reflectors and searches for sound paths from a source to
' a receiver by ray tracing. TraceTheScene first launches rays toward mirror images of the
' receiver, then random rays, and perturbs around directions that found or improved a path.
' TraceNewRay follows one launch direction bounce by bounce through FindNextReflector, and
' TraceTheScene splits the route into legs, recording a way whenever a leg passes within a
' distance-proportional radius of the receiver. Results accumulate in Ways and are reported
' through ProgressWays, while Halted and Stopped are read on every loop pass. DefineCubicRange
' must run before tracing because it creates Reflectors; the constructor calls it.
Imports MathNet.Spatial.Euclidean

Namespace Safety

    Public Class ASRange

        ''' <summary>
        '''     实验室高度Ha m
        ''' </summary>
        Public RangeHeight As Double = Double.NaN

        ''' <summary>
        '''     实验室宽度Wa m
        ''' </summary>
        Public RangeWidth As Double = Double.NaN

        ''' <summary>
        '''     实验室长度 L m
        ''' </summary>
        Public RangeLength As Double = Double.NaN

        ''' <summary>
        ''' Keyed by reflector name; the same names become segments of way names and are looked up
        ''' by GetAref. Stays Nothing until DefineCubicRange runs.
        ''' </summary>
        Public Reflectors As Dictionary(Of String, ASReflector) = Nothing

        ''' <summary>
        ''' Supplies ReflexionCount, RayDistance and RayDiameterAt1Mm, which bound route length and
        ''' set the receiver hit radius.
        ''' </summary>
        Public TracingCondidtion As ASWayEndCondition = Nothing

        ''' <summary>
        ''' GetAref splits on a literal "-", so its lookups match only while this stays "-".
        ''' </summary>
        Public WayNameDelimiter As String = "-"

        ''' <summary>
        ''' Every path found so far, keyed by its surface sequence ending in "E"; an entry is
        ''' replaced when a ray reaches the same sequence closer to the receiver. Nothing in this
        ''' class clears it between calls of TraceTheScene.
        ''' </summary>
        Public Ways As Dictionary(Of String, ASWay) = Nothing

        ''' <summary>
        ''' Source of the values in DiceDirection; the Randomize calls there reseed only the VB Rnd
        ''' generator, not this one.
        ''' </summary>
        Private Randomizer As New Random

        ''' <summary>
        '''     建模实验室
        ''' </summary>
        Sub New(RangeType As RangeStandardsBFR, Conditions As ASWayEndCondition)
            Ways = New Dictionary(Of String, ASWay)
            TracingCondidtion = Conditions

            ' Always builds a 50 m long, 20 m wide, 3 m high room with every reflection loss zero;
            ' call DefineCubicRange again for other sizes or losses.
            DefineCubicRange(50, 20, 3, 0, 0, 0, 0, 0, 0)
        End Sub

        ''' <summary>
        ''' While True, TraceTheScene keeps looping without tracing rays, so work resumes where it
        ''' was once this is cleared.
        ''' </summary>
        Public Property Halted As Boolean = False

        ''' <summary>
        ''' Checked at the top of each loop pass; setting it ends TraceTheScene without setting
        ''' Complete.
        ''' </summary>
        Public Property Stopped As Boolean = False

        ''' <summary>
        ''' Number of directions drawn by DiceDirection in the current trace; reset at the start of
        ''' TraceTheScene and reported through ProgressWays.
        ''' </summary>
        Private TotalDice As Long = 0

        ''' <summary>
        ''' Places floor B at z = 0, ceiling D at z = Height, wall Wz at x = 0, Wh at x = Length,
        ''' and Wr and Wl at y = +Width/2 and -Width/2, so the room is centred on the x axis. Each
        ''' loss argument goes to the reflector with the matching suffix and is what GetAref sums.
        ''' </summary>
        Sub DefineCubicRange(Length As Double, Width As Double, Height As Double,
                             LossB As Double, LossD As Double,
                             LossWz As Double, LossWh As Double, LossWl As Double, LossWr As Double)
            RangeHeight = Height
            RangeWidth = Width
            RangeLength = Length

            ' Four floor corners; the points with suffix a repeat them at ceiling height, and each
            ' reflector below is built from four of these eight.
            Dim Wr1 As MathNet.Spatial.Euclidean.Point3D = New Point3D(RangeLength, RangeWidth / 2, 0) 'B-X0-Y0-Z0
            Dim Wr2 As MathNet.Spatial.Euclidean.Point3D = New Point3D(0, RangeWidth / 2, 0) 'B-X4-Y0-Z0
            Dim Wz1 As MathNet.Spatial.Euclidean.Point3D = New Point3D(0, -RangeWidth / 2, 0) 'B-X4-Y3-Z0
            Dim Wr3 As MathNet.Spatial.Euclidean.Point3D = New Point3D(RangeLength, -RangeWidth / 2, 0) 'B-X0-Y3-Z0

            Dim Wr1a As MathNet.Spatial.Euclidean.Point3D = New Point3D(RangeLength, RangeWidth / 2, RangeHeight) 'D-X0-Y0-Z0
            Dim Wr2a As MathNet.Spatial.Euclidean.Point3D = New Point3D(0, RangeWidth / 2, RangeHeight) 'D-X4-Y0-Z0
            Dim Wz1a As MathNet.Spatial.Euclidean.Point3D = New Point3D(0, -RangeWidth / 2, RangeHeight) 'D-X4-Y3-Z0
            Dim Wr3a As MathNet.Spatial.Euclidean.Point3D = New Point3D(RangeLength, -RangeWidth / 2, RangeHeight) 'D-X0-Y3-Z0

            ' A fresh dictionary replaces any earlier walls, so redefining the room discards the
            ' old reflectors.
            Reflectors = New Dictionary(Of String, ASReflector)

            Dim Refl As ASReflector = Nothing
            Refl = New ASReflector("Wr", Wr1, Wr1a, Wr2a, Wr2, LossWr)
            Reflectors.Add(Refl.Name, Refl)
            Refl = New ASReflector("Wz", Wr2, Wr2a, Wz1a, Wz1, LossWz)
            Reflectors.Add(Refl.Name, Refl)
            Refl = New ASReflector("Wl", Wr3, Wz1, Wz1a, Wr3a, LossWl)
            Reflectors.Add(Refl.Name, Refl)
            Refl = New ASReflector("Wh", Wr1, Wr3, Wr3a, Wr1a, LossWh)
            Reflectors.Add(Refl.Name, Refl)

            Refl = New ASReflector("B", Wr1, Wr2, Wz1, Wr3, LossB)
            Reflectors.Add(Refl.Name, Refl)
            Refl = New ASReflector("D", Wr1a, Wr3a, Wz1a, Wr2a, LossD)
            Reflectors.Add(Refl.Name, Refl)

        End Sub

        ''' <summary>
        '''     声线追踪
        ''' </summary>
        ''' <param name="SP">声源点</param>
        ''' <param name="RP">声接收点</param>
        Sub TraceTheScene(Optional SP As Point3D? = Nothing, Optional RP As Point3D? = Nothing, Optional DiceMode As Boolean = True)
            ' NewRayTraced means the next rays perturb BasisDirection instead of taking a fresh
            ' direction, NewRayLooped means the basis should move to the latest direction, and
            ' DirectionDicedDivider scales the perturbation in DiceDirection.
            Dim NewRayTraced As Boolean = False
            Dim NewRayDirection As UnitVector3D = Nothing
            Dim NewRayLooped As Boolean = False
            Dim DirectionDicedDivider As Double = 1.0
            Dim LoopCount As Integer = 0
            Dim SoursePoint As Point3D
            Dim ReceiverPoint As Point3D
            ' Ways already within 0.1 m of the receiver are not chosen for refinement.
            Dim DistanceFloor As Double = 0.1
            Dim CountSinceLastNewRay As Long = 0
            Dim DirectionalResolution As Boolean = False
            ' Recomputed only every 10,000 random rays; once it exceeds 2 the trace completes.
            Dim LowestHitCount As Integer = 0

            If SP.HasValue Then
                SoursePoint = SP.Value

            Else
                ' The default source and receiver sit 2 m apart along x at height 1.6 m; in the
                ' constructor's 50 × 20 room they are (25, 8, 1.6) and (23, 8, 1.6).
                SoursePoint = New Point3D(RangeLength / 2, RangeWidth / 2 - 2, 1.6)
            End If
            If RP.HasValue Then
                ReceiverPoint = RP.Value
            Else
                ReceiverPoint = New Point3D(RangeLength / 2 - 2, RangeWidth / 2 - 2, 1.6)
            End If

            Dim DirectionsPure As New List(Of UnitVector3D)
            ' The returned list is the DirectionsPure object itself, so DirectionsToDetect and
            ' DirectionsPure are one list and removing a tried direction shrinks both.
            Dim ToMirrorSource As List(Of UnitVector3D) = GetDirectionsToMirrorReceivers(SoursePoint, ReceiverPoint, TracingCondidtion.ReflexionCount, DirectionsPure)

            Dim DirectionsToDetect = ToMirrorSource

            Dim BasisDirection As UnitVector3D = Nothing
            Dim NewRay As ASWay = Nothing

            ' TotalDice restarts per call, but Ways is kept, so a second call builds on the paths
            ' of the first.
            TotalDice = 0
            Do
                If Stopped Then
                    Exit Sub
                End If
                If Halted = False Then
                    '特定方向增强条件
                    If NewRayTraced = False AndAlso Ways.Count > 0 AndAlso Rnd() > 0.99 Then
                        '如果本次ray一个新航路都没捕获
                        Dim TopWay As ASWay = Nothing
                        ' Refinement runs on about 1% of passes that follow a ray which found
                        ' nothing new: it picks the way missing the receiver by the most, among
                        ' those not yet refined and still more than DistanceFloor away.
                        Dim DistanceToRecv As Double = Double.NegativeInfinity
                        For Each WayName As String In Ways.Keys
                            Dim W As ASWay = Ways(WayName)
                            If W.DistanceToReceiver > DistanceToRecv AndAlso W.IterationCount < 1 AndAlso W.DistanceToReceiver > DistanceFloor Then
                                DistanceToRecv = W.DistanceToReceiver
                                TopWay = W
                            End If
                        Next
                        If Not (TopWay Is Nothing) Then
                            ' Each selection halves the factor and perturbs the way's launch
                            ' direction by it; starting from 20 it goes 10, 5, 2.5 and reaches
                            ' about 0.078 after eight selections, so the ninth resets it to 20 and
                            ' raises IterationCount, which excludes the way from further
                            ' selection.
                            If TopWay.DirectionResolutionFactor < 0.1 Then
                                TopWay.DirectionResolutionFactor = 20
                                TopWay.IterationCount += 1
                                NewRayTraced = False
                            Else
                                NewRayTraced = True
                                TopWay.DirectionResolutionFactor = TopWay.DirectionResolutionFactor / 2
                                NewRayDirection = TopWay.Direction
                                NewRayLooped = True
                                DirectionDicedDivider = TopWay.DirectionResolutionFactor
                            End If
                        End If
                    End If
                    '获取定向掷点方向
                    If NewRayTraced = False Then
                        ' Fresh directions use divider 3, so if a random ray then finds a new way,
                        ' perturbations around it stay within ±0.0015 per component before
                        ' normalizing.
                        DirectionDicedDivider = 3.0
                        LoopCount = 0
                        If DirectionsToDetect.Count > 0 Then
                            '优先通过确定性算法测定指定方向
                            NewRayDirection = DirectionsToDetect.First
                            DirectionsToDetect.Remove(DirectionsToDetect.First)
                            DirectionalResolution = True
                        Else
                            If DiceMode = False Then
                                ' With DiceMode off the run ends once the image directions are
                                ' exhausted, reporting zero counts.
                                RaiseEvent ProgressWays(Ways, 0, 0)
                                _Complete = True
                                Exit Sub
                            Else
                                DirectionalResolution = False
                                ' A Nothing preset lets the direction point anywhere.
                                NewRayDirection = DiceDirection(Nothing)
                            End If
                        End If
                        BasisDirection = NewRayDirection
                    Else
                        '追加var(x)方向的声线
                        If NewRayLooped = True Then
                            ' An improvement moves the basis to the direction that produced it and
                            ' restarts the 20-ray budget.
                            LoopCount = 0
                            NewRayLooped = False
                            BasisDirection = NewRayDirection
                        Else
                            LoopCount += 1
                        End If
                        ' After 21 perturbed rays without an improvement the search returns to
                        ' fresh directions; the ray of this pass is still perturbed.
                        If LoopCount > 20 Then
                            NewRayTraced = False
                        End If
                        NewRayDirection = DiceDirection(BasisDirection, DirectionDicedDivider)
                    End If
                    '追逐成功
                    NewRay = TraceNewRay(SoursePoint, NewRayDirection)
                    ' TraceNewRay returns Nothing when a bounce finds no wall, and such rays are
                    ' skipped without counting.
                    If Not (NewRay Is Nothing) Then
                        '逐段分析
                        Dim Legs As New List(Of ASLeg)
                        ' Route iterates in the order waypoints were added, so each waypoint after
                        ' the source pairs with its predecessor into a leg.
                        For Each wayPointName As String In NewRay.Route.Keys
                            Dim P As ASWayPoint = NewRay.Route(wayPointName)
                            If Not (P.PreviousWayPoint Is Nothing) Then
                                Dim L As New ASLeg
                                L.WayPointStart = P.PreviousWayPoint
                                L.WayPointEnd = P
                                ' The closest point is taken on the segment, so it is an end point
                                ' when the receiver lies beyond the leg.
                                L.ClosestPointToReceiver = New LineSegment3D(L.WayPointStart.Point, L.WayPointEnd.Point).ClosestPointTo(ReceiverPoint)
                                L.DistanceStartToClosestPointToReceiver = L.WayPointStart.Point.DistanceTo(L.ClosestPointToReceiver)
                                L.DistanceToReceiver = L.ClosestPointToReceiver.DistanceTo(ReceiverPoint)
                                Legs.Add(L)
                            End If
                        Next
                        ' TraceName grows by one start waypoint name per leg, so a hit on the
                        ' third leg names the path by three names plus "E"; TraceTotalDistance is
                        ' the length of the legs before the current one.
                        Dim TraceName As String = ""
                        Dim TraceTotalDistance As Double = 0
                        For Each Leg As ASLeg In Legs
                            If TraceName = "" Then
                                TraceName = Leg.WayPointStart.Name
                            Else
                                TraceName &= WayNameDelimiter & Leg.WayPointStart.Name
                            End If
                            ' The hit radius widens with travelled distance: with RayDiameterAt1Mm
                            ' of 0.01, a leg starting at 18 m whose closest point is 12 m further
                            ' along counts if it passes within 0.3 m of the receiver.
                            If Leg.DistanceToReceiver < TracingCondidtion.RayDiameterAt1Mm * (Leg.WayPointStart.TotalDistance + Leg.DistanceStartToClosestPointToReceiver) Then
                                '命中计数
                                Dim iWay As New ASWay
                                iWay.Name = TraceName & WayNameDelimiter & "E"
                                iWay.DistanceToReceiver = Leg.DistanceToReceiver
                                ' The stored direction is the launch direction of the whole ray,
                                ' which refinement later perturbs.
                                iWay.Direction = Legs.First.WayPointStart.ExitDirection
                                iWay.TotalDistance = TraceTotalDistance + Leg.DistanceStartToClosestPointToReceiver
                                ' A new name marks the ray successful, which switches the next
                                ' passes to perturbing around it for random rays; directional
                                ' passes clear the flag below.
                                If Not Ways.ContainsKey(iWay.Name) Then
                                    Ways.Add(iWay.Name, iWay)
                                    NewRayTraced = True
                                    CountSinceLastNewRay = 0
                                Else
                                    ' A closer arrival replaces the entry but keeps its refinement
                                    ' state and hit count, and moves the perturbation basis to
                                    ' this ray's direction.
                                    If Ways(iWay.Name).DistanceToReceiver > iWay.DistanceToReceiver Then
                                        iWay.DirectionResolutionFactor = Ways(iWay.Name).DirectionResolutionFactor
                                        iWay.IterationCount = Ways(iWay.Name).IterationCount
                                        iWay.Hittercount = Ways(iWay.Name).Hittercount
                                        Ways(iWay.Name) = iWay
                                        NewRayLooped = True
                                    Else
                                        ' Repeat hits are counted only on passes that are not
                                        ' perturbing around a found way and have not already added
                                        ' a new way in this ray.
                                        If NewRayTraced = False Then
                                            Ways(iWay.Name).Hittercount += 1
                                        End If
                                    End If
                                End If

                                If DiceMode Then
                                    RaiseEvent ProgressWays(Ways, CountSinceLastNewRay, TotalDice)
                                End If
                            End If
                            ' Added after the hit test so that TraceTotalDistance excludes the
                            ' current leg, as iWay.TotalDistance needs.
                            TraceTotalDistance += Leg.WayPointEnd.DistanceToPreviousWaypoint
                        Next
                        ' Only random rays count toward the stop conditions; directional rays
                        ' clear NewRayTraced instead, so they never start a perturbation run.
                        If DirectionalResolution = False Then
                            CountSinceLastNewRay += 1
                            ' On every 10,000th consecutive random ray without a new way, progress
                            ' is reported and the lowest hit count recomputed; with no ways at all
                            ' it stays 1000, which ends the trace at the check below.
                            If CountSinceLastNewRay Mod 10000 = 0 Then
                                RaiseEvent ProgressWays(Ways, CountSinceLastNewRay, TotalDice)
                                LowestHitCount = 1000
                                For Each iway1 As ASWay In Ways.Values
                                    If iway1.Hittercount < LowestHitCount Then
                                        LowestHitCount = iway1.Hittercount
                                    End If
                                Next
                            End If
                        Else
                            NewRayTraced = False
                        End If
                    End If
                End If
                ' Ends after ten million random rays in a row without a new way, or once every way
                ' has more than two repeat hits.
                If CountSinceLastNewRay > 10000000 OrElse LowestHitCount > 2 Then
                    _Complete = True
                    Exit Sub
                End If
            Loop
        End Sub


#Region "测试ASWay对象的构造方法-Tool Section"

        ''' <summary>
        ''' Mirror-source variant: images the source instead of the receiver, takes directions from
        ''' each image toward the receiver, runs HighestOrder orders rather than HighestOrder + 2,
        ''' and adds no direct source-to-receiver direction.
        ''' </summary>
        Private Function GetDirectionsFromMirrorSources(Source As Point3D, Receiver As Point3D, HighestOrder As Integer, DirectionsPure As List(Of UnitVector3D)) As List(Of UnitVector3D)
            Dim ListMD = New List(Of ASMirrorDirection)
            Dim ListMS = New Dictionary(Of Integer, ASMirrorSource)
            Dim BFR = ""
            Dim ThisSrc As ASMirrorSource = Nothing
            Dim SrcPoint As Point3D = Receiver
            Dim N As Integer = 0

            Dim SrcPoint0 = Source
            ThisSrc = New ASMirrorSource
            ThisSrc.Order = 0
            ThisSrc.Point = SrcPoint0
            ThisSrc.Name = ""
            N += 1
            ListMS.Add(N, ThisSrc)
            '完成原点
            For Order As Integer = 1 To HighestOrder
                Dim ListQQ As New Dictionary(Of Integer, ASMirrorSource)
                For Each kSrc As Integer In ListMS.Keys
                    Dim ASrc As ASMirrorSource = ListMS.Item(kSrc)
                    ListQQ.Add(kSrc, ASrc)
                Next
                For Each ikSrc As Integer In ListMS.Keys
                    Dim iASrc As ASMirrorSource = ListMS.Item(ikSrc)
                    BFR = iASrc.Name
                    BFR = ""
                    SrcPoint = iASrc.Point

                    For Each iRefl As String In Reflectors.Keys
                        If Not iRefl = BFR Then
                            Dim iPoint3D As Point3D = Reflectors.Item(iRefl).Plane.MirrorAbout(SrcPoint)
                            ThisSrc = New ASMirrorSource
                            ThisSrc.Order = Order
                            ThisSrc.Point = iPoint3D
                            ThisSrc.Name = iRefl
                            N += 1
                            ListQQ.Add(N, ThisSrc)
                            '完成镜像

                            Dim iDirect As UnitVector3D = (New LineSegment3D(iPoint3D, Receiver)).Direction
                            Dim iAsmd As New ASMirrorDirection
                            iAsmd.Direction = iDirect
                            iAsmd.Order = Order
                            ListMD.Add(iAsmd)
                            If Not DirectionsPure.Contains(iDirect) Then
                                DirectionsPure.Add(iDirect)
                            End If

                            For x As Integer = -1 To 1 Step 2
                                For y As Integer = -1 To 1 Step 2
                                    For z As Integer = -1 To 1 Step 2
                                        Dim iDirect2 = UnitVector3D.Create(x * iDirect.X, y * iDirect.Y, z * iDirect.Z)
                                        If Not DirectionsPure.Contains(iDirect2) Then
                                            DirectionsPure.Add(iDirect2)
                                        End If
                                    Next
                                Next
                            Next

                        End If
                    Next
                Next
                ListMS = ListQQ
            Next
            Return DirectionsPure
        End Function

        ''' <summary>
        ''' Builds launch directions from Source toward mirror images of Receiver, since a straight
        ''' line to an image crosses the walls where a specular path would reflect. Results go into
        ''' DirectionsPure, which is also returned.
        ''' </summary>
        Private Function GetDirectionsToMirrorReceivers(Source As Point3D, Receiver As Point3D, HighestOrder As Integer, DirectionsPure As List(Of UnitVector3D)) As List(Of UnitVector3D)
            Dim ListMD = New List(Of ASMirrorDirection)
            Dim ListMS = New Dictionary(Of Integer, ASMirrorSource)
            Dim BFR = ""
            Dim ThisSrc As ASMirrorSource = Nothing
            Dim SrcPoint As Point3D = Receiver
            Dim N As Integer = 0

            Dim SrcPoint0 = Receiver
            ThisSrc = New ASMirrorSource
            ThisSrc.Order = 0
            ThisSrc.Point = SrcPoint0
            ThisSrc.Name = ""
            N += 1
            Dim DirOrg = (New LineSegment3D(Source, Receiver)).Direction
            ' The direct path is added first, so it is the first direction TraceTheScene tries.
            DirectionsPure.Add(DirOrg)
            ListMS.Add(N, ThisSrc)
            '完成原点

            For Order As Integer = 1 To HighestOrder + 2
                ' Each order keeps all earlier images and adds six mirrors of every one, so the
                ' count grows sevenfold per order: for ReflexionCount 2 the four orders end with
                ' 7^4 = 2401 images.
                Dim ListQQ As New Dictionary(Of Integer, ASMirrorSource)
                For Each kSrc As Integer In ListMS.Keys
                    Dim ASrc As ASMirrorSource = ListMS.Item(kSrc)
                    ListQQ.Add(kSrc, ASrc)
                Next
                For Each ikSrc As Integer In ListMS.Keys
                    Dim iASrc As ASMirrorSource = ListMS.Item(ikSrc)
                    BFR = iASrc.Name
                    ' BFR is empty here, so all six reflectors are applied to every image,
                    ' including the wall that produced it.
                    BFR = ""
                    SrcPoint = iASrc.Point

                    For Each iRefl As String In Reflectors.Keys
                        If Not iRefl = BFR Then
                            Dim iPoint3D As Point3D = Reflectors.Item(iRefl).Plane.MirrorAbout(SrcPoint)
                            ThisSrc = New ASMirrorSource
                            ThisSrc.Order = Order
                            ThisSrc.Point = iPoint3D
                            ThisSrc.Name = iRefl
                            N += 1
                            ListQQ.Add(N, ThisSrc)
                            '完成镜像

                            Dim iDirect As UnitVector3D = (New LineSegment3D(Source, iPoint3D)).Direction
                            Dim iAsmd As New ASMirrorDirection
                            iAsmd.Direction = iDirect
                            iAsmd.Order = Order
                            ListMD.Add(iAsmd)
                            ' Directions are compared by value, so an image repeating an earlier
                            ' direction adds nothing.
                            If Not DirectionsPure.Contains(iDirect) Then
                                DirectionsPure.Add(iDirect)
                            End If

                            ' Adds all eight sign combinations of the components, covering the
                            ' direction's reflections across the coordinate planes; the
                            ' all-positive case is the direction itself.
                            For x As Integer = -1 To 1 Step 2
                                For y As Integer = -1 To 1 Step 2
                                    For z As Integer = -1 To 1 Step 2
                                        Dim iDirect2 = UnitVector3D.Create(x * iDirect.X, y * iDirect.Y, z * iDirect.Z)
                                        If Not DirectionsPure.Contains(iDirect2) Then
                                            DirectionsPure.Add(iDirect2)
                                        End If
                                    Next
                                Next
                            Next

                        End If
                    Next
                Next
                ListMS = ListQQ
            Next
            Return DirectionsPure
        End Function
#End Region

        ''' <summary>
        ''' Follows one launch direction through successive wall hits, storing waypoints under
        ''' cumulative keys such as "Q", "Q-Wr", "Q-Wr-B"; returns Nothing if any bounce finds no
        ''' wall.
        ''' </summary>
        Private Function TraceNewRay(StartPoint As Point3D, Direction As UnitVector3D) As ASWay
            Dim Way1 As New ASWay
            Way1.Direction = Direction
            Way1.Route = New Dictionary(Of String, ASWayPoint)

            Dim StartPoint1 As New ASWayPoint
            StartPoint1.ExitDirection = Direction
            StartPoint1.IncidentDirection = Nothing
            StartPoint1.Point = StartPoint
            StartPoint1.Reflector = Nothing
            StartPoint1.DistanceToPreviousWaypoint = 0
            StartPoint1.PreviousWayPoint = Nothing
            StartPoint1.Cast = WayPointLocation.IsSource
            ' Keys stay unique because each one extends the previous by a reflector name.
            Way1.Route.Add("Q", StartPoint1)

            Dim WayPointCount As Integer = 0
            Dim TotalDistance As Double = 0
            Dim iNameall As String = "Q"
            Do

                ' Values.Last is taken as the latest waypoint, since the route is only ever
                ' appended to.
                Dim Next1 = FindNextReflector(Way1.Route.Values.Last)

                If Next1 Is Nothing Then
                    Way1 = Nothing
                    Exit Do
                End If
                Next1.Cast = WayPointLocation.OnReflector
                WayPointCount += 1
                TotalDistance += Next1.DistanceToPreviousWaypoint
                Way1.TotalDistance = TotalDistance
                iNameall = iNameall & WayNameDelimiter & Next1.Reflector.Name
                Way1.Route.Add(iNameall, Next1)

                ' Stops after ReflexionCount + 1 wall hits, three for a ReflexionCount of 2, or
                ' once the path exceeds RayDistance, so the last leg may end past that distance.
                If WayPointCount - 1 >= TracingCondidtion.ReflexionCount OrElse TotalDistance > TracingCondidtion.RayDistance Then
                    Exit Do
                End If
            Loop
            Return Way1
        End Function

        ''' <summary>
        '''     追踪下一个反射点
        ''' </summary>
        ''' <param name="CurrentWayPoint">当前航路点</param>
        Private Function FindNextReflector(CurrentWayPoint As ASWayPoint) As ASWayPoint
            ' LineS holds the segment to each candidate wall's intersection and MetaD maps its
            ' length to the wall name, so the smallest key is the nearest hit.
            Dim NewWayPoint As ASWayPoint = Nothing
            Dim LineS As New Dictionary(Of String, Line3D)
            Dim MetaD As New Dictionary(Of Double, String)

            Dim CurrentCast As Ray3D = New Ray3D(CurrentWayPoint.Point, CurrentWayPoint.ExitDirection)
            For Each RflName As String In Reflectors.Keys
                Dim Refl As ASReflector = Reflectors.Item(RflName)
                ' The wall the ray is leaving is excluded, so the ray cannot re-hit it at zero
                ' distance.
                If Not (Refl Is CurrentWayPoint.Reflector) Then
                    '类型不吻合则下一组
                    Dim reflV = Refl.Plane.Normal
                    If Not reflV.IsPerpendicularTo(CurrentCast.Direction) Then
                        '平行的情况，下一组
                        If Refl.Plane.SignedDistanceTo(CurrentCast.ThroughPoint) > 0 Then
                            '反射面指向上一个航路点
                            Try
                                ' A wall counts only when the current point is on its positive
                                ' side and the intersection lies ahead of the ray, shown by a
                                ' positive cosine with the direction.
                                Dim reflPoint = Refl.Plane.IntersectionWith(CurrentCast)
                                Dim iReflRay As New Line3D(CurrentWayPoint.Point, reflPoint)
                                Dim iTestVector = reflPoint - CurrentWayPoint.Point
                                Dim iTestCos = iTestVector.Normalize() * CurrentCast.Direction.ToVector3D.Normalize()
                                If iTestCos > 0 Then
                                    LineS.Add(RflName, iReflRay)
                                    Dim BaseDistance = iReflRay.Length
                                    ' Equal distances, as at an edge where two walls meet, get a
                                    ' nudge of 1e-10 so both stay candidates.
                                    While MetaD.ContainsKey(BaseDistance)
                                        BaseDistance += 0.0000000001
                                    End While
                                    MetaD.Add(BaseDistance, RflName)
                                End If
                            Catch ex As Exception
                                ' A wall that cannot be intersected is not a candidate.
                                Continue For
                            End Try
                        End If
                    End If
                End If
            Next

' Nearest candidate first; the hit is accepted only if it lies within the reflector's bounds,
' otherwise the next nearest is tried, because the plane of a nearer wall can be crossed outside
' that wall.
Reiterate:
            Dim Min = MetaD.Keys.Min
            Dim RflKey1 As String = MetaD.Item(Min)
            If Reflectors.Item(RflKey1).IsPointOnReflector(LineS.Item(RflKey1).EndPoint) Then
                NewWayPoint = New ASWayPoint

                NewWayPoint.PreviousWayPoint = CurrentWayPoint
                NewWayPoint.Reflector = Reflectors.Item(RflKey1)
                NewWayPoint.DistanceToPreviousWaypoint = LineS.Item(RflKey1).Length
                ' Source waypoints have no predecessor, so the first hit's total is just its own
                ' leg length.
                If Not (CurrentWayPoint.PreviousWayPoint Is Nothing) Then
                    NewWayPoint.TotalDistance = NewWayPoint.PreviousWayPoint.TotalDistance + NewWayPoint.DistanceToPreviousWaypoint
                Else
                    NewWayPoint.TotalDistance = NewWayPoint.DistanceToPreviousWaypoint
                End If
                NewWayPoint.Point = LineS.Item(RflKey1).EndPoint
                NewWayPoint.IncidentDirection = CurrentWayPoint.ExitDirection
                ' Mirroring the current point across the wall and drawing a line from that image
                ' through the hit point gives the specular outgoing direction.
                Dim MirrorPoint = Reflectors.Item(RflKey1).Plane.MirrorAbout(CurrentWayPoint.Point)
                Dim NewRay = New Line3D(MirrorPoint, LineS.Item(RflKey1).EndPoint)
                NewWayPoint.ExitDirection = NewRay.Direction

            Else
                MetaD.Remove(Min)
                ' When no candidate lies within its bounds, NewWayPoint stays Nothing.
                If MetaD.Count > 0 Then
                    GoTo Reiterate
                End If
            End If

            Return NewWayPoint
        End Function

        ''' <summary>
        ''' Each component is a uniform offset within ±0.5 × Range × Resolution, then the vector is
        ''' normalized; without a preset Range is 1 about the origin, with a preset Range is 0.001
        ''' about the preset, giving ±0.01 per component for Resolution 20.
        ''' </summary>
        Private Function DiceDirection(Preset As UnitVector3D?, Optional Resolution As Double = 1) As UnitVector3D
            Dim x As Double = Double.NaN
            Dim y As Double = Double.NaN
            Dim z As Double = Double.NaN
            Dim _Range As Double = 1
            ' Counted here so every drawn direction, fresh or perturbed, appears in the TotalDice
            ' progress figure.
            TotalDice += 1
            If Preset Is Nothing Then
                _Range = 1
                ' Randomize reseeds the VB Rnd generator used by the refinement check in
                ' TraceTheScene; the components themselves come from Randomizer.
                Randomize()
                x = (GetRandom() - 0.5) * _Range * Resolution
                Randomize()
                y = (GetRandom() - 0.5) * _Range * Resolution
                Randomize()
                z = (GetRandom() - 0.5) * _Range * Resolution
            Else
                _Range = 0.001
                Randomize()
                x = Preset.Value.X + (GetRandom() - 0.5) * _Range * Resolution
                Randomize()
                y = Preset.Value.Y + (GetRandom() - 0.5) * _Range * Resolution
                Randomize()
                z = Preset.Value.Z + (GetRandom() - 0.5) * _Range * Resolution
            End If
            Return UnitVector3D.Create(x, y, z)
        End Function

        Private Function GetRandom() As Double
            Return Randomizer.NextDouble()
        End Function

        ''' <summary>
        ''' Set only when the loop ends by exhausting directions or by a stop condition; Stopped
        ''' leaves it False.
        ''' </summary>
        Private _Complete As Boolean = False
        ReadOnly Property Complete As Boolean
            Get
                Return _Complete
            End Get
        End Property

        ''' <summary>
        '''     计算反射损失
        ''' </summary>
        Function GetAref(Name As String) As Double
            ' Sums the ReflectionLoss of each "-"-separated segment that names a reflector; other
            ' segments such as "E" add nothing and repeated walls count each time, so "Wr-B-Wr-E"
            ' gives twice Wr's loss plus B's.
            Dim R As Double = 0
            Dim rStrArray As String() = Split(Name, "-")
            For i As Integer = 0 To rStrArray.Count - 1
                If Reflectors.ContainsKey(rStrArray(i)) Then
                    R += Reflectors.Item(rStrArray(i)).ReflectionLoss
                End If
            Next
            Return R
        End Function

        ''' <summary>
        ''' State is the live Ways dictionary, so handlers see it keep changing as tracing
        ''' continues.
        ''' </summary>
        Public Event ProgressWays(State As Dictionary(Of String, ASWay), CountSinceLastNewRay As Long, TotalDice As Long)
        Public Event ProgressCurrent(way As ASWay)
    End Class
End Namespace
