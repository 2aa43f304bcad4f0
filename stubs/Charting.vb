' Stand-in for the Chart control (System.Windows.Forms.DataVisualization), which Mono does not
' implement. It keeps the points of each series and draws each series as a line across the
' control, scaled between the first chart area's AxisY Minimum and Maximum.
Imports System.Collections.Generic
Imports System.Collections.ObjectModel
Imports System.Drawing
Imports System.Windows.Forms

Namespace System.Windows.Forms.DataVisualization.Charting

    Public Enum ChartColorPalette
        None
        Bright
    End Enum

    Public Enum SeriesChartType
        Spline
    End Enum

    Public Enum AxisType
        Primary
    End Enum

    Public Enum ChartValueType
        Int32
    End Enum

    Public Enum AxisEnabled
        Auto
        [True]
        [False]
    End Enum

    Public Enum IntervalAutoMode
        FixedCount
        VariableCount
    End Enum

    Public Class Chart
        Inherits Control

        Public ReadOnly Property Series As SeriesCollection
        Public ReadOnly Property ChartAreas As New Collection(Of ChartArea)
        Public Property Palette As ChartColorPalette

        Public Sub New()
            Series = New SeriesCollection(Me)
            DoubleBuffered = True
            BackColor = Color.White
        End Sub

        ''' <summary>
        ''' Does nothing in this stub, unlike Chart, where it recalculates the automatic axis
        ''' values.
        ''' </summary>
        Public Sub ResetAutoValues()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            If ChartAreas.Count = 0 Then Return
            Dim osaY As Axis = ChartAreas(0).AxisY
            Dim boje() As Color = {Color.Green, Color.Blue, Color.Purple, Color.Orange}
            For s As Integer = 0 To Series.Count - 1
                Dim tacke As DataPointCollection = Series(s).Points
                ' While Minimum and Maximum are left at zero, nothing is drawn here, whereas Chart
                ' scales an unset axis from the data.
                If tacke.Count < 2 OrElse osaY.Maximum <= osaY.Minimum Then Continue For
                Dim linija(tacke.Count - 1) As PointF
                For i As Integer = 0 To tacke.Count - 1
                    linija(i) = New PointF(CSng(i * (Width - 1) / (tacke.Count - 1)),
                                           CSng((Height - 1) * (osaY.Maximum - tacke(i)) / (osaY.Maximum - osaY.Minimum)))
                Next
                Using olovka As New Pen(boje(s Mod boje.Length), 2)
                    e.Graphics.DrawLines(olovka, linija)
                End Using
            Next
        End Sub
    End Class

    Public Class SeriesCollection
        Inherits Collection(Of Series)

        Private ReadOnly Dijagram As Chart

        Friend Sub New(ByVal dijagram As Chart)
            Me.Dijagram = dijagram
        End Sub

        ''' <summary>
        ''' The name is ignored here, unlike Chart, which gives the new series that name.
        ''' </summary>
        Public Overloads Function Add(ByVal name As String) As Series
            Dim novi As New Series(Dijagram)
            Add(novi)
            Return novi
        End Function
    End Class

    Public Class Series
        Public Property ChartType As SeriesChartType
        Public Property YAxisType As AxisType
        Public Property YValueType As ChartValueType
        Public Property IsXValueIndexed As Boolean
        Public ReadOnly Property Points As DataPointCollection

        Friend Sub New(ByVal dijagram As Chart)
            Points = New DataPointCollection(dijagram)
        End Sub
    End Class

    Public Class DataPointCollection
        Inherits List(Of Double)

        Private ReadOnly Dijagram As Chart

        Friend Sub New(ByVal dijagram As Chart)
            Me.Dijagram = dijagram
        End Sub

        Public Sub AddY(ByVal yValue As Double)
            Add(yValue)
            Dijagram.Invalidate()
        End Sub
    End Class

    Public Class ChartArea
        Public ReadOnly Property Name As String
        Public ReadOnly Property AxisX As New Axis
        Public ReadOnly Property AxisY As New Axis

        Public Sub New(ByVal name As String)
            Me.Name = name
        End Sub
    End Class

    Public Class Axis
        Public Property Minimum As Double
        Public Property Maximum As Double
        Public Property Enabled As AxisEnabled
        Public Property Title As String
        Public Property IntervalAutoMode As IntervalAutoMode
    End Class

End Namespace
