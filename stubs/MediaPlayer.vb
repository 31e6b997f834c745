' Stand-in for PVS.MediaPlayer, a Windows-only media player library that no registry here
' serves. It holds only the members Film_Crop calls: media facts read with Debian's ffprobe, a
' clock that moves the position while playing, and the frame at the position drawn with ffmpeg.
' No sound device is needed: Mute is a plain value.
Imports System.Diagnostics
Imports System.Drawing
Imports System.Globalization
Imports System.IO
Imports System.Windows.Forms

Namespace PVS.MediaPlayer

    ''' <summary>
    ''' A Player keeps one opened file's facts and position in its Friend fields, and each settings
    ''' object built in its constructor reads or changes them through that owner instead of holding
    ''' its own copy. Play first calls Stop, which clears every field, then fills them from one
    ''' ffprobe run; until a file with a positive length is open, Pause, Resume and Seek return at
    ''' once. A 100 ms timer adds the stopwatch's elapsed time times Speed.Rate to the position,
    ''' pausing at the stop time, then moves the position bar and raises MediaPositionChanged. A
    ''' brightness or saturation change redraws the frame only while paused.
    ''' </summary>
    Public Enum MediaName
        FileNameWithoutExtension
        Extension
    End Enum

    Public Enum PositionSliderMode
        Track
    End Enum

    Public Class Player
        Public ReadOnly Property Media As MediaFacts
        Public ReadOnly Property Has As MediaStreams
        Public ReadOnly Property Position As MediaPosition
        Public ReadOnly Property Speed As New MediaSpeed
        Public ReadOnly Property Video As VideoSettings
        Public ReadOnly Property Sliders As SliderSettings
        Public ReadOnly Property Display As DisplaySettings
        Public ReadOnly Property Events As New PlayerEvents
        Public Property Mute As Boolean
        Public Property Repeat As Boolean

        Friend FileName As String = ""
        Friend Length, StartTime, StopTime, Current As TimeSpan
        Friend HasAudio, HasVideo As Boolean
        Friend FrameRate As Double
        Friend SourceSize As Size
        Private Playing, PausedValue As Boolean
        Private WithEvents Clock As New Timer With {.Interval = 100}
        Private ReadOnly Watch As New Stopwatch

        Public Sub New()
            Media = New MediaFacts(Me)
            Has = New MediaStreams(Me)
            Position = New MediaPosition(Me)
            Video = New VideoSettings(Me)
            Sliders = New SliderSettings(Me)
            Display = New DisplaySettings(Me)
        End Sub

        Public Sub Play(fileName As String)
            Play(fileName, TimeSpan.Zero, TimeSpan.Zero)
        End Sub

        ' A stop time of zero plays to the end. A file that is not media leaves the player empty.
        Public Sub Play(fileName As String, startTime As TimeSpan, stopTime As TimeSpan)
            [Stop]()
            Dim sections = Tools.Probe(fileName, "format=duration:stream=codec_type,width,height,avg_frame_rate")
            Length = TimeSpan.FromSeconds(Tools.Seconds(sections))
            If Length <= TimeSpan.Zero Then Return
            For Each fields In sections
                If Not fields.ContainsKey("codec_type") Then Continue For
                If fields("codec_type") = "audio" Then HasAudio = True
                If fields("codec_type") = "video" AndAlso Not HasVideo Then
                    HasVideo = True
                    SourceSize = New Size(CInt(fields("width")), CInt(fields("height")))
                    Dim rate = fields("avg_frame_rate").Split("/"c)
                    If rate.Length = 2 AndAlso Val(rate(1)) <> 0 Then FrameRate = Val(rate(0)) / Val(rate(1))
                End If
            Next
            Me.FileName = fileName
            Me.StartTime = If(startTime < Length, startTime, TimeSpan.Zero)
            Me.StopTime = If(stopTime > Me.StartTime AndAlso stopTime < Length, stopTime, Length)
            Current = Me.StartTime
            [Resume]()
            Sliders.Follow()
            Display.Draw()
        End Sub

        Public ReadOnly Property Paused As Boolean
            Get
                Return PausedValue
            End Get
        End Property

        Public Sub Pause()
            If FileName = "" Then Return
            Clock.Stop()
            Playing = False
            PausedValue = True
            Display.Draw()
        End Sub

        Public Sub [Resume]()
            If FileName = "" OrElse Playing Then Return
            Playing = True
            PausedValue = False
            Watch.Restart()
            Clock.Start()
        End Sub

        ' Stops playing and closes the media.
        Public Sub [Stop]()
            Clock.Stop()
            Playing = False
            PausedValue = False
            FileName = ""
            Length = TimeSpan.Zero
            StartTime = TimeSpan.Zero
            StopTime = TimeSpan.Zero
            Current = TimeSpan.Zero
            HasAudio = False
            HasVideo = False
            FrameRate = 0
            SourceSize = Size.Empty
        End Sub

        Public Sub Reset()
            [Stop]()
        End Sub

        Friend Sub Seek(value As TimeSpan)
            If FileName = "" Then Return
            If value < StartTime Then value = StartTime
            If value > StopTime Then value = StopTime
            Current = value
            Watch.Restart()
            Sliders.Follow()
            If Not Playing Then Display.Draw()
        End Sub

        ' While playing, the position moves at Speed.Rate and playback stops at the stop time.
        Private Sub Clock_Tick(sender As Object, e As EventArgs) Handles Clock.Tick
            Current += TimeSpan.FromTicks(CLng(Watch.Elapsed.Ticks * Speed.Rate))
            Watch.Restart()
            If Current >= StopTime Then
                Current = StopTime
                Pause()
            End If
            Sliders.Follow()
            Events.Raise(Me)
        End Sub
    End Class

    Public Class MediaFacts
        Private ReadOnly Owner As Player

        Friend Sub New(owner As Player)
            Me.Owner = owner
        End Sub

        Public ReadOnly Property Length As TimeSpan
            Get
                Return Owner.Length
            End Get
        End Property

        Public ReadOnly Property Duration As TimeSpan
            Get
                Return Owner.StopTime - Owner.StartTime
            End Get
        End Property

        Public ReadOnly Property StartTime As TimeSpan
            Get
                Return Owner.StartTime
            End Get
        End Property

        Public ReadOnly Property StopTime As TimeSpan
            Get
                Return Owner.StopTime
            End Get
        End Property

        Public ReadOnly Property VideoFrameRate As Double
            Get
                Return Owner.FrameRate
            End Get
        End Property

        Public ReadOnly Property VideoSourceSize As Size
            Get
                Return Owner.SourceSize
            End Get
        End Property

        Public Function GetName(part As MediaName) As String
            If Owner.FileName = "" Then Return ""
            If part = MediaName.Extension Then Return Path.GetExtension(Owner.FileName)
            Return Path.GetFileNameWithoutExtension(Owner.FileName)
        End Function
    End Class

    Public Class MediaStreams
        Private ReadOnly Owner As Player

        Friend Sub New(owner As Player)
            Me.Owner = owner
        End Sub

        Public ReadOnly Property Audio As Boolean
            Get
                Return Owner.HasAudio
            End Get
        End Property

        Public ReadOnly Property Video As Boolean
            Get
                Return Owner.HasVideo
            End Get
        End Property
    End Class

    ' Current and FromBegin count from the beginning of the media, FromStart from the start time.
    ' Setting any of them seeks.
    Public Class MediaPosition
        Private ReadOnly Owner As Player

        Friend Sub New(owner As Player)
            Me.Owner = owner
        End Sub

        Public Property Current As TimeSpan
            Get
                Return Owner.Current
            End Get
            Set(value As TimeSpan)
                Owner.Seek(value)
            End Set
        End Property

        Public Property FromBegin As TimeSpan
            Get
                Return Owner.Current
            End Get
            Set(value As TimeSpan)
                Owner.Seek(value)
            End Set
        End Property

        Public Property FromStart As TimeSpan
            Get
                Return Owner.Current - Owner.StartTime
            End Get
            Set(value As TimeSpan)
                Owner.Seek(Owner.StartTime + value)
            End Set
        End Property
    End Class

    Public Class MediaSpeed
        Public Property Rate As Double = 1
    End Class

    ' Brightness and Saturation run from -1 to 1, 0 leaving the picture as it is.
    Public Class VideoSettings
        Private ReadOnly Owner As Player
        Private BrightnessValue, SaturationValue As Double

        Friend Sub New(owner As Player)
            Me.Owner = owner
        End Sub

        Public Property Brightness As Double
            Get
                Return BrightnessValue
            End Get
            Set(value As Double)
                BrightnessValue = value
                If Owner.Paused Then Owner.Display.Draw()
            End Set
        End Property

        Public Property Saturation As Double
            Get
                Return SaturationValue
            End Get
            Set(value As Double)
                SaturationValue = value
                If Owner.Paused Then Owner.Display.Draw()
            End Set
        End Property
    End Class

    ' A bar handed over gets the range -100 to 100 and sets the video value to its value / 100.
    ' The position bar covers the whole media in milliseconds; moving it seeks.
    Public Class SliderSettings
        Private ReadOnly Owner As Player
        Private BrightnessBar, SaturationBar As TrackBar
        Public ReadOnly Property Position As New PositionSlider

        Friend Sub New(owner As Player)
            Me.Owner = owner
            AddHandler Position.Moved, Sub(milliseconds) owner.Seek(TimeSpan.FromMilliseconds(milliseconds))
        End Sub

        Public Property Brightness As TrackBar
            Get
                Return BrightnessBar
            End Get
            Set(value As TrackBar)
                BrightnessBar = value
                Connect(value, Owner.Video.Brightness, Sub(v) Owner.Video.Brightness = v)
            End Set
        End Property

        Public Property Saturation As TrackBar
            Get
                Return SaturationBar
            End Get
            Set(value As TrackBar)
                SaturationBar = value
                Connect(value, Owner.Video.Saturation, Sub(v) Owner.Video.Saturation = v)
            End Set
        End Property

        Private Shared Sub Connect(bar As TrackBar, current As Double, apply As Action(Of Double))
            bar.Minimum = -100
            bar.Maximum = 100
            bar.Value = CInt(current * 100)
            AddHandler bar.ValueChanged, Sub() apply(bar.Value / 100)
        End Sub

        Friend Sub Follow()
            Dim bar = Position.TrackBar
            If bar Is Nothing OrElse Owner.Length <= TimeSpan.Zero Then Return
            bar.Maximum = CInt(Owner.Length.TotalMilliseconds)
            bar.Value = Math.Min(bar.Maximum, CInt(Owner.Current.TotalMilliseconds))
        End Sub
    End Class

    Public Class PositionSlider
        Private Bar As TrackBar
        Public Property Mode As PositionSliderMode
        Friend Event Moved(milliseconds As Integer)

        Public Property TrackBar As TrackBar
            Get
                Return Bar
            End Get
            Set(value As TrackBar)
                Bar = value
                AddHandler value.Scroll, Sub() RaiseEvent Moved(value.Value)
            End Set
        End Property
    End Class

    ' Window shows the frame at the position whenever the media opens, pauses or seeks.
    Public Class DisplaySettings
        Private ReadOnly Owner As Player
        Public Property Window As Control
        Public Property Hold As Boolean

        Friend Sub New(owner As Player)
            Me.Owner = owner
        End Sub

        Public Sub Update()
            If Window IsNot Nothing Then Window.Invalidate()
        End Sub

        Friend Sub Draw()
            If Window Is Nothing OrElse Not Owner.HasVideo Then Return
            Dim filter = String.Format(CultureInfo.InvariantCulture, "eq=brightness={0}:saturation={1}",
                                       Owner.Video.Brightness, 1 + Owner.Video.Saturation)
            Dim frame = Tools.Run("ffmpeg", String.Format(CultureInfo.InvariantCulture,
                "-v error -ss {0} -i ""{1}"" -frames:v 1 -vf {2} -f image2pipe -vcodec bmp -",
                Owner.Current.TotalSeconds, Owner.FileName, filter))
            If frame Is Nothing OrElse frame.Length = 0 Then Return
            Dim old = Window.BackgroundImage
            Window.BackgroundImageLayout = ImageLayout.Stretch
            Window.BackgroundImage = New Bitmap(frame)
            If old IsNot Nothing Then old.Dispose()
        End Sub
    End Class

    Public Class PlayerEvents
        Public Event MediaPositionChanged As EventHandler

        Friend Sub Raise(sender As Player)
            RaiseEvent MediaPositionChanged(sender, EventArgs.Empty)
        End Sub
    End Class

End Namespace
