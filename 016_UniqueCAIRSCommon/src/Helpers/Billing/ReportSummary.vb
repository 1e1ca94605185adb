' Gives typed, row-at-a-time access to billing tables held in a DataTable: a report summary row
' with a nullable minutes total, a generic call-history base exposed through the BaseCallHistory
' interface, and a financial-summary export row. Each class resolves column ordinals into position
' fields. Every property then reads or writes the DataRow in m_drCurrent at that ordinal, so
' CurrentRow must be set before any property is used. Null handling differs by property: some map
' DBNull to Nothing, an empty string, zero or Guid.Empty, while others cast directly and need a
' non-null cell.
Imports System.ComponentModel

Namespace Helpers.Billing
    ''' <summary>
    ''' Summary helper for Schema.BillingReportSummary that adds a total-minutes column on top of
    ''' what the generic base summary provides.
    ''' </summary>
    Public Class BaseReportSummary
        Inherits Helpers.BaseReportSummary(Of Schema.BillingReportSummary)

#Region "CONSTRUCTORS"

        ''' <summary>
        ''' Calls the base constructor with only the schema, then caches the minutes ordinal.
        ''' New_AfterInitialize follows MyBase.New because GetColumnPosition belongs to the
        ''' initialized base.
        ''' </summary>
        Public Sub New(ByVal schSummary As Schema.BillingReportSummary)
            MyBase.New(schSummary)
            New_AfterInitialize(schSummary)

        End Sub

        ''' <summary>
        ''' Same as the schema-only constructor, except that the base receives an existing summary
        ''' DataTable, and the minutes ordinal is taken from that table's layout.
        ''' </summary>
        Public Sub New(ByVal reportHelper As ReportTemplate, ByVal dtSummary As DataTable, ByVal schSummary As Schema.BillingReportSummary)
            MyBase.New(schSummary, dtSummary)
            New_AfterInitialize(schSummary)

        End Sub
#End Region

        ''' <summary>
        ''' Keeps a typed reference to the schema and resolves the Number_Of_Minutes additional
        ''' field name to a column ordinal. The position is computed once here and is not recomputed
        ''' in AfterTableInitialized.
        ''' </summary>
        Private Overloads Sub New_AfterInitialize(ByVal schSummary As Schema.BillingReportSummary)
            m_schSummary = schSummary

            m_posTotalMinutes = Me.GetColumnPosition(m_schSummary.FnAdditional(Schema.BillingReportSummary.AdditionalFields.Number_Of_Minutes, False))
        End Sub

        ''' <summary>
        ''' Only defers to the base; the minutes ordinal is handled in New_AfterInitialize instead.
        ''' </summary>
        Protected Overrides Sub AfterTableInitialized()
            MyBase.AfterTableInitialized()


        End Sub

#Region "PROPERTIES/TOTAL MINUTES"
        Private m_posTotalMinutes As Integer
        Private m_schSummary As Schema.BillingReportSummary

        ''' <summary>
        ''' Nullable view of the minutes cell: a DBNull cell reads as Nothing and assigning Nothing
        ''' writes DBNull. A cleared total therefore stays distinguishable from 0, unlike
        ''' BaseCallHistory.TotalMinutes, which reports DBNull as 0.
        ''' </summary>
        Public Property TotalMinutes As Double?
            Get
                If m_drCurrent.IsNull(m_posTotalMinutes) Then Return Nothing
                ' CType converts any convertible boxed value, so an Integer cell holding 90 reads
                ' back as 90.0. A value that cannot become a Double throws InvalidCastException.
                Return CType(m_drCurrent(m_posTotalMinutes), Double)
            End Get
            Set(ByVal Value As Double?)
                If Value.HasValue Then
                    m_drCurrent(m_posTotalMinutes) = Value.Value
                Else
                    m_drCurrent(m_posTotalMinutes) = DBNull.Value
                End If
            End Set
        End Property

        ''' <summary>
        ''' Does nothing when no row is positioned, so callers need not check first. Passing Nothing
        ''' clears the stored total to DBNull.
        ''' </summary>
        Public Sub UpdateSummaryTotalMinutes(ByVal p_totalMinutes As Double?)
            If Me.CurrentRow Is Nothing Then Return

            Me.TotalMinutes = p_totalMinutes
        End Sub

        ''' <summary>
        ''' Copies the minutes from another row's named column into the current summary row. It
        ''' returns without change when drValue is Nothing, no current row is set, or the source
        ''' cell is DBNull. A null source therefore keeps the existing total, whereas the nullable
        ''' overload would clear it.
        ''' </summary>
        Public Sub UpdateSummaryTotalMinutes(ByVal drValue As DataRow, ByVal columnName As String)
            If drValue Is Nothing Then Return
            If Me.CurrentRow Is Nothing Then Return

            With drValue.Table.Columns
                ' Looks the column up by name on the source row's own table. An unknown name
                ' yields Nothing from the collection, and the Ordinal access then throws
                ' NullReferenceException.
                Dim posColumn As Integer = .Item(columnName).Ordinal
                If drValue.IsNull(posColumn) Then Return
                Me.TotalMinutes = CType(drValue(posColumn), Double)
            End With
        End Sub


