Friend NotInheritable Class PublicFunction
    Public Shared showName As Boolean = False
    Public Shared showTechnician As Boolean = False
    ''' <summary>
    ''' Only the first row is read. getSoftwareSetting takes the named column of row 0 as an integer
    ''' bit mask, so this table must be loaded and hold at least one row before that call.
    ''' </summary>
    Public Shared dt_SoftSetting As DataTable 'SoftwareSetting 軟體設定
    Public Shared dt_Lang As DataTable 'Language_Name
    ''' <summary>
    ''' update_Now_UserProfile replaces the whole table on every call. checkUserIDExist scans it row
    ''' by row for UserID clashes without a null check.
    ''' </summary>
    Public Shared dt_ALL_UserProfile As DataTable 'N個 User
    ''' <summary>
    ''' Holds the current user's row. Target columns, unit columns and meter settings are read from
    ''' it by name. update_Now_UserProfile replaces it only when the lookup finds the user, so a
    ''' failed reload leaves the old row in place.
    ''' </summary>
    Public Shared dr_Now_UserProfile As DataRow '現在使用者 User
    ''' <summary>
    ''' getMeterRound scans this table, matches the AutoNo column against a meter number and reads
    ''' the MPRound, BPRound or IrtRound column as an integer rounding mode.
    ''' </summary>
    Public Shared dt_AllMeter As DataTable 'All MeterInfo
    Public Shared rm As System.Resources.ResourceManager

    Public Shared WorkWidth As Int16 = 0
    Public Shared WorkHeight As Int16 = 0
    Public Shared MAX_User As Int16 = 5

#Region "Class"

#Region "Type"
    ''' <summary>
    ''' 表單用來判定血糖數值為何種情形，普通、低值、高值
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum BGDisplay
        ''' <summary>
        ''' Returned by getBGDisplay and getKetoneDisplay. setBGDisplay prints lo as "Lo" and hi as
        ''' "Hi" instead of a number.
        ''' </summary>
        normal = 0
        lo = 1
        hi = 2
    End Enum

    ''' <summary>
    ''' 回報表上用來呈現數值是否在範圍內
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum TargetType
        UpperTarget
        LowerTarget
        UpperSysTarget
        LowerSysTarget
        UpperDiaTarget
        LowerDiaTarget
        UpperThermoTarget
        LowerThermoTarget
        UpperTarget_1
        LowerTarget_1
        UpperThermoTarget1
        LowerThermoTarget1
    End Enum

    ''' <summary>
    ''' 對應各種參數在對應資料庫中的時段欄位
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum MeterSlotType
        ''' <summary>
        ''' Lancet is an alias of QC, so both are 3. MeterSlotType2Lang has no case for 3, so that
        ''' value maps to an empty label.
        ''' </summary>
        Gen = 0
        AC = 1
        PC = 2
        QC = 3
        Lancet = QC
        All = 99
    End Enum

    ''' <summary>
    ''' Values 1 to 8 are the same numbers findTimeSlot returns for the eight intervals of the day.
    ''' Slot2Lang turns them into the UserProfile_Time1 to UserProfile_Time8 resource strings.
    ''' </summary>
    Public Enum SlotRange
        Morning = 1
        Before_breakfast = 2
        After_breakfast = 3
        Before_lunch = 4
        After_lunch = 5
        Before_dinner = 6
        After_dinner = 7
        Night = 8
        All = 99
    End Enum

    Public Enum DateRange
        Month_1 = 1
        Month_2 = 2
        halfyear = 3
        year = 4
        All = 99
        Userdefine = 100
    End Enum

    Public Enum DB_ConWayShow
        Cable = 1
        Wireless = 2
        Both = 3
    End Enum

    ''' <summary>
    ''' Glucose to IRT (0 to 8) is the numbering that getUserProfileLoAndUp, checkUnit_Decimal and
    ''' ValueChangeByUnit switch on. Values 0 to 6 are also what getParasTypeNameByDBType reads and
    ''' what DB_MP_Convert2_DLL maps onto the code set that getParasTypeName and MP_Value use.
    ''' </summary>
    Public Enum DB_MPType
        Glucose = 0
        Ketone = 1
        CHOL = 2
        UA = 3
        Lactate = 4
        HB = 5
        HCT_Primary = 6
        HCT_Subordinate = 7
        IRT = 8
        BP_Sys = 9
        BP_Dia = 10
        BP_HR = 11
    End Enum

    ''' <summary>
    ''' Selects the one-decimal rounding in the transfer functions: Round_Floor goes to
    ''' myRoundFloor, Round_4To5 to Round4To5 and Round_Carry to myRoundCarry. getMeterRound casts a
    ''' stored integer without checking its range, and an out-of-range value takes each function's
    ''' Case Else branch.
    ''' </summary>
    Friend Enum MeterRound
        Round_Floor = 0
        Round_4To5 = 1
        Round_Carry = 2
    End Enum

    ''' <summary>
    ''' 數值單位對應木
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum UnitType
        ''' <summary>
        ''' Each member is a single distinct bit, but each unit setting holds one member at a time.
        ''' getUnitString matches single members only, so any other value yields an empty string.
        ''' </summary>
        mgdL = 1 '0000000000001
        mmolL = 2 '0000000000010
        umolL = 4 '0000000000100
        gdL = 8 '0000000001000
        percentage = 16 '0000000010000
        mmHg = 32 '0000000100000
        Kpa = 64 '0000001000000
        C = 128 '0000010000000
        F = 256 '0000100000000
        cm = 512 '0001000000000
        Feet_Inch = 1024 '0010000000000
        kg = 2048 '0100000000000
        bounds = 4096 '1000000000000
    End Enum

    ''' <summary>
    ''' The last five members are aliases sharing the values 0 to 3. A Select Case over this type
    ''' therefore treats, for example, BP, BP_Parameter and BloodPressure alike.
    ''' </summary>
    Public Enum ParasType
        MP = 0
        BP = 1
        IRT = 2
        Is2in1 = 3
        BS_Parameter = MP
        BP_Parameter = BP
        TEMP_Parameter = IRT
        UA_Parameter = Is2in1
        BloodPressure = BP
    End Enum
    ''' <summary>
    ''' 統計用資料儲存
    ''' </summary>
    ''' <remarks></remarks>
    Public Structure Statistics
        ''' <summary>
        ''' Filled by calStatistics. All five fields stay 0 for an empty list, and Count is a Single
        ''' even though it holds a whole count.
        ''' </summary>
        Dim AVG As Single
        Dim MAX As Single
        Dim MIN As Single
        Dim Count As Single
        Dim STD As Single
    End Structure


    ''' <summary>
    ''' 用來對應user data的栏位，因為血糖資料儲存在meterResult資料表時，name欄位在value欄位後面
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum UserDataType
        Name = 0
        Birthdat = 1
        Sex = 2
        Height = 3
        Height1 = 4
        Height2 = 5
        Weight = 6
    End Enum

#End Region


#End Region

#Region "Language"

    ''' <summary>
    ''' Only Gen, AC, PC and All have labels. QC (also Lancet) and any other number return
    ''' String.Empty.
    ''' </summary>
    Public Shared Function MeterSlotType2Lang(ByVal iSlot As Int32) As String
        Dim strResult As String = String.Empty
        Select Case iSlot
            Case MeterSlotType.Gen
                strResult = MainForm.Default.rm.GetString("Gen")
            Case MeterSlotType.AC
                strResult = MainForm.Default.rm.GetString("AC")
            Case MeterSlotType.PC
                strResult = MainForm.Default.rm.GetString("PC")
            Case MeterSlotType.All
                strResult = MainForm.Default.rm.GetString("RAll")
        End Select

        Return strResult
    End Function

    ''' <summary>
    ''' Looks up the profile column name first. HCT and heart rate (the GetDBData.MeasureType value)
    ''' come back as the raw profile text. The other types are converted to the display unit with
    ''' Round_4To5, so with mmol/L glucose a stored 180 becomes 180 / 18 = 10 and is returned as
    ''' "10.0".
    ''' </summary>
    Public Shared Function getUserProfile_TargetRange(ByVal iType As Int32, ByVal up_Low As Boolean) As String
        'up_Low is true meas it is up range, is false it's lower
        Dim strResult As String
        strResult = getUserProfileLoAndUp(iType, up_Low)
        If iType = DB_MPType.HCT_Primary Then
            Return dr_Now_UserProfile(strResult).ToString
        ElseIf iType = GetDBData.MeasureType.BP_HR Then
            Return dr_Now_UserProfile(strResult).ToString
        ElseIf strResult <> String.Empty Then
            Select Case iType
                Case DB_MPType.Glucose
                    strResult = sBGValueTransfer(Single.Parse(dr_Now_UserProfile(strResult).ToString), MeterRound.Round_4To5)
                Case DB_MPType.Ketone
                    strResult = sKetoneValueTransfer(Single.Parse(dr_Now_UserProfile(strResult).ToString), MeterRound.Round_4To5)
                Case DB_MPType.CHOL
                    strResult = sCHOLValueTransfer(Single.Parse(dr_Now_UserProfile(strResult).ToString), MeterRound.Round_4To5)
                Case DB_MPType.UA
                    strResult = sUAValueTransfer(Single.Parse(dr_Now_UserProfile(strResult).ToString), MeterRound.Round_4To5)
                Case DB_MPType.Lactate
                    strResult = sLACValueTransfer(Single.Parse(dr_Now_UserProfile(strResult).ToString), MeterRound.Round_4To5)
                Case DB_MPType.HB
                    strResult = sHBValueTransfer(Single.Parse(dr_Now_UserProfile(strResult).ToString), MeterRound.Round_4To5)
                Case DB_MPType.IRT
                    strResult = sThermoValueTransfer(Single.Parse(dr_Now_UserProfile(strResult).ToString), MeterRound.Round_4To5)
                Case GetDBData.MeasureType.BP_Sys, GetDBData.MeasureType.BP_Dia
                    strResult = sBPValueTransfer(Single.Parse(dr_Now_UserProfile(strResult).ToString), MeterRound.Round_4To5)
            End Select
        Else
            Console.WriteLine()
        End If
        Return strResult
    End Function

    ''' <summary>
    ''' Values 1 to 8 and 99 have labels. Anything else, including the 0 that findTimeSlot can
    ''' return, gives String.Empty.
    ''' </summary>
    Public Shared Function Slot2Lang(ByVal iSlotRange As Int32) As String
        Dim strResult As String = String.Empty

        Select Case iSlotRange
            Case SlotRange.Morning
                strResult = MainForm.Default.rm.GetString("UserProfile_Time1")
            Case SlotRange.Before_breakfast
                strResult = MainForm.Default.rm.GetString("UserProfile_Time2")
            Case SlotRange.After_breakfast
                strResult = MainForm.Default.rm.GetString("UserProfile_Time3")
            Case SlotRange.Before_lunch
                strResult = MainForm.Default.rm.GetString("UserProfile_Time4")
            Case SlotRange.After_lunch
                strResult = MainForm.Default.rm.GetString("UserProfile_Time5")
            Case SlotRange.Before_dinner
                strResult = MainForm.Default.rm.GetString("UserProfile_Time6")
            Case SlotRange.After_dinner
                strResult = MainForm.Default.rm.GetString("UserProfile_Time7")
            Case SlotRange.Night
                strResult = MainForm.Default.rm.GetString("UserProfile_Time8")
            Case SlotRange.All
                strResult = MainForm.Default.rm.GetString("RAll")
        End Select

        Return strResult
    End Function

    ''' <summary>
    ''' Only the six DateRange members have labels; any other number returns String.Empty.
    ''' </summary>
    Public Shared Function DateRange2Lang(ByVal iDateRange As Int32) As String
        Dim strResult As String = String.Empty

        Select Case iDateRange
            Case DateRange.Month_1
                strResult = MainForm.Default.rm.GetString("DataRange_LastMonth")
            Case DateRange.Month_2
                strResult = MainForm.Default.rm.GetString("DataRange_Last2Month")
            Case DateRange.halfyear
                strResult = MainForm.Default.rm.GetString("DataRange_Pasthalfyear")
            Case DateRange.year
                strResult = MainForm.Default.rm.GetString("DataRange_Pastyear")
            Case DateRange.All
                strResult = MainForm.Default.rm.GetString("RAll")
            Case DateRange.Userdefine
                strResult = MainForm.Default.rm.GetString("UserDefine")
        End Select

        Return strResult
    End Function

    ''' <summary>
    ''' In mg/dL the number is floored to a whole value, so 99.7 gives "99". Otherwise it is printed
    ''' with one decimal: 100 in mmol/L with Round_4To5 is 100 / 18 = 5.5556, shown as "5.6". An
    ''' unsupported unit setting shows a message box and yields "1.0".
    ''' </summary>
    Friend Shared Function sBGValueTransfer(ByVal value As Single, ByVal meterRound As MeterRound) As String
        If My.Settings.GlucoseUnit = UnitType.mgdL Then 'mg/dL
            Return Math.Floor(BGValueTransfer(value, meterRound)).ToString
        Else
            Return BGValueTransfer(value, meterRound).ToString("f1")
        End If
    End Function

    ''' <summary>
    ''' Always shows one decimal, whichever ketone unit is set; a stored 45 gives "1.5" in mmol/L.
    ''' </summary>
    Friend Shared Function sKetoneValueTransfer(ByVal value As Single, ByVal meterRound As MeterRound) As String
        Return KetoneValueTransfer(value, meterRound).ToString("f1")
    End Function

    ''' <summary>
    ''' Same layout as sBGValueTransfer: whole numbers for mg/dL and one decimal for mmol/L.
    ''' </summary>
    Friend Shared Function sCHOLValueTransfer(ByVal value As Single, ByVal meterRound As MeterRound) As String
        If My.Settings.CHOLUnit = UnitType.mgdL Then
            Return Math.Floor(CHOLValueTransfer(value, meterRound)).ToString
        Else
            Return CHOLValueTransfer(value, meterRound).ToString("f1")
        End If
    End Function

    ''' <summary>
    ''' The mg/dL branch uses the default ToString, so 6.0 prints as "6" while 6.3 prints as "6.3".
    ''' The umol/L branch always shows one decimal.
    ''' </summary>
    Friend Shared Function sUAValueTransfer(ByVal value As Single, ByVal meterRound As MeterRound) As String
        If My.Settings.UAUnit = UnitType.mgdL Then
            Return UAValueTransfer(value, meterRound).ToString
        Else
            Return UAValueTransfer(value, meterRound).ToString("f1")
        End If
    End Function

    Friend Shared Function sLACValueTransfer(ByVal value As Single, ByVal meterRound As MeterRound) As String
        Return LACValueTransfer(value, meterRound).ToString("f1")
    End Function

    Friend Shared Function sHBValueTransfer(ByVal value As Single, ByVal meterRound As MeterRound) As String
        Return HBValueTransfer(value, meterRound).ToString("f1")
    End Function

    Friend Shared Function sThermoValueTransfer(ByVal value As Single, ByVal meterRound As MeterRound) As String
        Return ThermoValueTransfer(value, meterRound).ToString("f1")
    End Function

    ''' <summary>
    ''' In mmHg the value passes through unrounded and prints with the default ToString, so 120
    ''' prints "120". kPa always shows one decimal, so 120 gives "16.0".
    ''' </summary>
    Friend Shared Function sBPValueTransfer(ByVal value As Single, ByVal meterRound As MeterRound) As String
        If My.Settings.SBPUnit = UnitType.mmHg Then
            Return BPValueTransfer(value, meterRound).ToString
        Else
            Return BPValueTransfer(value, meterRound).ToString("f1")
        End If
    End Function

