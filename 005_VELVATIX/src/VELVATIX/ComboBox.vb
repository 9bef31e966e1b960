' Defines a typed Crystal Reports document bound to the embedded layout Contr_D_OZHID_OPLATA.rpt,
' and a component that hands out new instances of that report to a report cache. The report class
' exposes ten layout sections and eight parameter fields as named properties. Each property reads
' the engine's collections by fixed position, so callers reach parameters without string lookups.
' The cached class implements ICachedReport with hard-coded settings and builds reports through
' CreateReport, passing on its own Site. Both classes rely on the .rpt keeping the same section
' and parameter order as the indexes used here.
Imports System.Data.DataTable
Imports System.Data.SqlClient

Namespace VELVATIX
    ''' <summary>
    ''' Report document whose layout the engine loads through the resource name below; every other
    ''' member only gives positional access into that loaded layout.
    ''' </summary>
    Public Class Contr_D_OZHID_OPLATA
        Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' The engine finds the layout by this name, so it must match the embedded .rpt resource
        ''' exactly; the setter throws away any assigned value, so the name cannot be changed at run
        ''' time.
        ''' </summary>
        Public Overrides Property ResourceName() As String
            Get
                Return "Contr_D_OZHID_OPLATA.rpt"
            End Get
            Set(ByVal value As String)
                ' Do nothing
            End Set
        End Property

#Region " Section declarations "
        ''' <summary>
        ''' Like every section and parameter property here, this is hidden from the property grid
        ''' and left out of designer code serialization. The number in a name does not give its
        ''' index: Section1 and Section2 read 0 and 1, but Section6 reads 2 and Section18 reads 4.
        ''' </summary>
        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Section1() As CrystalDecisions.CrystalReports.Engine.Section
            Get
                ' Reads by position, so if the .rpt gains, loses or reorders sections, these
                ' properties return a different section or fail with an out-of-range index.
                Return Me.ReportDefinition.Sections(0)
            End Get
        End Property
        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Section2() As CrystalDecisions.CrystalReports.Engine.Section
            Get
                Return Me.ReportDefinition.Sections(1)
            End Get
        End Property
        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Section6() As CrystalDecisions.CrystalReports.Engine.Section
            Get
                ' Index 2, not 6; the number in the name is unrelated to the position.
                Return Me.ReportDefinition.Sections(2)
            End Get
        End Property
        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Section10() As CrystalDecisions.CrystalReports.Engine.Section
            Get
                Return Me.ReportDefinition.Sections(3)
            End Get
        End Property
        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Section18() As CrystalDecisions.CrystalReports.Engine.Section
            Get
                ' Index 4 even though the name says 18.
                Return Me.ReportDefinition.Sections(4)
            End Get
        End Property
        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Section3() As CrystalDecisions.CrystalReports.Engine.Section
            Get
                Return Me.ReportDefinition.Sections(5)
            End Get
        End Property
        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Section11() As CrystalDecisions.CrystalReports.Engine.Section
            Get
                Return Me.ReportDefinition.Sections(6)
            End Get
        End Property
        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Section7() As CrystalDecisions.CrystalReports.Engine.Section
            Get
                Return Me.ReportDefinition.Sections(7)
            End Get
        End Property
        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Section4() As CrystalDecisions.CrystalReports.Engine.Section
            Get
                Return Me.ReportDefinition.Sections(8)
            End Get
        End Property
        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Section5() As CrystalDecisions.CrystalReports.Engine.Section
            Get
                ' Index 9 is the highest position read, so the layout needs at least ten sections
                ' for every section property to work.
                Return Me.ReportDefinition.Sections(9)
            End Get
        End Property
#End Region

