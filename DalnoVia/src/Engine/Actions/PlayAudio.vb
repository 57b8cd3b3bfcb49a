' Plays a Media range through an AudioPlayer. Setting Media resets the range to the whole file.
' Preload loads that range into MediaPlayingInstance, which Play, PlayEnd and SetPos then use.
' Preload must follow setting Device and Media, and it must run before Play.
Namespace Engine.Actions
Public Class PlayAudio
    Inherits Action

    Public Property Device As AudioPlayer
    Private _Media As Media

    Public Sub New()
    End Sub

    Public Property Media As Media
        Set(value As Media)
            Me._Media = value
            Me.FileStartPos = 0
            Me.FileStopPos = value.Length
        End Set
        Get
            Return Me._Media
        End Get
    End Property


    Public MediaPlayingInstance As AudioPlayer.MediaPlayingInstance

    Public Overrides Sub Preload()
        ' A later change to the range needs a new Preload before playback reflects it.
        Me.MediaPlayingInstance = Me.Device.Load(Me.Media, FileStartPos, FileStopPos)
    End Sub

    Public Property FileStartPos As Long
    Public Property FileStopPos As Long

    Public Overrides Sub Play()
        Me.Device.Play(Me.MediaPlayingInstance)
    End Sub

    ''' <summary>
    ''' As DelayAction: time left before the action starts, negative once it plays.
    ''' </summary>
    Public Overrides Function GetPos(Instance As EventPlayingInstance, Optional timebase As ULong = 0) As Long
        ' A timebase of 0 means the current engine time. Example: start offset 2650, PlayAt 10000,
        ' timebase 11000 gives 2650 − 1000 = 1650.
        If timebase = 0 Then timebase = Engine.WhatTimeIsIt
        Return Me.AfterHowLongDoIStart(True, True) - (CLng(timebase) - CLng(Instance.PlaybackInfo.PlayAt))
    End Function

    Public Overrides Function EditorType() As Type
        Return GetType(PlayAudioUI)
    End Function

    Public Overrides Sub PlayEnd()
        If Me.MediaPlayingInstance IsNot Nothing Then Me.Device.Stop(Me.MediaPlayingInstance)
    End Sub

    ''' <summary>
    ''' Moves the playing file to NewPos milliseconds after its start position.
    ''' </summary>
    Public Overrides Sub SetPos(Instance As EventPlayingInstance, NewPos As ULong)
        ' Seeks relative to the range start. With FileStartPos 3000 and NewPos 500, playback moves
        ' to 3500 ms in the file.
        If Me.MediaPlayingInstance IsNot Nothing Then Me.MediaPlayingInstance.AFR.CurrentTime = TimeSpan.FromMilliseconds(FileStartPos + NewPos)
    End Sub

    Public Overrides Property Length As ULong
        Set(value As ULong)
        End Set

        Get
            ' The setter discards its value, so Length comes only from the range. For example,
            ' 1000 to 4000 gives 3000.
            Return Me.FileStopPos - Me.FileStartPos
        End Get
    End Property
End Class
End Namespace
