''' <summary>
''' Popup form that reports progress while work runs elsewhere, and it never takes focus from the
''' active window when shown. On load, its outline is clipped to rounded corners. Each setContent
''' call replaces the label text, advances the bar by one, and pumps pending messages so the form
''' repaints during the caller's loop.
''' </summary>
Public Class DownLoadState

    Protected Overloads Overrides ReadOnly Property ShowWithoutActivation() As Boolean
        Get
            Return True
        End Get
    End Property

    Private Sub DownLoadState_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        adjustForm()
    End Sub

    ''' <summary>
    ''' form 四個邊框圓角
    ''' </summary>
    Private Sub adjustForm()
        Dim gp As New Drawing2D.GraphicsPath
        Dim X As Single = 0
        Dim Y As Single = 0
        Dim W As Single = Me.Size.Width
        Dim H As Single = Me.Size.Height
        Dim R As Single = 20
        Dim D As Single = 20
        ' Each corner arc sits in a 20×20 box, so the radius is 10; the arcs run clockwise from
        ' the top-left, and CloseAllFigures joins them with straight edges.
        gp.AddArc(X, Y, D, R, 180, 90)
        gp.AddArc(W - D, Y, D, R, 270, 90)
        gp.AddArc(W - D, H - R, D, R, 0, 90)
        gp.AddArc(X, H - R, D, R, 90, 90)
        gp.CloseAllFigures()
        Dim rg As New Drawing.Region(gp)
        Me.Region = rg
        gp.Dispose()
    End Sub

    Public Sub setContent(ByVal text As String)
        Me.Label1.Text = text
        ' The bar only moves by one per call, so callers must keep the number of calls within the
        ' bar's Maximum.
        Me.ProgressBar1.Value = Me.ProgressBar1.Value + 1
        Application.DoEvents()
    End Sub
End Class
