Imports System.IO
Imports System.Windows.Forms
Imports Elribex.Foundation.Controls.COne.WAV
Imports Xunit

Public Class WavTests

    <Fact>
    Public Sub TestSignalShowsItsLevelsInTheChannelResults()
        Using V As New WavViewer()
            V.Show()
            Pump()
            ' Default test signal: a sine of 1 Pa amplitude, 100 Hz, 1 s at 20000 samples per second.
            Click(V, V.inpbutAddTestSignal)
            Pump()
            Dim Viewer As WavSignalViewer = All(V).OfType(Of WavSignalViewer).Last
            ' The test signal's track shows inside the container, clear of "Signal 1", with the current track's header colour.
            Dim Track As C1.Win.C1SplitContainer.C1SplitterPanel = Viewer.Tag
            Assert.True(V.conSignals.ClientRectangle.Contains(Track.Bounds) AndAlso Not Track.Bounds.IntersectsWith(V.conSignals.Panels(0).Bounds))
            Assert.Equal(Drawing.Color.Goldenrod, Track.HeaderBackColor)
            If Not Viewer.inpchkViewLevelResults.Checked Then Click(Viewer, Viewer.inpchkViewLevelResults)
            Dim Grid As C1.Win.C1FlexGrid.C1FlexGrid = Viewer.grdResult
            ' Two header rows, then the signal's row: name, weighting, Fmax, Smax, peak level.
            Assert.Equal("S1", CStr(Grid(2, 1)))
            Assert.Equal("Z", CStr(Grid(2, 2)))
            ' Peak 1 Pa is 20 log10(1 / 20 µPa) = 94.0 dB.
            Assert.Equal("94.0", CStr(Grid(2, 5)))
            ' The second row is the transient evaluation: peak 94.0 dB, L_E = 10 log10(0.5 Pa²s / 4e-10 Pa²s) = 91.0 dB.
            Assert.Equal("94.0", CStr(Grid(3, 5)))
            Assert.Equal("91.0", CStr(Grid(3, 6)))
            Click(Viewer, Viewer.inpoptA)
            ' A-weighted, the peak drops by 19.3 dB to 74.7 dB, and the exposure level by the same to 71.7 dB.
            Assert.Equal("71.7", CStr(Grid(2, 6)))
        End Using
    End Sub

    <Fact>
    Public Sub QuietTestSignalGetsAVisibleRangeAndFiniteBands()
        Using V As New WavViewer()
            V.Show()
            Pump()
            V.ribnumAmplitude.Value = 0.1D
            Click(V, V.inpbutAddTestSignal)
            Pump()
            Dim Viewer As WavSignalViewer = All(V).OfType(Of WavSignalViewer).Last
            ' Auto scaling: 10 % above the 0.1 Pa peak.
            If Not Viewer.inpchkViewP.Checked Then Click(Viewer, Viewer.inpchkViewP)
            Assert.Equal(0.11, Viewer.chtCH.ChartArea.AxisY.Max, 6)
            ' The duration moves in 100 steps over the 1 s signal.
            Assert.Equal(0.01D, Viewer.inpnumDuration.Increment)
            If Not Viewer.inpchkViewThirdOctave.Checked Then Click(Viewer, Viewer.inpchkViewThirdOctave)
            Dim Bands = CType(Viewer.chtThirdOctave.ChartGroups.Group0.ChartData.SeriesList(0).PointData.CopyDataOut, Drawing.PointF())
            Assert.NotEmpty(Bands)
            Assert.All(Bands, Sub(P) Assert.False(Single.IsInfinity(P.Y) OrElse Single.IsNaN(P.Y)))
        End Using
    End Sub

    <Fact>
    Public Sub RemovingEveryTrackAndOnceMore()
        Using V As New WavViewer()
            V.Show()
            Pump()
            Click(V, V.inpbutAddTestSignal)
            ' Two tracks are removed; the third click and hiding find no track left.
            For i As Integer = 1 To 3
                Click(V, V.ribbutRemoveSignal)
            Next
            Click(V, V.ribbutHideSelected)
            Assert.Equal(0, V.conSignals.Panels.Count)
        End Using
    End Sub

    ''' <summary>
    ''' A 16-bit mono file: every sample, at the file's rate.
    ''' </summary>
    <Fact>
    Public Sub MonoWavFileKeepsEverySample()
        Dim F As String = Path.Combine(Path.GetTempPath, "editors-mono.wav")
        Using W As New BinaryWriter(File.Create(F))
            W.Write("RIFF".ToCharArray) : W.Write(36 + 16) : W.Write("WAVE".ToCharArray)
            W.Write("fmt ".ToCharArray) : W.Write(16) : W.Write(CShort(1)) : W.Write(CShort(1)) : W.Write(8000) : W.Write(8000 * 2) : W.Write(CShort(2)) : W.Write(CShort(16))
            W.Write("data".ToCharArray) : W.Write(16)
            For i As Integer = 0 To 7
                W.Write(CShort(i * 1000))
            Next
        End Using
        Dim Signal As New WAVSignal(F, WavChannel.WavCH1, OscarChannel.CH1)
        Assert.Equal(8, Signal.OrigSampleCount)
        Assert.Equal(3000 / 32768.0, Signal.OrigSamples(3), 9)
        Assert.Equal(5 / 8000.0, Signal.OrigTimeBase(5), 9)
        File.Delete(F)
    End Sub

    ''' <summary>
    ''' A 16-bit stereo file: the signal of the chosen track, one sample per frame, at the file's rate.
    ''' </summary>
    <Fact>
    Public Sub WavFileTrackIsReadSampleByFrame()
        Dim F As String = Path.Combine(Path.GetTempPath, "editors-test.wav")
        Using W As New BinaryWriter(File.Create(F))
            Dim Frames As Integer = 8
            W.Write("RIFF".ToCharArray) : W.Write(36 + Frames * 4) : W.Write("WAVE".ToCharArray)
            W.Write("fmt ".ToCharArray) : W.Write(16) : W.Write(CShort(1)) : W.Write(CShort(2)) : W.Write(8000) : W.Write(8000 * 4) : W.Write(CShort(4)) : W.Write(CShort(16))
            W.Write("data".ToCharArray) : W.Write(Frames * 4)
            For i As Integer = 0 To Frames - 1
                W.Write(CShort(i * 1000)) : W.Write(CShort(-16384))
            Next
        End Using
        Dim Left As New WAVSignal(F, WavChannel.WavCH1, OscarChannel.CH1)
        Dim Right As New WAVSignal(F, WavChannel.WavCH2, OscarChannel.CH2)
        Assert.True(Left.Valid)
        Assert.Equal(8000, Left.OrigSamplingRate)
        Assert.Equal(8, Left.OrigSampleCount)
        Assert.Equal(3000 / 32768.0, Left.OrigSamples(3), 9)
        Assert.Equal(-0.5, Right.OrigSamples(5), 9)
        Assert.Equal(5 / 8000.0, Right.OrigTimeBase(5), 9)
        Assert.False(New WAVSignal(Path.GetTempFileName, WavChannel.WavCH1, OscarChannel.CH1).Valid)
        File.Delete(F)
    End Sub

End Class
