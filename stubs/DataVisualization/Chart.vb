' Stand-in for the Chart control of System.Windows.Forms.DataVisualization (Mono's own throws
' NotImplementedException). It holds only the members ftPhotometer uses and draws through ZedGraph.

Imports System.Collections.ObjectModel
Imports System.ComponentModel

Public Enum SeriesChartType
    Point = 0
    Line = 3
End Enum

Public Enum Docking
    Bottom = 2
End Enum

Public Class ChartNamedElement
    Public Property Name As String
End Class

Public Class ChartElementCollection(Of T)
    Inherits Collection(Of T)

    Public Event Changed As EventHandler

    Protected Overrides Sub InsertItem(index As Integer, item As T)
        MyBase.InsertItem(index, item)
        RaiseEvent Changed(item, EventArgs.Empty)
    End Sub

    Protected Overrides Sub ClearItems()
        MyBase.ClearItems()
        RaiseEvent Changed(Me, EventArgs.Empty)
    End Sub
End Class

Public Class NamedCollection(Of T As ChartNamedElement)
    Inherits ChartElementCollection(Of T)

    Default Public Overloads ReadOnly Property Item(name As String) As T
        Get
            For Each element As T In Me
                If element.Name = name Then Return element
            Next
            Throw New ArgumentException("No chart element named " & name)
        End Get
    End Property
End Class

Public Class LabelStyle
    Public Property Format As String
End Class

Public Class Axis
    Public Property Title As String
    Public Property TitleFont As Font
    Public Property LabelStyle As New LabelStyle
    Public Property LabelAutoFitMinFontSize As Integer
    Public Property LabelAutoFitMaxFontSize As Integer
End Class

Public Class ChartArea
    Inherits ChartNamedElement
    Public Property AxisX As New Axis
    Public Property AxisY As New Axis
End Class

Public Class Legend
    Inherits ChartNamedElement
    Public Property Docking As Docking
    Public Property Font As Font
    Public Property IsTextAutoFit As Boolean
    Public Property AutoFitMinFontSize As Integer
End Class

Public Class DataPoint
    Public Property XValue As Double
    Public Property YValues As Double()
End Class

Public Class DataPointCollection
    Inherits ChartElementCollection(Of DataPoint)

    Public Sub AddXY(xValue As Double, yValue As Double)
        Add(New DataPoint With {.XValue = xValue, .YValues = {yValue}})
    End Sub
End Class

Public Class Series
    Inherits ChartNamedElement
    Public Property ChartArea As String
    Public Property ChartType As SeriesChartType
    Public Property Legend As String
    Public Property MarkerSize As Integer = 5
    Public ReadOnly Property Points As New DataPointCollection
End Class

Public Class Chart
    Inherits Control
    Implements ISupportInitialize

    Private Shared ReadOnly Palette As Color() = {Color.RoyalBlue, Color.Orange, Color.Crimson}

    Public ReadOnly Property ChartAreas As New NamedCollection(Of ChartArea)
    Public ReadOnly Property Legends As New NamedCollection(Of Legend)
    Public ReadOnly Property Series As New NamedCollection(Of Series)

    Public Sub New()
        SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.AllPaintingInWmPaint, True)
        BackColor = Color.White
        AddHandler Series.Changed, AddressOf SeriesAdded
    End Sub

    Public Sub BeginInit() Implements ISupportInitialize.BeginInit
    End Sub

    Public Sub EndInit() Implements ISupportInitialize.EndInit
        Invalidate()
    End Sub

    Private Sub SeriesAdded(sender As Object, e As EventArgs)
        If TypeOf sender Is Series Then AddHandler CType(sender, Series).Points.Changed, Sub() Invalidate()
        Invalidate()
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        Render(e.Graphics, ClientRectangle)
    End Sub

    ''' <summary>Draws the same picture as on screen, at the control's size, into targetBounds.</summary>
    Public Shadows Sub DrawToBitmap(bitmap As Bitmap, targetBounds As Rectangle)
        Using g As Graphics = Graphics.FromImage(bitmap)
            g.SetClip(targetBounds)
            g.Clear(BackColor)
            Render(g, New Rectangle(targetBounds.Location, Size))
        End Using
    End Sub

    Private Sub Render(g As Graphics, bounds As Rectangle)
        If bounds.Width < 20 OrElse bounds.Height < 20 Then Return
        Dim pane As New ZedGraph.GraphPane(bounds, "", "", "")
        pane.IsFontsScaled = False
        pane.Title.IsVisible = False
        pane.Border.IsVisible = False
        pane.Fill = New ZedGraph.Fill(BackColor)
        pane.Chart.Fill = New ZedGraph.Fill(BackColor)
        If ChartAreas.Count > 0 Then
            SetAxis(pane.XAxis, ChartAreas(0).AxisX)
            SetAxis(pane.YAxis, ChartAreas(0).AxisY)
        End If
        pane.Legend.Position = ZedGraph.LegendPos.Bottom
        pane.Legend.Border.IsVisible = False
        If Legends.Count > 0 AndAlso Legends(0).Font IsNot Nothing Then pane.Legend.FontSpec.Size = Legends(0).Font.Size
        For i As Integer = 0 To Series.Count - 1
            Dim s As Series = Series(i)
            Dim list As New ZedGraph.PointPairList
            For Each p As DataPoint In s.Points
                list.Add(p.XValue, p.YValues(0))
            Next
            Dim colour As Color = Palette(i Mod Palette.Length)
            If s.ChartType = SeriesChartType.Point Then
                Dim curve = pane.AddCurve(s.Name, list, colour, ZedGraph.SymbolType.Circle)
                curve.Line.IsVisible = False
                curve.Symbol.Size = s.MarkerSize
                curve.Symbol.Fill = New ZedGraph.Fill(colour)
            Else
                pane.AddCurve(s.Name, list, colour, ZedGraph.SymbolType.None).Line.Width = 2
            End If
        Next
        pane.AxisChange(g)
        pane.Draw(g)
    End Sub

    Private Shared Sub SetAxis(target As ZedGraph.Axis, source As Axis)
        target.Title.Text = source.Title
        If source.TitleFont IsNot Nothing Then target.Title.FontSpec.Size = source.TitleFont.Size
        If source.LabelAutoFitMinFontSize > 0 Then target.Scale.FontSpec.Size = source.LabelAutoFitMinFontSize
        If Not String.IsNullOrEmpty(source.LabelStyle.Format) Then target.Scale.Format = source.LabelStyle.Format
    End Sub
End Class
