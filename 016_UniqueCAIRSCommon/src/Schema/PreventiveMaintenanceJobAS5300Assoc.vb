' Defines a link table that pairs a preventive maintenance job with an AS5300 record through three
' GUID columns, and sets up its constraints, relations and index. The names in the Fields enum are
' also the column names, so Fn, DBFieldItem and the constraint methods all find columns by the
' enum's text. Each Create method fetches dsNew.Tables(TableName), so that table and its columns
' must already exist in the DataSet before these are called.
Imports Unique.Utilities

Namespace Schema
Partial Public Class PreventiveMaintenanceJobAS5300Assoc
    Implements IClsDatabaseSchema, IClsDataDefinition

#Region "Table Definition"

    ''' <summary>
    ''' Tags the table with the action class "WorkOrder". A new properties object is built on each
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
    ''' Adds the columns in enum order, all typed Guid. The collection is stored in m_DbFields as
    ''' well as returned.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection

        m_DbFields.Add(New DBField(TableName, PreventiveMaintenanceJobAS5300Assoc.Fields.GUID.ToString, True, GetType(Guid)))
        m_DbFields.Add(New DBField(TableName, PreventiveMaintenanceJobAS5300Assoc.Fields.PreventiveMaintenanceJobGUID.ToString, True, GetType(Guid), , Utilities.DbFieldDefault.Zeros, , , , "Relates to the PreventiveMaintenanceJob table."))
        m_DbFields.Add(New DBField(TableName, PreventiveMaintenanceJobAS5300Assoc.Fields.AS5300Guid.ToString, True, GetType(Guid), , Utilities.DbFieldDefault.Zeros, , , , "Relates to the LandRadio table."))

        Return m_DbFields

    End Function
    Private m_DbFields As DBFieldCollection
    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            ' The list is built once, on first read. Later reads return the same collection.
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property

    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName),
                                     {Fn(PreventiveMaintenanceJobAS5300Assoc.Fields.GUID)})

        ' Unique on the pair, so one AS5300 record cannot be linked to the same job twice.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName),
                                     {Fn(PreventiveMaintenanceJobAS5300Assoc.Fields.PreventiveMaintenanceJobGUID),
                                      Fn(PreventiveMaintenanceJobAS5300Assoc.Fields.AS5300Guid)})
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Both rule arguments are Rule.Cascade, so link rows follow their parent job or AS5300 row
        ' rather than blocking changes to it.
        PreventiveMaintenanceJobMain.RelateToGUID(dsNew, TableName, Fn(PreventiveMaintenanceJobAS5300Assoc.Fields.PreventiveMaintenanceJobGUID), System.Data.Rule.Cascade, System.Data.Rule.Cascade)
        AS5300Phone.RelateToGUID(dsNew, TableName, Fn(PreventiveMaintenanceJobAS5300Assoc.Fields.AS5300Guid), System.Data.Rule.Cascade, System.Data.Rule.Cascade)

    End Sub

    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ' Non-unique, because one AS5300 record may be linked to many jobs.
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName),
                                      {Fn(PreventiveMaintenanceJobAS5300Assoc.Fields.AS5300Guid)})
    End Sub

#End Region

    ''' <summary>
    ''' Strong Fields for this table
    ''' </summary>
    Public Enum Fields
        ''' <summary>
        ''' The values run 0, 1, 2, in the same order that GetFields adds the columns.
        ''' </summary>
        GUID                            = 0
        PreventiveMaintenanceJobGUID
        AS5300Guid
    End Enum

    ' Indexed property
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As PreventiveMaintenanceJobAS5300Assoc.Fields) As Utilities.DBField
        Get
            ' Example: Fields.AS5300Guid fetches the column named "AS5300Guid". Reading DBFields
            ' here builds the list if it does not exist yet.
            Return DBFields.Item(WhichField.ToString)
        End Get
    End Property
    ''' <summary>Get the field name given the MetaField</summary>
    ''' <param name="WhichField"></param>
    ''' <param name="IncludeTableInName">Specifies whether to include the pacage name in the field.</param>
    ''' <returns></returns>
    ''' <remarks>Note that this function can never be extended</remarks>
    Public ReadOnly Property Fn(ByVal WhichField As PreventiveMaintenanceJobAS5300Assoc.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            ' Example: Fn(Fields.GUID) gives "GUID". With IncludeTableInName True it gives
            ' TableName followed by ".GUID".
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
            Return "Association between a Preventive Maintenance Job and a AS5300 Set component"
        End Get
    End Property

    ''' <summary>
    ''' Shadows hides any base member with this name. Called through this class, the answer is
    ''' always True.
    ''' </summary>
    Public Shadows Readonly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property

End Class
End Namespace
