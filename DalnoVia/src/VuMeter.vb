' Draws a bar meter with one column per channel level. Each level is a linear amplitude that is
' converted to decibels and mapped onto a piecewise height scale. Levels come in through the
' Values setter or, on each live interface refresh, from the metering provider in Meters. New
' readings only ever raise a stored level. Between refreshes the levels decay toward zero
' according to the elapsed time, so peaks fall off smoothly. The meter is redrawn into a reused
' bitmap after each refresh.
Imports DalnoVia.Engine
Imports NAudio.Wave
Imports DalnoVia.Utility
Imports DalnoVia.My
Imports DalnoVia.Editor.Modifications

Public Class VuMeter
    Inherits PictureBox
    Implements InterfaceSystem.IInterfaceSystemComponent


    ''' <summary>
    ''' Polled on each live refresh; when it is Nothing the meter shows only what was assigned to
    ''' Values.
    ''' </summary>
    Public Meters As NAudio.Wave.SampleProviders.MeteringSampleProvider
    ''' <summary>
    ''' The meter takes part in live refreshes but not in modification updates, so ModificationDone
    ''' is left empty.
    ''' </summary>
    ReadOnly Property ReceiveLiveInterfaceUpdates As Boolean Implements InterfaceSystem.IInterfaceSystemComponent.ReceiveLiveInterfaceUpdates
        Get
            Return True
        End Get
    End Property
    ReadOnly Property ReceiveModificationsUpdates As Boolean Implements InterfaceSystem.IInterfaceSystemComponent.ReceiveModificationsUpdates
        Get
            Return False
        End Get
    End Property
    Public Property HasInertia As Boolean = True
    ''' <summary>
    ''' Each refresh scales the levels by 1 minus the milliseconds since the previous refresh
    ''' divided by this value. A gap of 200 ms or more zeroes them, and 50 ms leaves 0.75 of each.
    ''' </summary>
    Public Property InertiaLength As Long = 200

    Private _Values As List(Of Single) = New List(Of Single) From {0, 0}
    ''' <summary>
    ''' Holds the levels as they were after the last decay; with Values it lets a refresh skip
    ''' drawing when both are all zero.
    ''' </summary>
    Private LastValues As List(Of Single) = New List(Of Single) From {0, 0}
    ''' <summary>
    ''' Set by the Values setter so the next refresh skips one decay and the fresh peak is drawn at
    ''' full height.
    ''' </summary>
    Private justset As Boolean = False

    Public Property Values() As List(Of Single)
        Get
            Return _Values
        End Get
        Set(ByVal value As List(Of Single))
            If value Is Nothing Then Exit Property
            'passe par là sauf si il est setted a null
            While value.Count > _Values.Count
                _Values.Add(0)
            End While
            While value.Count < _Values.Count
                _Values.RemoveAt(_Values.Count - 1)
            End While

            For i = 0 To value.Count - 1
                _Values(i) = Math.Max(_Values(i), value(i))
                'si il y a un depassement, je laisse la valeur la plus grande pour que à la prochaine refresh interface, soient enlevée petit a petit
            Next

            justset = True
        End Set
    End Property