#Region " ParameterField declarations "
        ''' <summary>
        ''' Parameter properties read ParameterFields at positions 0 through 7, in the order below.
        ''' If the .rpt's parameter order changes, a value set through one of these properties goes
        ''' to a different report parameter.
        ''' </summary>
        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Parameter_USER_ID() As CrystalDecisions.Shared.IParameterField
            Get
                Return Me.DataDefinition.ParameterFields(0)
            End Get
        End Property
        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Parameter_RESIDENT_ID() As CrystalDecisions.Shared.IParameterField
            Get
                Return Me.DataDefinition.ParameterFields(1)
            End Get
        End Property
        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Parameter_DOG_ID() As CrystalDecisions.Shared.IParameterField
            Get
                Return Me.DataDefinition.ParameterFields(2)
            End Get
        End Property
        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Parameter_D_END_BEG() As CrystalDecisions.Shared.IParameterField
            Get
                Return Me.DataDefinition.ParameterFields(3)
            End Get
        End Property
        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Parameter_D_END_END() As CrystalDecisions.Shared.IParameterField
            Get
                Return Me.DataDefinition.ParameterFields(4)
            End Get
        End Property
        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Parameter_D_OZHID_BEG() As CrystalDecisions.Shared.IParameterField
            Get
                Return Me.DataDefinition.ParameterFields(5)
            End Get
        End Property
        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Parameter_D_OZHID_END() As CrystalDecisions.Shared.IParameterField
            Get
                Return Me.DataDefinition.ParameterFields(6)
            End Get
        End Property
        <System.ComponentModel.BrowsableAttribute(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Parameter_PRIZ_NARUSH() As CrystalDecisions.Shared.IParameterField
            Get
                ' Position 7 is the highest read, so a layout with fewer than eight parameters
                ' makes this property fail.
                Return Me.DataDefinition.ParameterFields(7)
            End Get
        End Property
#End Region

    End Class

    ''' <summary>
    ''' The toolbox icon comes from the report.bmp resource in the assembly that defines
    ''' ExportOptions. The component's ICachedReport settings are fixed in code, and each setter
    ''' ignores what it is given.
    ''' </summary>
    <System.Drawing.ToolboxBitmapAttribute(GetType(CrystalDecisions.Shared.ExportOptions), "report.bmp")> _
    Public Class CachedContr_D_OZHID_OPLATA
        Inherits System.ComponentModel.Component
        Implements CrystalDecisions.ReportSource.ICachedReport

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Always True, so a cache may keep reports from this component; assigning False has no
        ''' effect.
        ''' </summary>
        Public Overridable Property IsCacheable() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
            Get
                Return True
            End Get
            Set(ByVal Value As Boolean)
                ' Do nothing
            End Set
        End Property

        ''' <summary>
        ''' Always False, so reports from here do not share database logon details; any value
        ''' assigned is discarded.
        ''' </summary>
        Public Overridable Property ShareDBLogonInfo() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
            Get
                Return False
            End Get
            Set(ByVal Value As Boolean)
                ' Do nothing
            End Set
        End Property

        ''' <summary>
        ''' Returns the library's default timeout constant and ignores any other value assigned.
        ''' </summary>
        Public Overridable Property CacheTimeOut() As TimeSpan Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
            Get
                Return CrystalDecisions.ReportSource.CachedReportConstants.DEFAULT_TIMEOUT
            End Get
            Set(ByVal Value As TimeSpan)
                ' Do nothing
            End Set
        End Property

        ''' <summary>
        ''' Builds a new report on every call, so any reuse is left to the cache that calls this
        ''' method.
        ''' </summary>
        Public Overridable Function CreateReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
            Dim rpt As Contr_D_OZHID_OPLATA = New Contr_D_OZHID_OPLATA()

            ' Copying Site puts the new report in the same container context as this component; an
            ' unsited component passes Nothing on.
            rpt.Site = Me.Site

            Return rpt
        End Function

        ''' <summary>
        ''' Returns Nothing for every request because the request argument is never read, so no
        ''' request data shapes the key.
        ''' </summary>
        Public Overridable Function GetCustomizedCacheKey(ByVal request As CrystalDecisions.Shared.RequestContext) As String Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
            Dim key As String = Nothing

            Return key
        End Function
    End Class
End Namespace
