Namespace Report
    ''' <summary>
    ''' This class exposes the blood-pressure layout's twelve sections (indices 0 to 11) and 116
    ''' parameters (indices 0 to 115) by fixed position. Its properties are correct only while the
    ''' .rpt keeps exactly that shape.
    ''' </summary>
    Public Class BPReport
        Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

        ''' <summary>
        ''' Only the base constructor runs, and the class keeps no fields of its own. Every accessor
        ''' below reads the report's definitions at the moment it is called.
        ''' </summary>
        Public Sub New()
            ' Creation does nothing beyond the base constructor, so no parameter is assigned or
            ' read here; each parameter and section property below first reaches the layout only
            ' when it is read.
            MyBase.New
        End Sub

        ''' <summary>
        ''' Because this overrides the base member and the setter is empty, any code that reads
        ''' ResourceName through this object, including code in the base class, gets the literal
        ''' below rather than a stored value.
        ''' </summary>
        Public Overrides Property ResourceName() As String
            Get
                ' This is the short name of the layout file, and its file part must match the end
                ' of FullResourceName. The setter is empty, so assignments are silently dropped
                ' and the getter always returns this literal.
                Return "BPReport.rpt"
            End Get
            Set(ByVal value As String)
            End Set
        End Property

        ''' <summary>
        ''' The square brackets only escape the identifier; [NewGenerator] and NewGenerator name the
        ''' same overridden member, and the same holds for [FullResourceName] below.
        ''' </summary>
        Public Overrides Property [NewGenerator]() As Boolean
            Get
                ' This value is fixed at True. The setter ignores every value, so code that
                ' assigns this property has no effect.
                Return True
            End Get
            Set(ByVal value As Boolean)
            End Set
        End Property

        ''' <summary>
        ''' The second namespace segment of the returned string is Report, the same name as the
        ''' Namespace block this class is declared in. The compiler does not check this string, so
        ''' moving the class or the .rpt into another namespace leaves the literal unchanged until
        ''' it is edited by hand.
        ''' </summary>
        Public Overrides Property [FullResourceName]() As String
            Get
                ' The layout is loaded from the embedded resource with this manifest name, which
                ' is the namespace followed by the file name. Renaming BPReport.rpt or changing
                ' the project's root namespace changes the manifest name, so this string and the
                ' resource must change together. The setter is empty, so the name cannot be
                ' overridden at run time.
                Return "Teldalor.Report.BPReport.rpt"
            End Get
            Set(ByVal value As String)
            End Set
        End Property

        ''' <summary>
        ''' These attributes hide the property from the Properties window and stop the forms
        ''' designer from writing it into designer code. The getter reads from the loaded layout on
        ''' every call, so there is no value worth persisting.
        ''' </summary>
        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Section1() As CrystalDecisions.CrystalReports.Engine.Section
            Get
                ' Sections are also fetched by position. Their names do not follow that order:
                ' ReportHeaderSection8 is index 1 and ReportHeaderSection1 is index 5. Go by the
                ' index when matching a property to a band in the layout.
                Return Me.ReportDefinition.Sections(0)
            End Get
        End Property

        ''' <summary>
        ''' This is the first section after Section1. Its name carries 8, the highest number among
        ''' the seven header properties, yet it takes 1, the lowest header index.
        ''' </summary>
        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property ReportHeaderSection8() As CrystalDecisions.CrystalReports.Engine.Section
            Get
                ' No bounds check is made here; if the loaded layout had fewer than two sections,
                ' the Sections indexer, not this class, decides what happens on this read.
                Return Me.ReportDefinition.Sections(1)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property ReportHeaderSection3() As CrystalDecisions.CrystalReports.Engine.Section
            Get
                ' Index 2 follows ReportHeaderSection8 directly. Read in index order from 1 to 7,
                ' the header name numbers run 8, 3, 6, 4, 1, 7, 2, and 5 never appears.
                Return Me.ReportDefinition.Sections(2)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property ReportHeaderSection6() As CrystalDecisions.CrystalReports.Engine.Section
            Get
                ' Index 3. Reordering bands in the layout changes which band sits at each index,
                ' so after such a change every section getter can return a different band with no
                ' error, in the same way the parameter properties can.
                Return Me.ReportDefinition.Sections(3)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property ReportHeaderSection4() As CrystalDecisions.CrystalReports.Engine.Section
            Get
                ' ReportHeaderSection4 at index 4 is the only header property whose name number
                ' equals its index; every other header name differs from its index, for example
                ' ReportHeaderSection3 at 2.
                Return Me.ReportDefinition.Sections(4)
            End Get
        End Property

        ''' <summary>
        ''' ReportHeaderSection1 and Section1 share the number 1 but not the index: Section1 is at 0
        ''' and this property is at 5, so code that swaps one name for the other reaches a band five
        ''' positions away.
        ''' </summary>
        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property ReportHeaderSection1() As CrystalDecisions.CrystalReports.Engine.Section
            Get
                ' Despite its name, this is the section at index 5, the fifth of the report-header
                ' properties by position.
                Return Me.ReportDefinition.Sections(5)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property ReportHeaderSection7() As CrystalDecisions.CrystalReports.Engine.Section
            Get
                ' Index 6. ReportHeaderSection7 and ReportHeaderSection2, at 6 and 7, are the last
                ' two header properties, and Section2 follows them at 8.
                Return Me.ReportDefinition.Sections(6)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property ReportHeaderSection2() As CrystalDecisions.CrystalReports.Engine.Section
            Get
                ' Index 7 ends the header run 1 to 7. Here the name number is five below the
                ' index, the widest gap among the header properties after ReportHeaderSection8,
                ' whose 8 is seven above its index of 1.
                Return Me.ReportDefinition.Sections(7)
            End Get
        End Property

        ''' <summary>
        ''' Section2 to Section5 take indices 8 to 11, after the seven report-header properties at 1
        ''' to 7. Section1 alone sits at 0.
        ''' </summary>
        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Section2() As CrystalDecisions.CrystalReports.Engine.Section
            Get
                ' For each of Section2 to Section5 the index is the name number plus 6: Section2
                ' is 2 + 6 = 8. Section1 does not follow that rule, since 1 + 6 would be 7, which
                ' belongs to ReportHeaderSection2.
                Return Me.ReportDefinition.Sections(8)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Section3() As CrystalDecisions.CrystalReports.Engine.Section
            Get
                ' Section3 is 3 + 6 = 9. If a band were added before it in the layout, every later
                ' section index would grow by one and the rule would become plus 7.
                Return Me.ReportDefinition.Sections(9)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Section4() As CrystalDecisions.CrystalReports.Engine.Section
            Get
                ' Section4 is 4 + 6 = 10, the next to last section index this class reads.
                Return Me.ReportDefinition.Sections(10)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Section5() As CrystalDecisions.CrystalReports.Engine.Section
            Get
                ' Section5 is 5 + 6 = 11. A band added after it in the layout would take 12 and
                ' leave every existing section index as it is, while a band added anywhere earlier
                ' shifts this one.
                Return Me.ReportDefinition.Sections(11)
            End Get
        End Property

        ''' <summary>
        ''' Every parameter property resolves by its position in the .rpt's parameter list, not by
        ''' name. Inserting, deleting or reordering a parameter in the layout shifts every later
        ''' index. A property can then return a different parameter with no error, so these indices
        ''' must be kept in step with the .rpt file. Nothing is cached, and each read goes through
        ''' DataDefinition again.
        ''' </summary>
        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_ReportTitle() As CrystalDecisions.Shared.IParameterField
            Get
                ' Index 0 is the only slot ahead of the patient fields. A parameter inserted
                ' before it in the layout would shift all 116 indices by one, so each property
                ' below would then return the parameter that used to sit one position earlier than
                ' the one its name suggests.
                Return Me.DataDefinition.ParameterFields(0)
            End Get
        End Property

        ''' <summary>
        ''' UserName is at 1 and UserID is at 79. Patient details are therefore not one contiguous
        ''' range, so select each one through its own property.
        ''' </summary>
        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_UserName() As CrystalDecisions.Shared.IParameterField
            Get
                ' UserName at 1 starts the five fields that run to Weight at 5, in the order
                ' UserName, Birthday, Sex, Height, Weight; the T block repeats that order at 52 to
                ' 56.
                Return Me.DataDefinition.ParameterFields(1)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_Birthday() As CrystalDecisions.Shared.IParameterField
            Get
                ' Birthday is 2. Its T counterpart TBirthday is 2 + 51 = 53, and the same offset
                ' of 51 holds for every field from UserName to Weight.
                Return Me.DataDefinition.ParameterFields(2)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_Sex() As CrystalDecisions.Shared.IParameterField
            Get
                ' Sex is 3, and TSex is 3 + 51 = 54.
                Return Me.DataDefinition.ParameterFields(3)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_Height() As CrystalDecisions.Shared.IParameterField
            Get
                ' Height is 4, and THeight is 4 + 51 = 55.
                Return Me.DataDefinition.ParameterFields(4)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_Weight() As CrystalDecisions.Shared.IParameterField
            Get
                ' Weight at 5 closes the run of patient fields, and the next index, 6, begins the
                ' target pairs. TWeight is 5 + 51 = 56.
                Return Me.DataDefinition.ParameterFields(5)
            End Get
        End Property

        ''' <summary>
        ''' Each measure lists its upper target before its lower one: Sys at 6 and 7, Dia at 8 and
        ''' 9. Keep that pairing if targets are read or assigned in a loop.
        ''' </summary>
        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_Sys_UTraget() As CrystalDecisions.Shared.IParameterField
            Get
                ' Sys_UTraget is 6. In a loop over the four targets at 6 to 9, an even index is an
                ' upper target and an odd index a lower one, and the measure is Sys for 6 and 7
                ' and Dia for 8 and 9.
                Return Me.DataDefinition.ParameterFields(6)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_Sys_LTraget() As CrystalDecisions.Shared.IParameterField
            Get
                ' Sys_LTraget at 7 is the upper target's index plus one, the same step that
                ' separates Dia_UTraget from Dia_LTraget and HR_UTraget from HR_LTraget.
                Return Me.DataDefinition.ParameterFields(7)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_Dia_UTraget() As CrystalDecisions.Shared.IParameterField
            Get
                ' Dia_UTraget is 8, two past Sys_UTraget, so the Dia pair is the Sys pair shifted
                ' by 2.
                Return Me.DataDefinition.ParameterFields(8)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_Dia_LTraget() As CrystalDecisions.Shared.IParameterField
            Get
                ' Dia_LTraget at 9 is the last target in this run. The other targets in the list,
                ' TSysTarget, TDiaTarget, THRTarget, HR_UTraget and HR_LTraget, sit at 57, 58, 80,
                ' 81 and 82.
                Return Me.DataDefinition.ParameterFields(9)
            End Get
        End Property

        ''' <summary>
        ''' The S statistics are laid out by statistic first: N, Max, Min, Avg and SD, each for
        ''' numbers 1 to 4, starting at index 10. The index is 10 + 4 × statistic + (number − 1),
        ''' counting N as 0 through SD as 4. For example, S_Avg3 is 10 + 12 + 2 = 24.
        ''' </summary>
        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_S_N1() As CrystalDecisions.Shared.IParameterField
            Get
                ' S_N1 is 10 + 4 × 0 + 0 = 10, the first of the forty S and D statistic slots that
                ' run without a gap up to 49.
                Return Me.DataDefinition.ParameterFields(10)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_S_N2() As CrystalDecisions.Shared.IParameterField
            Get
                ' S_N2 is 10 + 0 + 1 = 11. Within a statistic row the number only adds to the
                ' index, so N1 to N4 are the four consecutive slots 10 to 13.
                Return Me.DataDefinition.ParameterFields(11)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_S_N3() As CrystalDecisions.Shared.IParameterField
            Get
                ' S_N3 is 10 + 0 + 2 = 12.
                Return Me.DataDefinition.ParameterFields(12)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_S_N4() As CrystalDecisions.Shared.IParameterField
            Get
                ' S_N4 is 10 + 0 + 3 = 13, the end of the N row; the Max row starts at the next
                ' index.
                Return Me.DataDefinition.ParameterFields(13)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_S_Max1() As CrystalDecisions.Shared.IParameterField
            Get
                ' S_Max1 is 10 + 4 × 1 + 0 = 14. The S order N, Max, Min, Avg, SD differs from the
                ' H group order N, AVG, Max, Min, SD, so a statistic position taken from one block
                ' cannot be reused in the other.
                Return Me.DataDefinition.ParameterFields(14)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_S_Max2() As CrystalDecisions.Shared.IParameterField
            Get
                ' S_Max2 is 10 + 4 + 1 = 15.
                Return Me.DataDefinition.ParameterFields(15)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_S_Max3() As CrystalDecisions.Shared.IParameterField
            Get
                ' S_Max3 is 10 + 4 + 2 = 16.
                Return Me.DataDefinition.ParameterFields(16)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_S_Max4() As CrystalDecisions.Shared.IParameterField
            Get
                ' S_Max4 is 10 + 4 + 3 = 17, the end of the Max row.
                Return Me.DataDefinition.ParameterFields(17)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_S_Min1() As CrystalDecisions.Shared.IParameterField
            Get
                ' S_Min1 is 10 + 4 × 2 + 0 = 18, eight past S_N1 because two full rows of four
                ' come before it.
                Return Me.DataDefinition.ParameterFields(18)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_S_Min2() As CrystalDecisions.Shared.IParameterField
            Get
                ' S_Min2 is 10 + 8 + 1 = 19.
                Return Me.DataDefinition.ParameterFields(19)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_S_Min3() As CrystalDecisions.Shared.IParameterField
            Get
                ' S_Min3 is 10 + 8 + 2 = 20.
                Return Me.DataDefinition.ParameterFields(20)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_S_Min4() As CrystalDecisions.Shared.IParameterField
            Get
                ' S_Min4 is 10 + 8 + 3 = 21, the end of the Min row.
                Return Me.DataDefinition.ParameterFields(21)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_S_Avg1() As CrystalDecisions.Shared.IParameterField
            Get
                ' S_Avg1 is 10 + 4 × 3 + 0 = 22.
                Return Me.DataDefinition.ParameterFields(22)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_S_Avg2() As CrystalDecisions.Shared.IParameterField
            Get
                ' S_Avg2 is 10 + 12 + 1 = 23.
                Return Me.DataDefinition.ParameterFields(23)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_S_Avg3() As CrystalDecisions.Shared.IParameterField
            Get
                Return Me.DataDefinition.ParameterFields(24)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_S_Avg4() As CrystalDecisions.Shared.IParameterField
            Get
                ' S_Avg4 is 10 + 12 + 3 = 25, the last Avg slot before the SD row.
                Return Me.DataDefinition.ParameterFields(25)
            End Get
        End Property

        ''' <summary>
        ''' The SD row closes the S block at 26 to 29. The D block begins at 30 with no gap.
        ''' </summary>
        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_S_SD1() As CrystalDecisions.Shared.IParameterField
            Get
                ' S_SD1 is 10 + 4 × 4 + 0 = 26, using 4, the highest statistic value the formula
                ' takes.
                Return Me.DataDefinition.ParameterFields(26)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_S_SD2() As CrystalDecisions.Shared.IParameterField
            Get
                ' S_SD2 is 10 + 16 + 1 = 27.
                Return Me.DataDefinition.ParameterFields(27)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_S_SD3() As CrystalDecisions.Shared.IParameterField
            Get
                ' S_SD3 is 10 + 16 + 2 = 28.
                Return Me.DataDefinition.ParameterFields(28)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_S_SD4() As CrystalDecisions.Shared.IParameterField
            Get
                ' S_SD4 is 10 + 16 + 3 = 29, the highest index the S formula can give, with
                ' statistic 4 and number 4.
                Return Me.DataDefinition.ParameterFields(29)
            End Get
        End Property

        ''' <summary>
        ''' The D block repeats the S layout starting at index 30, so its rule is 30 + 4 × statistic
        ''' + (number − 1). D_Avg3 is 30 + 12 + 2 = 44, exactly 20 past S_Avg3 at 24.
        ''' </summary>
        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_D_N1() As CrystalDecisions.Shared.IParameterField
            Get
                ' D_N1 is 30 + 0 + 0 = 30, which is S_N1 at 10 plus 20; the same plus-20 step
                ' links every D statistic to its S twin.
                Return Me.DataDefinition.ParameterFields(30)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_D_N2() As CrystalDecisions.Shared.IParameterField
            Get
                ' D_N2 is 30 + 0 + 1 = 31, or S_N2 at 11 plus 20.
                Return Me.DataDefinition.ParameterFields(31)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_D_N3() As CrystalDecisions.Shared.IParameterField
            Get
                ' D_N3 is 30 + 0 + 2 = 32, S_N3 plus 20.
                Return Me.DataDefinition.ParameterFields(32)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_D_N4() As CrystalDecisions.Shared.IParameterField
            Get
                ' D_N4 is 30 + 0 + 3 = 33, S_N4 plus 20, and the end of the D block's N row.
                Return Me.DataDefinition.ParameterFields(33)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_D_Max1() As CrystalDecisions.Shared.IParameterField
            Get
                ' D_Max1 is 30 + 4 × 1 + 0 = 34, S_Max1 at 14 plus 20.
                Return Me.DataDefinition.ParameterFields(34)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_D_Max2() As CrystalDecisions.Shared.IParameterField
            Get
                ' D_Max2 is 30 + 4 + 1 = 35.
                Return Me.DataDefinition.ParameterFields(35)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_D_Max3() As CrystalDecisions.Shared.IParameterField
            Get
                ' D_Max3 is 30 + 4 + 2 = 36.
                Return Me.DataDefinition.ParameterFields(36)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_D_Max4() As CrystalDecisions.Shared.IParameterField
            Get
                ' D_Max4 is 30 + 4 + 3 = 37, S_Max4 at 17 plus 20.
                Return Me.DataDefinition.ParameterFields(37)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_D_Min1() As CrystalDecisions.Shared.IParameterField
            Get
                ' D_Min1 is 30 + 4 × 2 + 0 = 38.
                Return Me.DataDefinition.ParameterFields(38)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_D_Min2() As CrystalDecisions.Shared.IParameterField
            Get
                ' D_Min2 is 30 + 8 + 1 = 39.
                Return Me.DataDefinition.ParameterFields(39)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_D_Min3() As CrystalDecisions.Shared.IParameterField
            Get
                ' D_Min3 is 30 + 8 + 2 = 40.
                Return Me.DataDefinition.ParameterFields(40)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_D_Min4() As CrystalDecisions.Shared.IParameterField
            Get
                ' D_Min4 is 30 + 8 + 3 = 41, S_Min4 at 21 plus 20.
                Return Me.DataDefinition.ParameterFields(41)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_D_Avg1() As CrystalDecisions.Shared.IParameterField
            Get
                ' D_Avg1 is 30 + 4 × 3 + 0 = 42.
                Return Me.DataDefinition.ParameterFields(42)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_D_Avg2() As CrystalDecisions.Shared.IParameterField
            Get
                ' D_Avg2 is 30 + 12 + 1 = 43.
                Return Me.DataDefinition.ParameterFields(43)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_D_Avg3() As CrystalDecisions.Shared.IParameterField
            Get
                Return Me.DataDefinition.ParameterFields(44)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_D_Avg4() As CrystalDecisions.Shared.IParameterField
            Get
                ' D_Avg4 is 30 + 12 + 3 = 45, the last Avg slot before the D block's SD row.
                Return Me.DataDefinition.ParameterFields(45)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_D_SD1() As CrystalDecisions.Shared.IParameterField
            Get
                ' D_SD1 is 30 + 4 × 4 + 0 = 46, S_SD1 at 26 plus 20.
                Return Me.DataDefinition.ParameterFields(46)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_D_SD2() As CrystalDecisions.Shared.IParameterField
            Get
                ' D_SD2 is 30 + 16 + 1 = 47.
                Return Me.DataDefinition.ParameterFields(47)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_D_SD3() As CrystalDecisions.Shared.IParameterField
            Get
                ' D_SD3 is 30 + 16 + 2 = 48.
                Return Me.DataDefinition.ParameterFields(48)
            End Get
        End Property

        ''' <summary>
        ''' D_SD4 at 49 is the last slot of the D block. Any parameter inserted here in the layout
        ''' would push BP_Unit and everything after it up by one.
        ''' </summary>
        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_D_SD4() As CrystalDecisions.Shared.IParameterField
            Get
                ' D_SD4 is 30 + 16 + 3 = 49, which is S_SD4 at 29 plus 20.
                Return Me.DataDefinition.ParameterFields(49)
            End Get
        End Property

        ''' <summary>
        ''' BP_Unit and BP_UnitType sit together at 50 and 51, straight after the D block ends at
        ''' 49. The heart-rate unit is separate, at 83.
        ''' </summary>
        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_BP_Unit() As CrystalDecisions.Shared.IParameterField
            Get
                ' BP_Unit at 50 is 10 + 40, one past the forty S and D slots, so its index holds
                ' only while both blocks keep exactly twenty entries each.
                Return Me.DataDefinition.ParameterFields(50)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_BP_UnitType() As CrystalDecisions.Shared.IParameterField
            Get
                ' BP_UnitType at 51 is the last slot before the T block starts at 52. HR_Unit at
                ' 83 has no UnitType partner anywhere in this list.
                Return Me.DataDefinition.ParameterFields(51)
            End Get
        End Property

        ''' <summary>
        ''' The T-prefixed block runs without gaps from TName at 52 to TNote at 75. TID at 78 and
        ''' THRTarget at 80 share the prefix but lie outside that run, after NowDate and NowTime at
        ''' 76 and 77.
        ''' </summary>
        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_TName() As CrystalDecisions.Shared.IParameterField
            Get
                ' TName at 52 is UserName at 1 plus 51. The T run from 52 to 75 holds twenty-four
                ' slots, 75 − 52 + 1.
                Return Me.DataDefinition.ParameterFields(52)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_TBirthday() As CrystalDecisions.Shared.IParameterField
            Get
                ' TBirthday at 53 is one past TName, the same step as from UserName to Birthday.
                Return Me.DataDefinition.ParameterFields(53)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_TSex() As CrystalDecisions.Shared.IParameterField
            Get
                ' TSex at 54 keeps the patient order, Sex after Birthday.
                Return Me.DataDefinition.ParameterFields(54)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_THeight() As CrystalDecisions.Shared.IParameterField
            Get
                ' THeight at 55 is Height at 4 plus 51.
                Return Me.DataDefinition.ParameterFields(55)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_TWeight() As CrystalDecisions.Shared.IParameterField
            Get
                ' TWeight at 56 ends the part of the T run that mirrors the patient fields; from
                ' 57 on, the T names have no counterpart at the start of the list.
                Return Me.DataDefinition.ParameterFields(56)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_TSysTarget() As CrystalDecisions.Shared.IParameterField
            Get
                ' TSysTarget is a single slot at 57, while Sys has two targets at 6 and 7; the T
                ' run holds one target per measure, not an upper and lower pair.
                Return Me.DataDefinition.ParameterFields(57)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_TDiaTarget() As CrystalDecisions.Shared.IParameterField
            Get
                ' TDiaTarget at 58 follows TSysTarget in the same Sys-then-Dia order used at 6 to
                ' 9. THRTarget is not at 59 but at 80, outside this run.
                Return Me.DataDefinition.ParameterFields(58)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_TRange() As CrystalDecisions.Shared.IParameterField
            Get
                ' TRange at 59 sits between the T targets and the T statistics, which start with
                ' TNumber at 60.
                Return Me.DataDefinition.ParameterFields(59)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_TNumber() As CrystalDecisions.Shared.IParameterField
            Get
                ' TNumber starts the T statistics at 60, in the order Number, Percent, Max, Min,
                ' Average, SD. This matches neither the S order N, Max, Min, Avg, SD nor the H
                ' order, so the T indices need their own mapping.
                Return Me.DataDefinition.ParameterFields(60)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_TPercent() As CrystalDecisions.Shared.IParameterField
            Get
                ' TPercent at 61 has no slot of the same name in the S, D or H statistic blocks.
                Return Me.DataDefinition.ParameterFields(61)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_TMax() As CrystalDecisions.Shared.IParameterField
            Get
                ' TMax is 62, two past TNumber because TPercent sits between them, whereas in the
                ' S block Max follows N directly.
                Return Me.DataDefinition.ParameterFields(62)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_TMin() As CrystalDecisions.Shared.IParameterField
            Get
                ' TMin at 63 follows TMax, the same Max-then-Min order as the S and D blocks.
                Return Me.DataDefinition.ParameterFields(63)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_TAverage() As CrystalDecisions.Shared.IParameterField
            Get
                ' TAverage at 64 is spelt out in full, unlike Avg in the S and D blocks and AVG in
                ' the H block, so names must be looked up exactly as written.
                Return Me.DataDefinition.ParameterFields(64)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_TSD() As CrystalDecisions.Shared.IParameterField
            Get
                ' TSD at 65 ends the six T statistics at 60 to 65.
                Return Me.DataDefinition.ParameterFields(65)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_TAll() As CrystalDecisions.Shared.IParameterField
            Get
                ' TAll at 66 opens a run of four, TAll, TAbove, TWithin and TBelow, that ends at
                ' 69.
                Return Me.DataDefinition.ParameterFields(66)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_TAbove() As CrystalDecisions.Shared.IParameterField
            Get
                ' TAbove is 67, one past TAll.
                Return Me.DataDefinition.ParameterFields(67)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_TWithin() As CrystalDecisions.Shared.IParameterField
            Get
                ' TWithin at 68 sits between TAbove and TBelow, so the three follow an Above,
                ' Within, Below order at 67 to 69.
                Return Me.DataDefinition.ParameterFields(68)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_TBelow() As CrystalDecisions.Shared.IParameterField
            Get
                ' TBelow at 69 ends the run that TAll opens.
                Return Me.DataDefinition.ParameterFields(69)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_TSys() As CrystalDecisions.Shared.IParameterField
            Get
                ' TSys, TDia and TPulse at 70 to 72 follow the same Sys-then-Dia order as the
                ' targets at 6 to 9 and at 57 and 58.
                Return Me.DataDefinition.ParameterFields(70)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_TDia() As CrystalDecisions.Shared.IParameterField
            Get
                ' TDia is 71, one past TSys.
                Return Me.DataDefinition.ParameterFields(71)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_TPulse() As CrystalDecisions.Shared.IParameterField
            Get
                ' TPulse at 72 has no target inside the T run, where the only targets are
                ' TSysTarget and TDiaTarget; its target slot, THRTarget, is at 80.
                Return Me.DataDefinition.ParameterFields(72)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_TDate() As CrystalDecisions.Shared.IParameterField
            Get
                ' TDate and TTime at 73 and 74 are a separate pair from NowDate and NowTime at 76
                ' and 77; the two pairs are three apart, with TNote between them.
                Return Me.DataDefinition.ParameterFields(73)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_TTime() As CrystalDecisions.Shared.IParameterField
            Get
                ' TTime at 74 is one past TDate, the same date-then-time order as NowDate and
                ' NowTime.
                Return Me.DataDefinition.ParameterFields(74)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_TNote() As CrystalDecisions.Shared.IParameterField
            Get
                ' TNote at 75 is the last slot of the T run. A parameter added here in the layout
                ' would shift NowDate, NowTime, TID, UserID and every later index up by one.
                Return Me.DataDefinition.ParameterFields(75)
            End Get
        End Property

        ''' <summary>
        ''' NowDate and NowTime are ordinary parameters, and this class reads no clock. The printed
        ''' values are whatever was assigned to these parameters.
        ''' </summary>
        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_NowDate() As CrystalDecisions.Shared.IParameterField
            Get
                ' NowDate is 76, directly after TNote at 75 and before NowTime at 77.
                Return Me.DataDefinition.ParameterFields(76)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_NowTime() As CrystalDecisions.Shared.IParameterField
            Get
                ' NowTime at 77 is one past NowDate, the last of the four date and time
                ' parameters.
                Return Me.DataDefinition.ParameterFields(77)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_TID() As CrystalDecisions.Shared.IParameterField
            Get
                ' TID at 78 and UserID at 79 are adjacent with the T field first, while for the
                ' name fields the order is reversed, UserName at 1 far ahead of TName at 52.
                Return Me.DataDefinition.ParameterFields(78)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_UserID() As CrystalDecisions.Shared.IParameterField
            Get
                ' UserID is the only user field outside the run 1 to 5, and THRTarget follows it
                ' at 80.
                Return Me.DataDefinition.ParameterFields(79)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_THRTarget() As CrystalDecisions.Shared.IParameterField
            Get
                ' THRTarget at 80 is 22 past TDiaTarget at 58, so code that reads the three T
                ' targets must use 57, 58 and 80, not three consecutive indices.
                Return Me.DataDefinition.ParameterFields(80)
            End Get
        End Property

        ''' <summary>
        ''' The heart-rate upper and lower targets, at 81 and 82, follow the same upper-then-lower
        ''' order as the Sys and Dia targets. They sit far from those targets in the list.
        ''' </summary>
        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_HR_UTraget() As CrystalDecisions.Shared.IParameterField
            Get
                ' HR_UTraget is 81. If the targets are handled in a loop, the HR pair needs its
                ' own step, because 81 and 82 do not continue the run 6 to 9.
                Return Me.DataDefinition.ParameterFields(81)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_HR_LTraget() As CrystalDecisions.Shared.IParameterField
            Get
                ' HR_LTraget at 82 is HR_UTraget plus one, the same step as in the Sys and Dia
                ' pairs.
                Return Me.DataDefinition.ParameterFields(82)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_HR_Unit() As CrystalDecisions.Shared.IParameterField
            Get
                ' HR_Unit at 83 is 33 past BP_Unit at 50 and sits directly before the H
                ' statistics, which start at 84.
                Return Me.DataDefinition.ParameterFields(83)
            End Get
        End Property

        ''' <summary>
        ''' The H statistics are grouped by number rather than by statistic. Group 1 holds N, AVG,
        ''' Max and SD at 84 to 87. Groups 2 to 4 each take five slots, with Min between Max and SD,
        ''' at 88 to 92, 93 to 97 and 98 to 102. The S and D blocks use a different layout, so no
        ''' single formula maps every statistic name to its index.
        ''' </summary>
        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_H_N1() As CrystalDecisions.Shared.IParameterField
            Get
                ' H_N1 is 84. In group 1 the positions are N 0, AVG 1, Max 2 and SD 3, so SD takes
                ' 87 rather than the 88 it would get if group 1 had a Min slot.
                Return Me.DataDefinition.ParameterFields(84)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_H_AVG1() As CrystalDecisions.Shared.IParameterField
            Get
                ' H_AVG1 at 85 is AVG in capitals, unlike Avg in the S and D blocks, and AVG is
                ' the slot right after N in every H group.
                Return Me.DataDefinition.ParameterFields(85)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_H_Max1() As CrystalDecisions.Shared.IParameterField
            Get
                ' H_Max1 is 86. The slot after it, 87, holds H_SD1, because group 1's Min is
                ' stored last, at 103.
                Return Me.DataDefinition.ParameterFields(86)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_H_SD1() As CrystalDecisions.Shared.IParameterField
            Get
                ' H_SD1 at 87 closes group 1 after four slots, 84 to 87.
                Return Me.DataDefinition.ParameterFields(87)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_H_N2() As CrystalDecisions.Shared.IParameterField
            Get
                ' For groups 2 to 4 the index is 88 + 5 × (number − 2) + position, with N 0, AVG
                ' 1, Max 2, Min 3 and SD 4. H_N2 is 88 + 0 + 0 = 88.
                Return Me.DataDefinition.ParameterFields(88)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_H_AVG2() As CrystalDecisions.Shared.IParameterField
            Get
                ' H_AVG2 is 88 + 0 + 1 = 89.
                Return Me.DataDefinition.ParameterFields(89)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_H_Max2() As CrystalDecisions.Shared.IParameterField
            Get
                ' H_Max2 is 88 + 0 + 2 = 90.
                Return Me.DataDefinition.ParameterFields(90)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_H_Min2() As CrystalDecisions.Shared.IParameterField
            Get
                ' H_Min2 is 88 + 0 + 3 = 91, the first Min in the H block by index, although
                ' H_Min1 carries the lower number.
                Return Me.DataDefinition.ParameterFields(91)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_H_SD2() As CrystalDecisions.Shared.IParameterField
            Get
                ' H_SD2 is 88 + 0 + 4 = 92, the end of group 2.
                Return Me.DataDefinition.ParameterFields(92)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_H_N3() As CrystalDecisions.Shared.IParameterField
            Get
                ' H_N3 is 88 + 5 × 1 + 0 = 93.
                Return Me.DataDefinition.ParameterFields(93)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_H_AVG3() As CrystalDecisions.Shared.IParameterField
            Get
                ' H_AVG3 is 88 + 5 + 1 = 94.
                Return Me.DataDefinition.ParameterFields(94)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_H_Max3() As CrystalDecisions.Shared.IParameterField
            Get
                ' H_Max3 is 88 + 5 + 2 = 95.
                Return Me.DataDefinition.ParameterFields(95)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_H_Min3() As CrystalDecisions.Shared.IParameterField
            Get
                ' H_Min3 is 88 + 5 + 3 = 96.
                Return Me.DataDefinition.ParameterFields(96)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_H_SD3() As CrystalDecisions.Shared.IParameterField
            Get
                ' H_SD3 is 88 + 5 + 4 = 97, the end of group 3.
                Return Me.DataDefinition.ParameterFields(97)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_H_N4() As CrystalDecisions.Shared.IParameterField
            Get
                ' H_N4 is 88 + 5 × 2 + 0 = 98.
                Return Me.DataDefinition.ParameterFields(98)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_H_AVG4() As CrystalDecisions.Shared.IParameterField
            Get
                ' H_AVG4 is 88 + 10 + 1 = 99.
                Return Me.DataDefinition.ParameterFields(99)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_H_Max4() As CrystalDecisions.Shared.IParameterField
            Get
                ' H_Max4 is 88 + 10 + 2 = 100.
                Return Me.DataDefinition.ParameterFields(100)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_H_Min4() As CrystalDecisions.Shared.IParameterField
            Get
                ' H_Min4 is 88 + 10 + 3 = 101.
                Return Me.DataDefinition.ParameterFields(101)
            End Get
        End Property

        ''' <summary>
        ''' H_SD4 at 102 ends the five-slot group 4. The next index, 103, belongs to H_Min1, not to
        ''' a new group.
        ''' </summary>
        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_H_SD4() As CrystalDecisions.Shared.IParameterField
            Get
                ' H_SD4 is 88 + 10 + 4 = 102, the highest index the group formula gives.
                Return Me.DataDefinition.ParameterFields(102)
            End Get
        End Property

        ''' <summary>
        ''' H_Min1 is the last heart-rate statistic, at 103, and does not sit next to H_Max1 at 86.
        ''' The indices follow the parameter order stored in the .rpt, not the naming pattern. Move
        ''' it only if the report's own parameter order changes to match.
        ''' </summary>
        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_H_Min1() As CrystalDecisions.Shared.IParameterField
            Get
                ' H_Min1 is outside the group formula: 88 + 5 × (1 − 2) + 3 would give 86, which
                ' is H_Max1, so its index of 103 must be taken from the list as written.
                Return Me.DataDefinition.ParameterFields(103)
            End Get
        End Property

        ''' <summary>
        ''' The P parameters are grouped by measure, then by number: S_P1 to S_P4 at 104 to 107, D
        ''' at 108 to 111 and H at 112 to 115. The index is 104 + 4 × measure + (number − 1), with S
        ''' as 0, D as 1 and H as 2. For example, H_P2 is 104 + 8 + 1 = 113.
        ''' </summary>
        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_S_P1() As CrystalDecisions.Shared.IParameterField
            Get
                ' S_P1 is 104 + 4 × 0 + 0 = 104, one past H_Min1 at 103.
                Return Me.DataDefinition.ParameterFields(104)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_S_P2() As CrystalDecisions.Shared.IParameterField
            Get
                ' S_P2 is 104 + 0 + 1 = 105.
                Return Me.DataDefinition.ParameterFields(105)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_S_P3() As CrystalDecisions.Shared.IParameterField
            Get
                ' S_P3 is 104 + 0 + 2 = 106.
                Return Me.DataDefinition.ParameterFields(106)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_S_P4() As CrystalDecisions.Shared.IParameterField
            Get
                ' S_P4 is 104 + 0 + 3 = 107, the last S slot of the P block.
                Return Me.DataDefinition.ParameterFields(107)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_D_P1() As CrystalDecisions.Shared.IParameterField
            Get
                ' D_P1 is 104 + 4 × 1 + 0 = 108.
                Return Me.DataDefinition.ParameterFields(108)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_D_P2() As CrystalDecisions.Shared.IParameterField
            Get
                ' D_P2 is 104 + 4 + 1 = 109.
                Return Me.DataDefinition.ParameterFields(109)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_D_P3() As CrystalDecisions.Shared.IParameterField
            Get
                ' D_P3 is 104 + 4 + 2 = 110.
                Return Me.DataDefinition.ParameterFields(110)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_D_P4() As CrystalDecisions.Shared.IParameterField
            Get
                ' D_P4 is 104 + 4 + 3 = 111, the last D slot of the P block.
                Return Me.DataDefinition.ParameterFields(111)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_H_P1() As CrystalDecisions.Shared.IParameterField
            Get
                ' H_P1 is 104 + 4 × 2 + 0 = 112. Unlike the H statistics, the H P slots keep the
                ' same four-per-measure pattern as S and D.
                Return Me.DataDefinition.ParameterFields(112)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_H_P2() As CrystalDecisions.Shared.IParameterField
            Get
                Return Me.DataDefinition.ParameterFields(113)
            End Get
        End Property

        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_H_P3() As CrystalDecisions.Shared.IParameterField
            Get
                ' H_P3 is 104 + 8 + 2 = 114.
                Return Me.DataDefinition.ParameterFields(114)
            End Get
        End Property

        ''' <summary>
        ''' H_P4 at 115 is the last parameter. A parameter appended to the layout after it would
        ''' take index 116 without moving any existing index.
        ''' </summary>
        <System.ComponentModel.Browsable(false),System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Parameter_H_P4() As CrystalDecisions.Shared.IParameterField
            Get
                ' H_P4 is 104 + 8 + 3 = 115, the highest index any property here reads, so every
                ' parameter property resolves only if the loaded layout has at least 116
                ' parameters.
                Return Me.DataDefinition.ParameterFields(115)
            End Get
        End Property
    End Class
End Namespace
