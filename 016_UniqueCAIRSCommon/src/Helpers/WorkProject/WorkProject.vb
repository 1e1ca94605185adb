' Gives typed read and write access to the rows of a work-project table, with columns found by
' position rather than by name. The helper derives from TableHelperBase, and its
' AfterTableInitialized override builds one FieldPositionClass that resolves each schema field to
' a column ordinal. Setting CurrentRow wraps that row in a FieldValueClass sharing the same
' position map, exposed through Values. GetRowValues and GetAllRowValues wrap other rows the same
' way. Every FieldValueClass property indexes its row by a cached ordinal, and most optional
' columns translate DBNull to an empty string, Guid.Empty or a Nothing date and back.
Imports Unique.CAIRS.Common.Schema

Namespace Helpers.WorkProject
Public Class WorkProject
    Inherits TableHelperBase(Of Schema.WorkProject)

    ''' <summary>
    ''' Uses the row's own table, so p_drData must not be Nothing: p_drData.Table is dereferenced
    ''' before any other work happens.
    ''' </summary>
    Public Sub New(ByVal p_drData As DataRow)
        Me.New(p_drData, p_drData.Table)
    End Sub

    Public Sub New(ByVal p_dtData As DataTable)
        MyBase.New(p_dtData)
    End Sub

    Public Sub New(ByVal p_ds As DataSet)
        MyBase.New(p_ds)
    End Sub

    ''' <summary>
    ''' Chaining to the table constructor first lets table setup run before the CurrentRow setter
    ''' builds the value wrapper from m_pos.
    ''' </summary>
    Public Sub New(ByVal p_drData As DataRow, ByVal p_dtData As DataTable)
        Me.New(p_dtData)
        Me.CurrentRow = p_drData
    End Sub

    Public Sub New(ByVal p_sch As Schema.WorkProject, ByVal p_dtData As DataTable)
        MyBase.New(p_sch, p_dtData)
    End Sub

    ''' <summary>
    ''' Assigns no table and builds no position map in this class, and Values stays Nothing until a
    ''' CurrentRow is assigned.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Creates a new position map each time this hook runs, but a FieldValueClass keeps the map it
    ''' was given, so wrappers built earlier keep the older ordinals.
    ''' </summary>
    Protected Overrides Sub AfterTableInitialized()
        m_pos = New FieldPositionClass(Me)
    End Sub

    ''' <summary>
    ''' The setter replaces the Values wrapper on every assignment, so a FieldValueClass taken from
    ''' Values earlier still points at the previous row.
    ''' </summary>
    Public Overrides Property CurrentRow() As DataRow
        Get
            Return MyBase.CurrentRow
        End Get
        Set(ByVal value As DataRow)
            ' The base stores the row first, and the wrapper is rebuilt after it; assigning
            ' Nothing clears Values to Nothing instead of wrapping a missing row.
            MyBase.CurrentRow = value
            If value is Nothing then
                m_values = nothing
            else
                m_values = New FieldValueClass(m_pos, value)
            end if
        End Set
    End Property

    ''' <summary>
    ''' Column ordinals shared by every FieldValueClass this helper creates until the map is
    ''' rebuilt.
    ''' </summary>
    Private m_pos As FieldPositionClass
    ''' <summary>
    ''' Wrapper for CurrentRow only; rows wrapped by GetRowValues are not kept here.
    ''' </summary>
    Private m_values As FieldValueClass

    Public ReadOnly Property Values() As FieldValueClass
        Get
            Return m_values
        End Get
    End Property

    ''' <summary>
    ''' Wraps any row with this helper's ordinals without checking that the row belongs to Table, so
    ''' the row must have the same column layout for the positions to point at the right fields.
    ''' </summary>
    Public Function GetRowValues(ByVal p_drData As DataRow) As FieldValueClass
        Return New FieldValueClass(m_pos, p_drData)
    End Function

    ''' <summary>
    ''' Returns one wrapper per row in Table.Rows order, and an empty list for an empty table. Each
    ''' wrapper is independent of Values and of each other but writes into the live rows.
    ''' </summary>
    Public Function GetAllRowValues() As List(Of FieldValueClass)
        Dim lst As New List(Of FieldValueClass)
        Dim dr As DataRow
        For Each dr In Me.Table.Rows
            lst.Add(GetRowValues(dr))
        Next
        Return lst
    End Function

