Namespace Global.FMergeControls

    ''' <summary>
    ''' A link label in the family's style: the forms handle its Click.
    ''' </summary>
    Public Class FMerge_LinkLabel
        Inherits System.Windows.Forms.LinkLabel
    End Class

    ''' <summary>
    ''' The loading indicator shown while a report is prepared: a ring of segments in which the
    ''' active segment runs round, trailed by TransistionSegment segments in TransistionSegmentColour.
    ''' It animates by itself from the moment it is shown until it is disposed.
    ''' </summary>
    Public Class FMergeLoad
        Inherits System.Windows.Forms.Control

        Private Const intSegments As Integer = 12
        Private WithEvents tmrSpin As New System.Windows.Forms.Timer With {.Interval = 80}
        Private intPosition As Integer

        Public Property ActiveSegmentColour As Color = Color.DarkBlue
        Public Property TransistionSegmentColour As Color = Color.RoyalBlue
        Public Property InactiveSegmentColour As Color = Color.LightGray
        Public Property TransistionSegment As Integer = 5
        Public Property BehindTransistionSegmentIsActive As Boolean = True

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint Or ControlStyles.SupportsTransparentBackColor, True)
            BackColor = Color.Transparent
        End Sub

        ''' <summary>The segment now drawn in the active colour (0 to 11).</summary>
        Public ReadOnly Property Position As Integer
            Get
                Return intPosition
            End Get
        End Property

        ''' <summary>The colour of segment intIndex at the present position.</summary>
        Public Function SegmentColour(ByVal intIndex As Integer) As Color
            Dim intBehind As Integer = (intPosition - intIndex + intSegments) Mod intSegments
            If intBehind = 0 Then Return ActiveSegmentColour
            If intBehind <= TransistionSegment Then Return TransistionSegmentColour
            Return If(BehindTransistionSegmentIsActive, ActiveSegmentColour, InactiveSegmentColour)
        End Function

        Public Sub StepForward()
            intPosition = (intPosition + 1) Mod intSegments
            Invalidate()
        End Sub

        Protected Overrides Sub OnVisibleChanged(ByVal e As EventArgs)
            MyBase.OnVisibleChanged(e)
            tmrSpin.Enabled = Visible
        End Sub

        Private Sub tmrSpin_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrSpin.Tick
            StepForward()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            Dim sngRadius As Single = Math.Min(Width, Height) / 2.0F
            Dim ptCentre As New PointF(Width / 2.0F, Height / 2.0F)
            For intIndex As Integer = 0 To intSegments - 1
                Dim dblAngle As Double = intIndex * 2 * Math.PI / intSegments - Math.PI / 2
                Using penSegment As New Pen(SegmentColour(intIndex), Math.Max(2.0F, sngRadius / 5))
                    penSegment.StartCap = Drawing2D.LineCap.Round
                    penSegment.EndCap = Drawing2D.LineCap.Round
                    e.Graphics.DrawLine(penSegment, _
                        ptCentre.X + CSng(Math.Cos(dblAngle)) * sngRadius * 0.45F, ptCentre.Y + CSng(Math.Sin(dblAngle)) * sngRadius * 0.45F, _
                        ptCentre.X + CSng(Math.Cos(dblAngle)) * sngRadius * 0.85F, ptCentre.Y + CSng(Math.Sin(dblAngle)) * sngRadius * 0.85F)
                End Using
            Next
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then tmrSpin.Dispose()
            MyBase.Dispose(disposing)
        End Sub

    End Class

End Namespace

Namespace Global.DralaNorControls

    ''' <summary>The same loading indicator under the DralaNor name.</summary>
    Public Class DralaNorLoad
        Inherits FMergeControls.FMergeLoad
    End Class

    ''' <summary>The family's panel (TeldeVia_Panel) under the DralaNor name.</summary>
    Public Class DralanorPanel
        Inherits LorviRix.TeldeVia_Panel
    End Class

End Namespace
