' Defines the WorkCenterMetrics table: a byte metric Type and elapsed Days, Hours and Minutes
' stored as Int64 for one work center association, plus a user. It has the same layout as
' OrderTroubleMetrics, but its rows belong to OrderTroubleWorkCenterAssoc instead of OrderTrouble.
' Fields are built lazily from the Fields enum and turned into PermNames by Fn. The constraint,
' foreign key and SQLJoin helpers all use those names.
Imports Unique.Utilities

Namespace Schema
Public Class WorkCenterMetrics
    Implements IClsDatabaseSchema, Unique.Utilities.IClsDataDefinition
    Public Enum Fields
        GUID
        OrderTroubleWorkCenterAssocGUID
        Type
        Days
        Hours
        Minutes
        UserGUID
    End Enum
    Private Const TblName As String = "WorkCenterMetrics"
    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
        Dim retProps As New Unique.Meta.DBSchema.MetaSchemaProperties
        retProps.ActionClass.Add("WorkOrder")

        Return retProps
    End Function
    Public ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property
    ''' <summary>
    ''' Shared between GetFields, which fills it, and DBFields, which builds it only while it is
    ''' Nothing.
    ''' </summary>
    Private m_DbFields As Utilities.DBFieldCollection
    ''' <summary>
    ''' Each Add names its field with the enum member's ToString, the key DBFieldItem searches for.
    ''' An enum member without a matching Add here would leave Fn without a field to resolve.
    ''' </summary>
    Private Function GetFields() As Utilities.DBFieldCollection
        m_DbFields = New Unique.Utilities.DBFieldCollection
        With m_DbFields
            .Add(New Unique.Utilities.DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
            .Add(New Unique.Utilities.DBField(TableName, WorkCenterMetrics.Fields.OrderTroubleWorkCenterAssocGUID.ToString, True, GetType(Guid), p_fieldDescription:="Identifies the selected Work Center."))
            .Add(New Unique.Utilities.DBField(TableName, WorkCenterMetrics.Fields.Type.ToString, True, GetType([Byte]), p_fieldDescription:="Identifies the type of metric."))
            .Add(New Unique.Utilities.DBField(TableName, WorkCenterMetrics.Fields.Days.ToString, True, GetType(Int64), p_fieldDescription:="Days that have passed since Work Center has been opened"))
            .Add(New Unique.Utilities.DBField(TableName, WorkCenterMetrics.Fields.Hours.ToString, True, GetType(Int64), p_fieldDescription:="Hours that have passed since Work Center has been opened"))
            .Add(New Unique.Utilities.DBField(TableName, WorkCenterMetrics.Fields.Minutes.ToString, True, GetType(Int64), p_fieldDescription:="Minutes that have passed since Work Center has been opened"))
            .Add(New Unique.Utilities.DBField(TableName, WorkCenterMetrics.Fields.UserGUID.ToString, False, GetType(Guid), p_fieldDescription:="User of activity"))
        End With
        Return m_DbFields
    End Function
    Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
        Get
            ' First read builds the collection; later reads return the same one.
            If m_DbFields Is Nothing Then m_DbFields = GetFields()

            Return m_DbFields
        End Get
    End Property
    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' Constraint on the GUID column, named by its bare PermName because False turns off the
        ' table prefix.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(WorkCenterMetrics.Fields.GUID, False))
    End Sub
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Calls OrderTroubleWorkCenterAssoc.RelateToGUID, whose fourth parameter is DeleteRule, so
        ' Cascade is the delete rule and None the update rule for the association link.
        OrderTroubleWorkCenterAssoc.RelateToGUID(dsNew, Me.TableName, Me.Fn(WorkCenterMetrics.Fields.OrderTroubleWorkCenterAssocGUID), Rule.Cascade, Rule.None)
        ' The user link passes the same Cascade then None pair.
        User.RelateToUserGUID(dsNew, Me.TableName, Me.Fn(WorkCenterMetrics.Fields.UserGUID), Rule.Cascade, Rule.None)
    End Sub
    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

    End Sub
    ''' <summary>
    ''' Looks the field up by enum name, e.g. Fields.Minutes looks for "Minutes".
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
        Get
            Return DBFields(WhichField.ToString)
        End Get
    End Property
    ''' <summary>
    ''' Returns the PermName, prefixed with "WorkCenterMetrics." when IncludeTableInName is True.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim retVal As String = Me(WhichField).PermName
            If IncludeTableInName Then
                retVal = TableName & "." & retVal
            End If
            Return retVal
        End Get
    End Property
    ''' <summary>
    ''' Example: Fields.Hours with "&gt;" and "0" gives "WorkCenterMetrics.&lt;PermName of
    ''' Hours&gt;&gt;0", because nothing is inserted between the parts.
    ''' </summary>
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        Return Fn(WhichField, True) & [Operator] & Value
    End Function
    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property Description() As String
        Get
            Return "."
        End Get
    End Property
End Class
End Namespace
