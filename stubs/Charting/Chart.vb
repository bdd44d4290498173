' STAND-IN for the charting members of the .NET Framework's System.Windows.Forms.DataVisualization
' that Dibuja_Grafico calls, and no others. Mono's assembly of that name is unimplemented, so this
' one is referenced in its place when the program is not built on Windows. Chart draws each
' series' points as lines on its axis (primary on the left, secondary on the right) with the
' points' axis labels below and the legend's names at the bottom; SaveImage saves that drawing.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Drawing.Imaging
Imports System.Windows.Forms

Namespace System.Windows.Forms.DataVisualization.Charting

    Public Enum IntervalAutoMode
        FixedCount
        VariableCount
    End Enum

    Public Enum DateTimeIntervalType
        Auto
        Hours
    End Enum

    Public Enum Docking
        Top
        Bottom
    End Enum

    Public Enum LegendStyle
        Column
        Row
    End Enum

    Public Enum SeriesChartType
        Line
    End Enum

    Public Enum AxisType
        Primary
        Secondary
    End Enum

    ''' <summary>
    ''' Its interval settings are stored but never read when drawing, unlike the library, where they
    ''' set the X axis label spacing.
    ''' </summary>
    Public Class Axis
        Public Property IntervalAutoMode As IntervalAutoMode
        Public Property IntervalOffsetType As DateTimeIntervalType
        Public Property IntervalType As DateTimeIntervalType
    End Class

    Public Class ChartArea
        Public Property Name As String
        Public Property BackColor As Color = Color.White
        Public Property AxisX As New Axis
    End Class

    ''' <summary>
    ''' Alignment, Docking and LegendStyle are ignored: the legend is always one bottom row, unlike
    ''' the library, which places it by them.
    ''' </summary>
    Public Class Legend
        Public Property Name As String
        Public Property Alignment As StringAlignment
        Public Property Docking As Docking
        Public Property LegendStyle As LegendStyle
    End Class

    Public Class DataPoint
        Public Property YValue As Double
        Public Property AxisLabel As String = ""
    End Class

    Public Class DataPointCollection
        Inherits Collection(Of DataPoint)

        ''' <summary>
        ''' This AddY returns nothing, unlike the library's, which returns the index of the point it
        ''' adds.
        ''' </summary>
        Public Sub AddY(ByVal yValue As Double)
            Add(New DataPoint With {.YValue = yValue})
        End Sub
    End Class

    Public Class Series
        Public Property Name As String
        Public Property ChartArea As String
        Public Property ChartType As SeriesChartType
        Public Property Color As Color = Color.Black
        Public Property Legend As String
        Public Property LegendText As String = ""
        Public Property YAxisType As AxisType
        ''' <summary>
        ''' Only stored: points here hold one Y value each, unlike the library, where this sets how
        ''' many each point carries.
        ''' </summary>
        Public Property YValuesPerPoint As Integer = 1
        Public Property BorderWidth As Integer = 1
        Public ReadOnly Property Points As New DataPointCollection
    End Class

    Public Class Chart
        Inherits Control
        Implements ISupportInitialize

        Public ReadOnly Property ChartAreas As New Collection(Of ChartArea)
        Public ReadOnly Property Legends As New Collection(Of Legend)
        Public ReadOnly Property Series As New Collection(Of Series)

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Public Sub SaveImage(ByVal imageFileName As String, ByVal format As ImageFormat)
            Using imagen As New Bitmap(Math.Max(Width, 1), Math.Max(Height, 1))
                Using g As Graphics = Graphics.FromImage(imagen)
                    Dibuja(g)
                End Using
                ' Through a managed stream, so that the program's "\" paths are mapped as for its other files.
                Using fichero As New IO.FileStream(imageFileName, IO.FileMode.Create)
                    imagen.Save(fichero, format)
                End Using
            End Using
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dibuja(e.Graphics)
        End Sub

        Private Sub Dibuja(ByVal g As Graphics)
            g.Clear(Color.White)
            Dim fila As Integer = Font.Height + 4
            Dim area As New Rectangle(50, 10, Width - 100, Height - 30 - 2 * fila)
            If area.Width < 10 OrElse area.Height < 10 Then Return
            ' Only the first area's colour is read and all series share one plot whatever their
            ' ChartArea, unlike the library, which draws each area apart.
            Using fondo As New SolidBrush(If(ChartAreas.Count > 0, ChartAreas(0).BackColor, Color.White))
                g.FillRectangle(fondo, area)
            End Using
            g.DrawRectangle(Pens.Gray, area)

            Dim puntos As Integer = 0
            For Each s As Series In Series
                puntos = Math.Max(puntos, s.Points.Count)
            Next
            For Each eje As AxisType In {AxisType.Primary, AxisType.Secondary}
                Dim min As Double = Double.MaxValue, max As Double = Double.MinValue
                For Each s As Series In Series
                    If s.YAxisType = eje Then
                        For Each p As DataPoint In s.Points
                            min = Math.Min(min, p.YValue)
                            max = Math.Max(max, p.YValue)
                        Next
                    End If
                Next
                If min > max Then Continue For
                If max - min < 0.000001 Then
                    min -= 1
                    max += 1
                End If
                Dim xEje As Integer = If(eje = AxisType.Primary, 2, area.Right + 4)
                g.DrawString(max.ToString("0.#"), Font, Brushes.Black, xEje, area.Top)
                g.DrawString(min.ToString("0.#"), Font, Brushes.Black, xEje, area.Bottom - fila)
                For Each s As Series In Series
                    If s.YAxisType <> eje OrElse s.Points.Count = 0 Then Continue For
                    Dim linea(s.Points.Count - 1) As PointF
                    For i As Integer = 0 To s.Points.Count - 1
                        linea(i) = New PointF(CSng(area.Left + area.Width * i / Math.Max(puntos - 1, 1)),
                                              CSng(area.Bottom - area.Height * (s.Points(i).YValue - min) / (max - min)))
                    Next
                    Using lapiz As New Pen(s.Color, s.BorderWidth)
                        If linea.Length > 1 Then g.DrawLines(lapiz, linea) Else g.DrawEllipse(lapiz, linea(0).X - 2, linea(0).Y - 2, 4, 4)
                    End Using
                Next
            Next

            ' Etiquetas del eje X: las de la serie con más puntos, tantas como quepan.
            For Each s As Series In Series
                If s.Points.Count <> puntos OrElse puntos = 0 Then Continue For
                Dim paso As Integer = Math.Max(1, CInt(Math.Ceiling(puntos * 70 / area.Width)))
                For i As Integer = 0 To puntos - 1 Step paso
                    g.DrawString(s.Points(i).AxisLabel, Font, Brushes.Black, CSng(area.Left + area.Width * i / Math.Max(puntos - 1, 1) - 20), area.Bottom + 2)
                Next
                Exit For
            Next

            ' Leyenda: una fila con el color y el nombre de cada serie.
            Dim x As Single = area.Left
            For Each s As Series In Series
                Dim texto As String = If(s.LegendText <> "", s.LegendText, s.Name)
                Using pincel As New SolidBrush(s.Color)
                    g.FillRectangle(pincel, x, Height - fila - 4 + 3, 12, 8)
                End Using
                g.DrawString(texto, Font, Brushes.Black, x + 14, Height - fila - 4)
                x += 20 + g.MeasureString(texto, Font).Width
            Next
        End Sub
    End Class

End Namespace
