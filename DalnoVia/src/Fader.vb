' Draws a vertical gain fader as the PictureBox image, with a dB scale, a groove, a knob from a
' cached bitmap, and a dB readout while dragging. All state is the position posfadery, from 0 at
' the top to 1 at the bottom. dBToPx and PxTodB map that position to decibels, and Utils turns
' decibels into linear gain. Mouse input goes through RefreshMousePos, which redraws, raises
' ValueChanged and passes the gain to RelatedObject. The ValueGain and ValuedB setters only move
' and redraw. The scale is cached in background and rebuilt only when NeedToReCreateBackground is
' set.
Imports System.Runtime.InteropServices
Imports DalnoVia.Utility
Imports NAudio.Wave
Imports NAudio.WinMM
Imports System.Threading.Tasks

Public Class Fader
    Inherits PictureBox

    Private FaderSize As New Size(18, 33)
    ''' <summary>
    ''' Integer conversion rounds 16.5 + 3 = 19.5 to 20 (half to even), so the track keeps 20 px
    ''' above and below.
    ''' </summary>
    Private TopBottomBounds As Integer = FaderSize.Height / 2 + 3
    ''' <summary>
    ''' Starts at 0 dB, which dBToPx places at about 0.342.
    ''' </summary>
    Dim posfadery As Double = dBToPx(0) ' between 0 (top max - db) and 1 (bottom, min - inf)
    ''' <summary>
    ''' Marks minus infinity on the scale, where dBToPx(-200) clamps to practically 1.
    ''' </summary>
    Const InfiniteValue As Integer = -200
    Dim moving As Boolean = False
    Dim xoffsetfader As Integer = 25

    Public Event ValueChanged(sender As Object, GainValue As Double)

    Dim NeedToReCreateBackground As Boolean = True

    Public Property ValueGain As Double
        Get
            Return dBToGain(PxTodB(posfadery))
        End Get
        Set(value As Double)
            ' Negative gains are ignored, and a gain of 0 lands at the bottom. Neither setter
            ' raises ValueChanged or calls RelatedObject.
            If (value < 0) Then Exit Property
            Dim newpx = dBToPx(GainTodB(value), True)
            If (newpx = posfadery) Then Exit Property
            posfadery = newpx
            RefreshInterface()
        End Set
    End Property

    Public Property ValuedB As Double
        Get
            ' Floors to one decimal, so -3.47 dB reads as -3.5.
            Return Math.Floor(PxTodB(posfadery) * 10) / 10
        End Get
        Set(value As Double)
            Dim newpx = dBToPx(value, True)
            If (newpx = posfadery) Then Exit Property
            posfadery = newpx
            RefreshInterface()
        End Set
    End Property

    Dim _RelatedObject As PropertyApplicator = Nothing
    Public Property RelatedObject As PropertyApplicator
        Get
            Return _RelatedObject
        End Get
        Set(value As PropertyApplicator)
            _RelatedObject = value
        End Set
    End Property

    Dim dispname As String = "Untitled Fader"
    Public Shadows Property DisplayedName As String
        Get
            Return dispname
        End Get
        Set(value As String)
            dispname = value
            NeedToReCreateBackground = True
        End Set
    End Property

    Dim clr As Color = Color.White
    Public Shadows Property FaderColor As Color
        Get
            Return clr
        End Get
        Set(value As Color)
            clr = value
            ' Only the knob bitmap is rebuilt, and the new colour appears at the next
            ' RefreshInterface.
            DrawFader()
        End Set
    End Property

    Public Property DisplayVumeter As Boolean = True

    Dim vuval As Double() = New Double(0) {}

    Sub New()
        ' DrawFader must run first, because RefreshInterface draws faderimg through
        ' DrawFaderInPlace.
        DrawFader()
        RefreshInterface()
        Me.MaximumSize = New Size(50, 2048)
    End Sub

    Dim background As Bitmap = Nothing
    Dim faderimg As Bitmap = Nothing

    Const WidthVumeter As Integer = 11

    Public Sub RefreshInterface()
        ' A Bitmap needs nonzero dimensions, so a collapsed control draws nothing.
        If (Me.Width = 0 Or Me.Height = 0) Then Return
        Dim bmp = New Bitmap(Me.Width, Me.Height)
        Dim gfx = Graphics.FromImage(bmp)
        ' The scale and groove are drawn once into background. Later calls copy it and then add
        ' the readout and knob.
        If (NeedToReCreateBackground = True) Then
            Dim graypen = New Pen(Color.Gray)
            Dim backbrush As New SolidBrush(Me.BackColor)

            gfx.FillRectangle(backbrush, 0, 0, bmp.Width, bmp.Height)

            Dim ScaleFont As New Font("Segoe UI", 6)
            Dim txtbrush As New SolidBrush(Color.White)
            Dim callscol As New Pen(Color.White)
            For Each dbval In GetFaderIndications()
                ' Marks use the knob's mapping. With Height 240 the track is 200 px, so 0 dB lands
                ' at 20 + 0.342 × 200 ≈ 88.
                Dim ypos As Integer = TopBottomBounds + (dBToPx(dbval) * (Me.Height - 2 * TopBottomBounds))
                Dim txt As String = IIf(dbval <> InfiniteValue, CStr(dbval), "-∞")
                Dim stringSize As SizeF = gfx.MeasureString(txt, ScaleFont)
                ' Positive labels shift left by half their value and their ticks lengthen by it.
                ' The +12 tick runs from x 13 to 31, while 0 dB and below start at 25.
                gfx.DrawString(txt, ScaleFont, txtbrush, New Point(IIf(dbval >= 0, xoffsetfader - 2 - dbval / 2, xoffsetfader) - stringSize.Width, ypos - stringSize.Height / 2))
                gfx.DrawLine(callscol, IIf(dbval >= 0, xoffsetfader - dbval, xoffsetfader), ypos, xoffsetfader + 6, ypos)
            Next

            ' The outer groove lines average the back colour with the dark middle line (20, 20,
            ' 20).
            Dim vumetergraypen = New Pen(Color.FromArgb((20 + Me.BackColor.R) / 2, (20 + Me.BackColor.G) / 2, (20 + Me.BackColor.B) / 2))
            gfx.DrawLine(vumetergraypen, xoffsetfader + 8, TopBottomBounds - 2, xoffsetfader + 8, Me.Height - TopBottomBounds + 2)
            gfx.DrawLine(New Pen(Color.FromArgb(20, 20, 20)), xoffsetfader + 9, TopBottomBounds - 2, xoffsetfader + 9, Me.Height - TopBottomBounds + 2)
            gfx.DrawLine(vumetergraypen, xoffsetfader + 10, TopBottomBounds - 2, xoffsetfader + 10, Me.Height - TopBottomBounds + 2)

            ' The clone is taken before the readout and knob are drawn, so the cache holds the
            ' scale alone.
            background = bmp.Clone()
            NeedToReCreateBackground = False
        Else
            gfx.DrawImage(background, 0, 0)
        End If


        If (moving) Then
            Dim fnt As New Font("Segoe UI", 9)
            ' At the bottom position PxTodB returns negative infinity, and its text is kept free
            ' of the added decimal.
            Dim gaintobedisplayed = Math.Floor(10 * PxTodB(posfadery)) / 10
            Dim txt As String = gaintobedisplayed
            If (Not txt.StartsWith("-")) Then txt = "+" + txt
            ' Whole values gain a decimal in the culture's form, so 6 is shown as "+6,0" or "+6.0".
            Dim sep = Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
            If (Not txt.Contains(sep) And txt <> "-∞") Then txt += sep & "0"
            Dim stringSize As SizeF = gfx.MeasureString(txt, fnt)
            gfx.DrawString(txt, fnt, New SolidBrush(Color.White), New Point(xoffsetfader + 14 - stringSize.Width, 0))
        End If

        DrawFaderInPlace(gfx)

        ' Each call allocates a new bitmap, so the previous frame is disposed here.
        If (Image IsNot Nothing) Then Image.Dispose()

        Image = bmp
        gfx.Dispose()
    End Sub

    Public Sub DrawFaderInPlace(ByRef gfx As Graphics)
        ' Centres the 33 px knob on the position by subtracting 16.5 from the mark y.
        Dim ypos As Integer = TopBottomBounds + (posfadery * (Me.Height - 2 * TopBottomBounds)) - FaderSize.Height / 2
        gfx.DrawImage(faderimg, xoffsetfader, ypos)
    End Sub

    Public Sub DrawFader()
        ' One pixel larger than FaderSize so the right and bottom edges of DrawRectangle fit.
        faderimg = New Bitmap(FaderSize.Width + 1, FaderSize.Height + 1)
        Dim gfx = Graphics.FromImage(faderimg)
        gfx.DrawRectangle(New Pen(Color.Gray), New Rectangle(New Point(0, 0), FaderSize))
        gfx.DrawLine(New Pen(Color.FromArgb(195, 195, 195)), 1, 1, 17, 1)
        gfx.DrawLine(New Pen(Color.FromArgb(103, 103, 103)), 1, 32, 17, 32)
        ' Rows 2 to 31 ramp from 110 to about 241 and are averaged with FaderColor. For white, row
        ' 2 is about 182.
        For i = 2 To 31
            Dim val = 110 + 140 * ((i - 2) / 31)
            gfx.DrawLine(New Pen(Color.FromArgb(val / 2 + FaderColor.R / 2, val / 2 + FaderColor.G / 2, val / 2 + FaderColor.B / 2)), 1, i, 17, i)
        Next
    End Sub

    Private Function IndexToXOffset(i As Integer)
        Return i + xoffsetfader + 13
    End Function


    Private Function GetFaderIndications() As Integer()
        ' Later tests override earlier ones, so the smallest threshold wins. Height 120 gets the
        ' seven-mark list.
        Dim ind = {12, 6, 0, -5, -10, -15, -20, -25, -30, -40, -60, -90, InfiniteValue}
        If (Me.Height < 270) Then ind = {12, 6, 0, -5, -10, -15, -20, -30, -60, InfiniteValue}
        If (Me.Height < 160) Then ind = {12, 6, 0, -5, -10, -15, -20, -40, InfiniteValue}
        If (Me.Height < 130) Then ind = {12, 0, -5, -10, -20, -40, InfiniteValue}
        If (Me.Height < 100) Then ind = {12, 0, -10, -20, InfiniteValue}
        Return ind
    End Function


    Private Function dBToPx(ByVal dBVal As Double, Optional ByVal MaxIsTwelve As Boolean = True) As Double
        ' Inverse of PxTodB. Position 0 is +12 dB, since 0.6579 × 1.0355^12 ≈ 1, and 0 dB is 1 −
        ' 0.6579 ≈ 0.342. Results are clamped to 0..1.
        Dim pos = 1 - (0.65793322465756 * Math.Pow(1.0355033664891, dBVal))
        pos = Math.Min(1, Math.Max(0, pos))
        Return pos
    End Function

    Public Function PxTodB(ByVal pos As Double) As Double
        ' Computes 66·log10(1 − pos) + 12. A position of 1 gives log10(0), which is negative
        ' infinity dB.
        Return 20 * Math.Log10(1 - pos) * 3.3 + 12
    End Function

    Public Function dBToGain(ByVal dBVal As Double) As Double
        Return Utils.dBToGain(dBVal)
    End Function

    Public Function GainTodB(ByVal GainVal As Double) As Double
        Return Utils.GainTodB(GainVal)
    End Function

    Private Sub Me_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
        ' A drag starts only when the press falls in the knob column, x 26 to 42.
        If (e.X > xoffsetfader And e.X < xoffsetfader + 18) Then
            moving = True
            RefreshMousePos(e)
        End If
    End Sub

    Private Sub Me_MouseMove(sender As Object, e As MouseEventArgs) Handles Me.MouseMove
        If (moving) Then
            RefreshMousePos(e)
        End If
    End Sub

    Public Sub RefreshMousePos(e As MouseEventArgs)
        ' With Height 240, a press at y 120 gives (120 − 20) / 200 = 0.5, which is about −7.9 dB.
        RefreshMousePos(Math.Max(Math.Min((e.Y - TopBottomBounds) / (Me.Height - 2 * TopBottomBounds), 1), 0))
    End Sub

    Public Sub RefreshMousePos(newpos As Double)
        ' An unchanged position returns early, so no event or SetValue fires.
        If (newpos = posfadery) Then Return
        posfadery = newpos
        RefreshInterface()
        Dim gain = dBToGain(PxTodB(posfadery))
        RaiseEvent ValueChanged(Me, gain)
        ' ValueChanged and RelatedObject receive linear gain, not dB.
        If (RelatedObject IsNot Nothing) Then RelatedObject.SetValue(gain)
    End Sub

    Private Sub Me_MouseUp(sender, e) Handles Me.MouseLeave, Me.MouseUp
        ' Leaving the control also ends the drag, and the redraw removes the readout.
        moving = False
        RefreshInterface()
    End Sub

    Private Sub Me_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles Me.MouseDoubleClick
        ' Resets to 0 dB through the mouse path, so ValueChanged and SetValue also fire.
        RefreshMousePos(dBToPx(0))
    End Sub

    Private Async Sub Me_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        NeedToReCreateBackground = True
        ' After the 30 ms wait the refresh resumes on the UI thread through the WinForms
        ' synchronization context. Each resize queues its own refresh.
        Await Task.Delay(30)
        RefreshInterface()
    End Sub

End Class
