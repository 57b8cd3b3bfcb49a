Imports System.Windows.Forms
Imports DalnoVia.Engine
Imports DalnoVia.Engine.VideoEncoding
Imports DalnoVia.MIDI
Public Class VideoPlayer
    Implements Device

    '' VIEW MODE
    Public Enum ViewModes
        OnScreenWindow
        VirtualWebcam
        Stream
    End Enum
    Public Property ViewMode As ViewModes = ViewModes.OnScreenWindow


#Region " Fullscreen properties & functions "
    Private screenused As Integer = -1
    Public Property FullScreenDevice As Integer
        Get
            Return screenused
        End Get
        Set(value As Integer)
            ' Anything but a valid screen index falls back to windowed mode, so screenused is -1
            ' or an index that was valid when set.
            If value = -1 OrElse Screen.AllScreens.Count <= value Then
                screenused = -1
                NoFullScreen()
            Else
                screenused = value
                SetOnFullScreen(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The size is set first because the location uses the new width and height. The 810x450 window
    ''' sits 10 px from the primary screen's right edge and 50 px above its bottom; on a 1920x1080
    ''' screen at the origin it lands at (1100, 580).
    ''' </summary>
    Private Sub NoFullScreen()
        With displaywindow
            .Size = New Size(810, 450)
            .Location = New Point(Screen.PrimaryScreen.Bounds.Left + Screen.PrimaryScreen.Bounds.Width - 10 - .Size.Width,
                                 Screen.PrimaryScreen.Bounds.Top + Screen.PrimaryScreen.Bounds.Height - 50 - .Size.Height)
        End With
    End Sub

    ''' <summary>
    ''' The index is not range-checked here, and calling this directly does not update
    ''' FullScreenDevice. It uses the working area, so the taskbar stays visible.
    ''' </summary>
    Public Sub SetOnFullScreen(ScreenIndex As Integer)
        With displaywindow
            'display window top left is the screen top left
            .Location = Screen.AllScreens(ScreenIndex).WorkingArea.Location
            'its width and height is the screen's
            .Size = Screen.AllScreens(ScreenIndex).WorkingArea.Size
            .BringToFront()
            .Cursor = Cursors.Default
        End With
    End Sub
#End Region


    Private Sub OnStop()
        RaiseEvent PlaybackStopped()
    End Sub

    Public Sub ShowConfigurationWindow()
        configurationwindow.ShowDialog()
    End Sub


    Public Property IsBlackScreen As Boolean = False
    ''' <summary>
    ''' Hidden is the inverse of window visibility; IsBlackScreen is kept separately.
    ''' </summary>
    Public Property IsHidden As Boolean
        Get
            Return Not displaywindow.Visible
        End Get
        Set(value As Boolean)
            displaywindow.Visible = Not value
        End Set
    End Property

    Public Property TopMost As Boolean
        Get
            Return displaywindow.TopMost
        End Get
        Set(value As Boolean)
            displaywindow.TopMost = value
        End Set
    End Property

    Public Property IsMovable As Boolean = True

    Public Property Border As FormBorderStyle
        Get
            Return displaywindow.FormBorderStyle
        End Get
        Set(value As FormBorderStyle)
            displaywindow.FormBorderStyle = value
        End Set
    End Property

    ' select a surface within nonblocking areas
    Public Property Masks As List(Of Mask) = New List(Of Mask)


    Public Property Crop As CropInstructions = New CropInstructions

    Public Property HorizontalKeyStone As Double = 0
    Public Property VerticalKeyStone As Double = 0

    ' in degrees rotated.
    Public Property Rotation As Integer = 0

    ' mirror the video
    Public Enum Flips
        NoFlip
        Horizontally
        Vertically
        Both
    End Enum
    ''' <summary>
    ''' Defaults to NoFlip, the first member.
    ''' </summary>
    Public Property Flip As Flips

    ' multiscreen window => projector array. wall.
    Public Property WallRows As Integer = 1
    Public Property WallColumns As Integer = 1

    ' audio player. every video can have one, but could be null.
    ' audiolevel could be with the audio voltage/dB control, but not known yet.
    ' the video player should have no knowledge on what will be the player to operate,
    ' thus the voltage control should be done in the override later or outside this class.
    Public Property AudioPlayer As AudioPlayer = Nothing
    ' video audio device audio sync. Reserved for ID
    Public Property AudioSync As Double = 0

    ''' <summary>
    ''' Both windows are created with the player, so the properties that read them never see
    ''' Nothing.
    ''' </summary>
    Private configurationwindow As New videoplayerui
    Private displaywindow As New Form

    '' ===================================

    Public Property Name As String Implements Device.Name

    Event PlaybackStopped()

End Class

Public Class Mask
    ' rect with the area selected (covering for masks showing the desired area)
    Public Property Area As New Rectangle
    ' mask mode
    Public Enum MaskModes
        Hide
        Show
    End Enum
    ''' <summary>
    ''' Defaults to Hide, the first member.
    ''' </summary>
    Public Property Mode As MaskModes
End Class
