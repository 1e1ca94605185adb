' Models a link table that attaches general tasks to preventive maintenance jobs using three GUID
' columns, with unique constraints, cascading relations and one index. The column list is built
' lazily, and each column is named after a member of the Fields enum. This lets Fn and DBFieldItem
' turn an enum value into the matching column name. The Create methods each read
' dsNew.Tables(TableName), so the DataSet must already hold this table with these columns.
Imports Unique.Utilities

Namespace Schema
Partial Public Class PreventiveMaintenanceJobGeneralTaskAssoc
    Implements IClsDatabaseSchema, IClsDataDefinition

#Region "Table Definition"

    ''' <summary>
    ''' Marks the table with the single action class "WorkOrder". Each call builds a new properties
    ''' object.
    ''' </summary>
    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim MMP As New Unique.Meta.DBSchema.MetaSchemaProperties
        MMP.ActionClass.Add("WorkOrder")

        Return MMP
    End Function

    Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property


    ''' <summary>
    ''' Adds GUID, the job link and the general task link in that order, all typed Guid. The result
    ''' goes into m_DbFields as well as the return value.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection

        m_DbFields.Add(New DBField(TableName, PreventiveMaintenanceJobGeneralTaskAssoc.Fields.GUID.ToString, True, GetType(Guid)))
        m_DbFields.Add(New DBField(TableName, PreventiveMaintenanceJobGeneralTaskAssoc.Fields.PreventiveMaintenanceJobGUID.ToString, True, GetType(Guid), , Utilities.DbFieldDefault.Zeros, , , , "Relates to the PreventiveMaintenanceJob table."))
        m_DbFields.Add(New DBField(TableName, PreventiveMaintenanceJobGeneralTaskAssoc.Fields.GeneralTaskGuid.ToString, True, GetType(Guid), , Utilities.DbFieldDefault.Zeros, , , , "Relates to the GeneralTaskMain table."))

        Return m_DbFields

    End Function
    Private m_DbFields As DBFieldCollection
    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            ' The first read builds the list. Every later read reuses that same collection object.
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property

    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' Makes the row's own GUID unique.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName),
                                     {Fn(PreventiveMaintenanceJobGeneralTaskAssoc.Fields.GUID)})

        ' A composite unique constraint on job and task, so the same general task cannot be linked
        ' to one job twice.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName),
                                     {Fn(PreventiveMaintenanceJobGeneralTaskAssoc.Fields.PreventiveMaintenanceJobGUID),
                                      Fn(PreventiveMaintenanceJobGeneralTaskAssoc.Fields.GeneralTaskGuid)})
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Both rule arguments are Rule.Cascade, so link rows follow changes to the parent job or
        ' general task row rather than stopping them.
        PreventiveMaintenanceJobMain.RelateToGUID(dsNew, TableName, Fn(PreventiveMaintenanceJobGeneralTaskAssoc.Fields.PreventiveMaintenanceJobGUID), System.Data.Rule.Cascade, System.Data.Rule.Cascade)
        GeneralTaskMain.RelateToGUID(dsNew, TableName, Fn(PreventiveMaintenanceJobGeneralTaskAssoc.Fields.GeneralTaskGuid), System.Data.Rule.Cascade, System.Data.Rule.Cascade)

    End Sub

    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ' Non-unique index on the task column. One general task may appear under many jobs, so it
        ' cannot be unique.
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName),
                                      {Fn(PreventiveMaintenanceJobGeneralTaskAssoc.Fields.GeneralTaskGuid)})
    End Sub

#End Region

    ''' <summary>
    ''' Strong Fields for this table
    ''' </summary>
    Public Enum Fields
        ''' <summary>
        ''' The members take 0, 1 and 2 in the same order as the columns in GetFields. Their names
        ''' must stay equal to the column names, because lookups use ToString.
        ''' </summary>
        GUID                            = 0
        PreventiveMaintenanceJobGUID
        GeneralTaskGuid
    End Enum

    ' Indexed property
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As PreventiveMaintenanceJobGeneralTaskAssoc.Fields) As Utilities.DBField
        Get
            ' Resolves by the member's name. For example, Fields.GeneralTaskGuid finds the column
            ' "GeneralTaskGuid" and builds DBFields first if needed.
            Return DBFields.Item(WhichField.ToString)
        End Get
    End Property
    ''' <summary>Get the field name given the MetaField</summary>
    ''' <param name="WhichField"></param>
    ''' <param name="IncludeTableInName">Specifies whether to include the pacage name in the field.</param>
    ''' <returns></returns>
    ''' <remarks>Note that this function can never be extended</remarks>
    Public ReadOnly Property Fn(ByVal WhichField As PreventiveMaintenanceJobGeneralTaskAssoc.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            ' Example: Fn(Fields.GeneralTaskGuid) yields "GeneralTaskGuid". With
            ' IncludeTableInName set, it yields TableName plus ".GeneralTaskGuid".
            Dim Rtn As String = WhichField.ToString
            If IncludeTableInName Then
                Return TableName + "." + Rtn
            Else
                Return Rtn
            End If
        End Get
    End Property

    Public ReadOnly Property Description As String
        Get
            Return "Association between a Preventive Maintenance Job and a General Task component"
        End Get
    End Property

    ''' <summary>
    ''' Shadows hides any base property with this name. Read through this class, it is always True.
    ''' </summary>
    Public Shadows Readonly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property

End Class
End Namespace
