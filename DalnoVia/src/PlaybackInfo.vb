Imports System.Diagnostics.Eventing.Reader
Imports System.Security.Policy
Imports System.Windows.Forms.AxHost
Imports DalnoVia.Modules.Audio.Low
Imports NAudio.Dmo
Imports NAudio.Dsp
Imports Utilities.TimeFunctions

Public Class PlaybackInfo


    Property IsMasterInfo As Boolean = False
    Property HistoryOfMyself As List(Of PlaybackInfo) = Nothing
    Property PlayAt As ULong = 0
    Property PlayEndAt As ULong = 0

    Public ReadOnly Property PlaybackLength As ULong
        Get
            ' Needs PlayEndAt at or above PlayAt, since a ULong subtraction below zero overflows.
            Return PlayEndAt - PlayAt
        End Get
    End Property

    ''' <summary>
    ''' Counts the archived plays, so it is the current play's ID. Copies have no history and give
    ''' -1.
    ''' </summary>
    Public ReadOnly Property PlayID As Integer
        Get
            If HistoryOfMyself IsNot Nothing Then
                Return HistoryOfMyself.Count
            Else
                Return -1
            End If
        End Get
    End Property

    'Master Constructor
    Public Sub New()
        IsMasterInfo = True
        HistoryOfMyself = New List(Of PlaybackInfo)
    End Sub

    'Copy Constructor (Copy Infos to a List)
    Public Sub New(PlayAt As ULong, PlayEndAt As ULong)
        Me.PlayAt = PlayAt
        Me.PlayEndAt = PlayEndAt
    End Sub

    'Playback Ended?
    Public ReadOnly Property PlayEnded As Boolean
        Get
            Return PlayEndAt <= Engine.Engine.WhatTimeIsIt
        End Get
    End Property

    'Get the Playback Info from current playback of history
    Public Function GetPlayBackInfo(PlayID As Integer) As PlaybackInfo
        ' Copies hold no history and return Nothing. IDs below Count index the history, and an ID
        ' equal to Count gives the current play.
        If HistoryOfMyself Is Nothing Then Return Nothing
        If PlayID = Me.PlayID Then Return Me
        Return HistoryOfMyself(PlayID)
    End Function

    'Trigger new playback
    Public Sub TriggerNewPlayback(PlayAt As ULong, PlayEndAt As ULong)
        'If this is a copied info gtfo
        If IsMasterInfo = False Then Return

        'If played before save to history
        If Me.PlayAt <> 0 Then
            ' PlayAt 0 marks never played, so the first trigger archives nothing. After three
            ' triggers the history holds two plays and PlayID is 2.
            HistoryOfMyself.Add(New PlaybackInfo(Me.PlayAt, Me.PlayEndAt))
        End If

        'Save information about playing
        Me.PlayAt = PlayAt
        Me.PlayEndAt = PlayEndAt
    End Sub

End Class
