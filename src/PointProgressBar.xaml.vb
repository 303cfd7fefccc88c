' Runs a looping indeterminate progress animation by moving six child elements along Canvas.Left,
' each staggered 0.2 s after the previous. Each element enters from the left, passes quickly to
' the start of the middle third, crosses that third slowly and then leaves quickly at the right
' edge. The storyboard is built from root's current width and kept in sb. It is started or stopped
' as visibility changes and rebuilt on every size change.
Imports System.Windows
Imports System.Windows.Media.Animation

Public Class PointProgressBar
    ''' <summary>
    ''' Replaced rather than edited when the size changes, so the old instance must be stopped
    ''' first.
    ''' </summary>
    Dim sb As Storyboard = Nothing

    Public Sub New()
        MyBase.New()
        InitializeComponent()

        sb = New Storyboard()
        ' Layout has not run yet here, so ActualWidth is normally 0 and every key frame collapses
        ' to 0; the SizeChanged handler rebuilds the storyboard from the real width.
        Dim w As Double = root.ActualWidth
        Dim wEllipse As Double = w / 3
        ' Width 300 gives wEllipse 100 and wMidLeft 100, so the slow phase runs from 100 to 200
        ' and the exit ends at 300.
        Dim wMidLeft As Double = (w - wEllipse) / 2
        sb.Children.Add(EllipseAnimation(wMidLeft, wMidLeft + wEllipse, w, TimeSpan.FromSeconds(0), Me.e1))
        sb.Children.Add(EllipseAnimation(wMidLeft, wMidLeft + wEllipse, w, TimeSpan.FromSeconds(0.2), Me.e2))
        sb.Children.Add(EllipseAnimation(wMidLeft, wMidLeft + wEllipse, w, TimeSpan.FromSeconds(0.4), Me.e3))
        sb.Children.Add(EllipseAnimation(wMidLeft, wMidLeft + wEllipse, w, TimeSpan.FromSeconds(0.6), Me.e4))
        sb.Children.Add(EllipseAnimation(wMidLeft, wMidLeft + wEllipse, w, TimeSpan.FromSeconds(0.8), Me.e5))
        sb.Children.Add(EllipseAnimation(wMidLeft, wMidLeft + wEllipse, w, TimeSpan.FromSeconds(1), Me.e6))
        ' Each cycle lasts until the last child finishes, at 1 + 2.6 = 3.6 s.
        sb.RepeatBehavior = RepeatBehavior.Forever
    End Sub

    Private Sub userControl_Loaded(sender As Object, e As Windows.RoutedEventArgs)
    End Sub

    ''' <summary>
    ''' Builds one element's track, delayed by startTime: from minus root's height at 0 s to value1
    ''' at 0.5 s, value2 at 2.1 s and value3 at 2.6 s. Starting at a negative Left places the
    ''' element left of the visible area.
    ''' </summary>
    Private Function EllipseAnimation(value1 As Double, value2 As Double, value3 As Double, startTime As TimeSpan, element As UIElement) As DoubleAnimationUsingKeyFrames
        Dim da As New DoubleAnimationUsingKeyFrames()
        da.BeginTime = startTime
        Dim lindbl0 As New LinearDoubleKeyFrame()
        lindbl0.KeyTime = KeyTime.FromTimeSpan(TimeSpan.FromSeconds(0))
        lindbl0.Value = -root.ActualHeight
        Dim lindbl1 As New LinearDoubleKeyFrame()
        lindbl1.KeyTime = KeyTime.FromTimeSpan(TimeSpan.FromSeconds(0.5))
        lindbl1.Value = value1
        Dim lindbl2 As New LinearDoubleKeyFrame()
        lindbl2.KeyTime = KeyTime.FromTimeSpan(TimeSpan.FromSeconds(2.1))
        lindbl2.Value = value2
        Dim lindbl3 As New LinearDoubleKeyFrame()
        lindbl3.KeyTime = KeyTime.FromTimeSpan(TimeSpan.FromSeconds(2.6))
        lindbl3.Value = value3

        da.KeyFrames.Add(lindbl0)
        da.KeyFrames.Add(lindbl1)
        da.KeyFrames.Add(lindbl2)
        da.KeyFrames.Add(lindbl3)
        Storyboard.SetTarget(da, element)
        ' Canvas.Left is an attached property, so it needs the parenthesised path, and the targets
        ' must sit in a Canvas for the movement to show.
        Storyboard.SetTargetProperty(da, New PropertyPath("(Canvas.Left)"))

        Return da
    End Function

    ''' <summary>
    ''' Runs the animation only while the control is shown; Stop also drops the animated values, so
    ''' the elements return to their base positions.
    ''' </summary>
    Private Sub userControl_IsVisibleChanged(sender As Object, e As DependencyPropertyChangedEventArgs)
        Try
            If Me.IsVisible Then
                sb.Begin()
            Else
                sb.Stop()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub userControl_SizeChanged(sender As Object, e As SizeChangedEventArgs)
        Try
            ' Stops the old storyboard so it does not keep driving the elements with widths from
            ' before the resize.
            sb.Stop()
        Catch ex As Exception
        End Try
        sb = New Storyboard()
        Dim w As Double = root.ActualWidth
        Dim wEllipse As Double = w / 3
        Dim wMidLeft As Double = (w - wEllipse) / 2
        sb.Children.Add(EllipseAnimation(wMidLeft, wMidLeft + wEllipse, w, TimeSpan.FromSeconds(0), Me.e1))
        sb.Children.Add(EllipseAnimation(wMidLeft, wMidLeft + wEllipse, w, TimeSpan.FromSeconds(0.2), Me.e2))
        sb.Children.Add(EllipseAnimation(wMidLeft, wMidLeft + wEllipse, w, TimeSpan.FromSeconds(0.4), Me.e3))
        sb.Children.Add(EllipseAnimation(wMidLeft, wMidLeft + wEllipse, w, TimeSpan.FromSeconds(0.6), Me.e4))
        sb.Children.Add(EllipseAnimation(wMidLeft, wMidLeft + wEllipse, w, TimeSpan.FromSeconds(0.8), Me.e5))
        sb.Children.Add(EllipseAnimation(wMidLeft, wMidLeft + wEllipse, w, TimeSpan.FromSeconds(1), Me.e6))
        sb.RepeatBehavior = RepeatBehavior.Forever

        ' When the control is hidden, the visibility handler starts the new storyboard later.
        If Me.IsVisible Then
            sb.Begin()
        End If
    End Sub
End Class
