''' <summary>
''' Takes focus whenever it receives a horizontal or vertical scroll message, then passes every
''' message to the base handler.
''' </summary>
Public Class Unit_UserControl
    Private Const WM_HSCROLL As Integer = 276
    Private Const WM_VSCROLL As Integer = 277

    Sub New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub WndProc(ByRef msg As System.Windows.Forms.Message)
        If msg.Msg = WM_VSCROLL OrElse msg.Msg = WM_HSCROLL Then
            Me.Focus()
        End If
        MyBase.WndProc(msg)
    End Sub

End Class
