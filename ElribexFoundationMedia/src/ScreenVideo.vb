' Captures successive snapshots of the Screen image into numbered frames and plays them back,
' raising NewScreen with each picture shown. Record starts either a repeating timer that grabs a
' frame every RecordDeltaTime or a stopwatch that stamps each manual RecordNextFrame call.
' AppendFrameToVideo then stores each snapshot in the store mode frozen at Record: plain bitmap,
' zipped pixels, per-pixel difference from the last picture, or zipped difference. Play resets the
' frame index and, in auto mode, arms a one-shot timer that DisplayFrame re-arms after every
' frame, while RetrieveFrameFromVideo rebuilds pictures by replaying difference frames forward
' from frame 0. The reference pixel array is shared by recording and playback, and TimerLock keeps
' the timer handler and StopProcessing from overlapping.
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text
Imports System.Xml
Imports Elribex.Foundation.Basics
Imports Elribex.Foundation.Cartographics


Public Class ScreenVideo

    ''' <summary>
    ''' One stored frame. Which of BitMap, CompressedData and BitmapData holds the picture depends
    ''' on StoreMode; Size and PixelFormat are kept so a Bitmap can be rebuilt from a bare pixel
    ''' array.
    ''' </summary>
    Private Class Frame
        Public Sub New(BitMap As Bitmap, Delay As Double)
            Me.BitMap = BitMap
            Me.Delay = Delay
            CompressedData = Nothing
            BitmapData = Nothing
        End Sub
        Public Sub New()
            BitMap = Nothing
            CompressedData = Nothing
            BitmapData = Nothing
            ' -1 marks an unset delay; AddNewFrame assigns the real value right after using this
            ' constructor.
            Delay = -1
        End Sub
        Public Property BitMap As Bitmap
        Public Property Delay As Double
        ''' <summary>
        ''' Set from VideoMode when the frame is appended, and written per frame by Save.
        ''' </summary>
        Public Property StoreMode As VideoStoreMode = VideoStoreMode.normal
        Public Property CompressedData As Byte()
        ''' <summary>
        ''' One Int32 per pixel of a 32bpp ARGB picture; in compresseddifference mode it exists only
        ''' while a frame is being compared or rebuilt.
        ''' </summary>
        Public Property BitmapData As Int32()
        Public Property Size As Size
        Public Property PixelFormat As PixelFormat = PixelFormat.Format32bppArgb
    End Class


    Private _Screen As Image = Nothing
    Private _RecordDeltaTime As Double = 1000
    Private _PlayDeltaTime As Double = 1000
    Private _FileFormat As VideoSaveFormat = VideoSaveFormat.TIFF
    Private _RecordMode As VideoRecordMode = VideoRecordMode.Manual
    Private _PlayMode As VideoPlayMode = VideoPlayMode.Manual
    Private _Running As Boolean = False
    Private _PlayingTimeBase As VideoPlayingTimeBase = VideoPlayingTimeBase.RecordedTime
    Private _StoreMode As VideoStoreMode = VideoStoreMode.normal
    ''' <summary>
    ''' _StoreMode is the caller's choice; VideoMode is copied from it by a non-append Record and
    ''' governs how every held frame is stored and read back, so changing StoreMode between
    ''' recordings cannot reinterpret frames already held.
    ''' </summary>
    Private VideoMode As VideoStoreMode = VideoStoreMode.normal
    Private Playing As Boolean = False
    Private Recording As Boolean = False
    ''' <summary>
    ''' Keys always run from 0 to Count-1 because AppendFrameToVideo uses Frames.Count as the next
    ''' key and entries are never removed singly.
    ''' </summary>
    Private Frames As Dictionary(Of Integer, Frame)
    Private WithEvents Timer As Timers.Timer = Nothing
    ''' <summary>
    ''' Timers.Timer raises Elapsed on a pool thread, so the handler and StopProcessing both lock
    ''' this object to avoid running against each other.
    ''' </summary>
    Private ReadOnly TimerLock As New Object
    Private Watch As Stopwatch = Nothing
    ''' <summary>
    ''' Index of the next frame that DisplayFrame(-1) will show; advanced after each shown frame.
    ''' </summary>
    Private PlayingFrameNumber As Integer = 0
    Private SpeedFactor As Double = 1
    ''' <summary>
    ''' Value written into difference frames in place of pixels that did not change; set once in the
    ''' constructor.
    ''' </summary>
    Private PixelNotChanged As Integer = 0
    ''' <summary>
    ''' Full pixel array of the latest absolute picture. While recording in a difference mode it is
    ''' the reference each new frame is compared with; while retrieving it accumulates the applied
    ''' differences and is what gets turned into the returned bitmap.
    ''' </summary>
    Private PreviuosAbsoluteFrameData As Integer() = Nothing
    ''' <summary>
    ''' Frame number whose picture PreviuosAbsoluteFrameData is taken to hold during retrieval;
    ''' decides whether retrieval restarts at frame 0 or replays skipped frames.
    ''' </summary>
    Private PreviuosAbsoluteFrameDataFrameNumber As Integer = 0


    ''' <summary>
    ''' Raised with each displayed picture; in auto play it is raised on the timer's thread.
    ''' </summary>
    Public Event NewScreen(ByVal BitMap As Bitmap)

    Public Sub New()
        Frames = New Dictionary(Of Integer, Frame)
        ' The marker's first three bytes are zero; recording tests only those three bytes of each
        ' pixel, while retrieval compares whole Int32 values against this marker.
        Dim pc = New Byte() {0, 0, 0, 1}
        PixelNotChanged = BitConverter.ToInt32(pc, 0)
        _Running = False
    End Sub

    Public ReadOnly Property FrameCount As Integer
        Get
            Return Frames.Count
        End Get
    End Property

    ''' <summary>
    ''' Copies _Screen into a new Bitmap so later drawing on the screen image does not alter the
    ''' recorded frame; with no screen image nothing is recorded.
    ''' </summary>
    Private Sub AddNewFrame(ByVal TimeDelayToPrevoiusFrame As Double)
        If _Screen IsNot Nothing Then
            Dim CurrFrame = New Frame
            CurrFrame.BitMap = New Bitmap(_Screen)
            CurrFrame.Delay = TimeDelayToPrevoiusFrame
            AppendFrameToVideo(CurrFrame)
        End If
    End Sub


    ''' <summary>
    ''' Converts the frame to the storage form of VideoMode, adds it under the next index and
    ''' returns that index.
    ''' </summary>
    Private Function AppendFrameToVideo(ByVal Frame As Frame) As Integer
        Frame.StoreMode = VideoMode
        Select Case VideoMode
            ' Normal mode keeps the copied bitmap as it is.
            Case VideoStoreMode.normal
            Case VideoStoreMode.compressed
                ' Cloning to 32bpp ARGB gives one Int32 per pixel whatever the source format;
                ' afterwards clone and bitmap are both disposed, so only the zipped bytes, size
                ' and format remain.
                Dim bmp = Frame.BitMap.Clone(New Rectangle(New Point(0, 0), Frame.BitMap.Size), PixelFormat.Format32bppArgb)
                Frame.CompressedData = MemoryZipper.Zip(BitmapConverter.GetPixelValuesAsIntegerArrayFromPicture(bmp), MemoryZipper.ZipMode.Standard, "")
                Frame.Size = bmp.Size
                Frame.PixelFormat = bmp.PixelFormat
                bmp.Dispose()
                Frame.BitMap.Dispose()
                Frame.BitMap = Nothing
            Case VideoStoreMode.difference, VideoStoreMode.compresseddifference
                ' Same 32bpp conversion as the compressed branch, but the pixel array is kept so
                ' it can be compared with the reference.
                Dim bmp = Frame.BitMap.Clone(New Rectangle(New Point(0, 0), Frame.BitMap.Size), PixelFormat.Format32bppArgb)
                'While zipping the process has to come later, but must be enhanced with frame differencing -> just the pixels that have been changed have to be recorded
                Frame.BitmapData = BitmapConverter.GetPixelValuesAsIntegerArrayFromPicture(bmp)
                Frame.Size = bmp.Size
                Frame.PixelFormat = bmp.PixelFormat
                bmp.Dispose()
                Frame.BitMap.Dispose()
                Frame.BitMap = Nothing
                ' The first frame is stored whole and becomes the reference; with Record(Append)
                ' the reference is instead rebuilt from the held frames before recording resumes.
                If Frames.Count = 0 Then
                    ReDim PreviuosAbsoluteFrameData(Frame.BitmapData.Length - 1)
                    Frame.BitmapData.CopyTo(PreviuosAbsoluteFrameData, 0)
                    If VideoMode = VideoStoreMode.compresseddifference Then
                        Frame.CompressedData = MemoryZipper.Zip(Frame.BitmapData, MemoryZipper.ZipMode.Standard, "")
                        Frame.BitmapData = Nothing
                    End If
                Else
                    ' Assumes every frame has the pixel count of the first. For pixel bytes
                    ' {10,20,30,255} against a reference of {10,20,30,255} the marker is stored;
                    ' for {11,20,30,255} the value is kept and also written into the reference, so
                    ' the next frame is compared with the latest picture rather than the first.
                    For i = 0 To Frame.BitmapData.Length - 1
                        Dim NewPixel = BitConverter.GetBytes(Frame.BitmapData(i))
                        Dim PreviousPixel = BitConverter.GetBytes(PreviuosAbsoluteFrameData(i))
                        If PreviousPixel(0) = NewPixel(0) AndAlso PreviousPixel(1) = NewPixel(1) AndAlso PreviousPixel(2) = NewPixel(2) Then
                            'we dont need the alpha compounent because it will be the same anyway and would need more cpu power to extract it
                            Frame.BitmapData(i) = PixelNotChanged
                        Else
                            PreviuosAbsoluteFrameData(i) = Frame.BitmapData(i)
                        End If
                    Next
                    ' In compresseddifference mode only the zipped difference array is kept.
                    If VideoMode = VideoStoreMode.compresseddifference Then
                        Frame.CompressedData = MemoryZipper.Zip(Frame.BitmapData, MemoryZipper.ZipMode.Standard, "")
                        Frame.BitmapData = Nothing
                    End If
                End If
        End Select
        ' The count before adding is the new frame's index, so the first frame gets key 0.
        Frames.Add(Frames.Count, Frame)
        Return Frames.Count - 1
    End Function

    ''' <summary>
    ''' Returns a frame's picture, or Nothing for a number outside 0 to Count-1. In normal mode it
    ''' returns the stored Bitmap instance itself, not a copy.
    ''' </summary>
    Private Function RetrieveFrameFromVideo(ByVal FrameNumber As Integer) As Bitmap
        If FrameNumber >= 0 AndAlso FrameNumber < Frames.Count Then
            Select Case VideoMode
                Case VideoStoreMode.normal
                    Return Frames(FrameNumber).BitMap
                Case VideoStoreMode.compressed
                    Dim CurFrame = Frames(FrameNumber)
                    ' Unzips the pixel array and wraps it in a new bitmap with the stored size and
                    ' format.
                    Return BitmapConverter.GetPictureFromPixelValueArray(MemoryZipper.UnZipToINT32Array(CurFrame.CompressedData, MemoryZipper.ZipMode.Standard, "", MemoryZipper.UnZipErrorTreatment.ReturnNothing), CurFrame.Size.Width, CurFrame.Size.Height, CurFrame.PixelFormat)
                Case VideoStoreMode.difference, VideoStoreMode.compresseddifference
                    Dim CurFrame = Frames(FrameNumber)
                    ' Differences can only be applied forward, so asking for frame 0, or for a
                    ' frame earlier than the reference holds, reloads the reference from the whole
                    ' first frame.
                    If PreviuosAbsoluteFrameDataFrameNumber > FrameNumber OrElse FrameNumber = 0 Then
                        Dim FirstFrame = Frames(0)
                        ' The first frame is unzipped only for this copy and set back to Nothing
                        ' below, so only its zipped form stays in memory.
                        If VideoMode = VideoStoreMode.compresseddifference Then FirstFrame.BitmapData = MemoryZipper.UnZipToINT32Array(FirstFrame.CompressedData, MemoryZipper.ZipMode.Standard, "", MemoryZipper.UnZipErrorTreatment.ReturnNothing) 'hier gibts vorerst kuein Unzipping Fehlersuchprozess 
                        ReDim PreviuosAbsoluteFrameData(FirstFrame.BitmapData.Length - 1)
                        FirstFrame.BitmapData.CopyTo(PreviuosAbsoluteFrameData, 0)
                        PreviuosAbsoluteFrameDataFrameNumber = 0
                        If VideoMode = VideoStoreMode.compresseddifference Then FirstFrame.BitmapData = Nothing
                    End If
                    ' Each frame from the reference's frame up to the one before the request is
                    ' replayed so every difference is applied in order; reapplying the reference's
                    ' own frame leaves the picture unchanged. The counter moves only here, not
                    ' after the requested frame, so with the reference at 1 and a request for 3,
                    ' frames 1 and 2 are replayed and the counter becomes 2.
                    If FrameNumber - PreviuosAbsoluteFrameDataFrameNumber > 1 Then 'if frames are missed in sequence. for example while playing, frames will not be skipped. even if the user chooses, it is not possible to skip frames
                        'if the user chooses to display any other frame than the previuos one the algorithm must retrieve the frame data that is 
                        'missing between the current frame and the framedata which has currently been applied
                        For MissingFrameFrom = PreviuosAbsoluteFrameDataFrameNumber To FrameNumber - 1
                            RetrieveFrameFromVideo(MissingFrameFrom)
                        Next
                        PreviuosAbsoluteFrameDataFrameNumber = FrameNumber - 1
                    End If
                    If VideoMode = VideoStoreMode.compresseddifference Then CurFrame.BitmapData = MemoryZipper.UnZipToINT32Array(CurFrame.CompressedData, MemoryZipper.ZipMode.Standard, "", MemoryZipper.UnZipErrorTreatment.ReturnNothing) 'hier gibts vorerst keinen UNzipping Fehlersuchprozess 
                    ' Any value other than the marker replaces the reference pixel, while the
                    ' marker keeps the previous one.
                    For i = 0 To CurFrame.BitmapData.Length - 1
                        Dim NewPixel = BitConverter.GetBytes(CurFrame.BitmapData(i))
                        Dim PreviousPixel = BitConverter.GetBytes(PreviuosAbsoluteFrameData(i))
                        Dim x = BitConverter.ToInt32(NewPixel, 0)
                        If PixelNotChanged <> x Then
                            PreviuosAbsoluteFrameData(i) = x
                        End If
                    Next
                    If VideoMode = VideoStoreMode.compresseddifference Then CurFrame.BitmapData = Nothing

                    ' The bitmap is built from the reference array, which stays as the starting
                    ' point for the next retrieval.
                    Return BitmapConverter.GetPictureFromPixelValueArray(PreviuosAbsoluteFrameData, CurFrame.Size.Width, CurFrame.Size.Height, CurFrame.PixelFormat)
            End Select
            ' Reached only for a VideoMode outside the four handled values.
            Return Nothing
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' With WhatFrame = -1 it shows the frame at PlayingFrameNumber and advances that index; with a
    ''' frame number it seeks by stepping through frames. WithEvent False suppresses NewScreen for
    ''' the stepped-over frames.
    ''' </summary>
    Private Sub DisplayFrame(ByVal WhatFrame As Integer, Optional ByVal WithEvent As Boolean = True)
        Dim TempBM As Bitmap
        If WhatFrame >= 0 AndAlso WhatFrame < Frames.Count - 1 AndAlso PlayingFrameNumber < Frames.Count Then
            'set to the frame that the user wants
            'effectively the play process dosnt play one by one but jumps directly to the user requested frame
            If WhatFrame < PlayingFrameNumber Then
                ' Difference frames can only be rebuilt forward from the first, so seeking
                ' backwards starts over from frame 0.
                PlayingFrameNumber = 0
                'reset the playing framenumber
            End If
            ' In auto play mode each stepped call also sets the interval and restarts the timer.
            For i = PlayingFrameNumber To WhatFrame
                'and play all the single frames inbetween. because differential compression. DisplayFrame(-1) increments and displays automatically the next frame
                'because the filedifferential code needs all frames in correct order
                DisplayFrame(-1, False)
            Next
            If WhatFrame = Frames.Count - 1 Then
                'if the user wants to seek the last frame the process should stop
                Playing = False
                _Running = False
            End If
            TempBM = RetrieveFrameFromVideo(PlayingFrameNumber)
            _Screen = TempBM
            RaiseEvent NewScreen(TempBM)
        ElseIf WhatFrame = -1 AndAlso PlayingFrameNumber < Frames.Count Then
            'if the function is called with a -1. the variable PlayingFrameNumber is used as frame index as refrence
            TempBM = RetrieveFrameFromVideo(PlayingFrameNumber)
            _Screen = TempBM
            ' The wait is the shown frame's recorded delay or PlayDeltaTime, times SpeedFactor; a
            ' 40 ms delay with factor 0.5 gives 20 ms, so factors below 1 play faster.
            If PlayMode = VideoPlayMode.Auto Then
                'in auto mode the next timer event must be set
                If PlayingTimeBase = VideoPlayingTimeBase.RecordedTime Then
                    Timer.Interval = Frames(PlayingFrameNumber).Delay * SpeedFactor
                ElseIf PlayingTimeBase = VideoPlayingTimeBase.ConstantTime Then
                    Timer.Interval = PlayDeltaTime * SpeedFactor
                End If
                Timer.Start()
                PlayingFrameNumber += 1
            Else
                PlayingFrameNumber += 1
            End If
            ' NewScreen is raised only after the index and timer have been updated.
            If WithEvent Then RaiseEvent NewScreen(TempBM)
        Else
            'last frame has been displayed -> reset running
            Playing = False
            _Running = False
        End If
    End Sub

    ''' <summary>
    ''' Starts from frame 0 only when there is a screen image, at least one frame and nothing
    ''' running; otherwise it stops whatever is running, so a second Play acts as stop.
    ''' </summary>
    Public Sub Play(Optional ByVal SpeedFactor As Double = 1)
        If _Screen IsNot Nothing AndAlso Frames.Count > 0 AndAlso _Running = False Then 'no video to play - no "record" loaded
            PlayingFrameNumber = 0
            Me.SpeedFactor = SpeedFactor
            If _PlayMode = VideoPlayMode.Auto Then
                'if the video is played in auto mode the framerate record delta time is nevessary
                Timer = New Timers.Timer(_RecordDeltaTime)
                ' The first frame appears after RecordDeltaTime; with AutoReset False each Elapsed
                ' fires once, and DisplayFrame sets the next interval and restarts the timer. In
                ' manual play mode DisplayNextFrame drives playback instead.
                Timer.AutoReset = False
                Timer.Enabled = True
                Timer.Start()
            End If
            Playing = True
            _Running = True
        Else
            StopProcessing()
        End If
    End Sub

    ''' <summary>
    ''' Ignored while recording or playing. Append keeps the held frames and their VideoMode, so a
    ''' StoreMode change made since the last recording does not apply to appended frames.
    ''' </summary>
    Public Sub Record(Optional ByVal Append As Boolean = False)
        If _Running = False Then
            ' The reference may have been cleared by StopProcessing, so in a difference mode each
            ' held frame is rebuilt in order until it holds the last picture; setting the counter
            ' to f after each one keeps the replay sequential. The rebuilt bitmaps are needed only
            ' for this side effect.
            If Append AndAlso Frames.Count > 0 AndAlso (VideoMode = VideoStoreMode.difference OrElse VideoMode = VideoStoreMode.compresseddifference) Then
                ' Appended frames are compared with the rebuilt picture of the last frame.
                For f = 0 To Frames.Count - 1
                    Dim rebuilt = RetrieveFrameFromVideo(f)
                    If rebuilt IsNot Nothing Then rebuilt.Dispose()
                    PreviuosAbsoluteFrameDataFrameNumber = f
                Next
            End If
            If _RecordMode = VideoRecordMode.Auto Then
                'if the video is recorded in auto (or realtime or timer controlled) mode the framerate record delta time is nevessary
                Timer = New Timers.Timer(_RecordDeltaTime)
                ' Captures a frame every RecordDeltaTime ms, each stamped with that interval as
                ' its delay.
                Timer.AutoReset = True
                Timer.Enabled = True
            Else
                'in manual mode every frame is stamped with the time difference from the previuos frame to the new one.
                'that time is determined by the watch
                Watch = New Stopwatch
                ' The watch measures the gap between RecordNextFrame calls; the first frame's
                ' delay is the time since Record.
                Watch.Start()
            End If
            _Running = True
            Recording = True
            ' A fresh recording freezes the current StoreMode into VideoMode and drops all earlier
            ' frames.
            If Not Append Then
                VideoMode = _StoreMode
                Frames = New Dictionary(Of Integer, Frame)
            End If
        End If
    End Sub

    Public Property StoreMode As VideoStoreMode
        Get
            Return _StoreMode
        End Get
        Set(ByVal value As VideoStoreMode)
            ' Changes are ignored while recording or playing.
            If _Running = False Then _StoreMode = value
        End Set
    End Property

    Public ReadOnly Property Running As Boolean
        Get
            Return _Running
        End Get
    End Property

    ''' <summary>
    ''' Selects the encoder used by SaveToImageFile; Save is not affected.
    ''' </summary>
    Public Property SaveMode As VideoSaveFormat
        Get
            Return _FileFormat
        End Get
        Set(ByVal value As VideoSaveFormat)
            _FileFormat = value
        End Set
    End Property

    ''' <summary>
    ''' RecordedTime replays each frame's recorded delay and ConstantTime uses PlayDeltaTime; both
    ''' are read only in auto play mode.
    ''' </summary>
    Public Property PlayingTimeBase As VideoPlayingTimeBase
        Get
            Return _PlayingTimeBase
        End Get
        Set(ByVal value As VideoPlayingTimeBase)
            _PlayingTimeBase = value
        End Set
    End Property
    ''' <summary>
    ''' Read when Record starts; manual mode needs RecordNextFrame calls to capture frames.
    ''' </summary>
    Public Property RecordMode As VideoRecordMode
        Get
            Return _RecordMode
        End Get
        Set(ByVal value As VideoRecordMode)
            _RecordMode = value
        End Set
    End Property
    Public Property PlayMode As VideoPlayMode
        Get
            Return _PlayMode
        End Get
        Set(ByVal value As VideoPlayMode)
            _PlayMode = value
        End Set
    End Property
    ''' <summary>
    ''' Interval in ms between auto-recorded frames, and the wait before the first frame in auto
    ''' play.
    ''' </summary>
    Public Property RecordDeltaTime As Double
        Get
            Return _RecordDeltaTime
        End Get
        Set(ByVal value As Double)
            _RecordDeltaTime = value
        End Set
    End Property
    ''' <summary>
    ''' Wait in ms between frames when PlayingTimeBase is ConstantTime.
    ''' </summary>
    Public Property PlayDeltaTime As Double
        Get
            Return _PlayDeltaTime
        End Get
        Set(ByVal value As Double)
            _PlayDeltaTime = value
        End Set
    End Property
    ''' <summary>
    ''' During recording the caller keeps this image current and it is copied on each capture;
    ''' playback replaces it with each rebuilt frame, and stopping replaces it with a blank 500 by
    ''' 500 bitmap.
    ''' </summary>
    Public Property Screen As Image
        Get
            Return _Screen
        End Get
        Set(ByVal value As Image)
            _Screen = value
        End Set
    End Property

    ''' <summary>
    ''' Adds a frame only during manual recording, using the time since the previous capture as its
    ''' delay, then restarts the watch; returns False otherwise.
    ''' </summary>
    Public Function RecordNextFrame() As Boolean
        If Me.Recording = True And _RecordMode = VideoRecordMode.Manual Then
            AddNewFrame(Watch.ElapsedMilliseconds)
            Watch.Restart()
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Shows the next frame while playing; the auto-play timer handler calls it too.
    ''' </summary>
    Public Function DisplayNextFrame() As Boolean
        If Playing Then
            DisplayFrame(-1)
            Return True
        End If
        Return False
    End Function


    Public Sub StopRecording()
        StopProcessing()
    End Sub

    Public Sub StopPlaying()
        StopProcessing()
    End Sub

    ''' <summary>
    ''' Held under TimerLock so a timer tick cannot capture or show a frame midway through teardown.
    ''' Clearing the reference means the next retrieval has to start at frame 0, which Play and
    ''' Record(Append) both do.
    ''' </summary>
    Private Sub StopProcessing()
        SyncLock TimerLock
            If Watch IsNot Nothing Then
                Watch.Stop()
                Watch = Nothing
            End If
            If Timer IsNot Nothing Then
                Timer.Dispose()
                Timer = Nothing
            End If
            _Screen = New Bitmap(500, 500)
            _Running = False
            Recording = False
            Playing = False
            PreviuosAbsoluteFrameData = Nothing
            PreviuosAbsoluteFrameDataFrameNumber = 0
        End SyncLock
    End Sub

    ''' <summary>
    ''' Runs on a pool thread. While recording, each tick adds a frame with the fixed
    ''' RecordDeltaTime delay; while playing, the timer is stopped first and DisplayFrame decides
    ''' whether and when to restart it.
    ''' </summary>
    Private Sub OnTimedEvent(ByVal source As Object, ByVal e As Timers.ElapsedEventArgs) Handles Timer.Elapsed
        SyncLock TimerLock
            If Recording Then
                AddNewFrame(_RecordDeltaTime)
            ElseIf Playing Then
                Timer.Stop()
                DisplayNextFrame()
            End If
        End SyncLock
    End Sub


    ''' <summary>
    ''' Writes the video as XML; any exception makes it return False.
    ''' </summary>
    Public Function Save(ByVal Filename As String) As Boolean
        Dim RetVal As Boolean = False
        Try
            Dim MySettings As New XmlWriterSettings
            With MySettings
                .Indent = True
                .NewLineOnAttributes = True
            End With
            Using w = XmlWriter.Create(Filename, MySettings)
            With w
                .WriteStartDocument()
                .WriteDocType("Elribex_Consult_ScreenVideo", "", "", "")
                .WriteStartElement("ScreenVideo")
                .WriteStartElement("VideoProperties")
                ' The user name and current time are saved as metadata, and VideoStoreMode tells a
                ' reader how to interpret the frame data.
                .WriteElementString("SavedBy", Environment.UserName)
                .WriteStartElement("SaveDateTime")
                .WriteValue(Now)
                .WriteEndElement()
                .WriteStartElement("FramesCount")
                .WriteValue(Frames.Count)
                .WriteEndElement()
                .WriteStartElement("VideoStoreMode")
                .WriteValue(VideoMode)
                .WriteEndElement()
                .WriteEndElement()
                .WriteStartElement("Frames")
                ' Each Frame element gets all three data children, left empty for the forms the
                ' frame does not use: normal frames as Base64 PNG, difference frames as a pixel
                ' array, zipped frames as bytes.
                For i = 0 To Frames.Count - 1
                    .WriteStartElement("Frame")
                    .WriteStartElement("FrameNumber")
                    .WriteValue(i)
                    .WriteEndElement()
                    .WriteStartElement("FrameDelay")
                    .WriteValue(Frames(i).Delay)
                    .WriteEndElement()
                    .WriteStartElement("FrameStoreMode")
                    .WriteValue(Frames(i).StoreMode)
                    .WriteEndElement()
                    .WriteStartElement("FramePixelformat")
                    .WriteValue(Frames(i).PixelFormat)
                    .WriteEndElement()
                    .WriteStartElement("FrameWidth")
                    .WriteValue(Frames(i).Size.Width)
                    .WriteEndElement()
                    .WriteStartElement("FrameHeight")
                    .WriteValue(Frames(i).Size.Height)
                    .WriteEndElement()
                    .WriteStartElement("FrameBitmap")
                    If Frames(i).BitMap IsNot Nothing Then
                        Using ms As New MemoryStream
                            Frames(i).BitMap.Save(ms, ImageFormat.Png)
                            .WriteBase64(ms.ToArray(), 0, CInt(ms.Length))
                        End Using
                    End If
                    .WriteEndElement()
                    .WriteStartElement("FrameBitmapData")
                    If Frames(i).BitmapData IsNot Nothing Then .WriteValue(Frames(i).BitmapData)
                    .WriteEndElement()
                    .WriteStartElement("FrameCompressedData")
                    If Frames(i).CompressedData IsNot Nothing Then .WriteValue(Frames(i).CompressedData)
                    .WriteEndElement()
                    .WriteEndElement()
                Next
                .WriteEndElement()
                .WriteEndDocument()
                .Flush()
                .Close()
            End With
            End Using
            RetVal = True
        Catch
            RetVal = False
        End Try
        Return RetVal
    End Function

    ''' <summary>
    ''' Writes all frames into one multi-page file in the SaveMode format and returns False for an
    ''' unhandled format. It uses each frame's BitMap, which only normal store mode keeps, and needs
    ''' at least one frame.
    ''' </summary>
    Public Function SaveToImageFile(ByVal Filename As String) As Boolean
        Dim ImageEncoder As ImageCodecInfo
        Dim myEncoderParameters As EncoderParameters
        Dim myEncoder As System.Drawing.Imaging.Encoder
        Dim myEncoderParameter As EncoderParameter

        Select Case _FileFormat
            Case VideoSaveFormat.TIFF : ImageEncoder = GetEncoderInfo("image/tiff")
            Case VideoSaveFormat.APNG
                ' APNG is matched by the PNG format GUID, TIFF by its MIME type.
                ImageEncoder = GetEncoderInfo(ImageFormat.Png)
            Case Else : Return False
        End Select
        ' Create an Encoder object based on the GUID  
        ' for the SaveFlag parameter category.  
        myEncoder = System.Drawing.Imaging.Encoder.SaveFlag
        ' Create an EncoderParameters object.  
        ' An EncoderParameters object has an array of EncoderParameter  
        ' objects. In this case, there is only one  
        ' EncoderParameter object in the array.  
        myEncoderParameters = New EncoderParameters(1)
        ' Save the first page (frame).  
        myEncoderParameter = New EncoderParameter(myEncoder, Fix(EncoderValue.MultiFrame))
        myEncoderParameters.Param(0) = myEncoderParameter
        ' Frame 0's bitmap is the target that every later page is added to; the same SaveFlag
        ' parameter is switched from MultiFrame to FrameDimensionPage and finally Flush.
        Dim imgSaveTarget = Frames(0).BitMap
        imgSaveTarget.Save(Filename, ImageEncoder, myEncoderParameters)

        ' Each later frame becomes a new page through SaveAdd on the first frame's bitmap.
        For i = 1 To Frames.Count - 1
            ' Save the following pages (frames).  
            myEncoderParameter = New EncoderParameter(myEncoder, Fix(EncoderValue.FrameDimensionPage))
            myEncoderParameters.Param(0) = myEncoderParameter
            imgSaveTarget.SaveAdd(Frames(i).BitMap, myEncoderParameters)
        Next
        ' Close out the file.  
        myEncoderParameter = New EncoderParameter(myEncoder, Fix(EncoderValue.Flush))
        myEncoderParameters.Param(0) = myEncoderParameter
        ' Flush finishes the multi-page file.
        imgSaveTarget.SaveAdd(myEncoderParameters)
        Return True
    End Function

    ''' <summary>
    ''' Linear search of the installed encoders by format GUID; Nothing when none matches.
    ''' </summary>
    Private Shared Function GetEncoderInfo(ByVal format As ImageFormat) As ImageCodecInfo
        ' Get the ImageCodecInfo object that corresponds to the specified format. 
        Dim j As Integer
        Dim encoders As ImageCodecInfo()
        encoders = ImageCodecInfo.GetImageEncoders()
        j = 0
        Do While j < encoders.Length
            If encoders(j).FormatID = format.Guid Then Return encoders(j)
            j += 1
        Loop
        Return Nothing
    End Function

    ''' <summary>
    ''' Same search, matched by MIME type string.
    ''' </summary>
    Private Shared Function GetEncoderInfo(ByVal mimeType As String) As ImageCodecInfo
        Dim j As Integer
        Dim encoders As ImageCodecInfo()
        encoders = ImageCodecInfo.GetImageEncoders()
        j = 0
        Do While j < encoders.Length
            If encoders(j).MimeType = mimeType Then Return encoders(j)
            j += 1
        Loop
        Return Nothing
    End Function

End Class
