' Wraps the work order related records table so callers read and write its columns through typed
' properties, either from a DataRow or straight from an open IDataReader. Both paths use a
' FieldPositionClass of cached column ordinals. For a DataTable it is built in
' AfterTableInitialized. For a reader, CreateForDataReader builds an empty table from the reader's
' column names so the same name-to-ordinal lookup applies. FieldValueClass reads and writes a
' DataRow, while ReaderFieldValueClass only reads the reader's current record. Both implement
' IFieldValueClass, so consumers can accept either one.
Imports System.Data
Imports Unique.CAIRS.Common.WorkOrders

Namespace Helpers.Table.WorkOrder
    ''' <summary>
    ''' Represents the data in the WorkOrderRelatedRecords table.
    ''' </summary>
    ''' <remarks></remarks>
    Public Class RelatedRecords
        Inherits TableHelperBase(Of Schema.WorkOrderRelatedRecords)
#Region "Constructors"
        Public Sub New(p_drData As DataRow)
            ' Takes the table from the row itself, so ordinals match the columns this row actually
            ' has.
            Me.new(p_drData, p_drData.Table)
        End Sub

        Public Sub New(p_dtData As DataTable)
            MyBase.New(p_dtData)
        End Sub

        Public Sub New(p_ds As DataSet)
            MyBase.New(p_ds)
        End Sub

        Public Sub New(p_drData As DataRow, p_dtData As DataTable)
            ' The table constructor runs before CurrentRow is set, because the setter wraps the
            ' row with m_pos, which only AfterTableInitialized fills in.
            Me.New(p_dtData)
            CurrentRow = p_drData
        End Sub

        Public Sub New(p_sch As Schema.WorkOrderRelatedRecords, p_dtData As DataTable)
            MyBase.New(p_sch, p_dtData)
        End Sub

        ''' <summary>
        ''' No table is given, so m_pos is not created here and Values stays Nothing.
        ''' </summary>
        Public Sub New()
            ' required for samples
        End Sub
#End Region
#Region "Column and Field Position Values"

        Private m_pos As FieldPositionClass

        Protected Overrides Sub AfterTableInitialized()
            ' Builds the ordinal cache that FieldValueClass instances and FieldPosition hand out.
            ' Wrappers created earlier keep the previous cache.
            m_pos = New FieldPositionClass(Me)
        End Sub

        ''' <summary>
        ''' Lets CreateForDataReader take the positions from a helper it constructs itself.
        ''' </summary>
        Friend ReadOnly Property FieldPosition As FieldPositionClass
            Get
                Return m_pos
            End Get
        End Property

        ''' <summary>
        ''' Holds one column ordinal per schema field. The same cache serves DataRow and IDataReader
        ''' access, provided it was built from the same column layout being read.
        ''' </summary>
        Public Class FieldPositionClass
            Inherits TableHelperGenericBase(Of Global.Unique.Utilities.IClsDataDefinition).PositionBase(Of RelatedRecords)

            Friend Sub New(p_parent As RelatedRecords)
                MyBase.New(p_parent)
                SetPositionValues()
            End Sub
            ''' <summary>
            ''' Creates the DataTable necessary for a Field Position object and 
            ''' returns the associated Field Position object.
            ''' </summary>
            ''' <param name="reader">An IDataReader object that contains the data to be read.</param>
            Public Shared Function CreateForDataReader(reader As IDataReader) As FieldPositionClass
                ' Constructing a helper on the reader-shaped table builds the position cache
                ' against the reader's own column order. For example, if the reader returns GUID,
                ' RecordGUID and OrderGUID in that order, PosOrderGUID becomes 2. Only
                ' FieldPosition is kept from the helper.
                Dim helper As New RelatedRecords(BuildDataTableFromReader(reader))
                Return helper.FieldPosition
            End Function

            Private Shared Function BuildDataTableFromReader(reader As IDataReader) As DataTable
                ' Only column names matter here. Columns are added untyped, which makes them
                ' String columns, and no rows are loaded, so the reader is never advanced.
                Dim dt As New DataTable

                ' A reader with zero fields yields an empty table. Two fields with the same name
                ' make Columns.Add throw DuplicateNameException.
                For i As Integer = 0 To reader.FieldCount - 1
                    dt.Columns.Add(reader.GetName(i))
                Next

                Return dt
            End Function

            Private Sub SetPositionValues()
                ' Without a table every ordinal stays 0.
                If Parent.Table Is Nothing Then Exit Sub
                ' Each field name comes from SchemaRef.Fn and is matched against Parent.Table.
                ' When called from CreateForDataReader, that is the table holding only the
                ' reader's column names.
                m_posGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.WorkOrderRelatedRecords.Fields.GUID))
                m_posOrderGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.WorkOrderRelatedRecords.Fields.OrderGUID))
                m_posRecordGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.WorkOrderRelatedRecords.Fields.RecordGUID))
                m_posActionKeyGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.WorkOrderRelatedRecords.Fields.ActionKeyGUID))
                m_posActivityDate = GetColumnPosition(Parent.SchemaRef.Fn(Schema.WorkOrderRelatedRecords.Fields.ActivityDate))
                m_posComponentType = GetColumnPosition(Parent.SchemaRef.Fn(Schema.WorkOrderRelatedRecords.Fields.ComponentType))
                m_posBilledAssignmentGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.WorkOrderRelatedRecords.Fields.BilledAssignmentGUID))
            End Sub

            Private m_posGUID As Integer
            Public ReadOnly Property PosGUID() As Integer
                Get
                    Return m_posGUID
                End Get
            End Property

            Private m_posOrderGUID As Integer
            Public ReadOnly Property PosOrderGUID() As Integer
                Get
                    Return m_posOrderGUID
                End Get
            End Property

            Private m_posRecordGUID As Integer
            Public ReadOnly Property PosRecordGUID() As Integer
                Get
                    Return m_posRecordGUID
                End Get
            End Property

            Private m_posActionKeyGUID As Integer
            Public ReadOnly Property PosActionKeyGUID() As Integer
                Get
                    Return m_posActionKeyGUID
                End Get
            End Property

            Private m_posActivityDate As Integer
            Public ReadOnly Property PosActivityDate() As Integer
                Get
                    Return m_posActivityDate
                End Get
            End Property

            Private m_posComponentType As Integer
            Public ReadOnly Property PosComponentType() As Integer
                Get
                    Return m_posComponentType
                End Get
            End Property

            Private m_posBilledAssignmentGUID As Integer
            Public ReadOnly Property PosBilledAssignmentGUID() As Integer
                Get
                    Return m_posBilledAssignmentGUID
                End Get
            End Property

        End Class
#End Region

#Region "Current Row"
        ''' <summary>
        ''' Gets or sets the current row being managed by this helper.
        ''' </summary>
        ''' <value>A DataRow object that is the current row.</value>
        ''' <returns>A DataRow object that is the current row.</returns>
        Public Overrides Property CurrentRow() As DataRow
            Get
                Return MyBase.CurrentRow
            End Get
            Set(ByVal value As DataRow)
                MyBase.CurrentRow = value
                If value Is Nothing Then
                    m_values = Nothing
                Else
                    ' A fresh wrapper is built on each assignment. A Values reference taken before
                    ' still addresses the previous row.
                    m_values = New FieldValueClass(m_pos, value)
                End If
            End Set
        End Property

        Private m_values As FieldValueClass

        Public ReadOnly Property Values() As FieldValueClass
            Get
                Return m_values
            End Get
        End Property

        ''' <summary>
        ''' Returns the field values from a row of the this table.
        ''' </summary>
        ''' <param name="p_drData">The DataRow object that contains the data to read.</param>
        ''' <returns>A FieldValueClass object contains the column values from the data row defined by p_drData</returns>
        Public Function GetRowValues(ByVal p_drData As DataRow) As FieldValueClass
            ' Wraps p_drData without changing CurrentRow or Values, so several rows can be read or
            ' edited side by side.
            Return New FieldValueClass(m_pos, p_drData)
        End Function

#End Region
#Region "Field Values Class"
        ''' <summary>
        ''' Common shape of the DataRow-backed and reader-backed views, so code that only reads can
        ''' take either one. Both classes declare setters, but only FieldValueClass accepts writes.
        ''' </summary>
        Interface IFieldValueClass

            Property GUID() As Guid

            Property OrderGUID() As Guid

            Property RecordGUID() As Guid

            Property ActionKeyGUID() As Guid

            Property ActivityDate() As Date

            Property ComponentType() As woDataComponents.componentType

            Property BilledAssignmentGUID() As Guid

        End Interface

        ''' <summary>
        ''' Represents both get and set operations for the current row data.
        ''' </summary>
        ''' <remarks></remarks>
        Public Class FieldValueClass
            Implements IFieldValueClass

            Friend Sub New(ByVal p_pos As FieldPositionClass,
                           ByVal p_drCurrent As DataRow)
                m_pos = p_pos
                m_drCurrent = p_drCurrent

            End Sub

            ''' <summary>
            ''' Exposes the wrapped row so callers can reach columns or row state that the typed
            ''' properties do not cover.
            ''' </summary>
            Public ReadOnly Property DataRow() As DataRow
                Get
                    Return m_drCurrent
                End Get
            End Property

            Public Property GUID() As Guid Implements IFieldValueClass.GUID
                Get
                    ' GUID, OrderGUID, RecordGUID and ActionKeyGUID cast without a null check. A
                    ' DBNull in any of them throws InvalidCastException on read.
                    Return CType(m_drCurrent(m_pos.PosGUID), Guid)
                End Get
                Set(ByVal p_GUID As Guid)
                    m_drCurrent(m_pos.PosGUID) = p_GUID
                End Set
            End Property

            Public Property OrderGUID() As Guid Implements IFieldValueClass.OrderGUID
                Get
                    Return CType(m_drCurrent(m_pos.PosOrderGUID), Guid)
                End Get
                Set(ByVal p_GUID As Guid)
                    m_drCurrent(m_pos.PosOrderGUID) = p_GUID
                End Set
            End Property

            Public Property RecordGUID() As Guid Implements IFieldValueClass.RecordGUID
                Get
                    Return CType(m_drCurrent(m_pos.PosRecordGUID), Guid)
                End Get
                Set(ByVal p_GUID As Guid)
                    m_drCurrent(m_pos.PosRecordGUID) = p_GUID
                End Set
            End Property

            Public Property ActionKeyGUID() As Guid Implements IFieldValueClass.ActionKeyGUID
                Get
                    Return CType(m_drCurrent(m_pos.PosActionKeyGUID), Guid)
                End Get
                Set(ByVal p_GUID As Guid)
                    m_drCurrent(m_pos.PosActionKeyGUID) = p_GUID
                End Set
            End Property

            Public Property ActivityDate() As Date Implements IFieldValueClass.ActivityDate
                Get
                    ' CDate also throws on DBNull, so ActivityDate must hold a value before it is
                    ' read.
                    Return CDate(m_drCurrent(m_pos.PosActivityDate))
                End Get
                Set(ByVal value As Date)
                    m_drCurrent(m_pos.PosActivityDate) = value
                End Set
            End Property

            Public Property ComponentType() As woDataComponents.componentType Implements IFieldValueClass.ComponentType
                Get
                    ' The column stores the enum as a Byte. A member whose value is 3 is written
                    ' as CByte 3 and read back through CByte, then CType. A stored number above
                    ' 255 makes CByte throw OverflowException, and CType does not check that the
                    ' result names a defined member.
                    Return CType(CByte(m_drCurrent(m_pos.PosComponentType)), woDataComponents.componentType)
                End Get
                Set(ByVal value As woDataComponents.componentType)
                    m_drCurrent(m_pos.PosComponentType) = CByte(value)
                End Set
            End Property

            Public Property BilledAssignmentGUID() As Guid Implements IFieldValueClass.BilledAssignmentGUID
                Get
                    ' DBNull reads as Guid.Empty, and the setter writes Guid.Empty back as
                    ' DBNull.Value. An unset billed assignment therefore round-trips as a null
                    ' column rather than storing Guid.Empty itself.
                    If (m_drCurrent.IsNull(m_pos.PosBilledAssignmentGUID)) Then
                        Return Guid.Empty
                    End If

                    Return CType(m_drCurrent(m_pos.PosBilledAssignmentGUID), Guid)
                End Get
                Set(ByVal value As Guid)
                    If value = Guid.Empty Then
                        m_drCurrent(m_pos.PosBilledAssignmentGUID) = DBNull.Value
                    Else
                        m_drCurrent(m_pos.PosBilledAssignmentGUID) = value
                    End If
                End Set
            End Property

            Private ReadOnly m_pos As FieldPositionClass
            Private ReadOnly m_drCurrent As DataRow

        End Class
        ''' <summary>
        ''' Represents get operations only for the reader value.
        ''' </summary>
        ''' <remarks></remarks>
        Public Class ReaderFieldValueClass
            Implements IFieldValueClass

            ''' <summary>
            ''' Holds the reader rather than copying a record, so each property reads the reader's
            ''' current record at call time. After Read advances, the same instance returns the next
            ''' record's values. The FieldPositionClass should come from CreateForDataReader on a
            ''' reader with this column layout, or the ordinals may point at the wrong columns.
            ''' </summary>
            Public Sub New(ByVal p_pos As FieldPositionClass,
                           ByVal p_reader As IDataReader)
                m_pos = p_pos
                m_reader = p_reader
            End Sub

            ''' <summary>
            ''' Used by every setter in this class. A new exception is built for each rejected
            ''' write.
            ''' </summary>
            Private Function WriteNotAllowedException() As NotImplementedException
                Return New NotImplementedException
            End Function

            Public Property GUID() As Guid Implements IFieldValueClass.GUID
                Get
                    ' Only BilledAssignmentGUID checks IsDBNull before reading. The other getters
                    ' hand a null column straight to the reader's typed getter.
                    Return m_reader.GetGuid(m_pos.PosGUID)
                End Get
                Private Set(ByVal value As Guid)
                    ' The Private setters still satisfy IFieldValueClass. Any call that reaches
                    ' one throws instead of writing.
                    Throw WriteNotAllowedException()
                End Set
            End Property

            Public Property OrderGUID() As Guid Implements IFieldValueClass.OrderGUID
                Get
                    Return m_reader.GetGuid(m_pos.PosOrderGUID)
                End Get
                Private Set(ByVal value As Guid)
                    Throw WriteNotAllowedException()
                End Set
            End Property

            Public Property RecordGUID() As Guid Implements IFieldValueClass.RecordGUID
                Get
                    Return m_reader.GetGuid(m_pos.PosRecordGUID)
                End Get
                Private Set(ByVal value As Guid)
                    Throw WriteNotAllowedException()
                End Set
            End Property

            Public Property ActionKeyGUID() As Guid Implements IFieldValueClass.ActionKeyGUID
                Get
                    Return m_reader.GetGuid(m_pos.PosActionKeyGUID)
                End Get
                Private Set(ByVal value As Guid)
                    Throw WriteNotAllowedException()
                End Set
            End Property

            Public Property ActivityDate() As Date Implements IFieldValueClass.ActivityDate
                Get
                    ' Returns the reader's value directly, with none of the CDate conversion that
                    ' FieldValueClass applies.
                    Return m_reader.GetDateTime(m_pos.PosActivityDate)
                End Get
                Private Set(ByVal value As Date)
                    Throw WriteNotAllowedException()
                End Set
            End Property

            Public Property ComponentType() As woDataComponents.componentType Implements IFieldValueClass.ComponentType
                Get
                    ' GetByte expects the reader column to hold a Byte. The result is cast to the
                    ' enum without checking that it names a defined member.
                    Return CType(m_reader.GetByte(m_pos.PosComponentType), woDataComponents.componentType)
                End Get
                Private Set(ByVal value As woDataComponents.componentType)
                    Throw WriteNotAllowedException()
                End Set
            End Property

            Public Property BilledAssignmentGUID() As Guid Implements IFieldValueClass.BilledAssignmentGUID
                Get
                    ' Mirrors FieldValueClass: a null column becomes Guid.Empty.
                    If (m_reader.IsDBNull(m_pos.PosBilledAssignmentGUID)) Then
                        Return Guid.Empty
                    End If

                    Return m_reader.GetGuid(m_pos.PosBilledAssignmentGUID)
                End Get
                Private Set(ByVal value As Guid)
                    Throw WriteNotAllowedException()
                End Set
            End Property

            Private ReadOnly m_pos As FieldPositionClass
            Private ReadOnly m_reader As IDataReader

        End Class
#End Region

    End Class
End Namespace
