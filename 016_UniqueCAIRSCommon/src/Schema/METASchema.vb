' Defines two schema classes: one for a table of resource manager approvals, and one for an
' association table that links work packages to those approvals. Each class builds its column list
' lazily into m_DbFields and resolves column names through Fn. It adds unique constraints, foreign
' keys and indexes to a DataSet that must already contain its table. The association table's
' RMApprovalGUID column points at WorkProjectRMApproval's GUID through RelateToRMApproval.
Imports Unique.Meta
Imports Unique.Utilities

Namespace Schema

    Partial Public Class WorkProjectRMApproval
        Implements IClsDatabaseSchema, IClsDataDefinition

        ''' <summary>
        ''' Each member's ToString is both the field name that GetFields registers and the key that
        ''' DBFieldItem looks up, so renaming a member changes the column name and its lookup key
        ''' together.
        ''' </summary>
        Public Enum Fields
            GUID
            WorkOrderProjectGUID
            ResourceManagerGUID
            Review_Date
            Approval_Status
            Notes
        End Enum

        ''' <summary>
        ''' A new MetaSchemaProperties is built on every call, holding the single action class
        ''' "WorkOrder".
        ''' </summary>
        Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties

            Dim MyMetaSchemaProperties = New DBSchema.MetaSchemaProperties
            MyMetaSchemaProperties.ActionClass.Add("WorkOrder")
            Return MyMetaSchemaProperties
        End Function

        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Assigns m_DbFields itself as well as returning it, so the assignment in DBFields stores
        ''' the same collection. Columns are added in enum order, and the third argument is True for
        ''' GUID, WorkOrderProjectGUID and Approval_Status.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection

            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
            m_DbFields.Add(New DBField(TableName, Fields.WorkOrderProjectGUID.ToString, True, GetType(System.Guid), , DbFieldDefault.None))
            m_DbFields.Add(New DBField(TableName, Fields.ResourceManagerGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.None, , , , "The resource manager that approved this package."))
            m_DbFields.Add(New DBField(TableName, Fields.Review_Date.ToString, False, GetType(Date), , DbFieldDefault.None, , , , "If approved by a resource manager, this is the approval date."))
            ' The value is stored as a Byte, but its dropdown is driven by the
            ' WorkProjectApproval.ApprovalStatus type, so stored bytes correspond to that type's
            ' values.
            m_DbFields.Add(New DBField(TableName, Fields.Approval_Status.ToString, True, GetType(Byte), , DbFieldDefault.None, , , , "Indicates whether or not the Resource Manager approved the package.") With {.DropdownManager = New DBField.DropdownManagerClass(GetType(DTO.Table.WorkProjectApproval.ApprovalStatus))})
            m_DbFields.Add(New DBField(TableName, Fields.Notes.ToString, False, GetType(String), , DbFieldDefault.None, , , , "Notes that a TCO has included, such as why a project was rejected, or special information for order writers."))
            Return m_DbFields
        End Function

        ''' <summary>
        ''' The first access builds the collection and later accesses reuse it; Fn, DBFieldItem and
        ''' all schema methods reach the fields through this property.
        ''' </summary>
        Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' The table must already exist in dsNew, because the lookup by TableName comes before the
        ''' constraint is created.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            'a01 primary keys:
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})

        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Cascade rules remove or rekey approvals along with their work order project, while
            ' the resource manager link uses None for both delete and update.
            WorkProject.RelateToWorkOrderProject(dsNew, TableName, Fn(Fields.WorkOrderProjectGUID), Rule.Cascade, Rule.Cascade)
            ResourceManagerMain.RelateToResourceManagerGuid(dsNew, TableName, Fn(Fields.ResourceManagerGUID), Rule.None, Rule.None)
        End Sub

        ''' <summary>
        ''' All three indexes are non-unique, so many approvals may share a project, a manager or a
        ''' status.
        ''' </summary>
        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.WorkOrderProjectGUID)})
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.ResourceManagerGUID)})
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.Approval_Status)})
        End Sub

        ''' <summary>
        ''' Lets a caller write obj(Fields.Notes) to get the DBField registered under the enum
        ''' member's name.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields.Item(WhichField.ToString)
            End Get
        End Property

        'Fn = FieldName, using a name such as "x.MyFieldName"
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                ' Returns PermName, which may differ from the enum text. For example,
                ' Fn(Fields.Notes, True) yields TableName, a dot, then Notes' PermName.
                Dim MyValue As String = DBFieldItem(WhichField).PermName
                If IncludeTableInName Then MyValue = TableName & "." & MyValue
                Return MyValue
            End Get
        End Property

        ''' <summary>
        ''' Joins the pieces with no spaces or quoting, so SQLJoin(Fields.Approval_Status, "=", "1")
        ''' yields the qualified column name immediately followed by "=1". The caller supplies any
        ''' spacing and literal quoting.
        ''' </summary>
        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            Return Fn(WhichField, True) & [Operator] & Value
        End Function

        Public ReadOnly Property Description() As String
            Get
                Return "Keeps track of which packages have been approved or rejected by a resource manager."
            End Get
        End Property

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Other schema classes call this to point one of their columns at this table's GUID. A
        ''' throwaway instance is created only to read TableName and Fn. The delete and update rules
        ''' are passed through unchanged.
        ''' </summary>
        Friend Shared Sub RelateToRMApproval(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_RMApprovalGUIDFieldToRelate As String, ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)
            Dim MyObj = New WorkProjectRMApproval
            ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, MyObj.TableName, p_RMApprovalGUIDFieldToRelate, MyObj.Fn(WorkProjectRMApproval.Fields.GUID), DeleteRule, String.Empty, UpdateRule)
        End Sub

    End Class

    Partial Public Class WorkProjectRMApprovalAssoc
        Implements IClsDatabaseSchema, IClsDataDefinition

        ''' <summary>
        ''' Each row links one work package to one resource manager approval.
        ''' </summary>
        Public Enum Fields
            GUID
            WorkPackageGUID
            RMApprovalGUID
        End Enum

        Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties

            Dim MyMetaSchemaProperties = New DBSchema.MetaSchemaProperties
            MyMetaSchemaProperties.ActionClass.Add("WorkOrder")
            Return MyMetaSchemaProperties
        End Function

        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Registers all three columns with True as the third argument, using the same lazy pattern
        ''' as the approval table.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection

            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
            m_DbFields.Add(New DBField(TableName, Fields.WorkPackageGUID.ToString, True, GetType(System.Guid), , DbFieldDefault.None))
            m_DbFields.Add(New DBField(TableName, Fields.RMApprovalGUID.ToString, True, GetType(System.Guid), , DbFieldDefault.None))
            Return m_DbFields
        End Function

        Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            'a01 primary keys:
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
            ' This composite constraint allows a given package and approval pair only once,
            ' separately from the uniqueness of GUID.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.WorkPackageGUID), Fn(Fields.RMApprovalGUID)})

        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Deleting or rekeying a work package cascades to its link rows. The approval relation
            ' uses None for both delete and update.
            WorkProjectRMApproval.RelateToRMApproval(dsNew, TableName, Fn(Fields.RMApprovalGUID), Rule.None, Rule.None)
            WorkPackage.RelateToWorkOrderPackage(dsNew, TableName, Fn(Fields.WorkPackageGUID), Rule.Cascade, Rule.Cascade)
        End Sub

        ''' <summary>
        ''' Adds no indexes; the only per-column structures are the two unique constraints above.
        ''' </summary>
        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields.Item(WhichField.ToString)
            End Get
        End Property

        'Fn = FieldName, using a name such as "x.MyFieldName"
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                ' Qualified names use TableName and a dot, as in the approval class.
                Dim MyValue As String = DBFieldItem(WhichField).PermName
                If IncludeTableInName Then MyValue = TableName & "." & MyValue
                Return MyValue
            End Get
        End Property

        ''' <summary>
        ''' Concatenates with no added spacing, just like the approval table's SQLJoin.
        ''' </summary>
        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            Return Fn(WhichField, True) & [Operator] & Value
        End Function

        Public ReadOnly Property Description() As String
            Get
                Return "Enter table description"
            End Get
        End Property

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property
    End Class

End Namespace