#End Region

    End Class

    ''' <summary>
    ''' Generic base for call-history tables. S must be a data definition with a parameterless
    ''' constructor because several constructors create the schema with New S. Accessors use the
    ''' protected ordinal fields below, which this class never assigns, so a derived type has to set
    ''' them before any property is read.
    ''' </summary>
    Public MustInherit Class BaseCallHistory(Of S As {Utilities.IClsDataDefinition, New})
        Inherits TableHelperBase(Of S)
        Implements BaseCallHistory


#Region "POSITIONS"
        ''' <summary>
        ''' Column ordinals into the current row; the Has* properties treat -1 as a column that is
        ''' not present. Until they are set, they hold 0 and point at the first column.
        ''' </summary>
        Protected m_posGUID, m_posBilledHistoryGUID, m_posCost As Integer
        Protected m_posCallCount As Integer
        Protected m_posTotalMinutes As Integer
        Protected m_posCallType As Integer
        Protected m_posTypeOfServiceGUID As Integer
        Protected m_posDirectoryNumber As Integer
        Protected m_posOrgGUID As Integer
        Protected m_posMissionCost As Integer

#End Region

#Region "CONSTRUCTORS"

        Protected Sub New(ByVal schRef As S, ByVal dtData As DataTable)
            MyBase.New(schRef, dtData)
        End Sub

        Protected Sub New(ByVal dtData As DataTable)
            MyBase.New(New S, dtData)
        End Sub

        ''' <summary>
        ''' Takes the table named by the schema's TableOrViewName from the dataset. The base's
        ''' parameterless constructor runs implicitly first, then New_Initialize attaches the schema
        ''' and table. If the dataset has no table of that name, dtData is Nothing and is passed on
        ''' unchanged.
        ''' </summary>
        Protected Sub New(ByVal dsData As DataSet)
            Dim sch As New S
            Dim dtData As DataTable = dsData.Tables(sch.TableOrViewName)
            New_Initialize(sch, dtData)
        End Sub

        Protected Sub New()
            Dim sch As New S

            ' Builds a table from the schema definition so the helper can be used without any
            ' existing data.
            Dim dt As DataTable = Schema.Helpers.Utility.GetDataTableFromSchema(sch, False, False)

            New_Initialize(sch, dt)
        End Sub

#End Region

