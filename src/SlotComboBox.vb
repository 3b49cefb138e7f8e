' Wraps a single ComboBox that fills the whole control, and on each addSlotData call loads it with
' a name/value table of meter slot types, where the extra All choice appears only in Query mode.
Option Explicit On

Imports System.Data

Public Class SlotComboBox

    Public Enum ComboBoxType
        Query = 0
        Edit = 1
    End Enum

    Public Sub New()


        ' 此為設計工具所需的呼叫。
        InitializeComponent()

        ' 在 InitializeComponent() 呼叫之後加入任何初始設定。

    End Sub

    Private Sub SlotComboBox_Invalidated(ByVal sender As Object, ByVal e As System.Windows.Forms.InvalidateEventArgs)

        ComboBox1.Top = 0
        ComboBox1.Left = 0
        ComboBox1.Width = Me.Width
        ComboBox1.Height = Me.Height

    End Sub


    Private Sub SlotComboBox_Load(ByVal sender As Object, ByVal e As System.EventArgs)

        ComboBox1.Top = 0
        ComboBox1.Left = 0
        ComboBox1.Width = Me.Width
        ComboBox1.Height = Me.Height

    End Sub

    Public Sub addSlotData(ByVal CBType As ComboBoxType)

        ' Unbinding first is required, since WinForms rejects clearing Items while a DataSource is
        ' set.
        ComboBox1.DataSource = Nothing
        ComboBox1.Items.Clear()

        Dim DT As New System.Data.DataTable

        DT.Columns.Add("name", GetType(String))
        DT.Columns.Add("value", GetType(Integer))
        DT.Rows.Add(PublicFunction.MeterSlotType2Lang(PublicFunction.MeterSlotType.Gen), PublicFunction.MeterSlotType.Gen)
        DT.Rows.Add(PublicFunction.MeterSlotType2Lang(PublicFunction.MeterSlotType.AC), PublicFunction.MeterSlotType.AC)
        DT.Rows.Add(PublicFunction.MeterSlotType2Lang(PublicFunction.MeterSlotType.PC), PublicFunction.MeterSlotType.PC)

        ' Edit mode omits All, so only a concrete slot type can be picked.
        If CBType = ComboBoxType.Query Then
            DT.Rows.Add(PublicFunction.MeterSlotType2Lang(PublicFunction.MeterSlotType.All), PublicFunction.MeterSlotType.All)
        End If

        ComboBox1.DataSource = DT
        ComboBox1.DisplayMember = "name"
        ComboBox1.ValueMember = "value"

        ' CInt matches the Integer value column so the lookup finds the Gen row as the default.
        ComboBox1.SelectedValue = CInt(PublicFunction.MeterSlotType.Gen)

    End Sub

End Class
