' Defines a link table that connects preventive maintenance jobs to standard set devices through
' three GUID columns, together with its unique constraints, cascading relations and one index.
' Column definitions are built once, on demand, and each column is named after a member of the
' Fields enum, which is what lets Fn and DBFieldItem translate enum values into column names. Each
' Create method gets its table from dsNew.Tables(TableName), so the DataSet must already contain
' it with matching columns.
Imports Unique.Utilities

Namespace Schema
Partial Public Class PreventiveMaintenanceJobStandardSetDeviceAssoc
    Implements IClsDatabaseSchema, IClsDataDefinition

#Region "Table Definition"

    ''' <summary>
    ''' Unlike the sibling link tables, this one lists two action classes, "WorkOrder" and
    ''' "PreventiveMaintenanceJob", in that order.
    ''' </summary>
    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim MMP As New Unique.Meta.DBSchema.MetaSchemaProperties
        MMP.ActionClass.Add("WorkOrder")
        MMP.ActionClass.Add("PreventiveMaintenanceJob")

        Return MMP
    End Function

    Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property


    ''' <summary>
    ''' Adds the three Guid-typed columns in enum order. The collection is placed in m_DbFields and
    ''' also returned.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection

        m_DbFields.Add(New DBField(TableName, PreventiveMaintenanceJobStandardSetDeviceAssoc.Fields.GUID.ToString, True, GetType(Guid)))
        m_DbFields.Add(New DBField(TableName, PreventiveMaintenanceJobStandardSetDeviceAssoc.Fields.PreventiveMaintenanceJobGUID.ToString, True, GetType(Guid), , Utilities.DbFieldDefault.Zeros, , , , "Relates to the PreventiveMaintenanceJob table."))
        m_DbFields.Add(New DBField(TableName, PreventiveMaintenanceJobStandardSetDeviceAssoc.Fields.StandardSetDeviceGuid.ToString, True, GetType(Guid), , Utilities.DbFieldDefault.Zeros, , , , "Relates to the StandardSetDevice table."))

        Return m_DbFields

    End Function
    Private m_DbFields As DBFieldCollection
    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            ' Builds on the first read only. Later reads share the same collection instance.
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property

    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' Each row's GUID must be unique.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName),
                                     {Fn(PreventiveMaintenanceJobStandardSetDeviceAssoc.Fields.GUID)})

        ' Unique on job plus device, so a standard set device cannot be tied to the same job
        ' twice, although it may still be linked to other jobs.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName),
                                     {Fn(PreventiveMaintenanceJobStandardSetDeviceAssoc.Fields.PreventiveMaintenanceJobGUID),
                                      Fn(PreventiveMaintenanceJobStandardSetDeviceAssoc.Fields.StandardSetDeviceGuid)})
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Both rule arguments are Rule.Cascade, so link rows follow changes to their parent job or
        ' device row rather than holding them back.
        PreventiveMaintenanceJobMain.RelateToGUID(dsNew, TableName, Fn(PreventiveMaintenanceJobStandardSetDeviceAssoc.Fields.PreventiveMaintenanceJobGUID), System.Data.Rule.Cascade, System.Data.Rule.Cascade)
        StandardSetDevice.RelateToGUID(dsNew, TableName, Fn(PreventiveMaintenanceJobStandardSetDeviceAssoc.Fields.StandardSetDeviceGuid), System.Data.Rule.Cascade, System.Data.Rule.Cascade)

    End Sub

    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ' Non-unique index on the device column, since one device may appear under many jobs.
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName),
                                      {Fn(PreventiveMaintenanceJobStandardSetDeviceAssoc.Fields.StandardSetDeviceGuid)})
    End Sub

#End Region

    ''' <summary>
    ''' Strong Fields for this table
    ''' </summary>
    Public Enum Fields
        ''' <summary>
        ''' GUID starts at 0 and the rest follow as 1 and 2, in the order the columns are added. The
        ''' names must match the column names exactly.
        ''' </summary>
        GUID                            = 0
        PreventiveMaintenanceJobGUID
        StandardSetDeviceGuid
    End Enum

    ' Indexed property
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As PreventiveMaintenanceJobStandardSetDeviceAssoc.Fields) As Utilities.DBField
        Get
            ' Looks up the column named by the member. For example, Fields.StandardSetDeviceGuid
            ' finds "StandardSetDeviceGuid", building DBFields first if needed.
            Return DBFields.Item(WhichField.ToString)
        End Get
    End Property
    ''' <summary>Get the field name given the MetaField</summary>
    ''' <param name="WhichField"></param>
    ''' <param name="IncludeTableInName">Specifies whether to include the pacage name in the field.</param>
    ''' <returns></returns>
    ''' <remarks>Note that this function can never be extended</remarks>
    Public ReadOnly Property Fn(ByVal WhichField As PreventiveMaintenanceJobStandardSetDeviceAssoc.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            ' Example: Fn(Fields.StandardSetDeviceGuid) gives "StandardSetDeviceGuid". With
            ' IncludeTableInName True it gives TableName followed by ".StandardSetDeviceGuid".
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
            Return "Association between a Preventive Maintenance Job and a Standard Set Device component"
        End Get
    End Property

    ''' <summary>
    ''' Shadows hides any base member with this name. Accessed through this class, it is always
    ''' True.
    ''' </summary>
    Public Shadows Readonly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property

End Class
End Namespace