#Region "PROPERTIES/FIELDS"
        ''' <summary>
        ''' Guid, BilledHistoryGUID, Cost and MissionCost use DirectCast with no null check. The
        ''' cell must be non-null and boxed as exactly the property's type; DBNull, or a Double in
        ''' the cost column, throws InvalidCastException.
        ''' </summary>
        Public Property Guid As Guid Implements BaseCallHistory.Guid
            Get
                Return DirectCast(m_drCurrent(m_posGUID), Guid)
            End Get
            Set(ByVal Value As Guid)
                m_drCurrent(m_posGUID) = Value
            End Set
        End Property

        Public Property BilledHistoryGUID As Guid Implements BaseCallHistory.BilledHistoryGUID
            Get
                Return DirectCast(m_drCurrent(m_posBilledHistoryGUID), Guid)
            End Get
            Set(ByVal Value As Guid)
                m_drCurrent(m_posBilledHistoryGUID) = Value
            End Set
        End Property

        Public Property Cost As Decimal Implements BaseCallHistory.Cost
            Get
                Return DirectCast(m_drCurrent(m_posCost), Decimal)
            End Get
            Set(ByVal Value As Decimal)
                m_drCurrent(m_posCost) = Value
            End Set
        End Property

        Public Property MissionCost As Decimal Implements BaseCallHistory.MissionCost
            Get
                Return DirectCast(m_drCurrent(m_posMissionCost), Decimal)
            End Get
            Set(ByVal Value As Decimal)
                m_drCurrent(m_posMissionCost) = Value
            End Set
        End Property

        ''' <summary>
        ''' DBNull reads as 0, so an unset count and a zero count look the same to callers.
        ''' </summary>
        Public Property CallCount As Integer Implements BaseCallHistory.CallCount
            Get
                If m_drCurrent.IsNull(m_posCallCount) Then Return 0
                Return DirectCast(m_drCurrent(m_posCallCount), Integer)
            End Get
            Set(ByVal Value As Integer)
                m_drCurrent(m_posCallCount) = Value
            End Set
        End Property
        ''' <summary>
        ''' DBNull reads as 0. The cell must hold a Double, since DirectCast does not widen an
        ''' Integer or Decimal.
        ''' </summary>
        Public Property TotalMinutes As Double Implements BaseCallHistory.TotalMinutes
            Get
                If m_drCurrent.IsNull(m_posTotalMinutes) Then Return 0
                Return DirectCast(m_drCurrent(m_posTotalMinutes), Double)
            End Get
            Set(ByVal Value As Double)
                m_drCurrent(m_posTotalMinutes) = Value
            End Set
        End Property
        ''' <summary>
        ''' CallType and DirectoryNumber require a non-null string cell, because DBNull makes
        ''' DirectCast throw. Test HasCallType or HasDirectoryNumber first when the table may lack
        ''' the column.
        ''' </summary>
        Public Property CallType As String Implements BaseCallHistory.CallType
            Get

                Return DirectCast(m_drCurrent(m_posCallType), String)

            End Get
            Set(ByVal value As String)

                m_drCurrent(m_posCallType) = value

            End Set
        End Property

        Public Property DirectoryNumber As String Implements BaseCallHistory.DirectoryNumber
            Get

                Return DirectCast(m_drCurrent(m_posDirectoryNumber), String)

            End Get
            Set(ByVal value As String)

                m_drCurrent(m_posDirectoryNumber) = value

            End Set
        End Property
        ''' <summary>
        ''' OrgGUID and TypeOfServiceGUID return Guid.Empty for DBNull instead of throwing.
        ''' </summary>
        Public Property OrgGUID As Guid Implements BaseCallHistory.OrgGUID

            Get

                If Me.m_drCurrent.IsNull(m_posOrgGUID) Then Return Guid.Empty

                Return DirectCast(m_drCurrent(m_posOrgGUID), Guid)
            End Get
            Set(ByVal Value As Guid)
                m_drCurrent(m_posOrgGUID) = Value
            End Set
        End Property
        Public Property TypeOfServiceGUID As Guid Implements BaseCallHistory.TypeOfServiceGUID
            Get

                If Me.m_drCurrent.IsNull(Me.m_posTypeOfServiceGUID) Then Return Guid.Empty

                Return DirectCast(m_drCurrent(m_posTypeOfServiceGUID), Guid)
            End Get
            Set(ByVal value As Guid)

                m_drCurrent(m_posTypeOfServiceGUID) = value
            End Set
        End Property

        ''' <summary>
        ''' True unless the ordinal is -1. Indexing a DataRow with -1 throws
        ''' IndexOutOfRangeException, so test this before reading the matching property; only these
        ''' four optional columns have such a check.
        ''' </summary>
        Public ReadOnly Property HasCallType As Boolean Implements BaseCallHistory.HasCallType
            Get
                Return Not (m_posCallType = -1)
            End Get

        End Property

        Public ReadOnly Property HasDirectoryNumber As Boolean Implements BaseCallHistory.HasDirectoryNumber
            Get
                Return Not (m_posDirectoryNumber = -1)
            End Get

        End Property
        Public ReadOnly Property HasTypeOfService As Boolean Implements BaseCallHistory.HasTypeOfService
            Get
                Return Not (m_posTypeOfServiceGUID = -1)
            End Get

        End Property

        Public ReadOnly Property HasOrgGuid As Boolean Implements BaseCallHistory.HasOrgGuid
            Get
                Return Not (m_posOrgGUID = -1)
            End Get

        End Property


        ''' <summary>
        ''' Reports the schema's table or view name, not DataTable.TableName.
        ''' </summary>
        Public ReadOnly Property TableName() As String Implements BaseCallHistory.TableName
            Get

                Return Me.SchemaRef.TableOrViewName

            End Get

        End Property

        ''' <summary>
        ''' Each concrete subclass supplies the column names of its own table for these six fields,
        ''' which the interface exposes alongside the values.
        ''' </summary>
        Public MustOverride ReadOnly Property FnBilledHistoryGuid() As String Implements BaseCallHistory.FnBilledHistoryGuid
        Public MustOverride ReadOnly Property FnCost() As String Implements BaseCallHistory.FnCost
        Public MustOverride ReadOnly Property FnTotalMinutes() As String Implements BaseCallHistory.FnTotalMinutes
        Public MustOverride ReadOnly Property FnTotalCalls() As String Implements BaseCallHistory.FnTotalCalls
        Public MustOverride ReadOnly Property FnOrgGUID() As String Implements BaseCallHistory.FnOrgGUID
        Public MustOverride ReadOnly Property FnMissionCost() As String Implements BaseCallHistory.FnMissionCost

