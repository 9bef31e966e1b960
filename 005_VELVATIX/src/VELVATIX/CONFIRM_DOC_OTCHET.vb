Imports System.Data.DataTable
Imports System.Data.SqlClient

Namespace VELVATIX
    ''' <summary>
    ''' Typed wrapper over the embedded CONFIRM_DOC_OTCHET.rpt. It has fourteen sections and fifteen
    ''' parameters, all reached by position, so the layout's order must not change without updating
    ''' this class.
    ''' </summary>
    Public Class CONFIRM_DOC_OTCHET
        Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

        ''' <summary>
        ''' Only the base constructor runs and the class adds no fields, so every section and
        ''' parameter accessor below relies on the base class having loaded the layout named by
        ''' ResourceName.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' The base class locates the embedded layout by this exact name, so renaming the .rpt
        ''' requires changing this string. The setter ignores its argument.
        ''' </summary>
        Public Overrides Property ResourceName() As String
            Get
                ' The same literal is returned on every read, so any earlier assignment through
                ' the setter can never change which embedded layout the base class loads.
                Return "CONFIRM_DOC_OTCHET.rpt"
            End Get
            Set(ByVal value As String)
                ' Do nothing
            End Set
        End Property

#Region " Section declarations "
        ''' <summary>
        ''' Sections are read by index. Here the first section is Section9 and the last is Section5,
        ''' so the name numbers give no hint of position. Any structural change to the layout's
        ''' sections invalidates the accessors that follow it. The attributes hide these properties
        ''' from the designer and its generated code.
        ''' </summary>
        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Section9() As CrystalDecisions.CrystalReports.Engine.Section
            Get
                ' Each getter indexes the live Sections collection on every read and keeps
                ' nothing, so no value is held between calls and nothing here checks the section
                ' count before indexing.
                Return Me.ReportDefinition.Sections(0)
            End Get
        End Property
        ''' <summary>
        ''' Section1 sits at index 1, and Section2 at index 2 below, so for these two the name
        ''' number and the position happen to agree.
        ''' </summary>
        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Section1() As CrystalDecisions.CrystalReports.Engine.Section
            Get
                Return Me.ReportDefinition.Sections(1)
            End Get
        End Property
        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Section2() As CrystalDecisions.CrystalReports.Engine.Section
            Get
                ' Index 2 is the last position where the name number and the index match; from
                ' index 3 onward the numbering diverges.
                Return Me.ReportDefinition.Sections(2)
            End Get
        End Property
        ''' <summary>
        ''' Here the pattern breaks: Section11 maps to index 3, so a maintainer reading the name
        ''' alone would look for it eleven places further down the layout.
        ''' </summary>
        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Section11() As CrystalDecisions.CrystalReports.Engine.Section
            Get
                Return Me.ReportDefinition.Sections(3)
            End Get
        End Property
        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Section6() As CrystalDecisions.CrystalReports.Engine.Section
            Get
                ' Section6 is at index 4, two positions before Section10 at index 6, so adjacent
                ' names are not adjacent sections.
                Return Me.ReportDefinition.Sections(4)
            End Get
        End Property
        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Section13() As CrystalDecisions.CrystalReports.Engine.Section
            Get
                Return Me.ReportDefinition.Sections(5)
            End Get
        End Property
        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Section10() As CrystalDecisions.CrystalReports.Engine.Section
            Get
                ' Section10 at index 6 sits between Section13 at 5 and Section3 at 7; reordering
                ' any of these in the layout silently swaps what each property returns.
                Return Me.ReportDefinition.Sections(6)
            End Get
        End Property
        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Section3() As CrystalDecisions.CrystalReports.Engine.Section
            Get
                ' Section3 maps to index 7, the midpoint of the fourteen positions 0 to 13.
                Return Me.ReportDefinition.Sections(7)
            End Get
        End Property
        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Section14() As CrystalDecisions.CrystalReports.Engine.Section
            Get
                Return Me.ReportDefinition.Sections(8)
            End Get
        End Property
        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Section7() As CrystalDecisions.CrystalReports.Engine.Section
            Get
                ' Section7 at index 9 follows Section14 at 8, so the highest name number lands in
                ' the middle of the layout rather than at its end.
                Return Me.ReportDefinition.Sections(9)
            End Get
        End Property
        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Section12() As CrystalDecisions.CrystalReports.Engine.Section
            Get
                Return Me.ReportDefinition.Sections(10)
            End Get
        End Property
        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Section4() As CrystalDecisions.CrystalReports.Engine.Section
            Get
                ' Section4 at index 11 and Section8 at index 12 are two of the last three
                ' positions despite their low numbers.
                Return Me.ReportDefinition.Sections(11)
            End Get
        End Property
        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Section8() As CrystalDecisions.CrystalReports.Engine.Section
            Get
                Return Me.ReportDefinition.Sections(12)
            End Get
        End Property
        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Section5() As CrystalDecisions.CrystalReports.Engine.Section
            Get
                ' Index 13 is the last valid position for fourteen sections; adding a section
                ' anywhere before it moves Section5 to a different property's slot or leaves it
                ' unreached.
                Return Me.ReportDefinition.Sections(13)
            End Get
        End Property
#End Region

#Region " ParameterField declarations "
        ''' <summary>
        ''' Parameter positions run from 0 to 14. USER_ID and RESIDENT_ID appear twice: plain at 0
        ''' and 1, and with the Итоги_по_списку_подтверждающих_документов prefix at 2 and 3. These
        ''' are separate fields, so setting one pair leaves the other unset.
        ''' </summary>
        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Parameter_USER_ID() As CrystalDecisions.Shared.IParameterField
            Get
                ' Position 0 is read from ParameterFields on each call; the returned
                ' IParameterField is what callers work with to supply a value for this plain
                ' USER_ID.
                Return Me.DataDefinition.ParameterFields(0)
            End Get
        End Property
        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Parameter_RESIDENT_ID() As CrystalDecisions.Shared.IParameterField
            Get
                ' Position 1 follows directly, so the plain pair occupies 0 and 1, and inserting
                ' another plain parameter between them would shift RESIDENT_ID to 2.
                Return Me.DataDefinition.ParameterFields(1)
            End Get
        End Property
        ''' <summary>
        ''' The prefixed parameters occupy positions 2 through 9, ending with DIRECTION at 9. Adding
        ''' a parameter earlier in the layout shifts all of them.
        ''' </summary>
        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Parameter_Итоги_по_списку_подтверждающих_документов_USER_ID() As CrystalDecisions.Shared.IParameterField
            Get
                ' Position 2 is where the prefixed block starts, right after the two plain fields;
                ' one more plain field ahead of it would make this accessor return index 3.
                Return Me.DataDefinition.ParameterFields(2)
            End Get
        End Property
        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Parameter_Итоги_по_списку_подтверждающих_документов_RESIDENT_ID() As CrystalDecisions.Shared.IParameterField
            Get
                ' The prefixed RESIDENT_ID at 3 mirrors the plain one at 1, offset by exactly two
                ' positions.
                Return Me.DataDefinition.ParameterFields(3)
            End Get
        End Property
        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Parameter_Итоги_по_списку_подтверждающих_документов_PS_ID() As CrystalDecisions.Shared.IParameterField
            Get
                ' PS_ID at 4 has no plain counterpart, unlike the USER_ID and RESIDENT_ID entries
                ' before it.
                Return Me.DataDefinition.ParameterFields(4)
            End Get
        End Property
        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Parameter_Итоги_по_списку_подтверждающих_документов_KODD() As CrystalDecisions.Shared.IParameterField
            Get
                ' KODD follows at 5; the prefixed block is eight fields long, running from 2 to 9.
                Return Me.DataDefinition.ParameterFields(5)
            End Get
        End Property
        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Parameter_Итоги_по_списку_подтверждающих_документов_D_DOC_S() As CrystalDecisions.Shared.IParameterField
            Get
                ' D_DOC_S at 6 and D_DOC_PO at 7 are adjacent but separate positions, so each must
                ' be supplied on its own.
                Return Me.DataDefinition.ParameterFields(6)
            End Get
        End Property
        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Parameter_Итоги_по_списку_подтверждающих_документов_D_DOC_PO() As CrystalDecisions.Shared.IParameterField
            Get
                ' Swapping the two D_DOC fields in the layout would make these accessors return
                ' each other's field without any error, since lookup is purely by index.
                Return Me.DataDefinition.ParameterFields(7)
            End Get
        End Property
        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Parameter_Итоги_по_списку_подтверждающих_документов_VALP() As CrystalDecisions.Shared.IParameterField
            Get
                ' VALP at 8 is the second to last field of the prefixed block.
                Return Me.DataDefinition.ParameterFields(8)
            End Get
        End Property
        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Parameter_Итоги_по_списку_подтверждающих_документов_DIRECTION() As CrystalDecisions.Shared.IParameterField
            Get
                Return Me.DataDefinition.ParameterFields(9)
            End Get
        End Property
        ''' <summary>
        ''' After DIRECTION at 9 the remaining five accessors drop the prefix, covering positions 10
        ''' through 14.
        ''' </summary>
        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Parameter_TYPE_DOG() As CrystalDecisions.Shared.IParameterField
            Get
                ' TYPE_DOG at 10 is the first unprefixed field after the block, computed as the
                ' two plain fields plus the eight prefixed ones.
                Return Me.DataDefinition.ParameterFields(10)
            End Get
        End Property
        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Parameter_DOG_ID() As CrystalDecisions.Shared.IParameterField
            Get
                ' DOG_ID at 11 and BANK_ID at 12 continue the unprefixed tail in order.
                Return Me.DataDefinition.ParameterFields(11)
            End Get
        End Property
        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Parameter_BANK_ID() As CrystalDecisions.Shared.IParameterField
            Get
                Return Me.DataDefinition.ParameterFields(12)
            End Get
        End Property
        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Parameter_FLAG_PD_ALL() As CrystalDecisions.Shared.IParameterField
            Get
                ' FLAG_PD_ALL at 13 and FLAG_PD_SPR at 14 share a name stem but are distinct
                ' positions.
                Return Me.DataDefinition.ParameterFields(13)
            End Get
        End Property
        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Parameter_FLAG_PD_SPR() As CrystalDecisions.Shared.IParameterField
            Get
                ' Index 14 is the last of fifteen parameters; a sixteenth added to the layout
                ' would have no accessor here.
                Return Me.DataDefinition.ParameterFields(14)
            End Get
        End Property
