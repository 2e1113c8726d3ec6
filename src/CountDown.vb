''' <summary>
''' Tracks one countdown against the wall clock. Go records the start instant, and TimeRemaining
''' works out start plus duration minus the current time on every call, so nothing ticks in the
''' background. While stopped, the remaining time is the whole duration. The formatted overload and
''' the Color property both build on TimeRemaining; the colour moves from green to amber to red as
''' the remaining time drops past AmberDuration and then RedDuration. Setting Duration stops the
''' countdown, while TryNewDuration changes it only when stopped.
''' </summary>
Public Class CountDown
    Private _running As Boolean = False
    Private _duration As TimeSpan = New TimeSpan(0, 1, 0)
    Private _green_color As Color = Color.FromArgb(0, 200, 0)
    Private _amber_color As Color = Color.Orange
    Private _red_color As Color = Color.Red
    Private _amber_duration As TimeSpan = New TimeSpan(0, 0, 30)
    Private _red_duration As TimeSpan = New TimeSpan(0, 0, 10)
    Private _start As DateTime = Now
    Private _option_stop_at_zero As Boolean = True

    ''' <summary>
    ''' Restarts from the full current duration. Calling it while running starts over rather than
    ''' resuming, because only the start instant is kept.
    ''' </summary>
    Public Sub Go()
        _running = True
        _start = Now
    End Sub

    Public Sub Go(ByVal value As TimeSpan)
        _running = True
        _duration = value
        _start = Now
    End Sub

    ''' <summary>
    ''' Ignored while running, so the finish time of a countdown in progress cannot move.
    ''' </summary>
    Public Sub TryNewDuration(ByVal value As TimeSpan)
        If (Not IsRunning) Then _duration = value
    End Sub

    ''' <summary>
    ''' Stops the countdown, so TimeRemaining then reports the new full duration.
    ''' </summary>
    Public Sub Reset(ByVal value As TimeSpan)
        _duration = value
        _running = False
    End Sub

    Public ReadOnly Property IsRunning
        Get
            Return _running
        End Get
    End Property

    Public Property StopAtZero As Boolean
        Get
            Return _option_stop_at_zero
        End Get
        Set(value As Boolean)
            _option_stop_at_zero = value
        End Set
    End Property

    '
    ' Return countdown to go as a formatted string
    '
    Public Enum Format
        LeadingZeroHoursMinutesSeconds
        HoursLeadingZeroMinutesSeconds
        HoursMinutesLeadingZeroSeconds
    End Enum

    ''' <summary>
    ''' Example with 65 seconds left: the first format gives 00:01:05, the second 01:05 and the
    ''' third 1:05. With 1 h 2 min 3 s left, the last two both give 1:02:03. The hour test reads the
    ''' Hours component, not TotalHours.
    ''' </summary>
    Public Function TimeRemaining(ByVal formatoption As CountDown.Format) As String
        Dim ts As TimeSpan = TimeRemaining()
        Select Case formatoption
            Case CountDown.Format.LeadingZeroHoursMinutesSeconds
                Return ts.ToString("hh\:mm\:ss")
            Case CountDown.Format.HoursLeadingZeroMinutesSeconds
                If (ts.Hours = 0) Then
                    Return ts.ToString("mm\:ss")
                End If
                Return ts.ToString("h\:mm\:ss")
            Case CountDown.Format.HoursMinutesLeadingZeroSeconds
                If (ts.Hours = 0) Then
                    Return ts.ToString("m\:ss")
                End If
                Return ts.ToString("h\:mm\:ss")
            Case Else
                Return ts.ToString
        End Select
    End Function


    '
    ' Return countdown to go as a TimeSpan
    ''
    Public Function TimeRemaining() As TimeSpan
        If (IsRunning) Then
            ' The finish instant is recomputed from start plus duration on each call.
            Dim finish As DateTime = _start + _duration
            Dim time_now As DateTime = Now
            If (time_now <= finish) Then
                Return finish - time_now
            End If
            ' Once past the finish, StopAtZero pins the result at zero; otherwise the negative
            ' overrun is returned.
            Select Case True
                Case _option_stop_at_zero
                    Return TimeSpan.Zero
                Case Else
                    Return (finish - time_now)

            End Select
        End If
        Return Duration
    End Function

    Public Property Duration As TimeSpan
        Get
            Return _duration
        End Get
        Set(ByVal Value As TimeSpan)
            ' Goes through Reset, so assigning a duration also stops a running countdown.
            Reset(Value)
        End Set
    End Property

    Public ReadOnly Property Color As Color
        Get
            Dim time_left As TimeSpan = TimeRemaining()
            Dim return_color As Color
            ' Example with the defaults (amber 30 s, red 10 s): 45 s left gives green, 20 s gives
            ' amber, and 10 s or less gives red. Amber can only appear while AmberDuration is
            ' greater than RedDuration.
            If (time_left > _red_duration) Then
                If (time_left > _amber_duration) Then
                    return_color = _green_color
                Else
                    return_color = _amber_color
                End If
            Else
                return_color = _red_color
            End If
            Return return_color
        End Get
    End Property

    Public Property GreenColor As Color
        Get
            Return _green_color
        End Get
        Set(value As Color)
            _green_color = value
        End Set
    End Property

    Public Property AmberColor As Color
        Get
            Return _amber_color
        End Get
        Set(value As Color)
            _amber_color = value
        End Set
    End Property

    Public Property RedColor As Color
        Get
            Return _red_color
        End Get
        Set(value As Color)
            _red_color = value
        End Set
    End Property

    Public Property AmberDuration As TimeSpan
        Get
            Return _amber_duration
        End Get
        Set(value As TimeSpan)
            _amber_duration = value
        End Set
    End Property

    Public Property RedDuration As TimeSpan
        Get
            Return _red_duration
        End Get
        Set(value As TimeSpan)
            _red_duration = value
        End Set
    End Property
End Class