#End Region

#Region "IBaseCallHistory"
        ''' <summary>
        ''' Table and CurrentRow only forward to the base; they are overridden so the base members
        ''' can satisfy the interface.
        ''' </summary>
        Public Overrides Property Table As DataTable Implements BaseCallHistory.Table
            Get
                Return MyBase.Table
            End Get
            Set(value As DataTable)
                MyBase.Table = value
            End Set
        End Property

        Public Overrides Property CurrentRow As DataRow Implements BaseCallHistory.CurrentRow
            Get
                Return MyBase.CurrentRow
            End Get
            Set(value As DataRow)
                MyBase.CurrentRow = value
            End Set
        End Property


#End Region

    End Class

    ''' <summary>
    ''' Row helper for the XML financial summary table. Its constructors forward to the base in the
    ''' same four forms as BaseCallHistory, and all field access goes through the twelve ordinals
    ''' resolved in AfterTableInitialized.
    ''' </summary>
    Public Class ExportFinancialSummary
        Inherits TableHelperBase(Of Schema.XML.BillingFinancialSummary)

        Public Sub New(ByVal schRef As Schema.XML.BillingFinancialSummary, ByVal dtData As DataTable)
            MyBase.New(schRef, dtData)
        End Sub

        Public Sub New(ByVal dtData As DataTable)
            MyBase.New(dtData)
        End Sub

        Public Sub New(ByVal dsData As DataSet)
            MyBase.New(dsData)
        End Sub

        Public Sub New()
            MyBase.New()
        End Sub

#Region "DECLARATIONS"

        Private m_posCX As Integer
        Private m_posJOBORD As Integer
        Private m_posEXT As Integer
        Private m_posTS As Integer
        Private m_posAMT As Integer
        Private m_posDATEValue As Integer
        Private m_posFY As Integer
        Private m_posDTEE As Integer
        Private m_posDESC As Integer
        Private m_posMFC As Integer
        Private m_posINV As Integer
        Private m_posFT As Integer

#End Region

        ''' <summary>
        ''' Resolves each schema field name to its ordinal in the current table. Every property
        ''' below reads through these positions, so they must be resolved before any property is
        ''' used.
        ''' </summary>
        Protected Overrides Sub AfterTableInitialized()

            m_posCX = Me.GetColumnPosition(SchemaRef.Fn(Schema.XML.BillingFinancialSummary.Fields.CX, False))
            m_posJOBORD = Me.GetColumnPosition(SchemaRef.Fn(Schema.XML.BillingFinancialSummary.Fields.JOB_ORD, False))
            m_posEXT = Me.GetColumnPosition(SchemaRef.Fn(Schema.XML.BillingFinancialSummary.Fields.EXT, False))
            m_posTS = Me.GetColumnPosition(SchemaRef.Fn(Schema.XML.BillingFinancialSummary.Fields.TS, False))
            m_posAMT = Me.GetColumnPosition(SchemaRef.Fn(Schema.XML.BillingFinancialSummary.Fields.AMT, False))
            m_posDATEValue = Me.GetColumnPosition(SchemaRef.Fn(Schema.XML.BillingFinancialSummary.Fields.DATE, False))
            m_posFY = Me.GetColumnPosition(SchemaRef.Fn(Schema.XML.BillingFinancialSummary.Fields.FY, False))
            m_posDTEE = Me.GetColumnPosition(SchemaRef.Fn(Schema.XML.BillingFinancialSummary.Fields.DTEE, False))
            m_posDESC = Me.GetColumnPosition(SchemaRef.Fn(Schema.XML.BillingFinancialSummary.Fields.DESC, False))
            m_posMFC = Me.GetColumnPosition(SchemaRef.Fn(Schema.XML.BillingFinancialSummary.Fields.Mission_Funded_Cost, False))
            m_posINV = Me.GetColumnPosition(SchemaRef.Fn(Schema.XML.BillingFinancialSummary.Fields.Invoice_Number, False))
            m_posFT = Me.GetColumnPosition(SchemaRef.Fn(Schema.XML.BillingFinancialSummary.Fields.Funding_Type, False))

        End Sub

