''' <summary>
''' Note editor for a row of BGDataList's grid: the thermometer form with the row's parameter as
''' the value caption, because BG value cells already end with their own unit. A secondary (HCT)
''' value, when the row has one, follows the first.
''' </summary>
Public Class BGResultEditForm
    Inherits ThermoResultEditForm

    Private sParasType, sValue2 As String

    Public Sub New(ByVal GridData As DataGridViewRow)
        MyBase.New(GridData)
        sParasType = GridData.Cells("MR_ParameterType").Value.ToString
        sValue2 = GridData.Cells("MR_Value2").Value.ToString
    End Sub

    ' Runs after the base Load handler, which has set the thermometer caption.
    Private Sub BGResultEditForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lb_hValue.Text = sParasType
        If sValue2 <> String.Empty Then
            lb_Value.Text &= " / " & MainForm.rm.GetString("MPShow_HCT") & " " & sValue2
        End If
    End Sub
End Class
