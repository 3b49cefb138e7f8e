''' <summary>
''' Shows the report object passed to the constructor in a Crystal Reports viewer, and its load
''' routine copies the main form's application title into the caption.
''' </summary>
Public Class ReportViewForm
    Dim ReportObject As Object

    Public Sub New(ByVal Rep As Object)
        InitializeComponent()
        ' Set after InitializeComponent, which creates the viewer.
        Me.CrystalReportViewer1.ReportSource = Rep
    End Sub

    Private Sub ReportViewForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Text = MainForm.APP_Title

    End Sub
End Class