#Region "Unit Transfer"
    ''' <summary>
    ''' Serves the s...ValueTransfer functions and getTarget. The public Boolean overload further
    ''' down shares the name but returns mg/dL values without flooring. In mmol/L, 130 mg/dL is
    ''' 7.2222: Round_Floor gives 7.2 and Round_Carry gives 7.3.
    ''' </summary>
    Private Shared Function BGValueTransfer(ByVal IValue As Single, ByVal meterRound As MeterRound) As Single
        If My.Settings.GlucoseUnit = UnitType.mgdL Then 'mg/dL
            Return Convert.ToSingle(Math.Floor(IValue))
        ElseIf My.Settings.GlucoseUnit = UnitType.mmolL Then 'mmol/L
            Select Case meterRound
                Case MeterRound.Round_Floor
                    Return myRoundFloor(IValue / 18)
                Case MeterRound.Round_4To5
                    Return Round4To5(IValue / 18)
                Case Else
                    Return myRoundCarry(IValue / 18)
            End Select
        Else
            MessageBox.Show("無該單位換算的公式")
            Return 1
        End If
    End Function

    ''' <summary>
    ''' Round_Carry has no branch here, so every mode other than Round_4To5 floors. A stored 45
    ''' gives 45 / 30 = 1.5 in mmol/L and 1.5 × 10.4 = 15.6 in mg/dL.
    ''' </summary>
    Private Shared Function KetoneValueTransfer(ByVal IValue As Single, ByVal meterRound As MeterRound) As Single
        Select Case My.Settings.KetoneUnit
            Case PublicFunction.UnitType.mgdL
                Select Case meterRound
                    Case MeterRound.Round_4To5
                        Return Round4To5(IValue / 30 * 10.4F)
                    Case Else
                        Return myRoundFloor(IValue / 30 * 10.4F)
                End Select
            Case PublicFunction.UnitType.mmolL
                Select Case meterRound
                    Case MeterRound.Round_4To5
                        Return Round4To5(IValue / 30)
                    Case Else
                        Return myRoundFloor(IValue / 30)
                End Select
            Case Else
                MessageBox.Show("無該單位換算的公式")
                Return 1
        End Select
    End Function

    ''' <summary>
    ''' A stored 200 becomes 200 / 38.665 = 5.1726 in mmol/L: 5.2 with Round_4To5 and 5.1 with
    ''' Round_Floor. mg/dL is floored to a whole number.
    ''' </summary>
    Private Shared Function CHOLValueTransfer(ByVal value As Single, ByVal meterRound As MeterRound) As Single
        If My.Settings.CHOLUnit = UnitType.mgdL Then
            Return Convert.ToSingle(Math.Floor(value))
        ElseIf My.Settings.CHOLUnit = UnitType.mmolL Then
            Select Case meterRound
                Case MeterRound.Round_Floor
                    Return myRoundFloor(value / 38.665)
                Case MeterRound.Round_4To5
                    Return Round4To5(value / 38.665)
                Case Else
                    Return myRoundCarry(value / 38.665)
            End Select
        Else
            MessageBox.Show("無該單位換算的公式")
            Return 1
        End If
    End Function

    ''' <summary>
    ''' Both units first divide the stored value by 10, so a stored 60 is 6.0 mg/dL. For umol/L that
    ''' result is multiplied by 59.48 to give 356.88, which is 356.9 with Round_4To5 or Round_Carry
    ''' and 356.8 with Round_Floor.
    ''' </summary>
    Private Shared Function UAValueTransfer(ByVal value As Single, ByVal meterRound As MeterRound) As Single
        If My.Settings.UAUnit = UnitType.mgdL Then
            Select Case meterRound
                Case MeterRound.Round_Floor
                    Return myRoundFloor(value / 10)
                Case MeterRound.Round_4To5
                    Return Round4To5(value / 10)
                Case Else
                    Return myRoundCarry(value / 10)
            End Select
        ElseIf My.Settings.UAUnit = UnitType.umolL Then
            Select Case meterRound
                Case MeterRound.Round_Floor
                    Return myRoundFloor(value / 10 * 59.48)
                Case MeterRound.Round_4To5
                    Return Round4To5(value / 10 * 59.48)
                Case Else
                    Return myRoundCarry(value / 10 * 59.48)
            End Select
        Else
            MessageBox.Show("無該單位換算的公式")
            Return 1
        End If
    End Function

    ''' <summary>
    ''' Only mmol/L is handled. A stored 27 gives 27 / 9.008 = 2.997: 3.0 with Round_4To5 and 2.9
    ''' with any other mode.
    ''' </summary>
    Private Shared Function LACValueTransfer(ByVal value As Single, ByVal meterRound As MeterRound) As Single
        If My.Settings.LactateUnit = UnitType.mmolL Then
            Select Case meterRound
                Case MeterRound.Round_4To5
                    Return Round4To5(value / 9.008)
                Case Else
                    Return myRoundFloor(value / 9.008)
            End Select
        Else
            MessageBox.Show("無該單位換算的公式")
            Return 1
        End If
    End Function

    ''' <summary>
    ''' Only g/dL is handled. A stored 135 gives 13.5, and modes other than Round_4To5 floor.
    ''' </summary>
    Private Shared Function HBValueTransfer(ByVal value As Single, ByVal meterRound As MeterRound) As Single
        If My.Settings.HbUnit = UnitType.gdL Then
            Select Case meterRound
                Case MeterRound.Round_4To5
                    Return Round4To5(value / 10)
                Case Else
                    Return myRoundFloor(value / 10)
            End Select
        Else
            MessageBox.Show("無該單位換算的公式")
            Return 1
        End If
    End Function

    ''' <summary>
    ''' The stored value is ten times the Celsius reading, so 372 becomes 37.2 °C. In Fahrenheit
    ''' that is 37.2 × 9 / 5 + 32 = 98.96: 99.0 with Round_4To5 and 98.9 with Round_Floor. Unlike
    ''' the other transfers, an unsupported unit returns 0 with no message.
    ''' </summary>
    Friend Shared Function ThermoValueTransfer(ByVal IValue As Single, ByVal meterRound As MeterRound) As Single
        Dim rValue As Single = 0
        ' Checked before any conversion, so a zero reading stays 0 instead of becoming 32 in
        ' Fahrenheit.
        If IValue = 0 Then
            Return 0 '若體溫為0則體溫顯示為0
        End If

        If My.Settings.SThermoUnit = UnitType.C Then ' C
            Select Case meterRound
                Case MeterRound.Round_Floor
                    rValue = myRoundFloor(IValue / 10)
                Case MeterRound.Round_4To5
                    rValue = Round4To5(IValue / 10)
                Case Else
                    rValue = myRoundCarry(IValue / 10)
            End Select
        ElseIf My.Settings.SThermoUnit = UnitType.F Then 'F
            Select Case meterRound
                Case MeterRound.Round_Floor
                    rValue = myRoundFloor(IValue / 10 * 9 / 5 + 32)
                Case MeterRound.Round_4To5
                    rValue = Round4To5(IValue / 10 * 9 / 5 + 32)
                Case Else
                    rValue = myRoundCarry(IValue / 10 * 9 / 5 + 32)
            End Select
        End If
        Return rValue

    End Function


    ''' <summary>
    ''' mmHg is returned exactly as stored, with no rounding. In kPa, 120 / 7.5 = 16.0 and 125 / 7.5
    ''' = 16.667, which is 16.7 with Round_4To5 or Round_Carry and 16.6 with Round_Floor.
    ''' </summary>
    Friend Shared Function BPValueTransfer(ByVal IValue As Single, ByVal meterRound As MeterRound) As Single
        If My.Settings.SBPUnit = UnitType.mmHg Then ' mmHg 
            Return IValue
        ElseIf My.Settings.SBPUnit = UnitType.Kpa Then 'Kpa
            Select Case meterRound
                Case MeterRound.Round_4To5
                    Return Round4To5(System.Convert.ToSingle(IValue / 7.5))
                Case MeterRound.Round_Floor
                    Return myRoundFloor(System.Convert.ToSingle(IValue / 7.5))
                Case Else
                    Return myRoundCarry(System.Convert.ToSingle(IValue / 7.5))
            End Select
        Else
            MessageBox.Show("無該單位換算的公式")
            Return 1
        End If

    End Function

#End Region

#End Region

