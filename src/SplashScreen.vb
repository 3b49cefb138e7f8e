''' <summary>
''' Splash form cut to rounded corners when it loads, which closes itself on the first tick of
''' timer1, so how long it shows depends on that timer's settings.
''' </summary>
Public NotInheritable Class SplashScreen
    Public Sub New()
        InitializeComponent()
    End Sub
    Private Sub timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timer1.Tick
        Me.Close()
    End Sub

    Private Sub SplashScreen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.adjustForm()
    End Sub

    Private Sub adjustForm()
        Dim gp As New Drawing2D.GraphicsPath
        Dim X As Single = 0
        Dim Y As Single = 0
        Dim W As Single = Me.Size.Width
        Dim H As Single = Me.Size.Height
        ' A 15×15 box gives these corners a radius of 7.5.
        Dim R As Single = 15
        Dim D As Single = 15
        gp.AddArc(X, Y, D, R, 180, 90)
        gp.AddArc(W - D, Y, D, R, 270, 90)
        gp.AddArc(W - D, H - R, D, R, 0, 90)
        gp.AddArc(X, H - R, D, R, 90, 90)
        gp.CloseAllFigures()
        Me.Region = New Drawing.Region(gp)
        gp.Dispose()
    End Sub
End Class
