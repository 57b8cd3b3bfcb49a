Namespace Engine.Actions
''' <summary>
''' A timed pause with no behaviour of its own: Preload, Play and PlayEnd are empty, so it only
''' fills its Length, which is 5000 unless set. Its position is worked out from the engine clock and
''' the instance's PlayAt.
''' </summary>
Public Class DelayAction
    Inherits Action

    Public Sub New()
        Me._Length = 5000
    End Sub

    Public Property _Length As ULong
    Public Overrides Property Length As ULong
        Get
            Return Me._Length
        End Get
        Set(value As ULong)
            Me._Length = value
        End Set
    End Property

    Public Overrides Sub Preload()
    End Sub

    Public Overrides Sub Play()
    End Sub

    Public Overrides Sub PlayEnd()
    End Sub

    ''' <summary>
    ''' Moves PlayAt so that GetPos called now returns NewPos.
    ''' </summary>
    Public Overrides Sub SetPos(Instance As EventPlayingInstance, NewPos As ULong)
        ' Example: clock 10000, start offset 2000 and NewPos 500 give PlayAt 8500.
        Instance.PlaybackInfo.PlayAt = Engine.WhatTimeIsIt + NewPos - Me.AfterHowLongDoIStart(True, True)
    End Sub

    Public Overrides Function GetPos(Instance As EventPlayingInstance, Optional timebase As ULong = 0) As Long
        ' A timebase of 0, the default, means the engine's current time.
        If timebase = Nothing Then
            timebase = Engine.WhatTimeIsIt
        End If

        ' With those numbers, 2000 - (10000 - 8500) = 500.
        Return Me.AfterHowLongDoIStart(True, True) - (CLng(timebase) - CLng(Instance.PlaybackInfo.PlayAt))
    End Function

    Public Overrides Function EditorType() As Type
        ' Nothing means no editor is offered for this action.
        Return Nothing
    End Function

End Class
End Namespace