#Region "GetData"

    Friend Shared Function getSoftwareSetting_ALL() As DataTable
        Return DBData.getSoftwareSettingALL
    End Function

    Friend Shared Function getLanguageName_ALL() As DataTable
        Return DBData.getLanguageNameALL
    End Function

    Friend Shared Function getUserProfile_ALL() As DataTable
        Return DBData.getUserProfileALL
    End Function

    Friend Shared Function getSoftwareSettingSupportUnit(ByVal Type As GetDBData.MeasureType) As DataTable
        Return DBData.getSoftwareSupportUnit(Type)
    End Function

    Friend Shared Function getMeterInfo_ALL() As DataTable
        Return DBData.getMeterInfo
    End Function

    Friend Shared Function getMeterUnitShow(ByVal sMeterID As String) As DataTable
        Return DBData.getMeterInfo_UnitShow(sMeterID)
    End Function

    ''' <summary>
    ''' The write happens first. Only when EditUserProfile reports success is the current row
    ''' reloaded by its UserNo, so the result is False when either the write or the reload fails.
    ''' dr_Now_UserProfile must already be set, because its UserNo is read after the write.
    ''' </summary>
    Friend Shared Function SaveUserProfile(ByVal DT As DataTable) As Boolean
        Dim bChange As Boolean = DBData.EditUserProfile(DT)

        If bChange Then
            bChange = update_Now_UserProfile(dr_Now_UserProfile("UserNo").ToString)
        End If

        Return bChange
    End Function

    ''' <summary>
    ''' The full user table is reloaded before the single-user lookup. It is therefore refreshed
    ''' even when the lookup returns Nothing and False comes back.
    ''' </summary>
    Friend Shared Function update_Now_UserProfile(ByVal UserNo As String) As Boolean
        dt_ALL_UserProfile = getUserProfile_ALL()
        Dim tmp As DataRow = DBData.getUserProfile(UserNo)
        If tmp IsNot Nothing Then
            dr_Now_UserProfile = tmp
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Maps a type to the profile column that holds its lower target (loORup False) or upper
    ''' target. Blood pressure uses GetDBData.MeasureType (11 Sys, 12 Dia, 13 heart rate), not
    ''' DB_MPType.BP_Sys, BP_Dia and BP_HR (9, 10, 11). getUserProfile_TargetRange, checkUnit_Decimal
    ''' and ValueChangeByUnit use the same 11 to 13 numbering. An unknown type returns "".
    ''' </summary>
    Friend Shared Function getUserProfileLoAndUp(ByVal iType As Int32, ByVal loORup As Boolean) As String
        Dim sResult As String = String.Empty
        If loORup = False Then
            Select Case iType
                Case DB_MPType.Glucose
                    sResult = "TargetBG_L"
                Case DB_MPType.Ketone
                    sResult = "TargetKetone_L"
                Case DB_MPType.CHOL
                    sResult = "TargetCHOL_L"
                Case DB_MPType.UA
                    sResult = "TargetUA_L"
                Case DB_MPType.Lactate
                    sResult = "TargetLAC_L"
                Case DB_MPType.HB
                    sResult = "TargetHb_L"
                Case DB_MPType.HCT_Primary
                    sResult = "TargetHCT_L"
                Case DB_MPType.IRT
                    sResult = "TargetIRT_L"
                Case GetDBData.MeasureType.BP_Sys
                    sResult = "TargetSys_L"
                Case GetDBData.MeasureType.BP_Dia
                    sResult = "TargetDia_L"
                Case GetDBData.MeasureType.BP_HR
                    sResult = "TargetHR_L"
            End Select
        Else
            Select Case iType
                Case DB_MPType.Glucose
                    sResult = "TargetBG_U"
                Case DB_MPType.Ketone
                    sResult = "TargetKetone_U"
                Case DB_MPType.CHOL
                    sResult = "TargetCHOL_U"
                Case DB_MPType.UA
                    sResult = "TargetUA_U"
                Case DB_MPType.Lactate
                    sResult = "TargetLAC_U"
                Case DB_MPType.HB
                    sResult = "TargetHb_U"
                Case DB_MPType.HCT_Primary
                    sResult = "TargetHCT_U"
                Case DB_MPType.IRT
                    sResult = "TargetIRT_U"
                Case GetDBData.MeasureType.BP_Sys
                    sResult = "TargetSys_U"
                Case GetDBData.MeasureType.BP_Dia
                    sResult = "TargetDia_U"
                Case GetDBData.MeasureType.BP_HR
                    sResult = "TargetHR_U"
            End Select
        End If
        Return sResult
    End Function

    Friend Shared Function getUserProfile_Parameter_Range(ByVal UserID As String, ByVal iType As Int32, ByVal loORup As Boolean) As String
        Return DBData.getUserProfile_Parameter_Range(UserID, iType, loORup)
    End Function

    ''' <summary>
    ''' Expects the GetDBData.MeasureType numbering for blood pressure; any number other than those
    ''' three cases returns String.Empty.
    ''' </summary>
    Friend Shared Function getProfileTypeName_BP(ByVal iType As Integer) As String
        Dim sResult As String = String.Empty
        Select Case iType
            Case GetDBData.MeasureType.BP_Sys
                sResult = MainForm.Default.rm.GetString("DataGridView_Sys")
            Case GetDBData.MeasureType.BP_Dia
                sResult = MainForm.Default.rm.GetString("DataGridView_Dia")
            Case GetDBData.MeasureType.BP_HR
                sResult = MainForm.Default.rm.GetString("UserProfile_Heartrate")
        End Select

        Return sResult
    End Function

    ''' <summary>
    ''' Builds a Display/Value table of the measurement types switched on in one setting column. The
    ''' integer is written in binary and read from the rightmost digit, so bit position n goes to
    ''' DB2LocalResource as index n. Under MPShow a value of 5 ("101") adds index 0 (glucose) and
    ''' index 2 (CHOL); a value of zero adds no rows.
    ''' </summary>
    Friend Shared Function getSoftwareSetting(ByVal dataName As String) As DataTable
        Dim rTable As New DataTable
        Dim iCount As Int32 = 0
        ' dt_SoftSetting must hold a row, and the named column must contain integer text, or
        ' Convert.ToInt32 throws.
        Dim sTmp As String = Convert.ToString(Convert.ToInt32(dt_SoftSetting.Rows(0).Item(dataName).ToString), 2)
        Dim ibool As String
        rTable.Columns.Add("Display", GetType(System.String))
        rTable.Columns.Add("Value", GetType(System.String))
        While sTmp.Length > 0
            ibool = sTmp.Substring(sTmp.Length - 1, 1)
            If ibool = "1" Then
                Dim rNewRow As DataRow = rTable.NewRow
                ' For BPShow and IRTShow the index is ignored, so each set bit adds the same row
                ' again; a value of 3 lists that type twice.
                Dim tmp As GetDBData.Meter_Measure = DB2LocalResource(dataName, iCount)
                ' Indexes with no mapping come back without a name and are skipped, so unknown
                ' bits add nothing.
                If tmp.Name IsNot Nothing AndAlso tmp.Name <> String.Empty Then
                    rNewRow("Display") = tmp.Name
                    rNewRow("Value") = CInt(tmp.measureType)
                    rTable.Rows.Add(rNewRow)
                End If
            End If

            ' Dropping the last digit moves the next higher bit into place, while iCount tracks
            ' its position.
            sTmp = sTmp.Substring(0, sTmp.Length - 1)
            iCount += 1
        End While

        Return rTable
    End Function

#Region "單位相關"
    ''' <summary>
    ''' 取得該條件下的單位字串
    ''' </summary>
    ''' <param name="type"></param>
    ''' <returns></returns>
    Friend Shared Function getUserSetting_Unit_Name(ByVal type As Int32) As String
        Dim sResult As String = String.Empty
        If type = GetDBData.MeasureType.BP_HR Then
            Return MainForm.Default.rm.GetString("BPM")
        End If

        Dim sDBName As String = DBData.getUnitDBName(type)
        Dim iUnit As Int32 = Convert.ToInt32(dr_Now_UserProfile(sDBName).ToString)

        sResult = getUnitString(iUnit)

        Return sResult
    End Function

#End Region

#End Region

#Region "CheckData"

    ''' <summary>
    ''' 檢查輸入的UserID是否存在,存在回傳True
    ''' </summary>
    ''' <param name="UserID">ID</param>
    ''' <returns></returns>
    Friend Shared Function checkUserIDExist(ByVal UserID As String, ByVal add As Boolean) As Boolean
        Dim bResult As Boolean = False
        If add Then
            If dr_Now_UserProfile IsNot Nothing Then
                For Each rNow As DataRow In dt_ALL_UserProfile.Rows
                    If rNow("UserID").ToString = UserID Then
                        bResult = True
                        Exit For
                    End If
                Next
            End If
        Else
            Dim sNowUserNo As String = String.Empty
            If dr_Now_UserProfile IsNot Nothing Then
                sNowUserNo = dr_Now_UserProfile("UserNo").ToString
            End If
            For Each rNow As DataRow In dt_ALL_UserProfile.Rows
                If rNow("UserID").ToString = UserID AndAlso rNow("UserNo").ToString <> sNowUserNo Then
                    bResult = True
                    Exit For
                End If
            Next
        End If

        Return bResult
    End Function

#Region "Add / Update'Function"
    Friend Shared Function addUserProfile(ByVal DT As DataTable) As Boolean
        Dim bResult As Boolean = DBData.InsertUserProfile(DT)

        Return bResult
    End Function
    '增加參考值
    Friend Shared Function UpdateMResult(ByVal AutoNo As String, ByVal Note As String) As Boolean
        Return DBData.UpdateMResult(AutoNo, Note)
    End Function

    ''' <summary>
    ''' One field of a comma-separated export line: a field holding a comma or a quote goes in
    ''' quotes, with its quotes doubled, so it stays one column.
    ''' </summary>
    Friend Shared Function CsvField(ByVal sField As String) As String
        If sField.IndexOfAny(New Char() {","c, """"c}) < 0 Then Return sField
        ' Each quote is doubled, then the whole field is wrapped in quotes, so a,b"c becomes
        ' "a,b""c".
        Return """" & sField.Replace("""", """""") & """"
    End Function


#End Region

#Region "Check Value"
    '檢查傳入的值是否為數字
    Public Shared Function IsNumeric(ByVal InputString As String) As Boolean
        Dim IsNum As Boolean = False
        Dim Digit As Double
        Dim pattern As String = ""
        Try
            'For Format Currency, it's may be ".", ","
            'Fixed Bug 1287, Italian Format Currency = "."
            'Fixed Bug 1300, Portuguese Format Currency = "."
            If My.Settings.SLang = 3 OrElse My.Settings.SLang = 4 OrElse My.Settings.SLang = 5 OrElse My.Settings.SLang = 6 OrElse _
                My.Settings.SLang = 9 OrElse My.Settings.SLang = 10 OrElse My.Settings.SLang = 11 OrElse My.Settings.SLang = 12 OrElse _
                    My.Settings.SLang = 13 OrElse My.Settings.SLang = 14 OrElse My.Settings.SLang = 15 OrElse My.Settings.SLang = 16 OrElse _
                        My.Settings.SLang = 17 OrElse My.Settings.SLang = 18 OrElse My.Settings.Default.SLang = 19 OrElse My.Settings.Default.SLang = 20 Then
                ' The listed language settings accept only a comma as separator; all others accept
                ' only a period.
                pattern = "[^0-9,]"
            Else
                pattern = "[^0-9.]"
            End If

            If InputString <> String.Empty Then
                If Not Text.RegularExpressions.Regex.IsMatch(InputString, pattern) Then
                    'Fixed Bug 1300, Portuguese Format Currency = "."
                    If Double.TryParse(InputString, Globalization.NumberStyles.Any, Globalization.NumberFormatInfo.CurrentInfo, Digit) Then
                        IsNum = True
                    End If
                End If
            End If

            Return IsNum
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Allows digits only and parses with the invariant culture: "007" is True, while "", "-1" and
    ''' "1.0" are False. Because the target is a Double, very long digit strings still count.
    ''' </summary>
    Public Shared Function IsWholeNumber(ByVal InputString As String) As Boolean
        Dim isNum As Boolean = False
        Dim Digit As Double
        If InputString <> String.Empty Then
            If Not Text.RegularExpressions.Regex.IsMatch(InputString, "[^0-9]") _
            AndAlso Double.TryParse(InputString, Globalization.NumberStyles.Integer, Globalization.NumberFormatInfo.InvariantInfo, Digit) Then
                isNum = True
            End If
        End If
        Return isNum
    End Function

#End Region

#End Region

    ''' <summary>
    ''' Created once with the class. Every database call in this class goes through this single
    ''' instance.
    ''' </summary>
    Private Shared DBData As GetDBData = New GetDBData

    ''' <summary>
    ''' Scans only the panel's direct child controls and returns the first whose Name matches. The
    ''' match is converted to DateTimePicker on return, so the named control must be one. No match
    ''' returns Nothing.
    ''' </summary>
    Public Shared Function GetFormControlByName(ByVal srcForm As TableLayoutPanel, ByVal strName As String) As DateTimePicker
        Dim intIndex As Integer = 0

        While intIndex < srcForm.Controls.Count
            If (srcForm.Controls(intIndex).Name = strName) Then
                Return srcForm.Controls(intIndex)
            End If
            intIndex = intIndex + 1
        End While
        Return Nothing
    End Function

    ''' <summary>
    ''' 轉換時間
    ''' </summary>
    ''' <param name="dt">時間</param>
    ''' <returns>格式化時間</returns>
    Public Shared Function formatTimeHHmm(ByVal dt As DateTime) As String
        Dim sResult As String = String.Empty

        sResult = dt.ToString("HH:mm")

        Return sResult
    End Function

    ''' <summary>
    ''' Rebuilds the time from hour and minute without padding, as in "9:5", and parses it back.
    ''' Seconds are dropped, and the date part becomes the current date.
    ''' </summary>
    Public Shared Function formatTime(ByVal dt As DateTime) As DateTime
        Return Convert.ToDateTime(dt.Hour.ToString & ":" & dt.Minute.ToString)
    End Function

    ''' <summary>
    ''' An exact match on one of the listed meter IDs returns False; any other ID, an empty one
    ''' included, returns True.
    ''' </summary>
    Public Shared Function IfOfferUpdateTime(ByVal MeterID As String) As Boolean
        Dim bResult As Boolean = False
        Select Case MeterID
            Case "TD3018", "TD4222B", "TD4209A"
                bResult = False
            Case Else
                bResult = True
        End Select
        Return bResult
    End Function

    ''' <summary>
    ''' Same rule as IfOfferUpdateTime, with its own list of meter IDs.
    ''' </summary>
    Public Shared Function IfOfferClearData(ByVal MeterID As String) As Boolean
        Dim bResult As Boolean = False
        Select Case MeterID
            Case "TD3232", "TD3252"
                bResult = False
            Case Else
                bResult = True
        End Select
        Return bResult
    End Function

