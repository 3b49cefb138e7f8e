' Stand-in for the chart library PCLinkMSChart: the drawing shared by every chart (GDI+ only).
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Globalization
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Windows.Forms

Namespace PCLinkMSChart

    Friend Enum PlotMode
        ByDate = 0
        ByTime = 1
        ByWeek = 2
    End Enum

    Friend Structure XY
        Public X As Double
        Public Y As Double
        Public Sub New(ByVal x As Double, ByVal y As Double)
            Me.X = x
            Me.Y = y
        End Sub
    End Structure

    ''' <summary>One reading ready to plot: series index (slot, or 0 sys / 1 dia / 2 pulse), value, parsed date and time.</summary>
    Friend Class ChartPoint
        Public Series As Integer
        Public Value As Double
        Public HasDate As Boolean
        Public Day As Date          ' date plus time of day when the time parsed
        Public HasTime As Boolean
        Public Hours As Double      ' time of day in hours
    End Class

    Friend Class PlotSeries
        Public Name As String       ' Nothing = not in the legend
        Public Color As Color
        Public Lines As Boolean
        Public Markers As Boolean = True
        Public IsAverage As Boolean ' dashed line, square markers
        Public Points As New List(Of XY)
    End Class

    Friend Class PlotBand
        Public Lo As Double
        Public Hi As Double
        Public Label As String
        Public Color As Color
    End Class

    Friend Class PlotModel
        Public XMin As Double = 0
        Public XMax As Double = 1
        Public XTicks As New List(Of KeyValuePair(Of Double, String))
        Public Series As New List(Of PlotSeries)
        Public Bands As New List(Of PlotBand)
    End Class

    ''' <summary>
    ''' Common base of the charts: a UserControl that draws a PlotModel built by the derived class,
    ''' on screen (OnPaint) or into a bitmap (getImage). Not meant to be used directly.
    ''' </summary>
    Public MustInherit Class ChartBase
        Inherits UserControl

        Private Shared ReadOnly Palette As Color() = {Color.RoyalBlue, Color.DarkOrange, Color.ForestGreen, Color.MediumPurple, Color.Crimson, Color.Teal}
        Private Shared ReadOnly ImageSize As New Size(684, 395)

        Friend m_DateFormat As String
        Friend m_TimeFormat As String
        Friend m_Colors As Color()
        Friend m_SeriesNames As String() = New String() {}
        Friend m_DefaultNames As String() = New String() {}
        Friend m_XTitle As String
        Friend m_YTitle As String
        Friend m_Title As String
        Friend m_UnitText As String
        Friend m_AverageName As String
        Friend m_WeekList As List(Of String)
        Friend m_Target1 As PlotBand
        Friend m_Target2 As PlotBand
        Friend m_HasRange As Boolean
        Friend m_From As Date
        Friend m_To As Date

        Friend Sub New(ByVal dateFormat As String, ByVal timeFormat As String, ByVal colors As Color())
            m_DateFormat = dateFormat
            m_TimeFormat = timeFormat
            m_Colors = colors
            DoubleBuffered = True
            ResizeRedraw = True
            BackColor = Color.White
            Size = ImageSize
        End Sub

        ''' <summary>The derived chart turns its data into series, axis and bands.</summary>
        Friend MustOverride Function BuildModel() As PlotModel