#End Region

    End Class

    ''' <summary>
    ''' Component that supplies CONFIRM_DOC_OTCHET instances to a report viewer that caches them.
    ''' </summary>
    <System.Drawing.ToolboxBitmapAttribute(GetType(CrystalDecisions.Shared.ExportOptions), "report.bmp")> _
    Public Class CachedCONFIRM_DOC_OTCHET
        Inherits System.ComponentModel.Component
        Implements CrystalDecisions.ReportSource.ICachedReport

        ''' <summary>
        ''' The component holds no fields, so every instance behaves identically and all state lives
        ''' in the reports CreateReport returns.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Always True, whatever is assigned.
        ''' </summary>
        Public Overridable Property IsCacheable() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
            Get
                ' Caching cannot be switched off through assignment; a subclass must override this
                ' Overridable getter to return False.
                Return True
            End Get
            Set(ByVal Value As Boolean)
                ' Do nothing
            End Set
        End Property

        ''' <summary>
        ''' Always False, whatever is assigned.
        ''' </summary>
        Public Overridable Property ShareDBLogonInfo() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
            Get
                ' The constant False holds for every instance; only an override of this property
                ' can change it.
                Return False
            End Get
            Set(ByVal Value As Boolean)
                ' Do nothing
            End Set
        End Property

        ''' <summary>
        ''' Always the library default; the setter does nothing.
        ''' </summary>
        Public Overridable Property CacheTimeOut() As TimeSpan Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
            Get
                ' Each read returns the library constant, so a timeout assigned by a caller or the
                ' designer has no effect on what the viewer reads.
                Return CrystalDecisions.ReportSource.CachedReportConstants.DEFAULT_TIMEOUT
            End Get
            Set(ByVal Value As TimeSpan)
                ' Do nothing
            End Set
        End Property

        ''' <summary>
        ''' A new report on every call. Site is copied so the report shares this component's
        ''' container.
        ''' </summary>
        Public Overridable Function CreateReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
            ' A fresh report is built per call, so this method never hands out an instance it
            ' returned earlier.
            Dim rpt As CONFIRM_DOC_OTCHET = New CONFIRM_DOC_OTCHET()

            ' When this component is not sited, Site is Nothing and the new report receives
            ' Nothing as well.
            rpt.Site = Me.Site

            ' The return type is the base ReportDocument, so callers that need the typed section
            ' or parameter accessors must cast back to CONFIRM_DOC_OTCHET.
            Return rpt
        End Function

        ''' <summary>
        ''' Nothing means no custom cache key. The request, including its parameter values, is never
        ''' consulted.
        ''' </summary>
        Public Overridable Function GetCustomizedCacheKey(ByVal request As CrystalDecisions.Shared.RequestContext) As String Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
            ' For example, two requests that differ only in their BANK_ID value both receive
            ' Nothing from this method.
            Dim key As String = Nothing

            ' The function is Overridable, so a subclass can build a key from the request instead
            ' of returning this Nothing.
            Return key
        End Function
    End Class
End Namespace