#Region "for Format Value"
    ''' <summary>
    ''' 傳入換算前的數值，將此數值依照不同的設定單位，返回不同單位的數值
    ''' </summary>
    ''' <param name="IValue"></param>
    ''' <param name="roundstatus"></param>
    ''' <returns></returns>
    Public Shared Function BGValueTransfer(ByVal IValue As Single, ByVal roundstatus As Boolean) As Single
        If My.Settings.GlucoseUnit = UnitType.mgdL Then 'mg/dL
            Return IValue
        ElseIf My.Settings.GlucoseUnit = UnitType.mmolL Then 'mmol/L
            If roundstatus Then
                Return Round4To5(IValue / 18.0F)
            Else
                Return myRoundFloor(IValue / 18.0F)
            End If
        Else
            Return 1
        End If
    End Function

    ''' <summary>
    ''' No rounding is applied: 70 kg in pounds is 70 / 0.45359 = 154.32.
    ''' </summary>
    Public Shared Function chFormValue_Weight(ByVal IValue As Single) As Single
        If My.Settings.SWeightUnit = UnitType.kg Then
            Return IValue
        ElseIf My.Settings.SWeightUnit = UnitType.bounds Then
            Return Convert.ToSingle(IValue / 0.45359)
        Else
            Return 1
        End If
    End Function

    ''' <summary>
    ''' The inverse of chFormValue_Weight. Kilograms are rounded half up to one decimal, while
    ''' pounds are turned back into kilograms unrounded, so 154.3 lb becomes 154.3 × 0.45359 = 69.99
    ''' kg.
    ''' </summary>
    Public Shared Function chDBValue_Weight(ByVal IValue As Single) As Single
        If My.Settings.SWeightUnit = UnitType.kg Then ' kg
            Return Round4To5(IValue)
        ElseIf My.Settings.SWeightUnit = UnitType.bounds Then
            Return Convert.ToSingle(IValue * 0.45359)
        Else
            Return 1
        End If
    End Function

    ''' <summary>
    ''' Stored cm becomes whole feet. 170 cm is 66.93 in, / 12 is 5.58, and its whole part is 5, as
    ''' 182 cm (5.97) gives 5. In cm mode the result is whole cm.
    ''' </summary>
    Public Shared Function chFormValue_Height_Feet(ByVal IValue As Single) As Single
        If My.Settings.SHeightUnit = UnitType.cm Then
            Return my_NON_FLOAT_Round(IValue)
        ElseIf My.Settings.SHeightUnit = UnitType.Feet_Inch Then
            ' IValue / 2.54 is the height in inches. Floor keeps whole feet, and
            ' chFormValue_Height_Inch supplies the remainder.
            Return Convert.ToSingle(Math.Floor(Convert.ToSingle(IValue / 2.54) / 12))
        Else
            Return 1
        End If
    End Function

    ''' <summary>
    ''' The inch part is what remains after whole feet, passed through my_NON_FLOAT_Round. 170 cm is
    ''' 66.93 in, and the remainder 6.93 gives 6, so the pair reads 5 ft 6 in. A remainder such as
    ''' 11.97 rounds to 12, so 182.8 cm reads 5 ft 12 in.
    ''' </summary>
    Public Shared Function chFormValue_Height_Inch(ByVal IValue As Single) As Single
        If My.Settings.SHeightUnit = UnitType.cm Then
            Return my_NON_FLOAT_Round(IValue)
        ElseIf My.Settings.SHeightUnit = UnitType.Feet_Inch Then
            Return my_NON_FLOAT_Round(Convert.ToSingle((IValue / 2.54) Mod 12))
        Else
            Return 1
        End If
    End Function

    ''' <summary>
    ''' Converts form input back to centimetres as (feet × 12 + inches) × 2.54, so 5 ft 7 in is 67 ×
    ''' 2.54 = 170.18 cm. In cm mode IValue2 is ignored.
    ''' </summary>
    Public Shared Function chDBValue_Height(ByVal IValue As Single, ByVal IValue2 As Single) As Single
        If My.Settings.SHeightUnit = UnitType.cm Then
            Return IValue
        ElseIf My.Settings.SHeightUnit = UnitType.Feet_Inch Then
            Return Convert.ToSingle(IValue * 12 * 2.54 + IValue2 * 2.54)
        Else
            Return 1
        End If
    End Function

#End Region


    ''' <summary>
    ''' Keeps the whole part after rounding half up at the first decimal: 1.632 gives 1, 5.46 gives
    ''' 5 and 5.96 gives 6.
    ''' </summary>
    ''' <param name="m"></param>
    ''' <returns></returns>
    Public Shared Function my_NON_FLOAT_Round(ByVal m As Single) As Single

        Dim hundredthsDigit As Single

        ' The hundredths digit is m × 100 minus m × 10 × 10, both cut toward zero. When it exceeds
        ' 4 the tenths figure goes up by one, and Floor then drops the decimal, so the whole part
        ' rises only from about x.95; 5.94 gives 5.
        Dim dxx As Single = Microsoft.VisualBasic.Fix(m * 100)
        Dim dx1 As Single = Microsoft.VisualBasic.Fix(m * 10)
        Dim dx2 As Single = dx1 * 10

        hundredthsDigit = dxx - dx2

        Dim RValue As Single

        If hundredthsDigit > 4 Then
            RValue = (dx1 + 1) / 10
        Else

            RValue = dx1 / 10

        End If


        Return Convert.ToSingle(Math.Floor(RValue))
    End Function

    Public Shared Function myRound(ByVal m As Single) As Single
        '取小數點第1位，但不進行四捨五入
        Dim tmpSingle As Single
        ' Fix cuts toward zero, so -1.25 gives -1.2. The multiply is done in Single, whereas
        ' myRoundFloor works through Decimal.
        tmpSingle = Microsoft.VisualBasic.Conversion.Fix(m * 10)
        Dim RValue As Single = tmpSingle / 10
        Return RValue
    End Function


    Public Shared Function myRoundFloor(ByVal m As Single) As Single
        '有創此Function的原因
        'test Case(CHOL) 6.456 Show 6.4 right
        'test Case(CHOL) 5.699 Show 5.6 right
        'test Case(Gluecose) 4.96 show 4.9 right
        'uat 0422
        'case 02 run(6)-2.5 show 6.3 the right value is 6.2
        'case 02 run(6)-0.2 show 8.1 the right vale is 8.0

        Dim decimalvalue As Decimal = CType(m, Decimal)
        ' The Single was first converted to Decimal, which rounds it to seven significant digits,
        ' so 5.5555556 becomes 5.555556, then 55.55556, floored to 55, giving 5.5. Math.Floor goes
        ' toward negative infinity, so -1.25 gives -1.3.
        decimalvalue *= 10
        decimalvalue = Math.Floor(decimalvalue)
        decimalvalue /= 10
        Return decimalvalue
    End Function


    ''' <summary>
    ''' Carries up to one decimal, for MeterRound.Round_Carry: 386.62 gives 386.7.
    ''' </summary>
    ''' <param name="m"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function myRoundCarry(ByVal m As Single) As Single
        ' m × 100 is rounded half up to one decimal. A result divisible by 10 means m already sits
        ' on a tenth (within about 0.0005) and is only truncated; otherwise the truncated tenth is
        ' raised by one. So 7.21 gives 7.3, 7.2 stays 7.2, and 7.2004 also stays 7.2.
        Dim tmp4To5 As Single = Round4To5(m * 100)
        Dim tmpSingle As Single
        If tmp4To5 Mod 10 = 0 Then
            tmpSingle = Microsoft.VisualBasic.Conversion.Fix(m * 10)
        Else
            tmpSingle = Microsoft.VisualBasic.Conversion.Fix(m * 10 + 1)
        End If
        Dim RValue As Single = tmpSingle / 10
        Return RValue
    End Function

    Public Shared Function Round4To5(ByVal m As Single) As Single
        'test case Ver 4.0.03 Test Case 06
        'Glucose 4.84 =(m * 100) = 484  /10=48 / 10 =4.8  
        '              484,000000015832-500=-15,999999984168 the right is -15.999999984168 
        'Glucose 4.86 =(m * 100) = 486  /10=48 / 10 =4.8 
        '              485,999999984168-500=-14,00000000008 the right is -14.000000015832
        Dim decM As Decimal = Convert.ToDecimal(m)

        Dim tmpValue1 As Decimal
        Dim Dec100 As Decimal
        ' Only the hundredths digit decides: truncated m × 100 minus truncated m × 10 × 10 leaves
        ' that digit, so 4.849 gives 4.8 and 4.85 gives 4.9. The Decimal copy of the Single
        ' carries seven significant digits.
        Dec100 = Decimal.Truncate(decM * 100)
        Dim Dec10 As Decimal = Decimal.Truncate(decM * 10)
        tmpValue1 = Dec10 * 10
        Dim rValue As Decimal
        Dim hundredthsDigit As Decimal = Dec100 - tmpValue1
        ' For negative input the digit is negative and never exceeds 4, so -4.86 is only
        ' truncated, to -4.8.
        If hundredthsDigit > 4 Then
            rValue = (Dec10 + 1D) / 10
        Else
            rValue = Dec10 / 10
        End If

        Return Convert.ToSingle(rValue)

    End Function


    ''' <summary>
    ''' 取得User Count
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function getUserCount() As Integer
        Return DBData.getUserCount
    End Function

#Region "20070720 add"

    ''' <summary>
    ''' 電器實驗：getMeter by Int
    ''' </summary>
    ''' <param name="MNo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function objMetter(ByVal MNo As Short) As Short
        Return MNo
    End Function

#End Region


    '儲存檢查值前先檢查值是否為數字型態
    Public Shared Function CheckTypeAndRange2(ByVal strContent As String, _
                                             ByVal MinV As Single, _
                                             ByVal MaxV As Single) As Boolean
        ' Convert.ToSingle parses with the current culture and is not guarded, so non-numeric or
        ' empty text throws, while a Nothing string converts to 0. Both bounds are inclusive, so
        ' 20 passes a range of 20 to 600.
        Dim tmpValue As Single = Convert.ToSingle(strContent)
        If tmpValue >= MinV AndAlso tmpValue <= MaxV Then
            Return True
        Else
            Return False
        End If
    End Function

    '取得long date format
    Public Shared Function getOSDateFormat() As String
        ' The backslashes make each "/" a literal character in a custom date format; left bare,
        ' "/" would be replaced by the culture's own date separator. A pattern of M/d/yyyy becomes
        ' M\/d\/yyyy.
        Return MainForm.OriginalCulture.DateTimeFormat.ShortDatePattern.Replace("/", "\/")
    End Function
    '取得time HH:mm
    Public Shared Function getOSTimeFormat() As String
        ' A fixed pattern: "tt" is the AM/PM designator and HH the 24-hour clock, whatever the
        ' system's own time format is.
        Return "tt HH:mm"
    End Function


#Region "For Display 20080603"

#Region "get Display Type"
    ''' <summary>
    ''' Compares the stored value before any unit conversion: 19.9 is lo, 600 is still normal and
    ''' 600.1 is hi.
    ''' </summary>
    Public Shared Function getBGDisplay(ByVal value As Single) As BGDisplay
        If value < 20 Then
            Return BGDisplay.lo
        ElseIf value > 600 Then
            Return BGDisplay.hi
        Else
            Return BGDisplay.normal
        End If
    End Function
    ''' <summary>
    ''' Same scheme for ketone, with lo below 3 and hi above 240.
    ''' </summary>
    Public Shared Function getKetoneDisplay(ByVal value As Single) As BGDisplay
        If value < 3 Then
            Return BGDisplay.lo
        ElseIf value > 240 Then
            Return BGDisplay.hi
        Else
            Return BGDisplay.normal
        End If
    End Function
#End Region

#Region "For BG-ketone Display"
    Public Shared Function setBGDisplay(ByVal value As Single, _
                                        ByVal roundstatus As Boolean) As String

        ' The stored value is classified before conversion, so the Lo/Hi limits do not move with
        ' the display unit. Normal values go through the Boolean BGValueTransfer overload and the
        ' default ToString, so in mmol/L 126 shows as "7" and 130 as "7.2" when rounding.
        Dim BGStatus As BGDisplay = getBGDisplay(value)
        Select Case BGStatus
            Case BGDisplay.lo
                Return "Lo"
            Case BGDisplay.hi
                Return "Hi"
            Case Else
                Return BGValueTransfer(value, roundstatus).ToString
        End Select
    End Function
    '先只判斷所使用的血糖機型 1.TD3261
    Public Shared Function getRoundStatus(ByVal meterID As String) As Boolean
        Try
            ' Only the first six characters are compared, upper-cased. An ID shorter than six
            ' characters, or Nothing, throws inside the Try and yields False.
            Dim tmpMeterID As String = meterID.Substring(0, 6)
            If tmpMeterID.ToUpper = "TD3261" Then
                Return True
            Else
                Return False
            End If
        Catch
            Return False
        End Try

    End Function

    ''' <summary>
    ''' input Value
    ''' Output DB2Form Blood Value
    ''' </summary>
    ''' <param name="IValue"></param>
    ''' <param name="roundstatus"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function chFormValue_BG(ByVal IValue As Single, ByVal roundstatus As Boolean) As Single
        ' Same arithmetic as the public BGValueTransfer overload: half up when roundstatus is
        ' True, floor when False, the value unchanged in mg/dL, and 1 for an unsupported unit.
        If My.Settings.GlucoseUnit = UnitType.mgdL Then 'mg/dL
            Return IValue
        ElseIf My.Settings.GlucoseUnit = UnitType.mmolL Then 'mmol/L
            If roundstatus Then
                Return Round4To5(IValue / 18.0F)
            Else
                Return myRoundFloor(IValue / 18.0F)
            End If
        Else
            Return 1
        End If
    End Function

    Public Shared Function getBGUnit() As Integer
        Return My.Settings.GlucoseUnit
    End Function

#End Region

#End Region

#Region "IFUpdate Date Format"
    Public Shared Sub setDateTimePickerFormat(ByVal DTP As DateTimePicker)
    End Sub