#Region "Members shared by all charts"
        ''' <summary>Legend names of the series (slots Gen, AC, PC; for BP: sys, dia, pulse).</summary>
        Public Sub setSlotName(ByVal names As String())
            m_SeriesNames = If(names, New String() {})
        End Sub

        Public Sub setSlotName(ByVal name1 As String, ByVal name2 As String, ByVal name3 As String)
            setSlotName(New String() {name1, name2, name3})
        End Sub

        ''' <summary>Axis titles. The numeric arguments are accepted and ignored.</summary>
        Public Sub setAxisTitle(ByVal xTitle As String, ByVal x1 As Integer, ByVal x2 As Integer, ByVal x3 As Integer, ByVal x4 As Integer,
                                ByVal yTitle As String, ByVal y1 As Integer, ByVal y2 As Integer, ByVal y3 As Integer, ByVal y4 As Integer)
            m_XTitle = xTitle
            m_YTitle = yTitle
        End Sub

        ''' <summary>Target band of the (first) parameter. The bounds may come in either order; 0 and 0 means none.</summary>
        Public Sub setPara1TargetRange(ByVal first As Single, ByVal second As Single, ByVal label As String)
            m_Target1 = MakeBand(first, second, label, Color.FromArgb(60, 40, 170, 60))
        End Sub

        ''' <summary>Draws the chart (on screen at the next paint). Never throws.</summary>
        Public Sub showChart()
            Try
                Invalidate()
            Catch
            End Try
        End Sub

        ''' <summary>The chart as PNG bytes, drawn off-screen at the control's size (684x395 when it has none). Nothing if drawing failed.</summary>
        Public Function getImage() As Byte()
            Try
                Dim w As Integer = If(Width > 0, Width, ImageSize.Width)
                Dim h As Integer = If(Height > 0, Height, ImageSize.Height)
                Using bmp As New Bitmap(w, h)
                    Using g As Graphics = Graphics.FromImage(bmp)
                        Render(g, w, h)
                    End Using
                    Using ms As New MemoryStream()
                        bmp.Save(ms, ImageFormat.Png)
                        Return ms.ToArray()
                    End Using
                End Using
            Catch
                Return Nothing
            End Try
        End Function
#End Region

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Render(e.Graphics, ClientSize.Width, ClientSize.Height)
        End Sub

#Region "Helpers for the derived charts"
        Friend Shared Function MakeBand(ByVal first As Single, ByVal second As Single, ByVal label As String, ByVal c As Color) As PlotBand
            If Single.IsNaN(first) OrElse Single.IsNaN(second) OrElse Single.IsInfinity(first) OrElse Single.IsInfinity(second) Then Return Nothing
            If first = 0 AndAlso second = 0 Then Return Nothing
            Return New PlotBand With {.Lo = Math.Min(first, second), .Hi = Math.Max(first, second), .Label = label, .Color = c}
        End Function

        Friend Sub SetRange(ByVal dFrom As Date, ByVal dTo As Date)
            m_From = dFrom
            m_To = dTo
            m_HasRange = True
        End Sub

        ''' <summary>Adds a reading to the list when the value is finite and its date or time parses.</summary>
        Friend Sub AddPoint(ByVal list As List(Of ChartPoint), ByVal series As Integer, ByVal value As Single, ByVal sDate As String, ByVal sTime As String)
            If Single.IsNaN(value) OrElse Single.IsInfinity(value) Then Return
            Dim p As New ChartPoint With {.Series = series, .Value = value}
            p.HasDate = ParseDate(sDate, p.Day)
            p.HasTime = ParseTime(sTime, p.Hours)
            If p.HasDate AndAlso p.HasTime Then p.Day = p.Day.AddHours(p.Hours)
            If p.HasDate OrElse p.HasTime Then list.Add(p)
        End Sub

        ''' <summary>
        ''' Reads back a date written with the constructor's date format: first as the program
        ''' writes it (format lower-cased, yyyy/mm/dd replaced), then as a .NET format, then loosely.
        ''' </summary>
        Friend Function ParseDate(ByVal s As String, ByRef d As Date) As Boolean
            If String.IsNullOrEmpty(s) Then Return False
            s = s.Trim()
            For Each f As String In New String() {If(m_DateFormat, "").ToLowerInvariant().Replace("mm", "MM"), m_DateFormat}
                If Not String.IsNullOrEmpty(f) AndAlso Date.TryParseExact(s, f, CultureInfo.InvariantCulture, DateTimeStyles.AllowWhiteSpaces, d) Then
                    d = d.Date
                    Return True
                End If
            Next
            If Date.TryParse(s, CultureInfo.InvariantCulture, DateTimeStyles.AllowWhiteSpaces, d) OrElse Date.TryParse(s, d) Then
                d = d.Date
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Reads back a time written with the constructor's time format (the program writes hh as
        ''' the 0-23 hour), then as a .NET format, then as the first two numbers; gives hours.
        ''' </summary>
        Friend Function ParseTime(ByVal s As String, ByRef hours As Double) As Boolean
            If String.IsNullOrEmpty(s) Then Return False
            s = s.Trim()
            Dim d As Date
            For Each f As String In New String() {If(m_TimeFormat, "").ToLowerInvariant().Replace("hh", "HH"), m_TimeFormat}
                If Not String.IsNullOrEmpty(f) AndAlso Date.TryParseExact(s, f, CultureInfo.InvariantCulture, DateTimeStyles.AllowWhiteSpaces, d) Then
                    hours = d.TimeOfDay.TotalHours
                    Return True
                End If
            Next
            Dim mt As Match = Regex.Match(s, "(\d{1,2})\D+(\d{1,2})")
            If mt.Success Then
                Dim hh As Integer = Integer.Parse(mt.Groups(1).Value)
                Dim mi As Integer = Integer.Parse(mt.Groups(2).Value)
                If hh < 24 AndAlso mi < 60 Then
                    hours = hh + mi / 60.0
                    Return True
                End If
            End If
            Return False
        End Function

        ''' <summary>Writes a date the way the program does: format lower-cased, then yyyy, mm, dd replaced.</summary>
        Friend Function FormatDate(ByVal d As Date) As String
            If String.IsNullOrEmpty(m_DateFormat) Then Return d.ToString("yyyy/MM/dd", CultureInfo.InvariantCulture)
            Return m_DateFormat.ToLowerInvariant().Replace("yyyy", d.Year.ToString("0000")).Replace("mm", d.Month.ToString("00")).Replace("dd", d.Day.ToString("00"))
        End Function

        Friend Function FormatTime(ByVal hour As Integer) As String
            If String.IsNullOrEmpty(m_TimeFormat) Then Return hour.ToString("00") & ":00"
            Return m_TimeFormat.ToLowerInvariant().Replace("hh", hour.ToString("00")).Replace("mm", "00")
        End Function

        Friend Function SeriesName(ByVal i As Integer) As String
            If i < m_SeriesNames.Length AndAlso Not String.IsNullOrEmpty(m_SeriesNames(i)) Then Return m_SeriesNames(i)
            If i < m_DefaultNames.Length Then Return m_DefaultNames(i)
            Return "Series " & (i + 1).ToString()
        End Function

        Friend Function SeriesColor(ByVal i As Integer) As Color
            If m_Colors IsNot Nothing AndAlso i < m_Colors.Length AndAlso m_Colors(i).A > 0 Then Return m_Colors(i)
            Return Palette(i Mod Palette.Length)
        End Function

        Private Function WeekLabel(ByVal i As Integer) As String
            If m_WeekList IsNot Nothing AndAlso i < m_WeekList.Count AndAlso Not String.IsNullOrEmpty(m_WeekList(i)) Then Return m_WeekList(i)
            Return CultureInfo.CurrentCulture.DateTimeFormat.GetAbbreviatedDayName(CType((i + 1) Mod 7, DayOfWeek))
        End Function

        ''' <summary>
        ''' Builds the plot of the points: by date (m_From..m_To after ExeQuery, else the data's
        ''' dates), by time of day (0-24 h, average per hour) or by weekday (Monday..Sunday, average
        ''' per day). visible(i) says which series are shown; the average is one line over all shown
        ''' series, or one per series (avgPerSeries).
        ''' </summary>
        Friend Function MakeModel(ByVal mode As PlotMode, ByVal pts As List(Of ChartPoint), ByVal visible As Boolean(), ByVal avgPerSeries As Boolean) As PlotModel
            Dim m As New PlotModel()
            Dim n As Integer = visible.Length
            Dim ser(n - 1) As PlotSeries
            Dim shown As New List(Of Integer)
            For i As Integer = 0 To n - 1
                ser(i) = New PlotSeries With {.Name = SeriesName(i), .Color = SeriesColor(i), .Lines = (mode = PlotMode.ByDate)}
                If visible(i) Then shown.Add(i)
            Next

            Select Case mode
                Case PlotMode.ByDate
                    Dim d1 As Date = m_From, d2 As Date = m_To
                    If Not m_HasRange Then
                        Dim dated As List(Of ChartPoint) = pts.FindAll(Function(p) p.HasDate)
                        If dated.Count > 0 Then
                            d1 = dated.Min(Function(p) p.Day)
                            d2 = dated.Max(Function(p) p.Day)
                        Else
                            d2 = Date.Now
                            d1 = d2.AddMonths(-1)
                        End If
                    End If
                    If d2 < d1 Then
                        Dim t As Date = d1 : d1 = d2 : d2 = t
                    End If
                    d1 = d1.Date
                    d2 = d2.Date.AddDays(1)
                    m.XMin = d1.ToOADate()
                    m.XMax = d2.ToOADate()
                    Dim span As Double = m.XMax - m.XMin
                    Dim stepDays As Integer = 365
                    For Each s As Integer In New Integer() {1, 2, 3, 7, 14, 28, 56, 91, 182}
                        If span / s <= 8 Then
                            stepDays = s
                            Exit For
                        End If
                    Next
                    Dim k As Integer = 0
                    While d1.AddDays(k) <= d2 AndAlso k < 100000
                        m.XTicks.Add(New KeyValuePair(Of Double, String)(d1.AddDays(k).ToOADate(), FormatDate(d1.AddDays(k))))
                        k += stepDays
                    End While
                Case PlotMode.ByTime
                    m.XMin = 0
                    m.XMax = 24
                    For hh As Integer = 0 To 24 Step 3
                        m.XTicks.Add(New KeyValuePair(Of Double, String)(hh, FormatTime(hh Mod 24)))
                    Next
                Case Else
                    m.XMin = -0.5
                    m.XMax = 6.5
                    For i As Integer = 0 To 6
                        m.XTicks.Add(New KeyValuePair(Of Double, String)(i, WeekLabel(i)))
                    Next
            End Select

            ' Sums per bucket (hour or weekday); row n holds all shown series together.
            Dim nb As Integer = If(mode = PlotMode.ByTime, 24, 7)
            Dim sum(n, nb - 1) As Double
            Dim cnt(n, nb - 1) As Integer
            For Each p As ChartPoint In pts
                If p.Series < 0 OrElse p.Series >= n OrElse Not visible(p.Series) Then Continue For
                Dim x As Double
                Dim b As Integer = -1
                Select Case mode
                    Case PlotMode.ByDate
                        If Not p.HasDate Then Continue For
                        x = p.Day.ToOADate()
                        If x < m.XMin OrElse x >= m.XMax Then Continue For
                    Case PlotMode.ByTime
                        If Not p.HasTime Then Continue For
                        x = p.Hours
                        b = Math.Min(23, CInt(Math.Floor(x)))
                    Case Else
                        If Not p.HasDate Then Continue For
                        b = (CInt(p.Day.DayOfWeek) + 6) Mod 7
                        x = b + (shown.IndexOf(p.Series) - (shown.Count - 1) / 2.0) * 0.15
                End Select
                ser(p.Series).Points.Add(New XY(x, p.Value))
                If b >= 0 Then
                    sum(p.Series, b) += p.Value : cnt(p.Series, b) += 1
                    sum(n, b) += p.Value : cnt(n, b) += 1
                End If
            Next
            For Each i As Integer In shown
                ser(i).Points.Sort(Function(a, c) a.X.CompareTo(c.X))
                m.Series.Add(ser(i))
            Next

            If mode <> PlotMode.ByDate Then
                Dim avgName As String = If(String.IsNullOrEmpty(m_AverageName), "Average", m_AverageName)
                Dim rows As New List(Of Integer)
                If avgPerSeries Then rows.AddRange(shown) Else rows.Add(n)
                For Each r As Integer In rows
                    Dim a As New PlotSeries With {.Lines = True, .IsAverage = True,
                        .Name = If(avgPerSeries, Nothing, avgName), .Color = If(avgPerSeries, SeriesColor(r), Color.DimGray)}
                    For b As Integer = 0 To nb - 1
                        If cnt(r, b) > 0 Then a.Points.Add(New XY(If(mode = PlotMode.ByTime, b + 0.5, b), sum(r, b) / cnt(r, b)))
                    Next
                    m.Series.Add(a)
                Next
                If avgPerSeries Then m.Series.Add(New PlotSeries With {.Name = avgName, .Color = Color.DimGray, .Lines = True, .Markers = False, .IsAverage = True})
            End If

            If m_Target1 IsNot Nothing Then m.Bands.Add(m_Target1)
            If m_Target2 IsNot Nothing Then m.Bands.Add(m_Target2)
            Return m
        End Function
#End Region

#Region "Drawing"
        Private Sub Render(ByVal g As Graphics, ByVal w As Integer, ByVal h As Integer)
            Dim m As PlotModel = Nothing
            Try
                m = BuildModel()
            Catch
                m = Nothing
            End Try
            If m Is Nothing Then m = New PlotModel()
            Try
                Draw(g, w, h, m)
            Catch
            End Try
        End Sub

        Private Shared Function NiceStep(ByVal range As Double) As Double
            Dim raw As Double = range / 6
            Dim mag As Double = Math.Pow(10, Math.Floor(Math.Log10(raw)))
            Dim r As Double = raw / mag
            Return mag * If(r <= 1, 1, If(r <= 2, 2, If(r <= 2.5, 2.5, If(r <= 5, 5, 10))))
        End Function

        Private Sub Draw(ByVal g As Graphics, ByVal w As Integer, ByVal h As Integer, ByVal m As PlotModel)
            g.SmoothingMode = SmoothingMode.AntiAlias
            g.Clear(Color.White)
            If w < 60 OrElse h < 60 Then Return
            If Not (m.XMax > m.XMin) Then m.XMax = m.XMin + 1

            ' Value axis: every plotted value and target bound, padded and rounded to a nice step.
            Dim ys As New List(Of Double)
            For Each s As PlotSeries In m.Series
                For Each p As XY In s.Points
                    ys.Add(p.Y)
                Next
            Next
            For Each b As PlotBand In m.Bands
                ys.Add(b.Lo) : ys.Add(b.Hi)
            Next
            Dim lo As Double = 0, hi As Double = 10
            If ys.Count > 0 Then
                lo = ys.Min() : hi = ys.Max()
                Dim pad As Double = If(hi - lo < 0.000001, Math.Max(1, Math.Abs(hi) * 0.1), (hi - lo) * 0.08)
                Dim allPositive As Boolean = lo >= 0
                lo -= pad : hi += pad
                If allPositive AndAlso lo < 0 Then lo = 0
            End If
            Dim yStep As Double = NiceStep(hi - lo)
            Dim yMin As Double = Math.Floor(lo / yStep) * yStep
            Dim yMax As Double = Math.Ceiling(hi / yStep) * yStep
            If yMax <= yMin Then yMax = yMin + yStep
            Dim nY As Integer = CInt(Math.Round((yMax - yMin) / yStep))

            Using f As New Font(Me.Font.FontFamily, 8.25F), fb As New Font(Me.Font.FontFamily, 9.0F, FontStyle.Bold),
                  axisPen As New Pen(Color.Gray), gridPen As New Pen(Color.Gainsboro), textBrush As New SolidBrush(Color.Black)
                Dim lh As Integer = CInt(Math.Ceiling(f.GetHeight(g))) + 2
                Dim labelW As Single = 0
                For i As Integer = 0 To nY
                    labelW = Math.Max(labelW, g.MeasureString(YLabel(yMin + i * yStep), f).Width)
                Next
                Dim left As Integer = CInt(8 + lh + labelW + 4)
                Dim right As Integer = w - 16
                Dim top As Integer = 6

                ' Title and legend above the plot.
                If Not String.IsNullOrEmpty(m_Title) Then
                    g.DrawString(m_Title, fb, textBrush, left, top)
                    top += lh + 2
                End If
                Dim items As New List(Of Object)
                For Each s As PlotSeries In m.Series
                    If Not String.IsNullOrEmpty(s.Name) Then items.Add(s)
                Next
                For Each b As PlotBand In m.Bands
                    items.Add(b)
                Next
                Dim lx As Single = left
                If items.Count > 0 Then
                    For Each it As Object In items
                        Dim text As String = If(TypeOf it Is PlotSeries, DirectCast(it, PlotSeries).Name, If(DirectCast(it, PlotBand).Label, "Target"))
                        Dim iw As Single = 24 + g.MeasureString(text, f).Width + 12
                        If lx + iw > right AndAlso lx > left Then
                            lx = left : top += lh
                        End If
                        Dim cy As Single = top + lh / 2.0F
                        If TypeOf it Is PlotSeries Then
                            Dim s As PlotSeries = DirectCast(it, PlotSeries)
                            If s.Lines Then DrawLine(g, s, New PointF() {New PointF(lx, cy), New PointF(lx + 20, cy)})
                            If s.Markers Then DrawMarker(g, s, lx + 10, cy)
                        Else
                            Dim b As PlotBand = DirectCast(it, PlotBand)
                            Using br As New SolidBrush(b.Color), pn As New Pen(Color.FromArgb(255, b.Color))
                                g.FillRectangle(br, lx, cy - 5, 20, 10)
                                g.DrawRectangle(pn, lx, cy - 5, 20, 10)
                            End Using
                        End If
                        g.DrawString(text, f, textBrush, lx + 24, top + 1)
                        lx += iw
                    Next
                    top += lh + 4
                End If
                top += 4

                Dim bottom As Integer = h - (2 * lh + 12)
                If right - left < 20 OrElse bottom - top < 20 Then Return
                Dim plot As New Rectangle(left, top, right - left, bottom - top)
                Dim px As Func(Of Double, Single) = Function(x) CSng(plot.Left + (x - m.XMin) / (m.XMax - m.XMin) * plot.Width)
                Dim py As Func(Of Double, Single) = Function(y) CSng(plot.Bottom - (y - yMin) / (yMax - yMin) * plot.Height)

                ' Grid and tick labels.
                Using sfR As New StringFormat() With {.Alignment = StringAlignment.Far, .LineAlignment = StringAlignment.Center},
                      sfC As New StringFormat() With {.Alignment = StringAlignment.Center}
                    For i As Integer = 0 To nY
                        Dim v As Double = yMin + i * yStep
                        Dim yy As Single = py(v)
                        g.DrawLine(gridPen, plot.Left, yy, plot.Right, yy)
                        g.DrawString(YLabel(v), f, textBrush, plot.Left - 4, yy, sfR)
                    Next
                    Dim lastRight As Single = Single.MinValue
                    For Each t As KeyValuePair(Of Double, String) In m.XTicks
                        If t.Key < m.XMin - 0.000001 OrElse t.Key > m.XMax + 0.000001 Then Continue For
                        Dim xx As Single = px(t.Key)
                        g.DrawLine(gridPen, xx, plot.Top, xx, plot.Bottom)
                        g.DrawLine(axisPen, xx, plot.Bottom, xx, plot.Bottom + 4)
                        Dim tw As Single = g.MeasureString(t.Value, f).Width
                        If xx - tw / 2 > lastRight + 4 AndAlso xx - tw / 2 >= 0 AndAlso xx + tw / 2 <= w Then
                            g.DrawString(t.Value, f, textBrush, xx, plot.Bottom + 5, sfC)
                            lastRight = xx + tw / 2
                        End If
                    Next
                    If Not String.IsNullOrEmpty(m_XTitle) Then
                        g.DrawString(m_XTitle, f, textBrush, plot.Left + plot.Width / 2.0F, plot.Bottom + lh + 6, sfC)
                    End If
                    Dim yTitle As String = m_YTitle
                    If String.IsNullOrEmpty(yTitle) Then yTitle = If(String.IsNullOrEmpty(m_UnitText), m_Title, m_Title & " (" & m_UnitText & ")")
                    If Not String.IsNullOrEmpty(yTitle) Then
                        Dim st As GraphicsState = g.Save()
                        g.TranslateTransform(6, plot.Top + plot.Height / 2.0F)
                        g.RotateTransform(-90)
                        g.DrawString(yTitle, f, textBrush, 0, 0, sfC)
                        g.Restore(st)
                    End If
                End Using

                ' Target bands, then the series, clipped to the plot.
                g.SetClip(plot)
                For Each b As PlotBand In m.Bands
                    Dim y1 As Single = py(b.Hi), y2 As Single = py(b.Lo)
                    Using br As New SolidBrush(b.Color), pn As New Pen(Color.FromArgb(255, b.Color))
                        g.FillRectangle(br, plot.Left, y1, plot.Width, Math.Max(1.0F, y2 - y1))
                        g.DrawLine(pn, plot.Left, y1, plot.Right, y1)
                        g.DrawLine(pn, plot.Left, y2, plot.Right, y2)
                    End Using
                Next
                g.SetClip(Rectangle.Inflate(plot, 5, 5))
                For Each s As PlotSeries In m.Series
                    Dim pts As PointF() = s.Points.Select(Function(p) New PointF(px(p.X), py(p.Y))).ToArray()
                    If s.Lines AndAlso pts.Length > 1 Then DrawLine(g, s, pts)
                    If s.Markers Then
                        For Each p As PointF In pts
                            DrawMarker(g, s, p.X, p.Y)
                        Next
                    End If
                Next
                g.ResetClip()
                g.DrawRectangle(axisPen, plot)
            End Using
        End Sub

        Private Shared Function YLabel(ByVal v As Double) As String
            Return Math.Round(v, 6).ToString("0.###", CultureInfo.CurrentCulture)
        End Function

        Private Shared Sub DrawLine(ByVal g As Graphics, ByVal s As PlotSeries, ByVal pts As PointF())
            Using pn As New Pen(s.Color, If(s.IsAverage, 2.0F, 1.2F))
                If s.IsAverage Then pn.DashStyle = DashStyle.Dash
                g.DrawLines(pn, pts)
            End Using
        End Sub

        Private Shared Sub DrawMarker(ByVal g As Graphics, ByVal s As PlotSeries, ByVal x As Single, ByVal y As Single)
            Using br As New SolidBrush(s.Color), pn As New Pen(Color.White)
                If s.IsAverage Then
                    g.FillRectangle(br, x - 3.5F, y - 3.5F, 7, 7)
                    g.DrawRectangle(pn, x - 3.5F, y - 3.5F, 7, 7)
                Else
                    g.FillEllipse(br, x - 3.5F, y - 3.5F, 7, 7)
                    g.DrawEllipse(pn, x - 3.5F, y - 3.5F, 7, 7)
                End If
            End Using
        End Sub
#End Region

    End Class

End Namespace
