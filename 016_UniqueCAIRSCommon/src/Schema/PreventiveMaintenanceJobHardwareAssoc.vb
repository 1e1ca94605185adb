' Sets out a link table that ties hardware records to preventive maintenance jobs through three
' GUID columns, along with its uniqueness rules, relations and an index. Because every column
' takes its name from the Fields enum, Fn and DBFieldItem can map an enum value straight to a
' column. CreateTableConstraints, CreateForeignKeyConstraints and CreateIndexes each look up
' dsNew.Tables(TableName), so that table must already exist with these columns.
Imports Unique.Utilities

Namespace Schema
Partial Public Class PreventiveMaintenanceJobHardwareAssoc
    Implements IClsDatabaseSchema, IClsDataDefinition

#Region "Table Definition"

    ''' <summary>
    ''' Gives the table the action class "WorkOrder", in a newly built properties object on each
    ''' call.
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
    ''' Creates the three Guid columns in enum order. It also writes the new collection into
    ''' m_DbFields before returning it.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection

        m_DbFields.Add(New DBField(TableName, PreventiveMaintenanceJobHardwareAssoc.Fields.GUID.ToString, True, GetType(Guid)))
        m_DbFields.Add(New DBField(TableName, PreventiveMaintenanceJobHardwareAssoc.Fields.PreventiveMaintenanceJobGUID.ToString, True, GetType(Guid), , Utilities.DbFieldDefault.Zeros, , , , "Relates to the PreventiveMaintenanceJob table."))
        m_DbFields.Add(New DBField(TableName, PreventiveMaintenanceJobHardwareAssoc.Fields.HardwareGuid.ToString, True, GetType(Guid), , Utilities.DbFieldDefault.Zeros, , , , "Relates to the Hardware table."))

        Return m_DbFields

    End Function
    Private m_DbFields As DBFieldCollection
    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            ' GetFields runs only the first time. After that the cached collection is returned
            ' unchanged.
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property

    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' The link row's GUID must be unique by itself.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName),
                                     {Fn(PreventiveMaintenanceJobHardwareAssoc.Fields.GUID)})

        ' Unique across job and hardware together, which stops the same hardware being linked to
        ' one job more than once.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName),
                                     {Fn(PreventiveMaintenanceJobHardwareAssoc.Fields.PreventiveMaintenanceJobGUID),
                                      Fn(PreventiveMaintenanceJobHardwareAssoc.Fields.HardwareGuid)})
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Both rule arguments are Rule.Cascade, so link rows follow their parent job or hardware
        ' row instead of blocking changes to it.
        PreventiveMaintenanceJobMain.RelateToGUID(dsNew, TableName, Fn(PreventiveMaintenanceJobHardwareAssoc.Fields.PreventiveMaintenanceJobGUID), System.Data.Rule.Cascade, System.Data.Rule.Cascade)
        Hardware.RelateToGUID(dsNew, TableName, Fn(PreventiveMaintenanceJobHardwareAssoc.Fields.HardwareGuid), System.Data.Rule.Cascade, System.Data.Rule.Cascade)

    End Sub

    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ' Non-unique index, because a piece of hardware can be linked to several jobs.
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName),
                                      {Fn(PreventiveMaintenanceJobHardwareAssoc.Fields.HardwareGuid)})
    End Sub

#End Region

    ''' <summary>
    ''' Strong Fields for this table
    ''' </summary>
    Public Enum Fields
        ''' <summary>
        ''' Numbered 0, 1, 2 in the same order as the columns are added in GetFields.
        ''' </summary>
        GUID                            = 0
        PreventiveMaintenanceJobGUID
        HardwareGuid
    End Enum

    ' Indexed property
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As PreventiveMaintenanceJobHardwareAssoc.Fields) As Utilities.DBField
        Get
            ' Finds the column whose name matches the member's text. For example,
            ' Fields.HardwareGuid gives "HardwareGuid".
            Return DBFields.Item(WhichField.ToString)
        End Get
    End Property
    ''' <summary>Get the field name given the MetaField</summary>
    ''' <param name="WhichField"></param>
    ''' <param name="IncludeTableInName">Specifies whether to include the pacage name in the field.</param>
    ''' <returns></returns>
    ''' <remarks>Note that this function can never be extended</remarks>
    Public ReadOnly Property Fn(ByVal WhichField As PreventiveMaintenanceJobHardwareAssoc.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            ' Example: Fn(Fields.HardwareGuid) returns "HardwareGuid". With True it returns
            ' TableName & ".HardwareGuid".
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
            Return "Association between a Preventive Maintenance Job and a Hardware component"
        End Get
    End Property

    ''' <summary>
    ''' Shadows hides any base member with the same name. Through this class the value is always
    ''' True.
    ''' </summary>
    Public Shadows Readonly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property

End Class
End Namespace
