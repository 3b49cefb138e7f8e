Public Class BPChartGroupComboBox

    Public Sub New()


        ' 此為設計工具所需的呼叫。
        InitializeComponent()

        ' 在 InitializeComponent() 呼叫之後加入任何初始設定。

    End Sub

    Private Sub BPChartGroupComboBox_Invalidated(ByVal sender As Object, ByVal e As System.Windows.Forms.InvalidateEventArgs)
        ComboBox1.Top = 0 'This controls the position of the combobox.
        ComboBox1.Left = 0
        ComboBox1.Width = Me.Width 'This controls the width of the combobox
        ComboBox1.Height = Me.Height 'This controls the height of the combobox
    End Sub

    ''' <summary>
    ''' Stretches the combo box over the whole control, replacing the designer's 3-pixel top offset
    ''' and 148-pixel width.
    ''' </summary>
    Private Sub BPChartGroupComboBox_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ComboBox1.Top = 0 'This controls the position of the combobox.
        ComboBox1.Left = 0
        ComboBox1.Width = Me.Width 'This controls the width of the combobox
        ComboBox1.Height = Me.Height 'This controls the height of the combobox
    End Sub
    ''' <summary>
    ''' Items land at index 0 Date, 1 Time and 2 Week, and Date is preselected. Each call appends
    ''' three more items.
    ''' </summary>
    Public Sub addBPChartGroupData()
        ComboBox1.Items.Add(My.Forms.MainForm.rm.GetString("Date"))
        ComboBox1.Items.Add(My.Forms.MainForm.rm.GetString("Time"))
        ComboBox1.Items.Add(My.Forms.MainForm.rm.GetString("Week"))
        ComboBox1.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' The same three items, replacing any added before (BGDataCondition's grouping list).
    ''' </summary>
    Friend Sub addChartGroupData()
        ComboBox1.Items.Clear()
        addBPChartGroupData()
    End Sub
End Class
