''' <summary>
''' A user control holding one combo box that is sized to cover the whole control, then filled with
''' localized date-range choices with the first one preselected.
''' </summary>
Public Class DataRangeComboBox

    Private Sub DataRangeComboBox_Invalidated(ByVal sender As System.Object, ByVal e As System.Windows.Forms.InvalidateEventArgs)
        Me.ComboBox1.Top = 0
        Me.ComboBox1.Left = 0
        Me.ComboBox1.Width = Me.Width
        Me.ComboBox1.Height = Me.Height
    End Sub

    Private Sub DataRangeComboBox_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Places the combo box at the origin and sets it to the control's size so it fills the
        ' control, the same steps as in the Invalidated handler.
        Me.ComboBox1.Top = 0
        Me.ComboBox1.Left = 0
        Me.ComboBox1.Width = Me.Width
        Me.ComboBox1.Height = Me.Height
    End Sub

    Sub addDataRangeData()
        ' Appends five localized range names in a fixed order; Items is not cleared first, so
        ' calling this twice adds a duplicate set.
        Me.ComboBox1.Items.Add(MainForm.Default.rm.GetString("DataRange_LastMonth"))
        Me.ComboBox1.Items.Add(MainForm.Default.rm.GetString("DataRange_Last2Month"))
        Me.ComboBox1.Items.Add(MainForm.Default.rm.GetString("DataRange_Pasthalfyear"))
        Me.ComboBox1.Items.Add(MainForm.Default.rm.GetString("DataRange_Pastyear"))
        Me.ComboBox1.Items.Add(MainForm.Default.rm.GetString("RAll"))

        Me.ComboBox1.SelectedIndex = 0
    End Sub

    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

End Class