#End Region

    '統計計算
    Public Shared Function calStatistics(ByVal list As List(Of Single)) As Statistics

        ' Sorts the caller's list in place, then reads MIN and MAX from its two ends. The running
        ' sum is rounded half up to one decimal after every addition, so 1.26 and 1.26 sum to 1.3
        ' and then 2.6, giving a mean of 1.3. The standard deviation divides by n - 1 and stays 0
        ' for a single value; [4, 6] gives sqrt(2 / 1) = 1.414.
        Dim tmpResult As Statistics
        Dim deviation As Double = 0
        Dim sum As Single = 0 ' 總計
        Dim mean As Single = 0   ' 平均值
        tmpResult.AVG = 0
        tmpResult.Count = 0
        tmpResult.MAX = 0
        tmpResult.MIN = 0
        tmpResult.STD = 0

        Try

            ' A Nothing or empty list returns the zeros set above, since a Nothing list throws
            ' into the Catch.
            If list.Count > 0 Then
                list.Sort()
                For Each value As Single In list
                    sum += value
                    sum = Round4To5(sum)
                Next
                mean = sum / list.Count
                '=========================================
                'test case
                '   for std
                '   List = 5,5
                '   return std = 0
                '=========================================
                If list.Count > 1 Then
                    For Each value As Single In list
                        deviation += (value - mean) ^ 2
                    Next
                    ' 標準差 = 開根號( (整體數值與平均值的差的平方總和) / (數值個數 - 1) )
                    deviation = Math.Sqrt(deviation / (list.Count - 1))
                End If
                tmpResult.AVG = mean
                tmpResult.MAX = list(list.Count - 1)
                tmpResult.MIN = list(0)
                tmpResult.Count = list.Count

                tmpResult.STD = Convert.ToSingle(deviation)

            End If

            Return tmpResult
        Catch
            Return tmpResult
        End Try

    End Function

    ''' <summary>
    ''' 根據Dll的返回值，回傳指對應的單位
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>20070620 傳入參數改 ParaseType 與 Lib_Parameter2</remarks>
    Friend Shared Function getParasTypeName(ByVal ParaseType As Int32, ByVal Lib_Parameter2 As Int32) As String
        ' Lib_Parameter2 uses the code set produced by DB_MP_Convert2_DLL: 0 glucose, 6 HCT, 7
        ' ketone, 8 UA, 9 CHOL, 11 Hb, 12 LAC. An unlisted code gets the generic MP label, Is2in1
        ' gets the glucose label, and an unknown ParaseType returns "".
        Dim s As String = ""

        Select Case ParaseType  ' 20070620 原為 Lib_Parameter1
            Case ParasType.MP
                Select Case Lib_Parameter2
                    Case 0
                        'Bloodsugar
                        s = MainForm.Default.rm.GetString("MPShow_Glucose")
                    Case 6
                        'HCT
                        s = MainForm.Default.rm.GetString("MPShow_HCT")
                    Case 7
                        'Ketone
                        s = MainForm.Default.rm.GetString("MPShow_Ketone")
                    Case 8
                        'UA
                        s = MainForm.Default.rm.GetString("MPShow_UA")
                    Case 9
                        'CHOL
                        s = MainForm.Default.rm.GetString("MPShow_CHOL")
                    Case 11
                        'Hb
                        s = MainForm.Default.rm.GetString("MPShow_Hb")
                    Case 12
                        'LAC
                        s = MainForm.Default.rm.GetString("MPShow_LAC")
                    Case Else
                        s = MainForm.Default.rm.GetString("MP")
                End Select
            Case ParasType.BP
                s = MainForm.Default.rm.GetString("BP")
            Case ParasType.IRT
                s = MainForm.Default.rm.GetString("Thermo")
            Case ParasType.Is2in1
                s = MainForm.Default.rm.GetString("MPShow_Glucose")
        End Select

        Return s

    End Function

    ''' <summary>
    ''' 根據Dll的返回值，回傳指對應的單位
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>20070620 傳入參數改 ParaseType 與 Lib_Parameter2</remarks>
    Friend Shared Function getParasTypeNameByDBType(ByVal ParaseType As Int32, ByVal Lib_Parameter2 As Int32) As String
        ' Gives the same labels but keyed by the DB_MPType numbering 0 to 6. Is2in1 here returns
        ' the literal text "2in1" rather than a resource string.
        Dim s As String = ""

        Select Case ParaseType  ' 20070620 原為 Lib_Parameter1
            Case ParasType.MP
                Select Case Lib_Parameter2
                    Case 0
                        'Bloodsugar
                        s = MainForm.Default.rm.GetString("MPShow_Glucose")
                    Case 6
                        'HCT
                        s = MainForm.Default.rm.GetString("MPShow_HCT")
                    Case 1
                        'Ketone
                        s = MainForm.Default.rm.GetString("MPShow_Ketone")
                    Case 3
                        'UA
                        s = MainForm.Default.rm.GetString("MPShow_UA")
                    Case 2
                        'CHOL
                        s = MainForm.Default.rm.GetString("MPShow_CHOL")
                    Case 5
                        'Hb
                        s = MainForm.Default.rm.GetString("MPShow_Hb")
                    Case 4
                        'LAC
                        s = MainForm.Default.rm.GetString("MPShow_LAC")
                    Case Else
                        s = MainForm.Default.rm.GetString("MP")
                End Select
            Case ParasType.BP
                s = MainForm.Default.rm.GetString("BP")
            Case ParasType.IRT
                s = MainForm.Default.rm.GetString("Thermo")
            Case ParasType.Is2in1
                s = "2in1"
        End Select

        Return s


    End Function

    ''' <summary>
    ''' Every row is visited without stopping, so when several rows share the AutoNo the last one
    ''' wins. With no match the mode stays 0, which is Round_Floor. Is2in1 and unknown types read
    ''' MPRound. The stored integer is cast without a range check, and non-numeric text throws.
    ''' </summary>
    Friend Shared Function getMeterRound(ByVal sMeterNo As String, ByVal MeterType As ParasType) As MeterRound
        Dim iMP_Round As Int32 = 0

        Dim iResult As PublicFunction.MeterRound = MeterRound.Round_Floor

        For Each row As DataRow In dt_AllMeter.Rows
            If row("AutoNo").ToString = sMeterNo Then
                Select Case MeterType
                    Case ParasType.MP
                        iMP_Round = Convert.ToInt32(row("MPRound").ToString)
                    Case ParasType.BP
                        iMP_Round = Convert.ToInt32(row("BPRound").ToString)
                    Case ParasType.IRT
                        iMP_Round = Convert.ToInt32(row("IrtRound").ToString)
                    Case Else
                        iMP_Round = Convert.ToInt32(row("MPRound").ToString)
                End Select
            End If
        Next

        iResult = CType(iMP_Round, MeterRound)

        Return iResult
    End Function

    Friend Shared Function ifDataExist(ByVal item As DataRow, ByVal UserNo As String, ByVal MeterNo As String) As Boolean
        Dim bResult As Boolean = False

        bResult = DBData.ifDataExist(item, UserNo, MeterNo)

        Return bResult
    End Function

    Friend Shared Function getMeterNo(ByVal sMeterID As String) As String
        ' Returns the AutoNo of the first matching meter row, or an empty string when none
        ' matches.
        Dim sResult As String = ""

        Dim dt_MeterNo As DataTable = DBData.getMeterInfoByMeterID(sMeterID)
        For Each row As DataRow In dt_MeterNo.Rows
            sResult = row("AutoNo").ToString
            Exit For
        Next

        Return sResult
    End Function

    Friend Shared Function AddRecord2DB(ByVal item As DataRow, ByVal UserNo As String, _
                                        ByVal MeterNo As String, ByVal sNowTime As String) As Boolean
        ' Writes UserNo, MeterNo and SaveDTime into the caller's row before the insert. The row
        ' must have those columns and is changed in place.
        Dim bResult As Boolean = False

        item("UserNo") = UserNo
        item("MeterNo") = MeterNo
        item("SaveDTime") = sNowTime

        bResult = DBData.Insert2DB(item)

        Return bResult
    End Function

    Friend Shared Function findTimeSlot(ByVal sTime As String) As Int16
        ' Times are compared as times of day parsed onto today's date, so sTime is expected to
        ' hold a time only. The first interval runs from 00:00 to SlotTime1 and includes both
        ' ends; each later interval starts just after the previous boundary and runs up to and
        ' including the next, ending at 23:59. With SlotTime1 at 06:00, 06:00 is slot 1 and 06:01
        ' is slot 2. The seven settings must ascend for every slot to be reachable, and a time
        ' past 23:59 returns 0.
        Dim iResult As Int16 = 0

        Dim tmpTime As DateTime = Convert.ToDateTime(sTime)

        Dim dt_Time(8) As DateTime
        dt_Time(0) = Convert.ToDateTime("00:00")
        dt_Time(1) = Convert.ToDateTime(My.Settings.SlotTime1)
        dt_Time(2) = Convert.ToDateTime(My.Settings.SlotTime2)
        dt_Time(3) = Convert.ToDateTime(My.Settings.SlotTime3)
        dt_Time(4) = Convert.ToDateTime(My.Settings.SlotTime4)
        dt_Time(5) = Convert.ToDateTime(My.Settings.SlotTime5)
        dt_Time(6) = Convert.ToDateTime(My.Settings.SlotTime6)
        dt_Time(7) = Convert.ToDateTime(My.Settings.SlotTime7)
        dt_Time(8) = Convert.ToDateTime("23:59")

        If tmpTime >= dt_Time(0) AndAlso tmpTime <= dt_Time(1) Then
            iResult = 1
        ElseIf tmpTime > dt_Time(1) AndAlso tmpTime <= dt_Time(2) Then
            iResult = 2
        ElseIf tmpTime > dt_Time(2) AndAlso tmpTime <= dt_Time(3) Then
            iResult = 3
        ElseIf tmpTime > dt_Time(3) AndAlso tmpTime <= dt_Time(4) Then
            iResult = 4
        ElseIf tmpTime > dt_Time(4) AndAlso tmpTime <= dt_Time(5) Then
            iResult = 5
        ElseIf tmpTime > dt_Time(5) AndAlso tmpTime <= dt_Time(6) Then
            iResult = 6
        ElseIf tmpTime > dt_Time(6) AndAlso tmpTime <= dt_Time(7) Then
            iResult = 7
        ElseIf tmpTime > dt_Time(7) AndAlso tmpTime <= dt_Time(8) Then
            iResult = 8
        End If


        Return iResult
    End Function

    ''' <summary>
    ''' 根據DB設定傳回字串
    ''' </summary>
    ''' <param name="i"></param>
    ''' <returns></returns>
    Friend Shared Function getUnitString(ByVal i As Int32) As String
        ' Maps one UnitType value to its label. Feet/inch joins two labels with "/", and any other
        ' number, including combined bits, returns String.Empty.
        Dim sResult As String = String.Empty
        Select Case i
            Case UnitType.mgdL 'mg/dL 1
                sResult = MainForm.Default.rm.GetString("BGUnit_mgdl")
            Case UnitType.mmolL
                sResult = MainForm.Default.rm.GetString("BGUnit_mmol")
            Case UnitType.umolL
                sResult = MainForm.Default.rm.GetString("BGUnit_umol")
            Case UnitType.gdL
                sResult = MainForm.Default.rm.GetString("BGUnit_gdl")
            Case UnitType.percentage
                sResult = MainForm.Default.rm.GetString("BGUnit_percent")
            Case UnitType.mmHg
                sResult = MainForm.Default.rm.GetString("BPUnit_mmhg")
            Case UnitType.Kpa
                sResult = MainForm.Default.rm.GetString("BPUnit_kpa")
            Case UnitType.C
                sResult = MainForm.Default.rm.GetString("Thermo_C")
            Case UnitType.F
                sResult = MainForm.Default.rm.GetString("Thermo_F")
            Case UnitType.cm
                sResult = MainForm.Default.rm.GetString("HeightUnit_cm")
            Case UnitType.Feet_Inch
                sResult = MainForm.Default.rm.GetString("UserProfile_feet") & "/" & MainForm.Default.rm.GetString("UserProfile_inch")
            Case UnitType.kg
                sResult = MainForm.Default.rm.GetString("WeightUnit_kg")
            Case UnitType.bounds
                sResult = MainForm.Default.rm.GetString("WeightUnit_pound")
        End Select

        Return sResult

    End Function

    ''' <summary>
    ''' sBloodParameter2 carries the code set of getParasTypeName. Glucose, UA and CHOL use the
    ''' meter's own rounding from getMeterRound, ketone, Hb and lactate always floor, and HCT is
    ''' shown as stored. Each result is the number, a space and the unit label, so 100 glucose with
    ''' Round_4To5 in mmol/L gives "5.6 " followed by the mmol/L label. Other codes return "".
    ''' </summary>
    Friend Shared Function MP_Value(ByVal sMeterNo As String, ByVal sBloodParameter2 As String, ByVal value As Object, ByVal MeterType As ParasType) As String
        'Get max Unit Setting
        Dim ReturnValueString As String = String.Empty
        Select Case Convert.ToInt16(sBloodParameter2)
            Case 0 'Bloodsugar
                ReturnValueString &= sBGValueTransfer(Convert.ToSingle(value), getMeterRound(sMeterNo, MeterType))
                ReturnValueString &= " "
                ReturnValueString &= getUnitString(My.Settings.GlucoseUnit)
            Case 6 'HCT
                ReturnValueString &= value
                ReturnValueString &= " "
                ReturnValueString &= getUnitString(My.Settings.HCTUnit)
            Case 7 'Ketone
                ReturnValueString &= sKetoneValueTransfer(Convert.ToSingle(value), MeterRound.Round_Floor)
                ReturnValueString &= " "
                ReturnValueString &= getUnitString(My.Settings.KetoneUnit)
            Case 8 'UA
                ReturnValueString &= sUAValueTransfer(Convert.ToSingle(value), getMeterRound(sMeterNo, MeterType))
                ReturnValueString &= " "
                ReturnValueString &= getUnitString(My.Settings.UAUnit)
            Case 9 'CHOL
                ReturnValueString &= sCHOLValueTransfer(Convert.ToSingle(value), getMeterRound(sMeterNo, MeterType))
                ReturnValueString &= " "
                ReturnValueString &= getUnitString(My.Settings.CHOLUnit)
            Case 11 'Hb
                ReturnValueString &= sHBValueTransfer(Convert.ToSingle(value), MeterRound.Round_Floor)
                ReturnValueString &= " "
                ReturnValueString &= getUnitString(My.Settings.HbUnit)
            Case 12 'LAC
                ReturnValueString &= sLACValueTransfer(Convert.ToSingle(value), MeterRound.Round_Floor)
                ReturnValueString &= " "
                ReturnValueString &= getUnitString(My.Settings.LactateUnit)
        End Select

        Return ReturnValueString
    End Function

    ''' <summary>
    ''' Uses the same conversions as the String overload, but the formatted text is parsed back with
    ''' Convert.ToSingle, so refValue carries the display rounding: 100 mg/dL with Round_Floor in
    ''' mmol/L gives 5.5. An unlisted code leaves refValue and refUnit as they were passed in.
    ''' </summary>
    Friend Shared Sub MP_Value(ByVal sMeterNo As String, ByVal sBloodParameter2 As String, ByVal value As Object, ByVal MeterType As ParasType, ByRef refValue As Single, ByRef refUnit As String)
        'for export excel Ver4.1.28
        Select Case Convert.ToInt16(sBloodParameter2)
            Case 0 'Bloodsugar
                refValue = Convert.ToSingle(sBGValueTransfer(Convert.ToSingle(value), getMeterRound(sMeterNo, MeterType)))
                refUnit = getUnitString(My.Settings.GlucoseUnit)
            Case 6 'HCT
                refValue = Convert.ToSingle(value)
                refUnit = getUnitString(My.Settings.HCTUnit)
            Case 7 'Ketone
                refValue = Convert.ToSingle(sKetoneValueTransfer(Convert.ToSingle(value), MeterRound.Round_Floor))
                refUnit = getUnitString(My.Settings.KetoneUnit)
            Case 8 'UA
                refValue = Convert.ToSingle(sUAValueTransfer(Convert.ToSingle(value), getMeterRound(sMeterNo, MeterType)))
                refUnit = getUnitString(My.Settings.UAUnit)
            Case 9 'CHOL
                refValue = Convert.ToSingle(sCHOLValueTransfer(Convert.ToSingle(value), getMeterRound(sMeterNo, MeterType)))
                refUnit = getUnitString(My.Settings.CHOLUnit)
            Case 11 'Hb
                refValue = Convert.ToSingle(sHBValueTransfer(Convert.ToSingle(value), MeterRound.Round_Floor))
                refUnit = getUnitString(My.Settings.HbUnit)
            Case 12 'LAC
                refValue = Convert.ToSingle(sLACValueTransfer(Convert.ToSingle(value), MeterRound.Round_Floor))
                refUnit = getUnitString(My.Settings.LactateUnit)
        End Select
    End Sub

    ''' <summary>
    ''' For MPShow the index is the bit position from getSoftwareSetting and follows the DB_MPType
    ''' order 0 to 6; other indexes leave Name unset, and getSoftwareSetting skips those. BPShow and
    ''' IRTShow ignore the index, and an unknown keyword returns an empty Meter_Measure.
    ''' </summary>
    Friend Shared Function DB2LocalResource(ByVal keyword As String, ByVal i As Int32) As GetDBData.Meter_Measure
        Dim tmp As New GetDBData.Meter_Measure

        Select Case keyword
            Case "MPShow"
                Select Case i
                    Case 0
                        tmp.Name = MainForm.Default.rm.GetString("MPShow_Glucose")
                        tmp.measureType = GetDBData.MeasureType.Glucose
                    Case 1
                        tmp.Name = MainForm.Default.rm.GetString("MPShow_Ketone")
                        tmp.measureType = GetDBData.MeasureType.Ketone
                    Case 2
                        tmp.Name = MainForm.Default.rm.GetString("MPShow_CHOL")
                        tmp.measureType = GetDBData.MeasureType.CHOL
                    Case 3
                        tmp.Name = MainForm.Default.rm.GetString("MPShow_UA")
                        tmp.measureType = GetDBData.MeasureType.UA
                    Case 4
                        tmp.Name = MainForm.Default.rm.GetString("MPShow_LAC")
                        tmp.measureType = GetDBData.MeasureType.Lactate
                    Case 5
                        tmp.Name = MainForm.Default.rm.GetString("MPShow_Hb")
                        tmp.measureType = GetDBData.MeasureType.Hb
                    Case 6
                        tmp.Name = MainForm.Default.rm.GetString("MPShow_HCT")
                        tmp.measureType = GetDBData.MeasureType.HCT
                End Select
            Case "BPShow"
                tmp.Name = MainForm.Default.rm.GetString("BP")
                tmp.measureType = GetDBData.MeasureType.BP
            Case "IRTShow"
                tmp.Name = MainForm.Default.rm.GetString("Thermo")
                tmp.measureType = GetDBData.MeasureType.Thermo
        End Select
        Return tmp
    End Function
    Friend Shared Function findData_MResult(ByVal scmd As String) As DataTable
        'Fixed Bug 1354, Edit MeasureData PCBP+ Glucose not open Edit DataForm
        Return DBData.findData_MResult(scmd)
    End Function

    ''' <summary>
    ''' Maps DB_MPType numbering onto the code set read by getParasTypeName and MP_Value, so 1
    ''' (ketone) becomes 7 and 2 (CHOL) becomes 9. HCT_Subordinate (7) and any unknown number give
    ''' 0, the glucose code.
    ''' </summary>
    Friend Shared Function DB_MP_Convert2_DLL(ByVal iMPType As Int32) As Int32
        Dim iResult As Int32 = 0
        'DB: 0: Bloodsugar, 1: Ketone, 2: CHOL, 3: UA, 4: LAC, 5:HB, 6:HCT_1, 7:HCT_2

        Select Case iMPType

            Case 0
                iResult = 0
            Case 1
                iResult = 7
            Case 2
                iResult = 9
            Case 3
                iResult = 8
            Case 4
                iResult = 12
            Case 5
                iResult = 11
            Case 6
                iResult = 6

        End Select

        Return iResult
    End Function

#Region "For Export to Excl"

    ''' <summary>
    ''' 檢查是否需要顯示小數點
    ''' </summary>
    ''' <param name="sValue"></param>
    ''' <param name="iType"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Shared Function checkUnit_Decimal(ByVal sValue As String, ByVal iType As Int32) As Boolean
        ' Returns True when the type's display unit shows decimals. For whole-number units it
        ' returns True only when sValue contains no '.' or ','. Those units are mg/dL glucose and
        ' CHOL, mmHg BP, HCT, heart rate and unlisted types.
        Dim bResult As Boolean = False
        Select Case iType
            Case DB_MPType.Glucose
                If My.Settings.GlucoseUnit <> UnitType.mgdL Then
                    bResult = True
                End If
            Case DB_MPType.CHOL
                If My.Settings.CHOLUnit <> UnitType.mgdL Then
                    bResult = True
                End If
            Case GetDBData.MeasureType.BP_Sys, GetDBData.MeasureType.BP_Dia
                If My.Settings.SBPUnit <> UnitType.mmHg Then
                    bResult = True
                End If
            Case DB_MPType.HB, DB_MPType.IRT, DB_MPType.Ketone, DB_MPType.Lactate, DB_MPType.UA
                bResult = True
            Case GetDBData.MeasureType.BP_HR, DB_MPType.HCT_Primary
                bResult = False
        End Select

        ' With mg/dL glucose, "126" returns True while "126.5" and "126,5" return False. With
        ' mmol/L glucose, any text returns True.
        If bResult = False Then
            If sValue.IndexOf("."c) <> -1 OrElse sValue.IndexOf(","c) <> -1 Then 'Fixed Bug 1300, Portuguese Format Currency = "."
                bResult = False
            Else
                bResult = True
            End If

        Else
            bResult = True
        End If

        Return bResult

    End Function

    ''' <summary>
    ''' 將資料庫中的數值依單位設定,換算成設定單位的數值
    ''' </summary>
    ''' <param name="iType"></param>
    ''' <param name="Value"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Shared Function ValueChangeByUnit(ByVal iType As Int32, ByVal Value As String) As String
        ' Works in the display-to-stored direction, the inverse of the transfer functions: 5.6
        ' mmol/L glucose becomes 5.6 × 18 = 100.8. The result stays "0" for an unknown type or for
        ' a unit setting with no branch. Text is parsed with the current culture, so text that
        ' does not parse throws.
        Dim sResult As String = "0"
        Select Case iType
            Case DB_MPType.Glucose
                If My.Settings.GlucoseUnit = UnitType.mgdL Then
                    sResult = Value
                ElseIf My.Settings.GlucoseUnit = UnitType.mmolL Then
                    Dim tmp As Single = Single.Parse(Value) * 18
                    sResult = tmp.ToString
                End If
            Case DB_MPType.Ketone
                ' Ketone, lactate and Hb are multiplied by a fixed factor whatever their unit
                ' setting is, so ketone 1.5 becomes 1.5 × 30 = 45.
                Dim tmp As Single = Single.Parse(Value) * 30
                sResult = tmp.ToString
            Case DB_MPType.CHOL
                If My.Settings.CHOLUnit = UnitType.mgdL Then
                    sResult = Value
                ElseIf My.Settings.CHOLUnit = UnitType.mmolL Then
                    Dim dParam As Double = 38.665
                    Dim tmp As Double = Double.Parse(Value) * dParam
                    sResult = tmp.ToString
                End If
            Case DB_MPType.UA
                If My.Settings.UAUnit = UnitType.mgdL Then
                    Dim tmp As Single = Single.Parse(Value) * 10
                    sResult = tmp.ToString
                ElseIf My.Settings.UAUnit = UnitType.umolL Then
                    ' umol/L goes back by × 10 / 59.48: 356.9 gives 60.0034, with no rounding.
                    Dim tmp As Single = Single.Parse(Value) * 10 / 59.48F
                    sResult = tmp.ToString
                End If
            Case DB_MPType.Lactate
                Dim tmp As Single = Single.Parse(Value) * 9.008F
                sResult = tmp.ToString
            Case DB_MPType.HB
                Dim tmp As Single = Single.Parse(Value) * 10
                sResult = tmp.ToString
            Case DB_MPType.HCT_Primary
                sResult = Value
            Case DB_MPType.IRT
                If My.Settings.SThermoUnit = UnitType.C Then
                    '未轉換前 37.2 * 101 =3744.72, 3744.7/101=37.1
                    '轉換會資料庫時 37.1 * 101 = 3744.1 
                    '                  3744.1/101 = 37.0099999
                    'Fixed Bug 1410, Edit MeasureData 體溫應該是37c 輸入37.1 return 為37
                    Dim tmp As Single = Single.Parse(Value) * 10
                    sResult = tmp.ToString

                ElseIf My.Settings.SThermoUnit = UnitType.F Then
                    ''(69.48 - 32) *5/9*10 = 208.0 -> The Write Value
                    ''(69.48 - 32) *5/9 = 20.8 -> The Standard Value
                    ''but Buy Computer Program (208 * 9/5 + 32 /10) = 69.5
                    Dim tmp As Single = (Single.Parse(Value) - 32) * 5 / 9 * 10
                    sResult = tmp.ToString
                End If
            Case GetDBData.MeasureType.BP_Sys, GetDBData.MeasureType.BP_Dia
                If My.Settings.SBPUnit = UnitType.mmHg Then
                    sResult = Value
                ElseIf My.Settings.SBPUnit = UnitType.Kpa Then
                    ' 16 kPa becomes 16 × 7.5 = 120.
                    sResult = (Single.Parse(Value) * 7.5F).ToString
                End If
            Case GetDBData.MeasureType.BP_HR
                sResult = Value
        End Select
        Return sResult
    End Function

#End Region

    Friend Shared Sub delMResultbyUserNo(ByVal UserNo As String)
        DBData.delMResultbyUserNo(UserNo)
    End Sub

    Friend Shared Sub delUserProfile(ByVal UserNo As String)
        DBData.delUserProfile(UserNo)
    End Sub

    ''' <summary>
    ''' 更新使用者資料庫meter內容
    ''' </summary>
    ''' <param name="Minfo"></param>
    ''' <remarks></remarks>
    Friend Shared Sub update_Now_UserProfile_MeterConnectInfo(ByVal Minfo As UC_Step12.SelectMeterConnectInfo)

        ' The profile row is changed before My.Settings. Convert.ToInt32 on the next line throws
        ' for a non-numeric meter number after the row has already changed.
        dr_Now_UserProfile("MeterNo") = Minfo.sMeter_AutoNo
        My.Settings.SMeter = Convert.ToInt32(Minfo.sMeter_AutoNo)
        ' A cable link is stored as "0" and any other link as "1", in both the profile row and
        ' SConWay.
        If Minfo.bisCable Then
            dr_Now_UserProfile("ConWay") = "0"
            My.Settings.SConWay = "0"
        Else
            dr_Now_UserProfile("ConWay") = "1"
            My.Settings.SConWay = "1"
        End If
        dr_Now_UserProfile("MeterComPort") = Minfo.iCOM_Port.ToString
        My.Settings.SCom = Minfo.iCOM_Port
        dr_Now_UserProfile("MeterUserNo") = Minfo.iMeterUserNo.ToString

        '更新User Profile
        Dim dt_tmp As New DataTable
        ' Only these five fields go to DBData.EditUserProfile, as Name/Value rows with UserNo
        ' among them. The cached row is reloaded only when the write succeeds, and the outcome is
        ' not returned to the caller.
        dt_tmp.Columns.Add("Name", GetType(System.String))
        dt_tmp.Columns.Add("Value", GetType(System.String))
        dt_tmp.Rows.Add("UserNo", dr_Now_UserProfile("UserNo").ToString)
        dt_tmp.Rows.Add("MeterNo", dr_Now_UserProfile("MeterNo").ToString)
        dt_tmp.Rows.Add("MeterUserNo", dr_Now_UserProfile("MeterUserNo").ToString)
        dt_tmp.Rows.Add("ConWay", dr_Now_UserProfile("ConWay").ToString)
        dt_tmp.Rows.Add("MeterComPort", dr_Now_UserProfile("MeterComPort").ToString)

        Dim bChange As Boolean = DBData.EditUserProfile(dt_tmp)

        If bChange Then
            bChange = update_Now_UserProfile(dr_Now_UserProfile("UserNo").ToString)
        End If

    End Sub

