' A menu tile control that paints its caption into a bitmap and shows it as the background of
' Panel1, which is sized to cover the whole control. MenuItem_Load and ClearImage draw only the
' caption on a transparent bitmap. DrawImage first fills a rounded white-to-SteelBlue gradient and
' then draws the caption, so mouse enter shows the highlighted look and mouse leave returns to the
' plain one. Mouse down and up nudge the control by one pixel, and a click on Panel1 passes
' ItemType to MainForm.OpenPanel. Every paint path gets its font size from GetLabelFontSize.
Imports System
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.ComponentModel.Design.Serialization
Imports System.CodeDom
Imports System.Drawing
Imports System.Drawing.Design
Imports System.Resources
Imports System.Windows.Forms
Public Class MenuItem
    ''' <summary>
    ''' Panel1_MouseClick uses each value to pick the screen to open, so the numbers 0 to 12 must
    ''' keep matching their cases there.
    ''' </summary>
    Public Enum MenuItemType
        DownLoadData = 0
        BGDataList = 1
        BPDataList = 2
        ThermoDataList = 3
        BGChar = 4
        BPChar = 5
        ThermoChart = 6
        BGReport = 7
        BPReport = 8
        ThermoReport = 9
        SetUserProfile = 10
        SetMeter = 11
        SetSoftware = 12

    End Enum
    ''' <summary>
    ''' Backing field for ItemType; it is only read back by the click handler.
    ''' </summary>
    Private mItemType As MenuItemType
    ''' <summary>
    ''' Caption drawn by all three paint methods, so it should be set before any of them runs.
    ''' </summary>
    Public LabelStr As String

    ''' <summary>
    ''' The default DownLoadData equals 0, which is also the value an unset enum field holds.
    ''' </summary>
    <Category("資料"), DefaultValueAttribute(MenuItemType.DownLoadData)> _
    Public Property ItemType() As MenuItemType
        Get
            Return mItemType
        End Get
        Set(ByVal value As MenuItemType)
            mItemType = value
        End Set
    End Property

    ''' <summary>
    ''' Panel1 is stretched over the whole control at the origin so that its background image serves
    ''' as the control's face.
    ''' </summary>
    Private Sub MenuItem_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Panel1.Height = Me.Height
        Me.Panel1.Width = Me.Width
        Me.Panel1.Location = New Point(0, 0)
        Me.Panel1.BackgroundImage = Nothing

        ' A new 32bppArgb bitmap starts fully transparent, so only the caption drawn below is
        ' visible.
        Dim ItemImage As Bitmap = New Bitmap(Me.Width, Me.Height, Imaging.PixelFormat.Format32bppArgb)
        Dim GHigh As Graphics = Graphics.FromImage(ItemImage)
        GHigh.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
        GHigh.Flush()
        Me.Invalidate()


        Dim LabelFont As Font
        LabelFont = New Font("Arial", GetLabelFontSize(LabelStr), FontStyle.Regular)
        Dim LabelBrush As New SolidBrush(Color.Navy)
        Dim LabelY As Single = GHigh.MeasureString(LabelStr, LabelFont).Height
        ' Vertical centring: the integer half of the height minus half the text height. With a
        ' height of 30 and a measured text height of 16, this gives 15 - 8 = 7. The text always
        ' starts at x = 0.
        LabelY = Me.Height \ 2 - LabelY / 2
        GHigh.DrawString(LabelStr, LabelFont, LabelBrush, 0, LabelY)
        GHigh.Dispose()
        LabelFont.Dispose()
        LabelBrush.Dispose()
        Panel1.BackgroundImage = ItemImage
        Panel1.Refresh()
        Me.Panel1.BringToFront()
    End Sub

   
    ''' <summary>
    ''' Hover look: paints a rounded gradient face plus the caption into a fresh bitmap, then swaps
    ''' it into Panel1.
    ''' </summary>
    Public Sub DrawImage()

        Dim ItemImage As Bitmap = New Bitmap(Me.Width, Me.Height, Imaging.PixelFormat.Format32bppArgb)
        Dim GHigh As Graphics = Graphics.FromImage(ItemImage)
        GHigh.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
        GHigh.Flush()

        ' The corner arcs each use a 5 by 5 bounding box, twice this value, at every corner of the
        ' control.
        Dim CornerSize As Single = 2.5
        Me.Invalidate()
        Dim cRectTop As New Rectangle(0, 0, Me.Width, Me.Height)
        Dim gPath As New System.Drawing.Drawing2D.GraphicsPath
        ' The path runs clockwise from the top-left arc: top edge, top-right arc, right edge,
        ' bottom-right, bottom edge, bottom-left, and left edge. The arcs' start angles are 180,
        ' 270, 0 and 90.
        gPath.AddArc(0, 0, CornerSize * 2, CornerSize * 2, 180, 90)
        gPath.AddLine(CornerSize * 2, 0, Me.Width - CornerSize * 2, 0)
        gPath.AddArc(Me.Width - CornerSize * 2, 0, CornerSize * 2, CornerSize * 2, 270, 90)
        gPath.AddLine(Me.Width, CornerSize * 2, Me.Width, Me.Height - CornerSize * 2)
        gPath.AddArc(Me.Width - CornerSize * 2, Me.Height - CornerSize * 2, CornerSize * 2, CornerSize * 2, 0, 90)
        gPath.AddLine(Me.Width - CornerSize * 2, Me.Height, CornerSize * 2, Me.Height)
        gPath.AddArc(0, Me.Height - CornerSize * 2, CornerSize * 2, CornerSize * 2, 90, 90)
        gPath.AddLine(0, Me.Height - CornerSize * 2, 0, CornerSize * 2)
        ' A vertical gradient over the full control rectangle, running from white at the top to
        ' SteelBlue at the bottom, clipped by the rounded path.
        Dim TopGrad As New System.Drawing.Drawing2D.LinearGradientBrush(cRectTop, Color.White, Color.SteelBlue, System.Drawing.Drawing2D.LinearGradientMode.Vertical)
        GHigh.FillPath(TopGrad, gPath)

        Dim LabelBrush As New SolidBrush(Color.Navy)
        Dim LabelFont As Font
        LabelFont = New Font("Arial", GetLabelFontSize(LabelStr), FontStyle.Regular)
        Dim LabelY As Single = GHigh.MeasureString(LabelStr, LabelFont).Height
        LabelY = Me.Height \ 2 - LabelY / 2
        GHigh.DrawString(LabelStr, LabelFont, LabelBrush, 0, LabelY)
        ' The drawing objects are released here, but ItemImage is kept because Panel1 displays it.
        GHigh.Dispose()
        gPath.Dispose()
        TopGrad.Dispose()
        LabelBrush.Dispose()
        LabelFont.Dispose()

        ' The image replaced is disposed once the panel no longer shows it.
        Dim oldImage As Image = Panel1.BackgroundImage
        Panel1.BackgroundImage = ItemImage
        If oldImage IsNot Nothing Then oldImage.Dispose()
        Panel1.Refresh()
        Me.Panel1.BringToFront()
    End Sub

    ''' <summary>
    ''' Plain look: releases the current background image and draws only the caption, with no
    ''' gradient, onto a transparent bitmap.
    ''' </summary>
    Public Sub ClearImage()


        ' Panel1 is created here if it is Nothing, so the property accesses below have an object
        ' to work on.
        If Panel1 Is Nothing Then
            Panel1 = New System.Windows.Forms.Panel
        End If
        Dim oldImage As Image = Panel1.BackgroundImage
        Panel1.BackgroundImage = Nothing
        If oldImage IsNot Nothing Then oldImage.Dispose()

        Dim ItemImage As Bitmap = New Bitmap(Me.Width, Me.Height, Imaging.PixelFormat.Format32bppArgb)
        Dim GHigh As Graphics = Graphics.FromImage(ItemImage)
        GHigh.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
        GHigh.Flush()
        Me.Invalidate()
        Dim LabelFont As Font
        LabelFont = New Font("Arial", GetLabelFontSize(LabelStr), FontStyle.Regular)
        Dim LabelBrush As New SolidBrush(Color.Navy)
        Dim LabelY As Single = GHigh.MeasureString(LabelStr, LabelFont).Height
        LabelY = Me.Height \ 2 - LabelY / 2
        GHigh.DrawString(LabelStr, LabelFont, LabelBrush, 0, LabelY)
        GHigh.Dispose()
        LabelFont.Dispose()
        LabelBrush.Dispose()
        Panel1.BackgroundImage = ItemImage
        Panel1.Refresh()
        Me.Panel1.BringToFront()

    End Sub

    Private Sub Item_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        DrawImage()
    End Sub

    Private Sub Item_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        ClearImage()
    End Sub

    ''' <summary>
    ''' Pressed effect: the tile shifts one pixel down and to the right while the button is held.
    ''' </summary>
    Private Sub Item_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Me.Location = New Point(Me.Location.X + 1, Me.Location.Y + 1)

    End Sub

    ''' <summary>
    ''' Undoes the MouseDown shift. The two must fire in pairs, or the tile drifts one pixel per
    ''' unmatched event.
    ''' </summary>
    Private Sub Item_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Me.Location = New Point(Me.Location.X - 1, Me.Location.Y - 1)

    End Sub

    ''' <summary>
    ''' Opens the screen that matches this tile's ItemType. Note that BGChar opens
    ''' Main_Panel.BGChart and BGDataList opens Main_Panel.Result.
    ''' </summary>
    Private Sub Panel1_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Select Case mItemType
            Case MenuItemType.DownLoadData
                MainForm.OpenPanel(Main_Panel.DownLoad)
            Case MenuItemType.BGDataList
                MainForm.OpenPanel(Main_Panel.Result)
            Case MenuItemType.BGChar
                MainForm.OpenPanel(Main_Panel.BGChart)
            Case MenuItemType.BGReport
                MainForm.OpenPanel(Main_Panel.BGReport)
            Case MenuItemType.BPDataList
                MainForm.OpenPanel(Main_Panel.BPResult)
            Case MenuItemType.BPChar
                MainForm.OpenPanel(Main_Panel.BPChart)
            Case MenuItemType.BPReport
                MainForm.OpenPanel(Main_Panel.BPReport)
            Case MenuItemType.SetMeter
                MainForm.OpenPanel(Main_Panel.SetMeter)
            Case MenuItemType.SetSoftware
                MainForm.OpenPanel(Main_Panel.SetSoftware)
            Case MenuItemType.SetUserProfile
                MainForm.OpenPanel(Main_Panel.UserProfile)
            Case MenuItemType.ThermoDataList
                MainForm.OpenPanel(Main_Panel.ThermoResult)
            Case MenuItemType.ThermoChart
                MainForm.OpenPanel(Main_Panel.ThermoChart)
            Case MenuItemType.ThermoReport
                MainForm.OpenPanel(Main_Panel.ThermoReport)


            ' All thirteen enum values have a case above, so only a value cast from outside the
            ' enum reaches this branch, and then nothing opens.
            Case Else
                Exit Select
        End Select
    End Sub

    ''' <summary>
    ''' The size depends only on My.Settings.SLang, not on the string passed in. For example, 5
    ''' gives 6 points, 11 gives 9, and any value not listed gives 10.
    ''' </summary>
    Function GetLabelFontSize(ByVal LabelStr As String) As Integer
        Dim LabelFontSize As Integer = 0
        Select Case My.Settings.SLang
            Case 5
                LabelFontSize = 6
            Case 4, 6, 8, 9
                LabelFontSize = 7
            Case 12, 13, 15, 16, 17, 18, 19, 20
                LabelFontSize = 8
            Case 11, 14
                LabelFontSize = 9
            Case Else
                LabelFontSize = 10
        End Select
        Return LabelFontSize
    End Function
End Class
