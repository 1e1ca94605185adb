' Describes where one template cell's value comes from: its source table and field, lookup
' details, an enum type, a workflow custom-field GUID and optional custom-load code. Every
' writable property's setter first calls ThrowExceptionIfPropertyIsLocked, which reads the shared
' m_isLocked flag, so all values must be assigned before LockValues runs. Reads are never guarded.
' A delegate can take a lookup DataRow and produce the cell's value; callers test HasCustomLoad,
' then call LoadCustomData.
Namespace CustomReport.Transfer.Data

    ''' <summary>
    ''' Describes where a template cell's value comes from. After LockValues every setter throws,
    ''' and there is no unlock.
    ''' </summary>
    <Serializable()>
    Public Class CellDataProperties
        ''' <summary>
        ''' Leaves every field at its type default and the object unlocked, so a new instance can be
        ''' filled in through the setters.
        ''' </summary>
        Public Sub New()

        End Sub

        Private m_hasData As Boolean
        Public Property HasData As Boolean
            Get
                Return m_hasData
            End Get
            Set(value As Boolean)
                ' The lock check runs before the assignment, so a rejected write leaves the old
                ' value in place.
                ThrowExceptionIfPropertyIsLocked()
                m_hasData = value
            End Set
        End Property

        ''' <summary>
        ''' A Byte, so only values 0 to 255 fit; the class itself places no further limit on it.
        ''' </summary>
        Private m_dataCategory As Byte
        Public Property DataCategory As Byte
            Get
                Return m_dataCategory
            End Get
            Set(value As Byte)
                ThrowExceptionIfPropertyIsLocked()
                m_dataCategory = value
            End Set
        End Property

        Private m_specialDataValue As Byte
        Public Property SpecialDataValue As Byte
            Get
                Return m_specialDataValue
            End Get
            Set(value As Byte)
                ThrowExceptionIfPropertyIsLocked()
                m_specialDataValue = value
            End Set
        End Property

        Private m_tableName As String
        Public Property TableName As String
            Get
                Return m_tableName
            End Get
            Set(ByVal value As String)
                ThrowExceptionIfPropertyIsLocked()
                m_tableName = value
            End Set
        End Property

        Private m_inMemoryTableSuffix As String
        Public Property InMemoryTableSuffix As String
            Get
                Return m_inMemoryTableSuffix
            End Get
            Set(value As String)
                ThrowExceptionIfPropertyIsLocked()
                m_inMemoryTableSuffix = value
            End Set
        End Property

        ''' <summary>
        ''' Plain concatenation: TableName "Labor" with suffix "2" gives "Labor2". A Nothing suffix
        ''' adds nothing.
        ''' </summary>
        Public ReadOnly Property InMemoryResolvedTableName As String
            Get
                ' This is recomputed on every read from the two current values, so a change to
                ' either property shows up here at once.
                Return TableName + InMemoryTableSuffix
            End Get
        End Property

        Private m_fieldName As String
        Public Property FieldName As String
            Get
                Return m_fieldName
            End Get
            Set(ByVal value As String)
                ThrowExceptionIfPropertyIsLocked()
                m_fieldName = value
            End Set
        End Property


        ''' <summary>
        ''' Any Type is accepted; nothing here checks that it is actually an enum.
        ''' </summary>
        Private m_enumType As Type
        Public Property EnumType As Type
            Get
                Return m_enumType
            End Get
            Set(value As Type)
                ThrowExceptionIfPropertyIsLocked()
                m_enumType = value
            End Set
        End Property

        Private m_relatedLookupTableName As String
        Public Property RelatedLookupTableName As String
            Get
                Return m_relatedLookupTableName
            End Get
            Set(value As String)
                ThrowExceptionIfPropertyIsLocked()
                m_relatedLookupTableName = value
            End Set
        End Property

        Private m_relatedDisplayField As String
        Public Property RelatedDisplayField As String
            Get
                Return m_relatedDisplayField
            End Get
            Set(value As String)
                ThrowExceptionIfPropertyIsLocked()
                m_relatedDisplayField = value
            End Set
        End Property

        ''' <summary>
        ''' Guid is a value type, so unlike the string properties this one can never be Nothing.
        ''' </summary>
        Private m_workFlowCustomFieldGUID As Guid
        Public Property WorkFlowCustomFieldGUID As Guid
            Get
                Return m_workFlowCustomFieldGUID
            End Get
            Set(value As Guid)
                ThrowExceptionIfPropertyIsLocked()
                m_workFlowCustomFieldGUID = value
            End Set
        End Property


        ''' <summary>
        ''' A public field, so LockValues does not guard it. Being NonSerialized, it is Nothing in a
        ''' deserialized copy, and HasCustomLoad then reports False.
        ''' </summary>
        <NonSerialized()> Public CustomLoadFunction As FuncLoadCustomData
        ''' <summary>
        ''' This flag is not marked NonSerialized, so it is copied with the object and a
        ''' deserialized copy of a locked instance stays locked.
        ''' </summary>
        Private m_isLocked As Boolean

        ''' <summary>
        ''' Takes the lookup row and returns an untyped Object, which LoadCustomData hands back to
        ''' its caller unchanged.
        ''' </summary>
        Public Delegate Function FuncLoadCustomData(ByVal drLookup As System.Data.DataRow) As Object

        Public ReadOnly Property IsLocked As Boolean
            Get
                Return m_isLocked
            End Get
        End Property

        ''' <summary>
        ''' Evaluated on each read, so it follows any later assignment to the public field, which
        ''' the lock does not block.
        ''' </summary>
        Public ReadOnly Property HasCustomLoad As Boolean
            Get
                Return (CustomLoadFunction IsNot Nothing)
            End Get
        End Property
        ''' <summary>
        ''' Throws when no delegate is set; check HasCustomLoad first.
        ''' </summary>
        Public Function LoadCustomData(ByVal drLookup As System.Data.DataRow) As Object
            ' Checking here turns a missing delegate into an ApplicationException with a clear
            ' message rather than a failed delegate call.
            If CustomLoadFunction Is Nothing Then Throw New ApplicationException("Must provide a custom load delegate for LoadCustomData method.")
            Return CustomLoadFunction(drLookup)
        End Function

        ''' <summary>
        ''' Nothing in the class sets the flag back to False.
        ''' </summary>
        Public Sub LockValues()
            ' CustomColumn calls this once its column joins a table.
            m_isLocked = True
        End Sub

        ''' <summary>
        ''' Protected, so a derived class can guard its own setters with the same lock.
        ''' </summary>
        Protected Sub ThrowExceptionIfPropertyIsLocked()
            If IsLocked Then Throw PropertyIsLockedException()
        End Sub

        ''' <summary>
        ''' A new exception object is built on every failed write.
        ''' </summary>
        Private Function PropertyIsLockedException() As ApplicationException
            Return New ApplicationException("Cannot update properties on a column that is linked to a table.")
        End Function
    End Class
End Namespace