#Region "Report"
    ''' <summary>
    ''' 取得Report所需要的上下目標值
    ''' </summary>
    ''' <param name="fTargetU"></param>
    ''' <param name="fTargetL"></param>
    ''' <param name="iMP"></param>
    ''' <remarks></remarks>
    Friend Shared Sub getTarget(ByRef fTargetU As Single, ByRef fTargetL As Single, ByVal iMP As Short)
        ' iMP is read as a MeterType. HCT and heart-rate targets come back as stored, actHCT_2 and
        ' any unmatched type leave both ByRef values as passed, and the rest go through the
        ' transfer functions with Round_4To5. With glucose in mmol/L, targets of 180 and 70 become
        ' 10.0 and 3.9.
        Dim iMP_Type As MeterType = iMP

        Select Case iMP_Type
            Case MeterType.actBloodsugar
                fTargetU = Convert.ToSingle(dr_Now_UserProfile("TargetBG_U").ToString)
                fTargetL = Convert.ToSingle(dr_Now_UserProfile("TargetBG_L").ToString)
                ' These calls resolve to the private MeterRound overload, which floors mg/dL
                ' targets, not the public Boolean one.
                fTargetU = PublicFunction.BGValueTransfer(fTargetU, PublicFunction.MeterRound.Round_4To5)
                fTargetL = PublicFunction.BGValueTransfer(fTargetL, PublicFunction.MeterRound.Round_4To5)
            Case MeterType.actKETONE
                fTargetU = Convert.ToSingle(dr_Now_UserProfile("TargetKetone_U").ToString)
                fTargetL = Convert.ToSingle(dr_Now_UserProfile("TargetKetone_L").ToString)
                fTargetU = KetoneValueTransfer(fTargetU, PublicFunction.MeterRound.Round_4To5)
                fTargetL = KetoneValueTransfer(fTargetL, PublicFunction.MeterRound.Round_4To5)
            Case MeterType.actCHOL
                fTargetU = Convert.ToSingle(dr_Now_UserProfile("TargetCHOL_U").ToString)
                fTargetL = Convert.ToSingle(dr_Now_UserProfile("TargetCHOL_L").ToString)
                fTargetU = CHOLValueTransfer(fTargetU, PublicFunction.MeterRound.Round_4To5)
                fTargetL = CHOLValueTransfer(fTargetL, PublicFunction.MeterRound.Round_4To5)
            Case MeterType.actUA
                fTargetU = Convert.ToSingle(dr_Now_UserProfile("TargetUA_U").ToString)
                fTargetL = Convert.ToSingle(dr_Now_UserProfile("TargetUA_L").ToString)
                fTargetU = UAValueTransfer(fTargetU, PublicFunction.MeterRound.Round_4To5)
                fTargetL = UAValueTransfer(fTargetL, PublicFunction.MeterRound.Round_4To5)
            Case MeterType.actLAC
                fTargetU = Convert.ToSingle(dr_Now_UserProfile("TargetLAC_U").ToString)
                fTargetL = Convert.ToSingle(dr_Now_UserProfile("TargetLAC_L").ToString)
                fTargetU = LACValueTransfer(fTargetU, PublicFunction.MeterRound.Round_4To5)
                fTargetL = LACValueTransfer(fTargetL, PublicFunction.MeterRound.Round_4To5)
            Case MeterType.actHB
                fTargetU = Convert.ToSingle(dr_Now_UserProfile("TargetHb_U").ToString)
                fTargetL = Convert.ToSingle(dr_Now_UserProfile("TargetHb_L").ToString)
                fTargetU = HBValueTransfer(fTargetU, PublicFunction.MeterRound.Round_4To5)
                fTargetL = HBValueTransfer(fTargetL, PublicFunction.MeterRound.Round_4To5)
            Case MeterType.actHCT_1
                fTargetU = Convert.ToSingle(dr_Now_UserProfile("TargetHCT_U").ToString)
                fTargetL = Convert.ToSingle(dr_Now_UserProfile("TargetHCT_L").ToString)
            Case MeterType.actHCT_2
            Case MeterType.actBP_SYS
                fTargetU = Convert.ToSingle(dr_Now_UserProfile("TargetSys_U").ToString)
                fTargetL = Convert.ToSingle(dr_Now_UserProfile("TargetSys_L").ToString)
                fTargetU = BPValueTransfer(fTargetU, PublicFunction.MeterRound.Round_4To5)
                fTargetL = BPValueTransfer(fTargetL, PublicFunction.MeterRound.Round_4To5)
            Case MeterType.actBP_DIA
                fTargetU = Convert.ToSingle(dr_Now_UserProfile("TargetDia_U").ToString)
                fTargetL = Convert.ToSingle(dr_Now_UserProfile("TargetDia_L").ToString)
                fTargetU = BPValueTransfer(fTargetU, PublicFunction.MeterRound.Round_4To5)
                fTargetL = BPValueTransfer(fTargetL, PublicFunction.MeterRound.Round_4To5)
            Case MeterType.actBP_PulseRate
                fTargetU = Convert.ToSingle(dr_Now_UserProfile("TargetHR_U").ToString)
                fTargetL = Convert.ToSingle(dr_Now_UserProfile("TargetHR_L").ToString)
            Case MeterType.actThermometer
                fTargetU = Convert.ToSingle(dr_Now_UserProfile("TargetIRT_U").ToString)
                fTargetL = Convert.ToSingle(dr_Now_UserProfile("TargetIRT_L").ToString)
                fTargetU = ThermoValueTransfer(fTargetU, PublicFunction.MeterRound.Round_4To5)
                fTargetL = ThermoValueTransfer(fTargetL, PublicFunction.MeterRound.Round_4To5)
        End Select
    End Sub

    Friend Shared Sub MPreportValue(ByVal ReportTable As DataTable, ByVal UT As Double, ByVal LT As Double, _
                                    ByRef sCount_ALL As String, ByRef sAVG_ALL As String, ByRef sMax_ALL As String, ByRef sMin_ALL As String, ByRef sVSD_ALL As String, _
                                    ByRef sCount_Above As String, ByRef sAVG_Above As String, ByRef sMax_Above As String, ByRef sMin_Above As String, ByRef sVSD_Above As String, _
                                    ByRef sCount_Within As String, ByRef sAVG_Within As String, ByRef sMax_Within As String, ByRef sMin_Within As String, ByRef sVSD_Within As String, _
                                    ByRef sCount_Below As String, ByRef sAVG_Below As String, ByRef sMax_Below As String, ByRef sMin_Below As String, ByRef sVSD_Below As String)

        ' Splits the readings into all, above, within and below tables, each with one Single
        ' column, so that DataTable.Compute can give the average, maximum, minimum and sample
        ' deviation for each group.
        Dim tempTable_All As New DataTable
        tempTable_All.Columns.Add("MR_Value", GetType(System.Single))

        Dim tempTable_Above As New DataTable
        tempTable_Above.Columns.Add("MR_Value", GetType(System.Single))

        Dim tempTable_Within As New DataTable
        tempTable_Within.Columns.Add("MR_Value", GetType(System.Single))

        Dim tempTable_Below As New DataTable
        tempTable_Below.Columns.Add("MR_Value", GetType(System.Single))

        Dim BG As Single = 0 'Bloodsugar Value
        Dim Unit As String = String.Empty

        Try
            For Each row As DataRow In ReportTable.Rows
                ' Only rows whose PMeasuredStatus equals MeasuredStatus.Normal are counted. Each
                ' value passes through MP_Value, so UT and LT must be in the display unit, as
                ' getTarget gives them.
                If Convert.ToInt16(row("PMeasuredStatus")) = MeasuredStatus.Normal Then
                    MP_Value(row("MeterNo").ToString, _
                             row("PParasSubType").ToString, _
                             row("PValue1"), _
                             Convert.ToInt16(row("PParasType").ToString), _
                             BG, Unit)
                    ' Both sides go through Decimal before comparing: a Single becomes a
                    ' seven-digit Decimal and a Double a fifteen-digit one. A reading of 3.9F and
                    ' a limit of 3.9 therefore compare as equal, rather than 3.9000000954 against
                    ' 3.9.
                    Dim dBG As Decimal = New Decimal(BG)
                    Dim db As Double = CDbl(dBG)

                    Dim tmpDr_All As DataRow = tempTable_All.NewRow
                    tmpDr_All("MR_Value") = BG
                    tempTable_All.Rows.Add(tmpDr_All)

                    ' Above is strictly greater than UT, within includes both limits, and below is
                    ' strictly less than LT.
                    If (db > CDbl(New Decimal(UT))) Then
                        Dim tmprow As DataRow = tempTable_Above.NewRow
                        tmprow("MR_Value") = BG
                        tempTable_Above.Rows.Add(tmprow)
                    End If
                    If (db <= CDbl(New Decimal(UT)) And db >= CDbl(New Decimal(LT))) Then
                        Dim tmprow As DataRow = tempTable_Within.NewRow
                        tmprow("MR_Value") = BG
                        tempTable_Within.Rows.Add(tmprow)
                    End If

                    If (db < CDbl(New Decimal(LT))) Then
                        Dim tmprow As DataRow = tempTable_Below.NewRow
                        tmprow("MR_Value") = BG
                        tempTable_Below.Rows.Add(tmprow)
                    End If
                End If
            Next

            'All
            sCount_ALL = tempTable_All.Rows.Count.ToString
            ' Compute returns DBNull on an empty table, which prints as an empty string and is
            ' replaced by "0.00". Otherwise any comma is turned into a period, so every figure
            ' uses a period as separator.
            sAVG_ALL = tempTable_All.Compute("AVG(MR_Value)", String.Empty).ToString
            If sAVG_ALL = String.Empty Then
                sAVG_ALL = "0.00"
            Else
                sAVG_ALL = sAVG_ALL.Replace(","c, "."c)
            End If
            sMax_ALL = tempTable_All.Compute("Max(MR_Value)", String.Empty).ToString
            If sMax_ALL = String.Empty Then
                sMax_ALL = "0.00"
            Else
                sMax_ALL = sMax_ALL.Replace(","c, "."c)
            End If
            sMin_ALL = tempTable_All.Compute("Min(MR_Value)", String.Empty).ToString
            If sMin_ALL = String.Empty Then
                sMin_ALL = "0.00"
            Else
                sMin_ALL = sMin_ALL.Replace(","c, "."c)
            End If
            sVSD_ALL = tempTable_All.Compute("Stdev(MR_Value)", String.Empty).ToString
            If sVSD_ALL = String.Empty Then
                sVSD_ALL = "0.00"
            Else
                sVSD_ALL = sVSD_ALL.Replace(","c, "."c)
            End If

            'Above
            sCount_Above = tempTable_Above.Rows.Count.ToString
            sAVG_Above = tempTable_Above.Compute("AVG(MR_Value)", String.Empty).ToString
            If sAVG_Above = String.Empty Then
                sAVG_Above = "0.00"
            Else
                sAVG_Above = sAVG_Above.Replace(","c, "."c)
            End If
            sMax_Above = tempTable_Above.Compute("Max(MR_Value)", String.Empty).ToString
            If sMax_Above = String.Empty Then
                sMax_Above = "0.00"
            Else
                sMax_Above = sMax_Above.Replace(","c, "."c)
            End If
            sMin_Above = tempTable_Above.Compute("Min(MR_Value)", String.Empty).ToString
            If sMin_Above = String.Empty Then
                sMin_Above = "0.00"
            Else
                sMin_Above = sMin_Above.Replace(","c, "."c)
            End If
            sVSD_Above = tempTable_Above.Compute("Stdev(MR_Value)", String.Empty).ToString
            If sVSD_Above = String.Empty Then
                sVSD_Above = "0.00"
            Else
                sVSD_Above = sVSD_Above.Replace(","c, "."c)
            End If

            'Within
            sCount_Within = tempTable_Within.Rows.Count.ToString
            sAVG_Within = tempTable_Within.Compute("AVG(MR_Value)", String.Empty).ToString
            If sAVG_Within = String.Empty Then
                sAVG_Within = "0.00"
            Else
                sAVG_Within = sAVG_Within.Replace(","c, "."c)
            End If
            sMax_Within = tempTable_Within.Compute("Max(MR_Value)", String.Empty).ToString
            If sMax_Within = String.Empty Then
                sMax_Within = "0.00"
            Else
                sMax_Within = sMax_Within.Replace(","c, "."c)
            End If
            sMin_Within = tempTable_Within.Compute("Min(MR_Value)", String.Empty).ToString
            If sMin_Within = String.Empty Then
                sMin_Within = "0.00"
            Else
                sMin_Within = sMin_Within.Replace(","c, "."c)
            End If
            sVSD_Within = tempTable_Within.Compute("Stdev(MR_Value)", String.Empty).ToString
            If sVSD_Within = String.Empty Then
                sVSD_Within = "0.00"
            Else
                sVSD_Within = sVSD_Within.Replace(","c, "."c)
            End If

            'Below
            sCount_Below = tempTable_Below.Rows.Count.ToString
            sAVG_Below = tempTable_Below.Compute("AVG(MR_Value)", String.Empty).ToString
            If sAVG_Below = String.Empty Then
                sAVG_Below = "0.00"
            Else
                sAVG_Below = sAVG_Below.Replace(","c, "."c)
            End If
            sMax_Below = tempTable_Below.Compute("Max(MR_Value)", String.Empty).ToString
            If sMax_Below = String.Empty Then
                sMax_Below = "0.00"
            Else
                sMax_Below = sMax_Below.Replace(","c, "."c)
            End If
            sMin_Below = tempTable_Below.Compute("Min(MR_Value)", String.Empty).ToString
            If sMin_Below = String.Empty Then
                sMin_Below = "0.00"
            Else
                sMin_Below = sMin_Below.Replace(","c, "."c)
            End If
            sVSD_Below = tempTable_Below.Compute("Stdev(MR_Value)", String.Empty).ToString
            If sVSD_Below = String.Empty Then
                sVSD_Below = "0.00"
            Else
                sVSD_Below = sVSD_Below.Replace(","c, "."c)
            End If
        Catch ex As Exception
            ' Any failure shows the message and blanks all twenty outputs, counts included.
            MessageBox.Show(ex.Message)
            sCount_ALL = String.Empty
            sCount_Above = String.Empty
            sCount_Within = String.Empty
            sCount_Below = String.Empty
            sAVG_ALL = String.Empty
            sAVG_Above = String.Empty
            sAVG_Within = String.Empty
            sAVG_Below = String.Empty
            sMax_ALL = String.Empty
            sMax_Above = String.Empty
            sMax_Within = String.Empty
            sMax_Below = String.Empty
            sMin_ALL = String.Empty
            sMin_Above = String.Empty
            sMin_Within = String.Empty
            sMin_Below = String.Empty
            sVSD_ALL = String.Empty
            sVSD_Above = String.Empty
            sVSD_Within = String.Empty
            sVSD_Below = String.Empty
        End Try

    End Sub

    ''' <summary>
    ''' Gives N2 as a percentage of N1 with two decimals: 3 of 8 gives "37.50", and N1 = 0 gives
    ''' "0.00". String.Format follows the current culture, so the separator may be a comma.
    ''' </summary>
    Friend Shared Function PercentValue(ByVal N1 As Int32, ByVal N2 As Int32) As String
        If N1 = 0 Then
            Return String.Format("{0:F2}", 0)
        End If
        Dim d As Double = (CDbl(N2) / CDbl(N1)) * 100
        Return String.Format("{0:F2}", d)
    End Function


    Friend Shared Sub BPreportValue(ByVal PV As Int32, ByVal ReportTable As DataTable, ByVal UT As Double, ByVal LT As Double, _
                                    ByRef sCount As String, ByRef sAVG As String, ByRef sMax As String, ByRef sMin As String, ByRef sVSD As String)

        Dim tempTable As New DataTable
        tempTable.Columns.Add("MR_Value", GetType(System.Single))


        Dim BPValue As Single = 0 'Systolic, diastolic or heart rate value
        ' PV picks the column PValue1, PValue2 or PValue3. Column 3 is heart rate and is used as
        ' stored; the others go through BPValueTransfer with the meter's rounding. Unlike the MP
        ' and IRT reports, every row is counted regardless of PMeasuredStatus.
        Dim SourceColumn As String = "PValue" & PV

        Try
            For Each row As DataRow In ReportTable.Rows
                Dim tmprow As DataRow = tempTable.NewRow
                If PV <> 3 Then 'SBP,DBP
                    BPValue = BPValueTransfer(Convert.ToSingle(row(SourceColumn)), getMeterRound(row("MeterNo").ToString, Convert.ToInt16(row("PParasType").ToString)))
                Else 'HR
                    BPValue = Convert.ToSingle(row(SourceColumn))
                End If
                Dim dBPValue As Decimal = New Decimal(BPValue)
                Dim db As Double = CDbl(dBPValue)
                ' A limit of 0 means no limit. UT alone keeps values above it, LT alone keeps
                ' values below it, both keep values within them inclusive, and neither keeps every
                ' row. With UT 140 and LT 0, only readings over 140 are counted.
                If UT <> 0 AndAlso LT = 0 Then

                    If (db > CDbl(New Decimal(UT))) Then

                        tmprow("MR_Value") = BPValue
                        tempTable.Rows.Add(tmprow)
                    End If

                ElseIf UT = 0 AndAlso LT <> 0 Then

                    If (db < CDbl(New Decimal(LT))) Then
                        tmprow("MR_Value") = BPValue
                        tempTable.Rows.Add(tmprow)
                    End If

                ElseIf UT <> 0 AndAlso LT <> 0 Then

                    If (db <= CDbl(New Decimal(UT)) And db >= CDbl(New Decimal(LT))) Then
                        tmprow("MR_Value") = BPValue
                        tempTable.Rows.Add(tmprow)
                    End If
                Else
                    tmprow("MR_Value") = BPValue
                    tempTable.Rows.Add(tmprow)
                End If

            Next

            sCount = tempTable.Rows.Count.ToString
            ' Same empty-table and separator handling as MPreportValue.
            sAVG = tempTable.Compute("AVG(MR_Value)", String.Empty).ToString
            If sAVG = String.Empty Then
                sAVG = "0.00"
            Else
                sAVG = sAVG.Replace(","c, "."c)
            End If
            sMax = tempTable.Compute("Max(MR_Value)", String.Empty).ToString
            If sMax = String.Empty Then
                sMax = "0.00"
            Else
                sMax = sMax.Replace(","c, "."c)
            End If
            sMin = tempTable.Compute("Min(MR_Value)", String.Empty).ToString
            If sMin = String.Empty Then
                sMin = "0.00"
            Else
                sMin = sMin.Replace(","c, "."c)
            End If
            sVSD = tempTable.Compute("Stdev(MR_Value)", String.Empty).ToString
            If sVSD = String.Empty Then
                sVSD = "0.00"
            Else
                sVSD = sVSD.Replace(","c, "."c)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            sCount = String.Empty
            sAVG = String.Empty
            sMax = String.Empty
            sMin = String.Empty
            sVSD = String.Empty
        End Try

    End Sub


    Friend Shared Sub IRTreportValue(ByVal ReportTable As DataTable, ByVal UT As Double, ByVal LT As Double, _
                                    ByRef sCount As String, ByRef sAVG As String, ByRef sMax As String, ByRef sMin As String, ByRef sVSD As String)

        Dim tempTable As New DataTable
        tempTable.Columns.Add("MR_Value", GetType(System.Single))

        Dim Thermo As Single = 0 'Thermo Value

        ' Uses the same zero-means-no-limit filter as BPreportValue, but only Normal-status rows
        ' count. Each PValue1 goes through ThermoValueTransfer with the meter's IRT rounding, so
        ' the limits must be in the display temperature unit.
        Try
            For Each row As DataRow In ReportTable.Rows
                Dim tmprow As DataRow = tempTable.NewRow
                If Convert.ToInt16(row("PMeasuredStatus")) = MeasuredStatus.Normal Then
                    Thermo = ThermoValueTransfer(Convert.ToSingle(row("PValue1")), getMeterRound(row("MeterNo").ToString, Convert.ToInt16(row("PParasType").ToString)))
                    Dim dThermo As Decimal = New Decimal(Thermo)
                    Dim dvalue As Double = CDbl(dThermo)
                    If UT <> 0 AndAlso LT = 0 Then

                        If (dvalue > CDbl(New Decimal(UT))) Then

                            tmprow("MR_Value") = Thermo
                            tempTable.Rows.Add(tmprow)

                        End If

                    ElseIf UT = 0 AndAlso LT <> 0 Then

                        If (dvalue < CDbl(New Decimal(LT))) Then
                            tmprow("MR_Value") = Thermo
                            tempTable.Rows.Add(tmprow)
                        End If

                    ElseIf UT <> 0 AndAlso LT <> 0 Then

                        If (dvalue <= CDbl(New Decimal(UT)) And dvalue >= CDbl(New Decimal(LT))) Then
                            tmprow("MR_Value") = Thermo
                            tempTable.Rows.Add(tmprow)
                        End If

                    Else
                        tmprow("MR_Value") = Thermo
                        tempTable.Rows.Add(tmprow)
                    End If
                End If

            Next

            sCount = tempTable.Rows.Count.ToString
            sAVG = tempTable.Compute("AVG(MR_Value)", String.Empty).ToString
            If sAVG = String.Empty Then
                sAVG = "0.00"
            Else
                sAVG = sAVG.Replace(","c, "."c)
            End If
            sMax = tempTable.Compute("Max(MR_Value)", String.Empty).ToString
            If sMax = String.Empty Then
                sMax = "0.00"
            Else
                sMax = sMax.Replace(","c, "."c)
            End If
            sMin = tempTable.Compute("Min(MR_Value)", String.Empty).ToString
            If sMin = String.Empty Then
                sMin = "0.00"
            Else
                sMin = sMin.Replace(","c, "."c)
            End If
            sVSD = tempTable.Compute("Stdev(MR_Value)", String.Empty).ToString
            If sVSD = String.Empty Then
                sVSD = "0.00"
            Else
                sVSD = sVSD.Replace(","c, "."c)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            sCount = String.Empty
            sAVG = String.Empty
            sMax = String.Empty
            sMin = String.Empty
            sVSD = String.Empty
        End Try

    End Sub

    Friend Shared Function checkTimeRange(ByVal t1 As Date, ByVal t2 As Date) As Boolean
        ' Returns True when t1 is earlier than or equal to t2, so equal times form a valid range.
        If Date.Compare(t1, t2) > 0 Then
            Return False
        End If
        Return True
    End Function

#End Region

#Region "DateTime"
    Friend Shared Function IsInteger(ByVal InputString As String, ByRef [integer] As Boolean) As Boolean
        ' Returns True when the text has only digits and the current language's separator, and
        ' sets [integer] to whether that separator is absent. Nothing is parsed, so in a period
        ' language "1.2.3" still counts as a number with [integer] False. When the result is
        ' False, [integer] is left unchanged; "12" gives True with [integer] True.
        Dim IsNum As Boolean = False
        Dim pattern As String = ""
        Dim notpattern As String = ""
        Try
            If My.Settings.SLang = 3 OrElse My.Settings.SLang = 4 OrElse My.Settings.SLang = 5 OrElse My.Settings.SLang = 6 OrElse _
                           My.Settings.SLang = 9 OrElse My.Settings.SLang = 10 OrElse My.Settings.SLang = 11 OrElse My.Settings.SLang = 12 OrElse _
                               My.Settings.SLang = 13 OrElse My.Settings.SLang = 14 OrElse My.Settings.SLang = 15 OrElse My.Settings.SLang = 16 OrElse _
                                   My.Settings.SLang = 17 OrElse My.Settings.SLang = 18 OrElse My.Settings.Default.SLang = 19 OrElse My.Settings.Default.SLang = 20 Then
                pattern = "[^0-9,]"
                notpattern = "[,]"
            Else
                pattern = "[^0-9.]"
                notpattern = "[.]"
            End If
            If InputString <> String.Empty AndAlso Not Text.RegularExpressions.Regex.IsMatch(InputString, pattern) Then
                If Not Text.RegularExpressions.Regex.IsMatch(InputString, notpattern) Then
                    [integer] = True
                Else
                    [integer] = False
                End If
                IsNum = True
            End If
            Return IsNum
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' 傳入已經格是化過的時間字串，回傳DateTime
    ''' </summary>
    ''' <param name="Date">yyyy/MM/dd/</param>
    ''' <returns></returns>
    Public Shared Function string2DateTime_Date(ByVal [Date] As String) As DateTime
        ' Expects exactly three "/" parts in year, month, day order. Any other count returns
        ' DateTime.Now, and non-numeric or out-of-range parts throw. The time part is set to
        ' 01:01:01.
        Dim date_Main() As String = [Date].Split("/"c)
        If Not date_Main.Length = 3 Then
            Return DateTime.Now
        End If
        Dim dt As New DateTime(Convert.ToInt32(date_Main(0)), _
                               Convert.ToInt32(date_Main(1)), _
                               Convert.ToInt32(date_Main(2)), _
                               1, 1, 1)
        Return dt
    End Function

    '顯示目前電腦的年/月/日 - 02/01/2008
    ''' <summary>
    ''' 取得toString(yyyy/MM/dd)
    ''' </summary>
    ''' <param name="dateTime">DateTime</param>
    ''' <returns>String</returns>
    Public Shared Function DateTime2String_Date(ByVal dateTime As DateTime) As String
        Dim sResult As String = String.Empty

        ' The year is unpadded, while month and day are padded to two digits and joined with a
        ' literal "/", so month 2 and day 1 come out as 02 and 01.
        sResult = dateTime.Year.ToString & "/" & dateTime.Month.ToString("00") & _
                  "/" & dateTime.Day.ToString("00")
        Return sResult
    End Function

    Public Shared Function DateTime2String_Time(ByVal dt As DateTime) As String
        Dim sResult As String = String.Empty

        ' Hours in 24-hour form and minutes, both padded, are joined with a literal colon: 9:05 PM
        ' gives "21:05".
        sResult = dt.Hour.ToString("00") & ":" & dt.Minute.ToString("00")

        Return sResult
    End Function

    Public Shared Function DateFormat(ByVal [Date] As String, ByVal sDateFormat As String) As String
        Dim CreatedTime() As String
        Dim sResult As String = ""
        Try
            ' The format is lowercased before replacement, so "MM" and "mm" both mean month and
            ' any other letters in the pattern end up lowercase; "dd.MM" with month part 2 and day
            ' part 1 gives "01.02". A wrong part count returns "". A non-numeric part throws
            ' inside the Try, and the catch returns sResult as it stood, such as the lowercased
            ' pattern itself.
            CreatedTime = [Date].Split("/"c)

            If CreatedTime.Length <> 3 Then
                Return sResult
            End If
            sResult = sDateFormat.ToLower
            sResult = sResult.Replace("yyyy", Convert.ToInt32(CreatedTime(0)).ToString("0000"))
            sResult = sResult.Replace("mm", Convert.ToInt32(CreatedTime(1)).ToString("00"))
            sResult = sResult.Replace("dd", Convert.ToInt32(CreatedTime(2)).ToString("00"))

            Return sResult
        Catch
            Return sResult
        End Try
    End Function

    Public Shared Function TimeFormat(ByVal Time As String, ByVal sTimeFormat As String) As String
        Dim CreatedTime() As String
        Dim sResult As String = ""
        Try
            ' Expects exactly "hour:minute", so "10:30:00" has three parts and returns "". "hh"
            ' and "HH" both become the padded hour and "mm" the padded minutes, so "HH:mm" with
            ' "9:5" gives "09:05". Failures are caught the same way as in DateFormat.
            CreatedTime = Time.Split(":"c)
            If CreatedTime.Length <> 2 Then
                Return sResult
            End If
            sResult = sTimeFormat.ToLower
            sResult = sResult.Replace("hh", Convert.ToInt32(CreatedTime(0)).ToString("00"))
            sResult = sResult.Replace("mm", Convert.ToInt32(CreatedTime(1)).ToString("00"))

            Return sResult
        Catch
            Return sResult
        End Try
    End Function
#End Region

End Class