#Region "Properties/Fields"

        ''' <summary>
        ''' The string properties here share one pattern: DBNull reads as String.Empty and an empty
        ''' value is written as DBNull, so an empty string round-trips. VB string comparison treats
        ''' Nothing as equal to an empty string, so assigning Nothing also stores DBNull.
        ''' </summary>
        Public Property CX As String
            Get
                If Me.m_drCurrent.IsNull(m_posCX) Then
                    Return String.Empty
                End If
                Return m_drCurrent(m_posCX).ToString
            End Get
            Set(ByVal Value As String)
                If Value <> String.Empty Then
                    m_drCurrent(m_posCX) = Value
                Else
                    m_drCurrent(m_posCX) = DBNull.Value
                End If
            End Set
        End Property

        Public Property JOBORD As String
            Get
                If Me.m_drCurrent.IsNull(m_posJOBORD) Then
                    Return String.Empty
                End If
                Return m_drCurrent(m_posJOBORD).ToString
            End Get
            Set(ByVal Value As String)
                If Value <> String.Empty Then
                    m_drCurrent(m_posJOBORD) = Value
                Else
                    m_drCurrent(m_posJOBORD) = DBNull.Value
                End If
            End Set
        End Property

        Public Property EXT As String
            Get
                If Me.m_drCurrent.IsNull(m_posEXT) Then
                    Return String.Empty
                End If
                Return m_drCurrent(m_posEXT).ToString
            End Get
            Set(ByVal Value As String)
                If Value <> String.Empty Then
                    m_drCurrent(m_posEXT) = Value
                Else
                    m_drCurrent(m_posEXT) = DBNull.Value
                End If
            End Set
        End Property

        Public Property TS As String
            Get
                If Me.m_drCurrent.IsNull(m_posTS) Then
                    Return String.Empty
                End If
                Return m_drCurrent(m_posTS).ToString
            End Get
            Set(ByVal Value As String)
                If Value <> String.Empty Then
                    m_drCurrent(m_posTS) = Value
                Else
                    m_drCurrent(m_posTS) = DBNull.Value
                End If
            End Set
        End Property

        ''' <summary>
        ''' DBNull reads as 0, so a missing amount and a zero amount are indistinguishable. The cell
        ''' is converted to Decimal implicitly, which needs a numeric or convertible value.
        ''' </summary>
        Public Property AMT As Decimal
            Get
                If Me.m_drCurrent.IsNull(m_posAMT) Then
                    Return 0
                End If
                Return m_drCurrent(m_posAMT)
            End Get
            Set(ByVal Value As Decimal)
                m_drCurrent(m_posAMT) = Value
            End Set
        End Property

        ''' <summary>
        ''' Has no null check, so a DBNull cell cannot convert to Date and throws
        ''' InvalidCastException. The setter also derives DTEE as a two-digit month followed by a
        ''' two-digit year, always four characters, so the two fields stay in step only when the
        ''' date is set through this property.
        ''' </summary>
        Public Property DATEValue As Date
            Get
                Return m_drCurrent(m_posDATEValue)
            End Get
            Set(ByVal Value As Date)
                m_drCurrent(m_posDATEValue) = Value
                ' Auto populate hidden DTEE field for new date format MMYY

                DTEE = Format(Value, "MMyy")

            End Set
        End Property

        Public Property FY As String
            Get
                If Me.m_drCurrent.IsNull(m_posFY) Then
                    Return String.Empty
                End If
                Return m_drCurrent(m_posFY).ToString
            End Get
            Set(ByVal Value As String)
                If Value <> String.Empty Then
                    m_drCurrent(m_posFY) = Value
                Else
                    m_drCurrent(m_posFY) = DBNull.Value
                End If
            End Set
        End Property

        Public Property DTEE As String
            Get
                If Me.m_drCurrent.IsNull(m_posDTEE) Then
                    Return String.Empty
                End If
                Return m_drCurrent(m_posDTEE).ToString
            End Get
            Set(ByVal Value As String)
                If Value <> String.Empty Then
                    m_drCurrent(m_posDTEE) = Value
                Else
                    m_drCurrent(m_posDTEE) = DBNull.Value
                End If
            End Set
        End Property

        Public Property DESC As String
            Get
                If Me.m_drCurrent.IsNull(m_posDESC) Then
                    Return String.Empty
                End If
                Return m_drCurrent(m_posDESC).ToString
            End Get
            Set(ByVal Value As String)
                If Value <> String.Empty Then
                    m_drCurrent(m_posDESC) = Value
                Else
                    m_drCurrent(m_posDESC) = DBNull.Value
                End If
            End Set
        End Property

        ''' <summary>
        ''' Held and returned as text even though it maps the Mission_Funded_Cost field; no numeric
        ''' conversion happens here.
        ''' </summary>
        Public Property M_F_C As String
            Get
                If Me.m_drCurrent.IsNull(m_posMFC) Then
                    Return String.Empty
                End If
                Return m_drCurrent(m_posMFC).ToString
            End Get
            Set(ByVal Value As String)
                If Value <> String.Empty Then
                    m_drCurrent(m_posMFC) = Value
                Else
                    m_drCurrent(m_posMFC) = DBNull.Value
                End If
            End Set
        End Property

        Public Property INV_NUM As String
            Get
                If Me.m_drCurrent.IsNull(m_posINV) Then
                    Return String.Empty
                End If
                Return m_drCurrent(m_posINV).ToString
            End Get
            Set(ByVal Value As String)
                If Value <> String.Empty Then
                    m_drCurrent(m_posINV) = Value
                Else
                    m_drCurrent(m_posINV) = DBNull.Value
                End If
            End Set
        End Property

        Public Property FT As String
            Get
                If Me.m_drCurrent.IsNull(m_posFT) Then
                    Return String.Empty
                End If
                Return m_drCurrent(m_posFT).ToString
            End Get
            Set(ByVal Value As String)
                If Value <> String.Empty Then
                    m_drCurrent(m_posFT) = Value
                Else
                    m_drCurrent(m_posFT) = DBNull.Value
                End If
            End Set
        End Property
#End Region


    End Class
End Namespace
