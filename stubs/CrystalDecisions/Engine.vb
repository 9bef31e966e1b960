' Stands in for CrystalDecisions.CrystalReports.Engine of the Crystal Reports runtime, whose
' engine and .rpt layouts are not to be had. A report here renders nothing: it keeps what the
' program sets on it (logon, parameter values, formulas, selection formula, suppressed sections,
' subreports opened, a data source) and writes that down as a text listing, which the viewer
' shows, ExportToDisk writes to the file asked for and PrintToPrinter writes into the temp folder.
' Sections, report objects and fields looked up by index or name are made when first asked for.
' Close releases what the report keeps (data source, tables, subreports); a closed report can no
' longer be listed, so viewing, printing or exporting it fails as with the engine's closed job.
Imports System.IO
Imports System.Reflection
Imports System.Text
Imports System.Text.RegularExpressions
Imports CrystalDecisions.Shared

Namespace CrystalDecisions.CrystalReports.Engine

    Public Class ReportDocument
        Inherits System.ComponentModel.Component

        Private ReadOnly mName As String = ""
        Private mDatabase As New Database
        Private mDataDefinition As DataDefinition
        Private mReportDefinition As ReportDefinition
        Private ReadOnly mPrintOptions As New PrintOptions
        Private ReadOnly mLogon As New ConnectionInfo
        Private mDataSource As Object
        Private ReadOnly mSubreports As New List(Of ReportDocument)
        Private Shared mPrintCount As Integer
        Private mClosed As Boolean

        Public Property RecordSelectionFormula As String = ""

        Public Sub New()
        End Sub

        Friend Sub New(ByVal name As String)
            mName = name
        End Sub

        ''' <summary>The name the listing starts with: the layout file of a typed report.</summary>
        Friend Overridable ReadOnly Property ListingName As String
            Get
                Return mName
            End Get
        End Property

        Public ReadOnly Property Database As Database
            Get
                Return mDatabase
            End Get
        End Property

        Public ReadOnly Property DataDefinition As DataDefinition
            Get
                If mDataDefinition Is Nothing Then
                    mDataDefinition = New DataDefinition
                    NameParameterFields()
                End If
                Return mDataDefinition
            End Get
        End Property

        Public ReadOnly Property ReportDefinition As ReportDefinition
            Get
                If mReportDefinition Is Nothing Then mReportDefinition = New ReportDefinition(Me)
                Return mReportDefinition
            End Get
        End Property

        Public ReadOnly Property PrintOptions As PrintOptions
            Get
                Return mPrintOptions
            End Get
        End Property

        Public Sub SetDatabaseLogon(ByVal user As String, ByVal password As String, ByVal server As String, ByVal database As String)
            ' Only stored for the listing, whereas the real call applies the logon to the report's
            ' database connections.
            mLogon.UserID = user
            mLogon.Password = password
            mLogon.ServerName = server
            mLogon.DatabaseName = database
        End Sub

        ''' <summary>Takes a DataSet or DataTable; each of its tables becomes a table of the report.</summary>
        Public Sub SetDataSource(ByVal dataSet As Object)
            ' Only a DataSet or DataTable is read here; any other object is kept but yields no
            ' tables, while the real engine also takes collections and data readers.
            mDataSource = dataSet
            mDatabase = New Database
            For Each t As DataTable In SourceTables()
                mDatabase.Tables.Add(New Table(t.TableName))
            Next
        End Sub

        Public Sub ExportToDisk(ByVal formatType As ExportFormatType, ByVal fileName As String)
            ' The format is ignored and the text listing is written whatever formatType asks for,
            ' whereas the real ExportToDisk renders the report in that format.
            File.WriteAllText(fileName, Listing(RecordSelectionFormula), Encoding.UTF8)
        End Sub

        ''' <summary>Writes the listing into the temp folder, one file a call.</summary>
        Public Sub PrintToPrinter(ByVal nCopies As Integer, ByVal collated As Boolean, ByVal startPageN As Integer, ByVal endPageN As Integer)
            ' Nothing reaches a printer here: the listing goes to a file in the temp folder and
            ' collated is ignored, unlike the real call, which sends the pages to a printer.
            Dim n As Integer = System.Threading.Interlocked.Increment(mPrintCount)
            Dim name As String = Path.GetFileNameWithoutExtension(ListingName)
            If name.Length = 0 Then name = "report"
            Dim fileName As String = Path.Combine(Path.GetTempPath(), _
                name & "_" & Format(Date.Now, "yyyyMMdd_HHmmss") & "_" & n & ".prn.txt")
            File.WriteAllText(fileName, "Printed: " & nCopies & " copies, pages " & startPageN & "-" & endPageN & vbCrLf & _
                Listing(RecordSelectionFormula), Encoding.UTF8)
        End Sub

        ''' <summary>Releases the data source, tables and subreports; the report cannot be used after.</summary>
        Public Sub Close()
            mClosed = True
            mDataSource = Nothing
            mDatabase = New Database
            For Each s As ReportDocument In mSubreports
                s.Close()
            Next
            mSubreports.Clear()
        End Sub

        Friend Function OpenSubreport(ByVal name As String) As ReportDocument
            For Each s As ReportDocument In mSubreports
                If s.mName = name Then Return s
            Next
            Dim subreport As New ReportDocument(name)
            mSubreports.Add(subreport)
            Return subreport
        End Function

        ' A report's parameters are defined in its .rpt layout; the typed report class mirrors them
        ' as properties Parameter_<name> returning ParameterFields(<index>). With no layout at hand,
        ' the parameter list is read back from those properties. A subreport's name may hold "_"
        ' ("Раздел_II_RESIDENT_ID"): the subreports are the prefixes standing before a parameter of
        ' the main report, and a name is split at the longest of them.
        Private Sub NameParameterFields()
            Dim fields As New Dictionary(Of String, ParameterFieldDefinition)
            For Each p As PropertyInfo In Me.GetType().GetProperties(BindingFlags.Public Or BindingFlags.Instance)
                If p.PropertyType Is GetType(IParameterField) AndAlso p.Name.StartsWith("Parameter_") _
                        AndAlso p.GetIndexParameters().Length = 0 Then
                    Dim field As ParameterFieldDefinition = TryCast(p.GetValue(Me, Nothing), ParameterFieldDefinition)
                    If field IsNot Nothing Then
                        fields(p.Name.Substring("Parameter_".Length)) = field
                        field.NameFrom(p.Name.Substring("Parameter_".Length), New List(Of String))
                    End If
                End If
            Next
            Dim subreports As New List(Of String)
            For Each main As ParameterFieldDefinition In fields.Values
                Dim bare As String = "_" & main.Name.TrimStart("@"c)
                For Each suffix As String In fields.Keys
                    If main.ReportName.Length = 0 AndAlso suffix.EndsWith(bare) Then subreports.Add(suffix.Substring(0, suffix.Length - bare.Length))
                Next
            Next
            For Each pair As KeyValuePair(Of String, ParameterFieldDefinition) In fields
                pair.Value.NameFrom(pair.Key, subreports)
            Next
        End Sub

        Private Function SourceTables() As List(Of DataTable)
            Dim list As New List(Of DataTable)
            If TypeOf mDataSource Is DataSet Then
                For Each t As DataTable In CType(mDataSource, DataSet).Tables
                    list.Add(t)
                Next
            ElseIf TypeOf mDataSource Is DataTable Then
                list.Add(CType(mDataSource, DataTable))
            End If
            Return list
        End Function

        ''' <summary>The text that stands for the rendered report.</summary>
        Friend Function Listing(ByVal selectionFormula As String) As String
            If mClosed Then Throw New InvalidOperationException("The report " & ListingName & " is closed.")
            Dim sb As New StringBuilder
            sb.Append("Report: " & ListingName & vbCrLf)
            If mLogon.ServerName.Length > 0 OrElse mLogon.DatabaseName.Length > 0 Then
                sb.Append("Database: " & mLogon.DatabaseName & " on " & mLogon.ServerName & " as " & mLogon.UserID & vbCrLf)
            End If
            Dim fields As ParameterFieldDefinitions = DataDefinition.ParameterFields
            If fields.Count > 0 Then
                sb.Append("Parameters:" & vbCrLf)
                For i As Integer = 0 To fields.Count - 1
                    sb.Append("  " & fields(i).ListingLine(i) & vbCrLf)
                Next
            End If
            If DataDefinition.FormulaFields.Count > 0 Then
                sb.Append("Formulas:" & vbCrLf)
                For Each f As FormulaFieldDefinition In DataDefinition.FormulaFields
                    sb.Append("  " & f.Name & " = " & f.Text & vbCrLf)
                Next
            End If
            If selectionFormula IsNot Nothing AndAlso selectionFormula.Length > 0 Then
                sb.Append("Selection formula: " & selectionFormula & vbCrLf)
            End If
            Dim hidden As String = ReportDefinition.Sections.SuppressedList()
            If hidden.Length > 0 Then sb.Append("Suppressed sections (index): " & hidden & vbCrLf)
            If mSubreports.Count > 0 Then
                sb.Append("Subreports:")
                For Each s As ReportDocument In mSubreports
                    sb.Append(" " & s.mName)
                Next
                sb.Append(vbCrLf)
            End If
            For Each t As DataTable In SourceTables()
                sb.Append("Table " & t.TableName & " (" & t.Rows.Count & " rows)" & vbCrLf)
                Dim cells As New List(Of String)
                For Each c As DataColumn In t.Columns
                    cells.Add(c.ColumnName)
                Next
                sb.Append("  " & String.Join(" | ", cells) & vbCrLf)
                For Each r As DataRow In t.Rows
                    cells.Clear()
                    For Each v As Object In r.ItemArray
                        cells.Add(Convert.ToString(v))
                    Next
                    sb.Append("  " & String.Join(" | ", cells) & vbCrLf)
                Next
            Next
            Return sb.ToString()
        End Function
    End Class

    ''' <summary>A typed report: a class generated beside its .rpt, naming the layout it loads.</summary>
    Public Class ReportClass
        Inherits ReportDocument

        Public Overridable Property ResourceName As String = ""

        Friend Overrides ReadOnly Property ListingName As String
            Get
                Return ResourceName
            End Get
        End Property
    End Class

    Public Class PrintOptions
        ''' <summary>
        ''' These settings are kept but affect nothing here, while the engine applies them when
        ''' printing.
        ''' </summary>
        Public Property PaperOrientation As PaperOrientation
        Public Property PaperSize As PaperSize
        Public Property PaperSource As PaperSource
        Public Property PrinterDuplex As PrinterDuplex
    End Class

    Public Class Database
        Public ReadOnly Property Tables As New Tables
    End Class

    Public Class Tables
        Inherits System.Collections.ObjectModel.Collection(Of Table)
    End Class

    Public Class Table
        Private ReadOnly mName As String
        Private mLogOnInfo As New TableLogOnInfo

        Friend Sub New(ByVal name As String)
            mName = name
            Location = name
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return mName
            End Get
        End Property

        Public Property Location As String

        Public ReadOnly Property LogOnInfo As TableLogOnInfo
            Get
                Return mLogOnInfo
            End Get
        End Property

        Public Sub ApplyLogOnInfo(ByVal logOnInfo As TableLogOnInfo)
            ' Only stored here, whereas the engine uses the applied logon to connect the table.
            mLogOnInfo = logOnInfo
        End Sub
    End Class

    Public Class DataDefinition
        Public ReadOnly Property ParameterFields As New ParameterFieldDefinitions
        Public ReadOnly Property FormulaFields As New FormulaFieldDefinitions
    End Class

    Public Class ParameterFieldDefinitions
        Private ReadOnly mFields As New List(Of ParameterFieldDefinition)

        Default Public ReadOnly Property Item(ByVal index As Integer) As ParameterFieldDefinition
            Get
                ' An index past the end adds empty fields here, while the real collection holds
                ' only the layout's parameters and fails on any other index.
                While mFields.Count <= index
                    mFields.Add(New ParameterFieldDefinition)
                End While
                Return mFields(index)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return mFields.Count
            End Get
        End Property
    End Class

    Public Class ParameterFieldDefinition
        Implements IParameterField

        ' Names the callers compare without the "@" that marks a stored-procedure parameter.
        Private Shared ReadOnly PromptNames As String() = {"FIO", "DOL", "DATE", "PRINT_GR31_N_DOPSOGL"}
        Private mName As String = ""
        Private mValues As List(Of Object)

        Public ReadOnly Property Name As String Implements IParameterField.Name
            Get
                Return mName
            End Get
        End Property

        ''' <summary>Empty for a parameter of the main report, else the subreport's name.</summary>
        Public Property ReportName As String = ""

        ''' <summary>Keeps a copy of the values: callers reuse one value object for every field.</summary>
        Public Sub ApplyCurrentValues(ByVal values As ParameterValues)
            mValues = New List(Of Object)
            ' Each value is cast to ParameterDiscreteValue, so a range value cannot be kept here,
            ' though the engine accepts range values.
            For Each v As ParameterDiscreteValue In values
                mValues.Add(v.Value)
            Next
        End Sub

        ''' <summary>From a typed property name: "D_BEGIN" is @D_BEGIN of the main report,
        ''' "SUB_PS_RAZRESHENrpt_PS_ID" is @PS_ID of subreport SUB_PS_RAZRESHENrpt.</summary>
        Friend Sub NameFrom(ByVal propertySuffix As String, ByVal subreports As List(Of String))
            Dim m As Match = Regex.Match(propertySuffix, "^(.*?)_*([A-Z][A-Z0-9]*(?:_[A-Z0-9]+)*)$")
            If Not m.Success Then
                mName = propertySuffix
                Exit Sub
            End If
            ReportName = m.Groups(1).Value.Trim("_"c)
            mName = m.Groups(2).Value
            For Each s As String In subreports
                If propertySuffix.StartsWith(s & "_") AndAlso s.Trim("_"c).Length > ReportName.Length Then
                    ReportName = s.Trim("_"c)
                    mName = propertySuffix.Substring(s.Length + 1)
                End If
            Next
            If Array.IndexOf(PromptNames, mName) < 0 Then mName = "@" & mName
        End Sub

        Friend Function ListingLine(ByVal index As Integer) As String
            Dim line As String = If(mName.Length > 0, mName, "#" & index)
            If ReportName.Length > 0 Then line &= " [" & ReportName & "]"
            If mValues Is Nothing Then Return line & " (not set)"
            Dim texts As New List(Of String)
            For Each v As Object In mValues
                texts.Add(If(v Is Nothing OrElse TypeOf v Is DBNull, "(null)", Convert.ToString(v)))
            Next
            Return line & " = " & String.Join("; ", texts)
        End Function
    End Class

    Public Class FormulaFieldDefinitions
        Implements IEnumerable(Of FormulaFieldDefinition)

        Private ReadOnly mFields As New List(Of FormulaFieldDefinition)

        Default Public ReadOnly Property Item(ByVal name As String) As FormulaFieldDefinition
            Get
                ' An unknown name makes a new formula field here, while the engine has only the
                ' layout's formulas and fails on other names.
                For Each f As FormulaFieldDefinition In mFields
                    If f.Name = name Then Return f
                Next
                Dim field As New FormulaFieldDefinition(name)
                mFields.Add(field)
                Return field
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return mFields.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of FormulaFieldDefinition) Implements IEnumerable(Of FormulaFieldDefinition).GetEnumerator
            Return mFields.GetEnumerator()
        End Function

        Private Function GetEnumerator1() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
            Return mFields.GetEnumerator()
        End Function
    End Class

    Public Class FormulaFieldDefinition
        Private ReadOnly mName As String

        Friend Sub New(ByVal name As String)
            mName = name
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return mName
            End Get
        End Property

        Public Property Text As String = ""
    End Class

    Public Class ReportDefinition
        Private ReadOnly mSections As New Sections
        Private ReadOnly mReportObjects As ReportObjects

        Friend Sub New(ByVal owner As ReportDocument)
            mReportObjects = New ReportObjects(owner)
        End Sub

        Public ReadOnly Property Sections As Sections
            Get
                Return mSections
            End Get
        End Property

        Public ReadOnly Property ReportObjects As ReportObjects
            Get
                Return mReportObjects
            End Get
        End Property
    End Class

    Public Class Sections
        Private ReadOnly mSections As New List(Of Section)

        Default Public ReadOnly Property Item(ByVal index As Integer) As Section
            Get
                ' Sections past the end are made on demand here, rather than being limited to the
                ' layout's sections as in the engine.
                While mSections.Count <= index
                    mSections.Add(New Section)
                End While
                Return mSections(index)
            End Get
        End Property

        ''' <summary>Indexes of the sections set to be hidden, e.g. "3, 17".</summary>
        Friend Function SuppressedList() As String
            Dim hidden As New List(Of String)
            For i As Integer = 0 To mSections.Count - 1
                If mSections(i).SectionFormat.EnableSuppress Then hidden.Add(CStr(i))
            Next
            Return String.Join(", ", hidden)
        End Function
    End Class

    Public Class Section
        Public ReadOnly Property SectionFormat As New SectionFormat
    End Class

    Public Class SectionFormat
        Public Property EnableSuppress As Boolean
    End Class

    Public Class ReportObjects
        Private ReadOnly mOwner As ReportDocument
        Private ReadOnly mObjects As New List(Of ReportObject)

        Friend Sub New(ByVal owner As ReportDocument)
            mOwner = owner
        End Sub

        ''' <summary>The objects callers look up by name are subreports ("Subreport1", ...).</summary>
        Default Public ReadOnly Property Item(ByVal name As String) As ReportObject
            Get
                ' Any new name yields a SubreportObject here, whereas the engine returns the
                ' layout's own objects of whatever kind they are.
                For Each o As ReportObject In mObjects
                    If o.Name = name Then Return o
                Next
                Dim obj As New SubreportObject(mOwner, name)
                mObjects.Add(obj)
                Return obj
            End Get
        End Property
    End Class

    Public Class ReportObject
        Private ReadOnly mName As String

        Friend Sub New(ByVal name As String)
            mName = name
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return mName
            End Get
        End Property
    End Class

    Public Class SubreportObject
        Inherits ReportObject

        Private ReadOnly mOwner As ReportDocument

        Friend Sub New(ByVal owner As ReportDocument, ByVal name As String)
            MyBase.New(name)
            mOwner = owner
        End Sub

        Public ReadOnly Property SubreportName As String
            Get
                Return Name
            End Get
        End Property

        Public Function OpenSubreport(ByVal subreportName As String) As ReportDocument
            Return mOwner.OpenSubreport(subreportName)
        End Function
    End Class

End Namespace
