' Stand-in for the chart library PCLinkMSChart: the reading records the program hands to the charts.
Namespace PCLinkMSChart

    ''' <summary>
    ''' One blood-parameter reading. mDate/mTime are display strings in the date and time formats
    ''' given to the chart's constructor; PValue is already in display units. Only readings with
    ''' hasValue = True are drawn.
    ''' </summary>
    Public Structure MPDataStruct
        Public mDate As String
        Public mTime As String
        ''' <summary>0 = Gen, 1 = AC, 2 = PC (the order of setSlotName).</summary>
        Public PSlot As Integer
        Public PValue As Single
        Public SValue As Single
        Public iSStatus As Integer
        Public sShowSName As String
        Public sShowSUnit As String
        Public hasValue As Boolean
        Public sShowPName As String
        Public sShowPUnit As String
    End Structure

    ''' <summary>
    ''' One blood-pressure reading: systolic, diastolic and pulse. Only readings with
    ''' hasValue = True are drawn, and values that are not above 0 are left out.
    ''' </summary>
    Public Structure BPDataStruct
        Public mDate As String
        Public mTime As String
        Public SysValue As Single
        Public DiaValue As Single
        Public HRValue As Single
        Public hasValue As Boolean
    End Structure

End Namespace