#Region "makeimage"

    Dim pic As Bitmap
    Dim gfx As Graphics
    ''' <summary>
    ''' Captured from BackColor when the control is constructed; used to clear the part of each
    ''' column above the bar.
    ''' </summary>
    Dim bg As SolidBrush = New SolidBrush(Me.BackColor)
    Dim fg As SolidBrush = New SolidBrush(Color.FromArgb(54, 124, 55))
    Dim fgclip As SolidBrush = New SolidBrush(Color.FromArgb(125, 59, 48))
    Private lastrefresh As Stopwatch = New Stopwatch

    Sub New()
        lastrefresh.Start()
    End Sub

    Private Sub RefreshVumeter()
        If Me.Width = 0 Or Me.Height = 0 Then Exit Sub
        ' A resize gets a bitmap of the new size, and a drawing surface on it.
        If pic Is Nothing OrElse pic.Size <> Me.Size Then pic = New Bitmap(Me.Width, Me.Height) : gfx = Nothing
        If gfx Is Nothing Then gfx = Graphics.FromImage(pic)
        ' Columns share the width evenly, e.g. 2 channels on a 101-pixel control gives 50.5 pixels
        ' each.
        Dim elemwidth As Double = Me.Width / Values.Count

        Dim ii = -1
        For Each value As Double In Values
            ii += 1
            ' A level of 0 gives negative infinity, which matches no case below, so its bar height
            ' stays 0; the same holds for anything under -200 dB.
            Dim dbVal = 20 * Math.Log10(value)
            Dim height As Single = 0
            ' The ranges overlap at their ends and the first matching case wins, so -60 dB goes
            ' through the -100 to -60 case and maps to 0.1. Example: level 0.1 is -20 dB, giving
            ' 0.5 + (10/30) * 0.5, about 0.67 of the height.
            Select Case dbVal
                Case -200 To -100
                    height = 0.001
                Case -100 To -60
                    height = Map(dbVal, -100, -60, 0, 0.1)
                Case -60 To -30
                    height = Map(dbVal, -60, -30, 0.1, 0.5)
                Case Is > -30
                    height = Map(dbVal, -30, 0, 0.5, 1)
            End Select
            ' Levels at 0.99 or above are drawn in the clip colour.
            Dim brush As SolidBrush = IIf(value >= 0.99, fgclip, fg)

            ' The top part is cleared one pixel wider than the column, so rounding the Double
            ' edges to whole pixels leaves no seam.
            gfx.FillRectangle(bg, New Rectangle(ii * elemwidth, 0, elemwidth + 1, (1 - height) * Me.Height))
            gfx.FillRectangle(brush, New Rectangle(ii * elemwidth, (1 - height) * Me.Height, elemwidth, height * Me.Height))
        Next

        Me.Image = pic

    End Sub

    ''' <summary>
    ''' Linear rescale from one range to another, e.g. Map(-45, -60, -30, 0.1, 0.5) = 0.5 * 0.4 +
    ''' 0.1 = 0.3.
    ''' </summary>
    Private Function Map(ByVal value As Single, ByVal scale1low As Single, ByVal scale1up As Single, ByVal scale2low As Single, ByVal scale2up As Single) As Single
        Return (value - scale1low) / (scale1up - scale1low) * (scale2up - scale2low) + scale2low
    End Function
#End Region

    Public Sub RefreshLiveInterface(status As EngineStatus) Implements InterfaceSystem.IInterfaceSystemComponent.RefreshLiveInterface
        If Me.Meters IsNot Nothing Then
            SetValuesFromModule(InterfaceSystem.InterfaceSystem.VuMeterValues(Me.Meters))
        End If

        If LastValues Is Nothing OrElse Values Is Nothing Then Exit Sub
        ' There is nothing to decay or draw when both lists are all zero. The stopwatch is not
        ' restarted here, so the next active refresh measures time since the last drawn one.
        If LastValues.Sum = 0 And Values.Sum = 0 Then Exit Sub

        Dim InertiaRatio As Single = Math.Max(1 - (lastrefresh.ElapsedMilliseconds / InertiaLength), 0)
        lastrefresh.Restart()
        If justset Then
            justset = False
            'exit si je viens de setted les variables
        Else
            ' LastValues follows the channel count of _Values so the copy below stays in range.
            While LastValues.Count < _Values.Count
                LastValues.Add(0)
            End While
            While LastValues.Count > _Values.Count
                LastValues.RemoveAt(LastValues.Count - 1)
            End While

            For i As Integer = 0 To _Values.Count - 1
                _Values(i) *= InertiaRatio
                ' Tiny remainders are cut to zero so the all-zero check above can stop the
                ' redraws.
                If _Values(i) < 0.0001 Then _Values(i) = 0
                LastValues(i) = _Values(i)
            Next
        End If

        RefreshVumeter()

    End Sub

    Public Sub SetValuesFromModule(NewVals As Single())
        ' A change of channel count goes through the Values setter, which resizes the list and
        ' raises justset. With the same count each level is raised in place without that flag, so
        ' the decay still runs on this refresh.
        If NewVals.Count <> Values.Count Then
            Values = NewVals.ToList
        Else
            For i = 0 To Values.Count - 1
                Values(i) = Math.Max(Values(i), NewVals(i)) 'pour avoir moins de deccalage
            Next
        End If
    End Sub

    Public Sub ModificationDone(Modification As Modification) Implements InterfaceSystem.IInterfaceSystemComponent.ModificationDone

    End Sub
End Class
