' Wraps a DataTable of directory lines so callers read and write its columns through typed
' properties instead of column names, casts and DBNull checks. AfterTableInitialized builds one
' FieldPositionClass, which looks up every column's ordinal once from the schema's field names.
' Each FieldValueClass pairs that shared position map with a single DataRow and converts values on
' every get and set. Assigning CurrentRow rebuilds the Values wrapper for the new row.
' GetRowValues and GetAllRowValues hand out more wrappers over other rows that share the same
' positions, and every wrapper works on the live row, so its writes land directly in the table.
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities

Namespace Helpers.SetDevice
    ''' <summary>
    ''' Directory Line helper to handle manipulating and accessing the Directory Line Table.
    ''' </summary>
    Public Class DirectoryLine
        Inherits TableHelperBase(Of Schema.DirectoryLine)

        ''' <summary>
        ''' Uses the row's own table as the helper's table. A Nothing row throws before any base
        ''' setup, because p_drData.Table is read first.
        ''' </summary>
        Public Sub New(p_drData As DataRow)
            Me.New(p_drData, p_drData.Table)
        End Sub

        ''' <summary>
        ''' No row is selected here, so Values stays Nothing until CurrentRow is assigned.
        ''' </summary>
        Public Sub New(p_dtData As DataTable)
            MyBase.New(p_dtData)
        End Sub
        ''' <summary>
        ''' The base class decides which table of the DataSet the helper works over.
        ''' </summary>
        Public Sub New(p_ds As DataSet)
            MyBase.New(p_ds)
        End Sub
        ''' <summary>
        ''' Runs the table constructor first and only then assigns CurrentRow, so the row is wrapped
        ''' with the positions that table setup produced. p_drData must have the same column layout
        ''' as the helper's table, because its values are read at that table's ordinals.
        ''' </summary>
        Public Sub New(p_drData As DataRow, p_dtData As DataTable)
            Me.New(p_dtData)
            CurrentRow = p_drData
        End Sub

        Public Sub New(p_sch As Schema.DirectoryLine, p_dtData As DataTable)
            MyBase.New(p_sch, p_dtData)
        End Sub

        ''' <summary>
        ''' No table is given, so m_pos stays Nothing until AfterTableInitialized assigns it.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Builds the single position map shared by Values and by every wrapper from GetRowValues.
        ''' Wrappers made before a later call to this hook keep the map they were given.
        ''' </summary>
        Protected Overrides Sub AfterTableInitialized()
            m_pos = New FieldPositionClass(Me)
        End Sub
        ''' <summary>
        ''' Keeps Values in step with the base row: the base row is set first, then a new wrapper is
        ''' built over that same row. Assigning Nothing clears Values, so callers must check Values
        ''' for Nothing after clearing the row.
        ''' </summary>
        Public Overrides Property CurrentRow As DataRow
            Get
                Return MyBase.CurrentRow
            End Get
            Set(value As DataRow)
                MyBase.CurrentRow = value

                If value Is Nothing Then
                    m_values = Nothing
                Else
                    m_values = New FieldValueClass(m_pos, value)
                End If
            End Set
        End Property
        ''' <summary>
        ''' Ordinal map shared by all wrappers this helper creates. It is Nothing until
        ''' AfterTableInitialized runs.
        ''' </summary>
        Private m_pos As FieldPositionClass

        ''' <summary>
        ''' Wrapper for CurrentRow only. It is replaced, not updated, whenever CurrentRow changes,
        ''' so a reference taken earlier still points at the previous row.
        ''' </summary>
        Private m_values As FieldValueClass
        Public ReadOnly Property Values As FieldValueClass
            Get
                Return m_values
            End Get
        End Property

        ''' <summary>
        ''' Wraps any row without moving CurrentRow. The row is read at this helper's ordinals, so
        ''' it must come from a table with the same column order. For example,
        ''' GetRowValues(otherRow).Personnel = "" writes DBNull into otherRow itself.
        ''' </summary>
        Public Function GetRowValues(p_drData As DataRow) As FieldValueClass
            Return New FieldValueClass(m_pos, p_drData)
        End Function

        ''' <summary>
        ''' Returns one new wrapper per row, in Table.Rows order. Rows whose RowState is Deleted are
        ''' included, so callers should test IsDeleted before reading other properties, since a
        ''' deleted row's current values cannot be read. An empty table gives an empty list.
        ''' </summary>
        Public Function GetAllRowValues() As List(Of FieldValueClass)
            Dim lstReturn As New List(Of FieldValueClass)
            For Each drData As DataRow In Table.Rows
                lstReturn.Add(GetRowValues(drData))
            Next

            Return lstReturn
        End Function

        ''' <summary>
        ''' Column-ordinal map for the directory line table. It is filled once by the constructor
        ''' and afterwards only read through the Pos properties.
        ''' </summary>
        Public Class FieldPositionClass
            Inherits PositionBase(Of DirectoryLine)

            Friend Sub New(p_parent As DirectoryLine)
                MyBase.New(p_parent)
                SetPositionValues()
            End Sub
            ''' <summary>
            ''' When Parent.Table is Nothing, nothing is looked up and every position keeps the
            ''' Integer default of 0, so every property then addresses the first column.
            ''' </summary>
            Private Sub SetPositionValues()
                If Not Parent.Table Is Nothing Then
                    ' Each field goes through SchemaRef.Fn to get a column name and through
                    ' GetColumnPosition to get an ordinal. FieldValueClass then indexes rows by
                    ' these cached ordinals rather than by name.
                    m_posGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.DirectoryLine.Fields.GUID, False))
                    m_posNumberPlanListingGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.DirectoryLine.Fields.NumberPlanListingGUID, False))
                    m_posPrimaryDirectoryLineListingGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.DirectoryLine.Fields.PrimaryDirectoryLineListingGUID, False))
                    m_posSetButtonGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.DirectoryLine.Fields.SetButtonGUID, False))
                    m_posDirLinePropsGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.DirectoryLine.Fields.DirLinePropsGUID, False))

                    m_posTroublePriority = GetColumnPosition(Parent.SchemaRef.Fn(Schema.DirectoryLine.Fields.Trouble_Priority, False))
                    m_posYearlyAuditDate = GetColumnPosition(Parent.SchemaRef.Fn(Schema.DirectoryLine.Fields.Yearly_Audit_Date, False))
                    m_posInstallDate = GetColumnPosition(Parent.SchemaRef.Fn(Schema.DirectoryLine.Fields.Install_Date, False))
                    m_posPersonnel = GetColumnPosition(Parent.SchemaRef.Fn(Schema.DirectoryLine.Fields.Personnel, False))
                    m_posJobDescription = GetColumnPosition(Parent.SchemaRef.Fn(Schema.DirectoryLine.Fields.Job_Description, False))
                    m_posOfficeSymbol = GetColumnPosition(Parent.SchemaRef.Fn(Schema.DirectoryLine.Fields.Office_Symbol, False))
                    m_posContactPhoneNumber = GetColumnPosition(Parent.SchemaRef.Fn(Schema.DirectoryLine.Fields.Contact_Phone_Number, False))
                    m_posKeyWord = GetColumnPosition(Parent.SchemaRef.Fn(Schema.DirectoryLine.Fields.Key_Word, False))
                    m_posPublicDisplayName = GetColumnPosition(Parent.SchemaRef.Fn(Schema.DirectoryLine.Fields.Public_Display_Name, False))
                    m_posPrivateDisplayName = GetColumnPosition(Parent.SchemaRef.Fn(Schema.DirectoryLine.Fields.Private_Display_Name, False))
                    m_posLongDisplayName = GetColumnPosition(Parent.SchemaRef.Fn(Schema.DirectoryLine.Fields.Long_Display_Name, False))
                    m_posPublishing = GetColumnPosition(Parent.SchemaRef.Fn(Schema.DirectoryLine.Fields.Publishing, False))
                    m_posAltNumber = GetColumnPosition(Parent.SchemaRef.Fn(Schema.DirectoryLine.Fields.Alt_Number, False))
                    m_posCallAppearanceNumber = GetColumnPosition(Parent.SchemaRef.Fn(Schema.DirectoryLine.Fields.Call_Appearance_Number, False))
                    m_posActiveOrSuspended = GetColumnPosition(Parent.SchemaRef.Fn(Schema.DirectoryLine.Fields.Active_Or_Suspended, False))
                End If
            End Sub

            ''' <summary>
            ''' These read-only ordinals are consumed by FieldValueClass. Their backing fields are
            ''' assigned only in SetPositionValues, which runs once from the constructor.
            ''' </summary>
            Public ReadOnly Property PosGUID As Integer
                Get
                    Return m_posGUID
                End Get
            End Property
            Public ReadOnly Property PosNumberPlanListingGUID As Integer
                Get
                    Return m_posNumberPlanListingGUID
                End Get
            End Property
            Public ReadOnly Property PosPrimaryDirectoryLineListingGUID As Integer
                Get
                    Return m_posPrimaryDirectoryLineListingGUID
                End Get
            End Property
            Public ReadOnly Property PosSetButtonGUID As Integer
                Get
                    Return m_posSetButtonGUID
                End Get
            End Property
            Public ReadOnly Property PosDirLinePropsGUID As Integer
                Get
                    Return m_posDirLinePropsGUID
                End Get
            End Property
            Public ReadOnly Property PosTroublePriority As Integer
                Get
                    Return m_posTroublePriority
                End Get
            End Property
            Public ReadOnly Property PosYearlyAuditDate As Integer
                Get
                    Return m_posYearlyAuditDate
                End Get
            End Property
            Public ReadOnly Property PosInstallDate As Integer
                Get
                    Return m_posInstallDate
                End Get
            End Property
            Public ReadOnly Property PosPersonnel As Integer
                Get
                    Return m_posPersonnel
                End Get
            End Property
            Public ReadOnly Property PosJobDescription As Integer
                Get
                    Return m_posJobDescription
                End Get
            End Property
            Public ReadOnly Property PosOfficeSymbol As Integer
                Get
                    Return m_posOfficeSymbol
                End Get
            End Property
            Public ReadOnly Property PosContactPhoneNumber As Integer
                Get
                    Return m_posContactPhoneNumber
                End Get
            End Property
            Public ReadOnly Property PosKeyWord As Integer
                Get
                    Return m_posKeyWord
                End Get
            End Property
            Public ReadOnly Property PosPublicDisplayName As Integer
                Get
                    Return m_posPublicDisplayName
                End Get
            End Property
            Public ReadOnly Property PosPrivateDisplayName As Integer
                Get
                    Return m_posPrivateDisplayName
                End Get
            End Property
            Public ReadOnly Property PosLongDisplayName As Integer
                Get
                    Return m_posLongDisplayName
                End Get
            End Property
            Public ReadOnly Property PosPublishing As Integer
                Get
                    Return m_posPublishing
                End Get
            End Property
            Public ReadOnly Property PosAltNumber As Integer
                Get
                    Return m_posAltNumber
                End Get
            End Property
            Public ReadOnly Property PosCallAppearanceNumber As Integer
                Get
                    Return m_posCallAppearanceNumber
                End Get
            End Property
            Public ReadOnly Property PosActiveOrSuspended As Integer
                Get
                    Return m_posActiveOrSuspended
                End Get
            End Property

            Private m_posGUID As Integer
            Private m_posNumberPlanListingGUID As Integer
            Private m_posPrimaryDirectoryLineListingGUID As Integer
            Private m_posSetButtonGUID As Integer
            Private m_posDirLinePropsGUID As Integer
            Private m_posTroublePriority As Integer
            Private m_posYearlyAuditDate As Integer
            Private m_posInstallDate As Integer
            Private m_posPersonnel As Integer
            Private m_posJobDescription As Integer
            Private m_posOfficeSymbol As Integer
            Private m_posContactPhoneNumber As Integer
            Private m_posKeyWord As Integer
            Private m_posPublicDisplayName As Integer
            Private m_posPrivateDisplayName As Integer
            Private m_posLongDisplayName As Integer
            Private m_posPublishing As Integer
            Private m_posAltNumber As Integer
            Private m_posCallAppearanceNumber As Integer
            Private m_posActiveOrSuspended As Integer
        End Class

        ''' <summary>
        ''' Typed view over one DataRow. It holds no copy of the data, so each get reads the row and
        ''' each set writes it at once. Guid columns other than GUID map DBNull to Guid.Empty,
        ''' string columns map DBNull to "", and nullable Date and Byte columns map DBNull to
        ''' Nothing.
        ''' </summary>
        Public Class FieldValueClass
            ''' <summary>
            ''' Check this first on rows from GetAllRowValues. Reading any other property of a
            ''' deleted row would try to read its current version, which a deleted row no longer
            ''' has.
            ''' </summary>
            Public ReadOnly Property IsDeleted As Boolean
                Get
                    Return m_drCurrent.RowState = DataRowState.Deleted
                End Get
            End Property

            ''' <summary>
            ''' Friend, so wrappers come only from the helper, which supplies its shared position
            ''' map. The row is kept by reference, not copied.
            ''' </summary>
            Friend Sub New(p_pos As FieldPositionClass, p_drCurrent As DataRow)
                m_pos = p_pos
                m_drCurrent = p_drCurrent
            End Sub

            ''' <summary>
            ''' Has no DBNull handling: the stored Object is converted to Guid on return, so a null
            ''' key column throws instead of giving Guid.Empty.
            ''' </summary>
            Public Property GUID As System.Guid
                Get
                    Return m_drCurrent(m_pos.PosGUID)
                End Get
                Set(ByVal Value As System.Guid)
                    m_drCurrent(m_pos.PosGUID) = Value
                End Set
            End Property
            ''' <summary>
            ''' Null and Guid.Empty count as one value. DBNull reads back as Guid.Empty, and setting
            ''' Guid.Empty stores DBNull, so Guid.Empty itself can never be stored in this column.
            ''' </summary>
            Public Property NumberPlanListingGUID As Guid
                Get
                    If m_drCurrent.IsNull(m_pos.PosNumberPlanListingGUID) Then
                        Return Guid.Empty
                    Else
                        Return CType(m_drCurrent(m_pos.PosNumberPlanListingGUID), Guid)
                    End If
                End Get
                Set(value As Guid)
                    If value = Guid.Empty Then
                        m_drCurrent(m_pos.PosNumberPlanListingGUID) = DBNull.Value
                    Else
                        m_drCurrent(m_pos.PosNumberPlanListingGUID) = value
                    End If
                End Set
            End Property
            ''' <summary>
            ''' Reads a chosen DataRowVersion, for example Original to see the value before edits or
            ''' on a deleted row. Asking for a version the row lacks, such as Original on an Added
            ''' row, throws. Returning Nothing from a Guid getter gives Guid.Empty, which matches
            ''' the null result of the property without arguments.
            ''' </summary>
            Public ReadOnly Property NumberPlanListingGUID(version As DataRowVersion) As Guid
                Get
                    Dim dc As DataColumn = m_drCurrent.Table.Columns(m_pos.PosNumberPlanListingGUID)
                    If m_drCurrent.IsNull(dc, version) Then
                        Return Nothing
                    Else
                        Return m_drCurrent(m_pos.PosNumberPlanListingGUID, version)
                    End If
                End Get
            End Property
            Public Property PrimaryDirectoryLineListingGUID As Guid
                Get
                    If m_drCurrent.IsNull(m_pos.PosPrimaryDirectoryLineListingGUID) Then
                        Return Guid.Empty
                    Else
                        Return CType(m_drCurrent(m_pos.PosPrimaryDirectoryLineListingGUID), Guid)
                    End If
                End Get
                Set(value As Guid)
                    If value = Guid.Empty Then
                        m_drCurrent(m_pos.PosPrimaryDirectoryLineListingGUID) = DBNull.Value
                    Else
                        m_drCurrent(m_pos.PosPrimaryDirectoryLineListingGUID) = value
                    End If
                End Set
            End Property
            Public Property SetButtonGUID As Guid
                Get
                    If m_drCurrent.IsNull(m_pos.PosSetButtonGUID) Then
                        Return Guid.Empty
                    Else
                        Return CType(m_drCurrent(m_pos.PosSetButtonGUID), Guid)
                    End If
                End Get
                Set(value As Guid)
                    If value = Guid.Empty Then
                        m_drCurrent(m_pos.PosSetButtonGUID) = DBNull.Value
                    Else
                        m_drCurrent(m_pos.PosSetButtonGUID) = value
                    End If
                End Set
            End Property
            Public Property DirLinePropsGUID As Guid
                Get
                    If m_drCurrent.IsNull(m_pos.PosDirLinePropsGUID) Then
                        Return Guid.Empty
                    Else
                        Return CType(m_drCurrent(m_pos.PosDirLinePropsGUID), Guid)
                    End If
                End Get
                Set(value As Guid)
                    If value = Guid.Empty Then
                        m_drCurrent(m_pos.PosDirLinePropsGUID) = DBNull.Value
                    Else
                        m_drCurrent(m_pos.PosDirLinePropsGUID) = value
                    End If
                End Set
            End Property
            ''' <summary>
            ''' String columns follow one rule: DBNull reads as "" and "" is stored as DBNull.
            ''' Because VB's &lt;&gt; treats Nothing as equal to "", setting Nothing also stores
            ''' DBNull, while a single space is stored as it is.
            ''' </summary>
            Public Property TroublePriority As String
                Get
                    If m_drCurrent.IsNull(m_pos.PosTroublePriority) Then
                        Return String.Empty
                    Else
                        Return m_drCurrent(m_pos.PosTroublePriority).ToString
                    End If
                End Get
                Set(value As String)
                    If value <> String.Empty Then
                        m_drCurrent(m_pos.PosTroublePriority) = value
                    Else
                        m_drCurrent(m_pos.PosTroublePriority) = DBNull.Value
                    End If
                End Set
            End Property
            ''' <summary>
            ''' DirectCast needs the column to hold Date values. Setting a value boxes the
            ''' underlying Date, and setting Nothing stores DBNull.
            ''' </summary>
            Public Property YearlyAuditDate As Date?
                Get
                    If m_drCurrent.IsNull(m_pos.PosYearlyAuditDate) Then
                        Return Nothing
                    Else
                        Return DirectCast(m_drCurrent(m_pos.PosYearlyAuditDate), Date)
                    End If
                End Get
                Set(value As Date?)
                    If value.HasValue Then
                        m_drCurrent(m_pos.PosYearlyAuditDate) = value
                    Else
                        m_drCurrent(m_pos.PosYearlyAuditDate) = DBNull.Value
                    End If
                End Set
            End Property
            Public Property InstallDate As Date?
                Get
                    If m_drCurrent.IsNull(m_pos.PosInstallDate) Then
                        Return Nothing
                    Else
                        Return DirectCast(m_drCurrent(m_pos.PosInstallDate), Date)
                    End If
                End Get
                Set(value As Date?)
                    If value.HasValue Then
                        m_drCurrent(m_pos.PosInstallDate) = value
                    Else
                        m_drCurrent(m_pos.PosInstallDate) = DBNull.Value
                    End If
                End Set
            End Property
            ''' <summary>
            ''' Same null and empty-string rule as TroublePriority.
            ''' </summary>
            Public Property Personnel As String
                Get
                    If m_drCurrent.IsNull(m_pos.PosPersonnel) Then
                        Return String.Empty
                    Else
                        Return m_drCurrent(m_pos.PosPersonnel).ToString
                    End If
                End Get
                Set(value As String)
                    If value <> String.Empty Then
                        m_drCurrent(m_pos.PosPersonnel) = value
                    Else
                        m_drCurrent(m_pos.PosPersonnel) = DBNull.Value
                    End If
                End Set
            End Property
            Public Property JobDescription As String
                Get
                    If m_drCurrent.IsNull(m_pos.PosJobDescription) Then
                        Return String.Empty
                    Else
                        Return m_drCurrent(m_pos.PosJobDescription).ToString
                    End If
                End Get
                Set(value As String)
                    If value <> String.Empty Then
                        m_drCurrent(m_pos.PosJobDescription) = value
                    Else
                        m_drCurrent(m_pos.PosJobDescription) = DBNull.Value
                    End If
                End Set
            End Property
            Public Property OfficeSymbol As String
                Get
                    If m_drCurrent.IsNull(m_pos.PosOfficeSymbol) Then
                        Return String.Empty
                    Else
                        Return m_drCurrent(m_pos.PosOfficeSymbol).ToString
                    End If
                End Get
                Set(value As String)
                    If value <> String.Empty Then
                        m_drCurrent(m_pos.PosOfficeSymbol) = value
                    Else
                        m_drCurrent(m_pos.PosOfficeSymbol) = DBNull.Value
                    End If
                End Set
            End Property
            Public Property ContactPhoneNumber As String
                Get
                    If m_drCurrent.IsNull(m_pos.PosContactPhoneNumber) Then
                        Return String.Empty
                    Else
                        Return m_drCurrent(m_pos.PosContactPhoneNumber).ToString
                    End If
                End Get
                Set(value As String)
                    If value <> String.Empty Then
                        m_drCurrent(m_pos.PosContactPhoneNumber) = value
                    Else
                        m_drCurrent(m_pos.PosContactPhoneNumber) = DBNull.Value
                    End If
                End Set
            End Property
            Public Property KeyWord As String
                Get
                    If m_drCurrent.IsNull(m_pos.PosKeyWord) Then
                        Return String.Empty
                    Else
                        Return m_drCurrent(m_pos.PosKeyWord).ToString
                    End If
                End Get
                Set(value As String)
                    If value <> String.Empty Then
                        m_drCurrent(m_pos.PosKeyWord) = value
                    Else
                        m_drCurrent(m_pos.PosKeyWord) = DBNull.Value
                    End If
                End Set
            End Property

            ''' <summary>
            ''' Public, private and long display names are three separate columns, each with the
            ''' same "" to DBNull mapping, and writing one leaves the other two unchanged.
            ''' </summary>
            Public Property PublicDisplayName As String
                Get
                    If m_drCurrent.IsNull(m_pos.PosPublicDisplayName) Then
                        Return String.Empty
                    Else
                        Return m_drCurrent(m_pos.PosPublicDisplayName).ToString
                    End If
                End Get
                Set(value As String)
                    If value <> String.Empty Then
                        m_drCurrent(m_pos.PosPublicDisplayName) = value
                    Else
                        m_drCurrent(m_pos.PosPublicDisplayName) = DBNull.Value
                    End If
                End Set
            End Property
            Public Property PrivateDisplayName As String
                Get
                    If m_drCurrent.IsNull(m_pos.PosPrivateDisplayName) Then
                        Return String.Empty
                    Else
                        Return m_drCurrent(m_pos.PosPrivateDisplayName).ToString
                    End If
                End Get
                Set(value As String)
                    If value <> String.Empty Then
                        m_drCurrent(m_pos.PosPrivateDisplayName) = value
                    Else
                        m_drCurrent(m_pos.PosPrivateDisplayName) = DBNull.Value
                    End If
                End Set
            End Property
            Public Property LongDisplayName As String
                Get
                    If m_drCurrent.IsNull(m_pos.PosLongDisplayName) Then
                        Return String.Empty
                    Else
                        Return m_drCurrent(m_pos.PosLongDisplayName).ToString
                    End If
                End Get
                Set(value As String)
                    If value <> String.Empty Then
                        m_drCurrent(m_pos.PosLongDisplayName) = value
                    Else
                        m_drCurrent(m_pos.PosLongDisplayName) = DBNull.Value
                    End If
                End Set
            End Property
            ''' <summary>
            ''' Has no null handling. CByte converts the stored number, and the byte is cast to
            ''' Publish_Options without checking that a member with that value exists: a stored 7
            ''' gives Publish_Options value 7 either way. DBNull, or a value above 255, throws.
            ''' </summary>
            Public Property Publishing As Schema.DirectoryLine.Publish_Options
                Get
                    Return CType(CByte(m_drCurrent(m_pos.PosPublishing)), Schema.DirectoryLine.Publish_Options)
                End Get
                Set(value As Schema.DirectoryLine.Publish_Options)
                    m_drCurrent(m_pos.PosPublishing) = CByte(value)
                End Set
            End Property
            Public Property AltNumber As String
                Get
                    If m_drCurrent.IsNull(m_pos.PosAltNumber) Then
                        Return String.Empty
                    Else
                        Return m_drCurrent(m_pos.PosAltNumber).ToString
                    End If
                End Get
                Set(value As String)
                    If value <> String.Empty Then
                        m_drCurrent(m_pos.PosAltNumber) = value
                    Else
                        m_drCurrent(m_pos.PosAltNumber) = DBNull.Value
                    End If
                End Set
            End Property
            ''' <summary>
            ''' DirectCast needs the stored object to be exactly a Byte, so the column's DataType
            ''' must be Byte. A column of another integer type throws InvalidCastException even for
            ''' a small value such as 3.
            ''' </summary>
            Public Property CallAppearanceNumber As Byte?
                Get
                    If m_drCurrent.IsNull(m_pos.PosCallAppearanceNumber) Then
                        Return Nothing
                    Else
                        Return DirectCast(m_drCurrent(m_pos.PosCallAppearanceNumber), Byte)
                    End If
                End Get
                Set(value As Byte?)
                    If value.HasValue Then
                        m_drCurrent(m_pos.PosCallAppearanceNumber) = value
                    Else
                        m_drCurrent(m_pos.PosCallAppearanceNumber) = DBNull.Value
                    End If
                End Set
            End Property
            ''' <summary>
            ''' Same Byte rule as CallAppearanceNumber. DBNull reads as Nothing, not 0, so callers
            ''' can tell an unset value from 0.
            ''' </summary>
            Public Property ActiveOrSuspended As Byte?
                Get
                    If m_drCurrent.IsNull(m_pos.PosActiveOrSuspended) Then
                        Return Nothing
                    Else
                        Return DirectCast(m_drCurrent(m_pos.PosActiveOrSuspended), Byte)
                    End If
                End Get
                Set(value As Byte?)
                    If value.HasValue Then
                        m_drCurrent(m_pos.PosActiveOrSuspended) = value
                    Else
                        m_drCurrent(m_pos.PosActiveOrSuspended) = DBNull.Value
                    End If
                End Set
            End Property


            ''' <summary>
            ''' Both fields are set once in the constructor and never reassigned, so a wrapper stays
            ''' bound to one row and one position map for its lifetime.
            ''' </summary>
            Private m_pos As FieldPositionClass
            Private m_drCurrent As DataRow

        End Class
    End Class

End Namespace
