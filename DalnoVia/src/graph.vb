' Draws a scrolling bar chart of integer samples into PictureBox1, with one pixel column per
' sample and the newest sample at the right edge. AddValue records a sample, may widen the scale,
' and redraws through buildimage. Resizing the control and typing a range also redraw. ScaleStart
' and ScaleEnd drive all drawing and are changed by AddValue, the context menu and the range text
' box.
Imports System.ComponentModel

Public Class graph
    Public Property ScaleStart As Integer = 0
    Public Property ScaleEnd As Integer = 100
    Public Property DefaultScaleStart As Integer = 0
    Public Property DefaultScaleEnd As Integer = 100
    ''' <summary>
    ''' Holds every sample added since the last Clear, but only the newest PictureBox1.Width + 1
    ''' samples are drawn.
    ''' </summary>
    Dim recentvalues As New List(Of Integer)
    Public Property GraphName As String = ""
    Public Property UnitIsSecond As Boolean = True
    Public Overrides Property BackColor As Color = Color.White
    Public Property GraphColor As Color = Color.FromArgb(102, 172, 220)
    Public Property AutoScale As Boolean = False 'as the user program run and set new max or min
    Public Property NumberOfGradiations As Integer = 9
    Public Property ColorOfGradiations As Color = Color.DarkGray
    Public Property TextsColor As Color = Color.Black
    Public Property KeepCenter As Boolean = False
    Public Property KeepCenterOn As Integer = 50 'for 0-100, scale centered on what ?

    Public Property HasContextMenu As Boolean
        Get
            Return PictureBox1.ContextMenuStrip IsNot Nothing
        End Get
        Set(value As Boolean)
            If value Then
                PictureBox1.ContextMenuStrip = Me.ContextMenuStrip1
            Else
                PictureBox1.ContextMenuStrip = Nothing
            End If
        End Set
    End Property

    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        ToolStripTextBox1.Text = "" & DefaultScaleStart & "-" & DefaultScaleEnd

    End Sub

    Sub AddValue(value As Integer)
        recentvalues.Add(value)
        ' Only one bound moves per call, and it moves 2 past the new value. With KeepCenter, the
        ' other bound is mirrored around KeepCenterOn: KeepCenterOn 50 and value -10 give
        ' ScaleStart -12 and ScaleEnd 112.
        If AutoScale Then
            If value < ScaleStart Then
                ScaleStart = value - 2
                If KeepCenter Then
                    ScaleEnd = KeepCenterOn + (KeepCenterOn - ScaleStart)
                End If
            ElseIf value > ScaleEnd Then
                ScaleEnd = value + 2
                If KeepCenter Then
                    ScaleStart = KeepCenterOn - (ScaleEnd - KeepCenterOn)
                End If
            End If
        End If
        buildimage()
    End Sub
    Sub Clear()
        ' Does not redraw, so the old bars stay until the next AddValue or resize.
        recentvalues.Clear()
    End Sub
    Private Sub buildimage()
        Try
            Dim bmp As New Bitmap(PictureBox1.Width, PictureBox1.Height)
            Dim gfx As Graphics = Graphics.FromImage(bmp)
            Dim pen As New Pen(GraphColor)
            Dim brush As New SolidBrush(BackColor)
            Dim textbrush As New SolidBrush(TextsColor)
            Dim penGrad As New Pen(ColorOfGradiations)

            gfx.FillRectangle(brush, 0, 0, bmp.Width, bmp.Height)
            Dim range As Integer = ScaleEnd - ScaleStart
            For i As Integer = 0 To PictureBox1.Width
                If i < recentvalues.Count Then
                    ' The sample i steps back from the newest goes in column Width - i. Its top is
                    ' the fraction of the range it covers, measured up from the bottom: with
                    ' height 200, scale 0-100 and value 25, top y = 200 - 0.25 * 200 = 150.
                    gfx.DrawLine(pen, PictureBox1.Width - i, CInt(PictureBox1.Height - CDbl(((recentvalues(recentvalues.Count - 1 - i) - ScaleStart) / range)) * PictureBox1.Height), PictureBox1.Width - i, PictureBox1.Height)
                Else
                    Exit For
                End If
            Next

            'header text (title and unit info
            Dim textGraph As String = GraphName
            If UnitIsSecond Then
                ' Treats each pixel column as one second: a width of 125 gives 2 minutes and 5
                ' seconds, shown as "last 2:05".
                Dim minutes As Double = Math.Floor(PictureBox1.Width / 60)
                Dim remainingSeconds As Double = PictureBox1.Width - minutes * 60
                textGraph += " - last " & minutes & ":" & IIf(remainingSeconds < 10, "0", "") & remainingSeconds
            End If
            ' Right-aligns the header 2 pixels from the right edge by subtracting its measured
            ' width.
            gfx.DrawString(textGraph, New Font("Segoe UI", 8), textbrush, (PictureBox1.Width - 2) - (gfx.MeasureString(textGraph, New Font("Segoe UI", 8))).Width, 2)

            'top left upper value
            gfx.DrawString(ScaleEnd, New Font("Segoe UI", 12), textbrush, 2, 2)
            gfx.DrawString(ScaleStart, New Font("Segoe UI", 12), textbrush, 2, PictureBox1.Height - 2 - 20)

            ' Step g puts a line and a label at Height * g / N. For scale 0-100 and N = 9, g = 1
            ' is labelled Floor(100 - 100/9) = 88, and g = N lands on the bottom edge at
            ' ScaleStart.
            For gradiation As Integer = 1 To NumberOfGradiations ' draw gradiation
                gfx.DrawString(Math.Floor(ScaleEnd - (range * gradiation / NumberOfGradiations)), New Font("Segoe UI", 12), textbrush, 2, CSng(PictureBox1.Height * gradiation / NumberOfGradiations))
                gfx.DrawLine(penGrad, 0, CInt(PictureBox1.Height * gradiation / NumberOfGradiations), PictureBox1.Width, CInt(PictureBox1.Height * gradiation / NumberOfGradiations))
            Next

            ' The previous bitmap is disposed before it is replaced, so each redraw does not leave
            ' a GDI image behind.
            If PictureBox1.Image IsNot Nothing Then
                PictureBox1.Image.Dispose()
            End If
            PictureBox1.Image = bmp
            gfx.Dispose()
        Catch
            Debug.WriteLine("builderror")
        End Try
    End Sub

    Private Sub PictureBox1_SizeChanged(sender As Object, e As EventArgs) Handles PictureBox1.SizeChanged
        buildimage()
    End Sub

    Private Sub ResetScaleToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ResetScaleToolStripMenuItem.Click
        ' Does not redraw, so the default range appears at the next AddValue or resize.
        ScaleStart = Me.DefaultScaleStart
        ScaleEnd = Me.DefaultScaleEnd
    End Sub

    Private Sub ToolStripTextBox1_TextChanged(sender As Object, e As EventArgs) Handles ToolStripTextBox1.TextChanged
        If ToolStripTextBox1.Text = "" Then Exit Sub
        If ToolStripTextBox1.Text.Contains("-") Then
            Try
                ' A reversed range such as 100-0 is rewritten as 0-100. Changing the text
                ' re-enters this handler, which then applies the ordered pair. Text that does not
                ' convert, such as a half-typed range, is ignored and the scale stays as it was.
                If CInt(ToolStripTextBox1.Text.Split("-"c)(0)) > CInt(ToolStripTextBox1.Text.Split("-"c)(1)) Then
                    ToolStripTextBox1.Text = ToolStripTextBox1.Text.Split("-"c)(1) & "-" & ToolStripTextBox1.Text.Split("-"c)(0)
                End If
                Me.ScaleStart = CInt(ToolStripTextBox1.Text.Split("-"c)(0))
                Me.ScaleEnd = CInt(ToolStripTextBox1.Text.Split("-"c)(1))
                buildimage()
            Catch ex As Exception
            End Try
        End If
    End Sub
    Private Sub AutoScaleToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AutoScaleToolStripMenuItem.Click
        Me.AutoScale = Not Me.AutoScale
        AutoScaleToolStripMenuItem.Checked = Me.AutoScale
    End Sub
End Class
