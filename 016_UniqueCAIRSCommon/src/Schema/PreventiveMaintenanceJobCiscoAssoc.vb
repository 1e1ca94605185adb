' Describes a link table that joins a preventive maintenance job to a Cisco record through three
' Guid columns, and creates its unique constraints, relations and lookup index. Column names come
' from the Fields enum's member names, so Fn, DBFieldItem and GetFields all agree on spelling. The
' table named TableName must already be in the DataSet passed to each Create method, because each
' one looks it up by that name.
Imports Unique.Utilities

Namespace Schema
Partial Public Class PreventiveMaintenanceJobCiscoAssoc
    Implements IClsDatabaseSchema, IClsDataDefinition

#Region "Table Definition"

    ''' <summary>
    ''' Returns fresh metadata whose only action class is "WorkOrder".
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
    ''' Defines the three columns in enum order, each of type Guid. It fills m_DbFields directly and
    ''' then returns it.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection

        m_DbFields.Add(New DBField(TableName, PreventiveMaintenanceJobCiscoAssoc.Fields.GUID.ToString, True, GetType(Guid)))
        m_DbFields.Add(New DBField(TableName, PreventiveMaintenanceJobCiscoAssoc.Fields.PreventiveMaintenanceJobGUID.ToString, True, GetType(Guid), , Utilities.DbFieldDefault.Zeros, , , , "Relates to the PreventiveMaintenanceJob table."))
        m_DbFields.Add(New DBField(TableName, PreventiveMaintenanceJobCiscoAssoc.Fields.CiscoGuid.ToString, True, GetType(Guid), , Utilities.DbFieldDefault.Zeros, , , , "Relates to the CiscoPhone table."))

        Return m_DbFields

    End Function
    Private m_DbFields As DBFieldCollection
    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            ' Lazy build: GetFields runs only while m_DbFields is Nothing.
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property

    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' Each link row's GUID must be unique on its own.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName),
                                     {Fn(PreventiveMaintenanceJobCiscoAssoc.Fields.GUID)})

        ' The job and Cisco GUIDs together must be unique, so a given Cisco record can be attached
        ' to a job only once.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName),
                                     {Fn(PreventiveMaintenanceJobCiscoAssoc.Fields.PreventiveMaintenanceJobGUID),
                                      Fn(PreventiveMaintenanceJobCiscoAssoc.Fields.CiscoGuid)})
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Both rule arguments are Rule.Cascade, so changes to a parent job or Cisco row carry
        ' through to these link rows.
        PreventiveMaintenanceJobMain.RelateToGUID(dsNew, TableName, Fn(PreventiveMaintenanceJobCiscoAssoc.Fields.PreventiveMaintenanceJobGUID), System.Data.Rule.Cascade, System.Data.Rule.Cascade)
        CiscoPhone.RelateToGUID(dsNew, TableName, Fn(PreventiveMaintenanceJobCiscoAssoc.Fields.CiscoGuid), System.Data.Rule.Cascade, System.Data.Rule.Cascade)

    End Sub

    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ' The Cisco column gets a non-unique index, since one Cisco record may be linked to
        ' several jobs.
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName),
                                      {Fn(PreventiveMaintenanceJobCiscoAssoc.Fields.CiscoGuid)})
    End Sub

#End Region

    ''' <summary>
    ''' Strong Fields for this table
    ''' </summary>
    Public Enum Fields
        ''' <summary>
        ''' GUID is fixed at 0, and the next two members take 1 and 2, matching the order in which
        ''' the columns are added.
        ''' </summary>
        GUID                            = 0
        PreventiveMaintenanceJobGUID
        CiscoGuid
    End Enum

    ' Indexed property
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As PreventiveMaintenanceJobCiscoAssoc.Fields) As Utilities.DBField
        Get
            ' Looks up the column by the enum member's text. For example, Fields.CiscoGuid finds
            ' "CiscoGuid".
            Return DBFields.Item(WhichField.ToString)
        End Get
    End Property
    ''' <summary>Get the field name given the MetaField</summary>
    ''' <param name="WhichField"></param>
    ''' <param name="IncludeTableInName">Specifies whether to include the pacage name in the field.</param>
    ''' <returns></returns>
    ''' <remarks>Note that this function can never be extended</remarks>
    Public ReadOnly Property Fn(ByVal WhichField As PreventiveMaintenanceJobCiscoAssoc.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            ' Example: Fn(Fields.CiscoGuid) returns "CiscoGuid". Passing True returns TableName &
            ' ".CiscoGuid".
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
            Return "Association between a Preventive Maintenance Job and a Cisco Set component"
        End Get
    End Property

    ''' <summary>
    ''' Shadows replaces any inherited member with this name. Through this class it always returns
    ''' True.
    ''' </summary>
    Public Shadows Readonly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property

End Class
End Namespace