#Region " code for Position and Value classes "

    ''' <summary>
    ''' Resolves every work-project field to a column ordinal once, when constructed, so the value
    ''' accessors can index rows by integer instead of looking up names on every read.
    ''' </summary>
    Public Class FieldPositionClass
        Inherits PositionBase(Of WorkProject)

        Friend Sub New(ByVal p_parent As WorkProject)
            MyBase.New(p_parent)
            SetPositionValues()
        End Sub

        Private Sub SetPositionValues()
            ' With no table the method returns early and every position keeps the Integer default
            ' of 0.
            If Parent.Table Is Nothing Then Exit Sub
            'get all column positions of the fields.
            m_posGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.WorkProject.Fields.GUID, False))
            ' Each ordinal comes from GetColumnPosition applied to the column name that
            ' SchemaRef.Fn gives for a schema field. RequestNumber is resolved from the
            ' General_Order_Number field, so the property name and the schema field name differ.
            m_posRequestNumber = GetColumnPosition(Parent.SchemaRef.Fn(Schema.WorkProject.Fields.General_Order_Number, False))
            m_posSiteGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.WorkProject.Fields.SiteGUID, False))
            m_posDescription = GetColumnPosition(Parent.SchemaRef.Fn(Schema.WorkProject.Fields.Description, False))
            m_posCreatedByUserGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.WorkProject.Fields.CreatedByUserGUID, False))
            m_posBuildingGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.WorkProject.Fields.BuildingGUID, False))
            m_posSwitchGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.WorkProject.Fields.SwitchGUID, False))
            m_posOrganizationGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.WorkProject.Fields.OrganizationGUID, False))
            m_posSubscriberGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.WorkProject.Fields.SubscriberGUID, False))
            m_posTCOGuid = GetColumnPosition(Parent.SchemaRef.Fn(Schema.WorkProject.Fields.TCOGuid, False))
            m_posAccountGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.WorkProject.Fields.AccountGUID, False))
            m_posAlternateProjectName = GetColumnPosition(Parent.SchemaRef.Fn(Schema.WorkProject.Fields.Alternate_Project_Name, False))
            m_posContactName = GetColumnPosition(Parent.SchemaRef.Fn(Schema.WorkProject.Fields.Contact_Name, False))
            m_posContactPhone = GetColumnPosition(Parent.SchemaRef.Fn(Schema.WorkProject.Fields.Contact_Phone, False))
            m_posNotes = GetColumnPosition(Parent.SchemaRef.Fn(Schema.WorkProject.Fields.Notes, False))
            m_posProjectOpenDate = GetColumnPosition(Parent.SchemaRef.Fn(Schema.WorkProject.Fields.Project_Open_Date, False))
            m_posProjectCloseDate = GetColumnPosition(Parent.SchemaRef.Fn(Schema.WorkProject.Fields.Project_Close_Date, False))
        End Sub

        ''' <summary>
        ''' The positions are read-only and are set only in SetPositionValues, so changing them
        ''' means building a new FieldPositionClass.
        ''' </summary>
        Private m_posGUID As Integer
        Public ReadOnly Property PosGUID() As Integer
            Get
                Return (m_posGUID)
            End Get
        End Property

        Private m_posRequestNumber As Integer
        Public ReadOnly Property PosRequestNumber() As Integer
            Get
                Return (m_posRequestNumber)
            End Get
        End Property

        Private m_posSiteGUID As Integer
        Public ReadOnly Property PosSiteGUID() As Integer
            Get
                Return (m_posSiteGUID)
            End Get
        End Property

        Private m_posDescription As Integer
        Public ReadOnly Property PosDescription() As Integer
            Get
                Return (m_posDescription)
            End Get
        End Property

        Private m_posCreatedByUserGUID As Integer
        Public ReadOnly Property PosCreatedByUserGUID() As Integer
            Get
                Return (m_posCreatedByUserGUID)
            End Get
        End Property

        Private m_posBuildingGUID As Integer
        Public ReadOnly Property PosBuildingGUID() As Integer
            Get
                Return (m_posBuildingGUID)
            End Get
        End Property

        Private m_posSwitchGUID As Integer
        Public ReadOnly Property PosSwitchGUID() As Integer
            Get
                Return (m_posSwitchGUID)
            End Get
        End Property

        Private m_posOrganizationGUID As Integer
        Public ReadOnly Property PosOrganizationGUID() As Integer
            Get
                Return (m_posOrganizationGUID)
            End Get
        End Property

        Private m_posSubscriberGUID As Integer
        Public ReadOnly Property PosSubscriberGUID() As Integer
            Get
                Return (m_posSubscriberGUID)
            End Get
        End Property

        Private m_posTCOGuid As Integer
        Public ReadOnly Property PosTCOGuid() As Integer
            Get
                Return (m_posTCOGuid)
            End Get
        End Property

        Private m_posAccountGUID As Integer
        Public ReadOnly Property PosAccountGUID() As Integer
            Get
                Return (m_posAccountGUID)
            End Get
        End Property

        Private m_posAlternateProjectName As Integer
        Public ReadOnly Property PosAlternateProjectName() As Integer
            Get
                Return (m_posAlternateProjectName)
            End Get
        End Property

        Private m_posContactName As Integer
        Public ReadOnly Property PosContactName() As Integer
            Get
                Return (m_posContactName)
            End Get
        End Property

        Private m_posContactPhone As Integer
        Public ReadOnly Property PosContactPhone() As Integer
            Get
                Return (m_posContactPhone)
            End Get
        End Property

        Private m_posNotes As Integer
        Public ReadOnly Property PosNotes() As Integer
            Get
                Return (m_posNotes)
            End Get
        End Property

        Private m_posProjectOpenDate As Integer
        Public ReadOnly Property PosProjectOpenDate() As Integer
            Get
                Return (m_posProjectOpenDate)
            End Get
        End Property

        Private m_posProjectCloseDate As Integer
        Public ReadOnly Property PosProjectCloseDate() As Integer
            Get
                Return (m_posProjectCloseDate)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Thin view over one DataRow: every setter writes straight into the row, so the changes show
    ''' up in the row's own state and in its table. The Friend constructor means code outside this
    ''' assembly gets instances only from the helper.
    ''' </summary>
    Public Class FieldValueClass

        ''' <summary>
        ''' Both arguments are stored as given, and no property checks them, so a Nothing row or map
        ''' fails on first access.
        ''' </summary>
        Friend Sub New(ByVal p_pos As FieldPositionClass, ByVal p_drCurrent As DataRow)
            m_pos = p_pos
            m_drCurrent = p_drCurrent
        End Sub

        Private m_pos As FieldPositionClass
        Private m_drCurrent As DataRow

        Public ReadOnly Property DataRow() As DataRow
            Get
                Return (m_drCurrent)
            End Get
        End Property

        ''' <summary>
        ''' GUID, RequestNumber, SiteGUID and ProjectOpenDate have no null handling, so reading them
        ''' from a row holding DBNull makes CType throw InvalidCastException. Their setters store
        ''' the value as given.
        ''' </summary>
        Public Property GUID() As Guid
            Get
                Return CType(m_drCurrent(m_pos.PosGUID), Guid)
            End Get
            Set(ByVal Value As Guid)
                m_drCurrent(m_pos.PosGUID) = Value
            End Set
        End Property

        Public Property RequestNumber() As String
            Get
                Return CType(m_drCurrent(m_pos.PosRequestNumber), String)
            End Get
            Set(ByVal Value As String)
                m_drCurrent(m_pos.PosRequestNumber) = Value
            End Set
        End Property

        Public Property SiteGUID() As Guid
            Get
                Return CType(m_drCurrent(m_pos.PosSiteGUID), Guid)
            End Get
            Set(ByVal Value As Guid)
                m_drCurrent(m_pos.PosSiteGUID) = Value
            End Set
        End Property

        Public Property Description() As String
            Get
                ' DBNull is read as an empty string, so callers never see Nothing from this
                ' getter.
                If (m_drCurrent.IsNull(m_pos.PosDescription)) then
                    Return string.Empty
                Else
                    return CType(m_drCurrent(m_pos.PosDescription), String)
                End If
            End Get
            Set(ByVal Value As String)
                ' In Visual Basic a Nothing string also compares equal to String.Empty, so both
                ' Nothing and "" are stored as DBNull. For example, setting "" and then reading
                ' back returns "", while the row itself holds DBNull.
                If Value = string.Empty then
                    m_drCurrent(m_pos.PosDescription) = DBNull.Value
                Else
                    m_drCurrent(m_pos.PosDescription) = Value
                End If
            End Set
        End Property

        Public Property CreatedByUserGUID() As Guid
            Get
                ' Guid.Empty stands for DBNull in both directions: a null cell reads as
                ' Guid.Empty, and assigning Guid.Empty writes DBNull. So the Guid.Empty value
                ' itself can never be stored in this column.
                If (m_drCurrent.IsNull(m_pos.PosCreatedByUserGUID)) then
                    Return Guid.Empty
                Else
                    return CType(m_drCurrent(m_pos.PosCreatedByUserGUID), Guid)
                End If
            End Get
            Set(ByVal Value As Guid)
                If Value = Guid.Empty then
                    m_drCurrent(m_pos.PosCreatedByUserGUID) = DBNull.Value
                Else
                    m_drCurrent(m_pos.PosCreatedByUserGUID) = Value
                End If
            End Set
        End Property

        ''' <summary>
        ''' BuildingGUID, SwitchGUID, OrganizationGUID, SubscriberGUID, TCOGuid and AccountGUID all
        ''' follow the same Guid.Empty and DBNull mapping as CreatedByUserGUID.
        ''' </summary>
        Public Property BuildingGUID() As Guid
            Get
                If (m_drCurrent.IsNull(m_pos.PosBuildingGUID)) then
                    Return Guid.Empty
                Else
                    return CType(m_drCurrent(m_pos.PosBuildingGUID), Guid)
                End If
            End Get
            Set(ByVal Value As Guid)
                If Value = Guid.Empty then
                    m_drCurrent(m_pos.PosBuildingGUID) = DBNull.Value
                Else
                    m_drCurrent(m_pos.PosBuildingGUID) = Value
                End If
            End Set
        End Property

        Public Property SwitchGUID() As Guid
            Get
                If (m_drCurrent.IsNull(m_pos.PosSwitchGUID)) then
                    Return Guid.Empty
                Else
                    return CType(m_drCurrent(m_pos.PosSwitchGUID), Guid)
                End If
            End Get
            Set(ByVal Value As Guid)
                If Value = Guid.Empty then
                    m_drCurrent(m_pos.PosSwitchGUID) = DBNull.Value
                Else
                    m_drCurrent(m_pos.PosSwitchGUID) = Value
                End If
            End Set
        End Property

        Public Property OrganizationGUID() As Guid
            Get
                If (m_drCurrent.IsNull(m_pos.PosOrganizationGUID)) then
                    Return Guid.Empty
                Else
                    return CType(m_drCurrent(m_pos.PosOrganizationGUID), Guid)
                End If
            End Get
            Set(ByVal Value As Guid)
                If Value = Guid.Empty then
                    m_drCurrent(m_pos.PosOrganizationGUID) = DBNull.Value
                Else
                    m_drCurrent(m_pos.PosOrganizationGUID) = Value
                End If
            End Set
        End Property

        Public Property SubscriberGUID() As Guid
            Get
                If (m_drCurrent.IsNull(m_pos.PosSubscriberGUID)) then
                    Return Guid.Empty
                Else
                    return CType(m_drCurrent(m_pos.PosSubscriberGUID), Guid)
                End If
            End Get
            Set(ByVal Value As Guid)
                If Value = Guid.Empty then
                    m_drCurrent(m_pos.PosSubscriberGUID) = DBNull.Value
                Else
                    m_drCurrent(m_pos.PosSubscriberGUID) = Value
                End If
            End Set
        End Property

        ''' <summary>
        ''' The property name keeps the mixed casing TCOGuid used by its schema field and position
        ''' property.
        ''' </summary>
        Public Property TCOGuid() As Guid
            Get
                If (m_drCurrent.IsNull(m_pos.PosTCOGuid)) then
                    Return Guid.Empty
                Else
                    return CType(m_drCurrent(m_pos.PosTCOGuid), Guid)
                End If
            End Get
            Set(ByVal Value As Guid)
                If Value = Guid.Empty then
                    m_drCurrent(m_pos.PosTCOGuid) = DBNull.Value
                Else
                    m_drCurrent(m_pos.PosTCOGuid) = Value
                End If
            End Set
        End Property

        Public Property AccountGUID() As Guid
            Get
                If (m_drCurrent.IsNull(m_pos.PosAccountGUID)) then
                    Return Guid.Empty
                Else
                    return CType(m_drCurrent(m_pos.PosAccountGUID), Guid)
                End If
            End Get
            Set(ByVal Value As Guid)
                If Value = Guid.Empty then
                    m_drCurrent(m_pos.PosAccountGUID) = DBNull.Value
                Else
                    m_drCurrent(m_pos.PosAccountGUID) = Value
                End If
            End Set
        End Property

        ''' <summary>
        ''' AlternateProjectName, ContactName, ContactPhone and Notes follow the same empty-string
        ''' and DBNull mapping as Description.
        ''' </summary>
        Public Property AlternateProjectName() As String
            Get
                If (m_drCurrent.IsNull(m_pos.PosAlternateProjectName)) then
                    Return string.Empty
                Else
                    return CType(m_drCurrent(m_pos.PosAlternateProjectName), String)
                End If
            End Get
            Set(ByVal Value As String)
                ' Only Nothing or "" are turned into DBNull. A string of spaces such as " " is not
                ' equal to String.Empty and is stored as written.
                If Value = string.Empty then
                    m_drCurrent(m_pos.PosAlternateProjectName) = DBNull.Value
                Else
                    m_drCurrent(m_pos.PosAlternateProjectName) = Value
                End If
            End Set
        End Property

        Public Property ContactName() As String
            Get
                If (m_drCurrent.IsNull(m_pos.PosContactName)) then
                    Return string.Empty
                Else
                    return CType(m_drCurrent(m_pos.PosContactName), String)
                End If
            End Get
            Set(ByVal Value As String)
                If Value = string.Empty then
                    m_drCurrent(m_pos.PosContactName) = DBNull.Value
                Else
                    m_drCurrent(m_pos.PosContactName) = Value
                End If
            End Set
        End Property

        Public Property ContactPhone() As String
            Get
                If (m_drCurrent.IsNull(m_pos.PosContactPhone)) then
                    Return string.Empty
                Else
                    return CType(m_drCurrent(m_pos.PosContactPhone), String)
                End If
            End Get
            Set(ByVal Value As String)
                If Value = string.Empty then
                    m_drCurrent(m_pos.PosContactPhone) = DBNull.Value
                Else
                    m_drCurrent(m_pos.PosContactPhone) = Value
                End If
            End Set
        End Property

        ''' <summary>
        ''' Notes is the last of the string columns that uses the empty-string and DBNull mapping.
        ''' </summary>
        Public Property Notes() As String
            Get
                If (m_drCurrent.IsNull(m_pos.PosNotes)) then
                    Return string.Empty
                Else
                    return CType(m_drCurrent(m_pos.PosNotes), String)
                End If
            End Get
            Set(ByVal Value As String)
                If Value = string.Empty then
                    m_drCurrent(m_pos.PosNotes) = DBNull.Value
                Else
                    m_drCurrent(m_pos.PosNotes) = Value
                End If
            End Set
        End Property

        ''' <summary>
        ''' Unlike ProjectCloseDate, this date has no null handling: a DBNull cell throws on read,
        ''' and the setter always writes a real DateTime.
        ''' </summary>
        Public Property ProjectOpenDate() As DateTime
            Get
                Return CType(m_drCurrent(m_pos.PosProjectOpenDate), DateTime)
            End Get
            Set(ByVal Value As DateTime)
                m_drCurrent(m_pos.PosProjectOpenDate) = Value
            End Set
        End Property

        ''' <summary>
        ''' Uses Nullable(Of DateTime) instead of a sentinel date, so any DateTime, including
        ''' DateTime.MinValue, can be stored, and only a value without HasValue maps to DBNull.
        ''' </summary>
        Public Property ProjectCloseDate() As Nullable(Of DateTime)
            Get
                Dim tempVar As Nullable(Of DateTime)
                If (m_drCurrent.IsNull(m_pos.PosProjectCloseDate)) then
                    ' Assigning Nothing to a Nullable leaves it without a value (HasValue is
                    ' False). It does not become DateTime.MinValue.
                    tempVar = Nothing
                Else
                    tempVar = CType(m_drCurrent(m_pos.PosProjectCloseDate), DateTime)
                End If
                Return tempVar
            End Get
            Set(ByVal Value As Nullable(Of DateTime))
                ' Visual Basic names are case-insensitive, so value here is the Value parameter. A
                ' date such as one with HasValue True is stored unwrapped, and a Nullable without
                ' a value writes DBNull.
                If value.HasValue then
                    m_drCurrent(m_pos.PosProjectCloseDate) = value.Value
                Else
                    m_drCurrent(m_pos.PosProjectCloseDate) = DBNull.Value
                End If
            End Set
        End Property

    End Class

#End Region

End Class
End Namespace
