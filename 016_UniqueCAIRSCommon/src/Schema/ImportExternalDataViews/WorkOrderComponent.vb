' Describes the WorkOrderComponent table to the metadata layer: its name, its typed columns with
' their links to other tables, and the action class "WorkOrder". The Fields enum supplies the
' column names, through the Fn indexer for callers and through DataFields when the column list is
' built. DataFields builds its collection on the first read and caches it in m_dbFields, so every
' later read returns that same instance. The WorkOrderGUID column ties each row to its parent work
' order, and most other GUID columns link to one component type each.
#Region "Option Statements"

Option Explicit On
Option Infer Off
Option Strict On

#End Region

#Region "Imports"

Imports Unique.CAIRS.Common.Schema.WorkOrderMain
Imports Unique.Meta
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

#End Region

Namespace Schema.ImportExternalDataViews
    Public Class WorkOrderComponent
        Implements IClsDataDefinition

#Region "Public Enumerations"

        ''' <summary>
        ''' Member names double as column names through ToString, so renaming a member renames the
        ''' column that Fn and DataFields produce.
        ''' </summary>
        Enum Fields
            GUID
            WorkOrderGUID
            SetMainGUID
            SetNumber
            DirectoryLineGUID
            CircuitGUID
            CircuitName
            SubscriberGUID
            BillingAccountGUID
            CellPhoneGUID
            CellPhoneNumber
            AuthorizationCodeGUID
            GeneralTaskGUID
            LandRadioGUID
            HardwareGUID
            StandardSetDeviceGUID
            BulkImportProjectGUID
        End Enum

#End Region

#Region "Constants"

        ''' <summary>
        ''' Returned by TableOrViewName and passed as the owning table of every DBField in
        ''' DataFields.
        ''' </summary>
        Public Const TableName As String = "WorkOrderComponent"

#End Region

#Region "Private Variables"

        ''' <summary>
        ''' Cache for DataFields; it stays Nothing until the first read.
        ''' </summary>
        Private m_dbFields As DBFieldCollection

#End Region

#Region "Public Functions"

        ''' <summary>
        ''' Builds a new properties object on each call and tags this table with the action class
        ''' "WorkOrder".
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim retProp As New MetaSchemaProperties
            retProp.ActionClass.Add("WorkOrder")
            Return retProp
        End Function

        ''' <summary>
        ''' Default indexer, so writing obj(Fields.CircuitName) yields the column name "CircuitName"
        ''' with no extra lookup.
        ''' </summary>
        Default Public ReadOnly Property Fn(ByVal whichField As Fields) As String
            Get
                Return whichField.ToString()
            End Get
        End Property

        Public ReadOnly Property DataFields() As DBFieldCollection Implements IClsDataDefinition.DataFields

            Get
                ' After the first build, the same collection is returned, so any change a caller
                ' makes to it is seen by all later readers.
                If m_dbFields IsNot Nothing Then Return m_dbFields

                Dim retFields As New DBFieldCollection

                ' The third argument is True only for GUID and WorkOrderGUID and False for every
                ' other column.
                retFields.Add(New DBField(TableName, WorkOrderComponent.Fields.GUID.ToString, True, GetType(Guid)))
                ' The unqualified GUIDRelationship resolves through the imports, such as
                ' WorkOrderMain, while the other linked columns name their target type explicitly.
                retFields.Add(New DBField(TableName, WorkOrderComponent.Fields.WorkOrderGUID.ToString, True, GetType(Guid), p_schemaRelationship:=GUIDRelationship))
                retFields.Add(New DBField(TableName, WorkOrderComponent.Fields.SetMainGUID.ToString, False, GetType(Guid)))
                ' SetNumber, CircuitName and CellPhoneNumber are plain string columns with no
                ' relationship, stored next to SetMainGUID, CircuitGUID and CellPhoneGUID.
                retFields.Add(New DBField(TableName, WorkOrderComponent.Fields.SetNumber.ToString, False, GetType(String)))
                retFields.Add(New DBField(TableName, WorkOrderComponent.Fields.DirectoryLineGUID.ToString, False, GetType(Guid), p_schemaRelationship:=DirectoryLine.GUIDRelationship))
                retFields.Add(New DBField(TableName, WorkOrderComponent.Fields.CircuitGUID.ToString, False, GetType(Guid), p_schemaRelationship:=Circuit.GUIDRelationship))
                retFields.Add(New DBField(TableName, WorkOrderComponent.Fields.CircuitName.ToString, False, GetType(String)))
                ' Some relationship getters take arguments, either Nothing or True and Nothing;
                ' what those arguments mean belongs to the target types.
                retFields.Add(New DBField(TableName, WorkOrderComponent.Fields.SubscriberGUID.ToString, False, GetType(Guid), p_schemaRelationship:=SubscriberMain.GUIDRelationship(Nothing)))
                retFields.Add(New DBField(TableName, WorkOrderComponent.Fields.BillingAccountGUID.ToString, False, GetType(Guid), p_schemaRelationship:=BillingAccount.GUIDRelationship(True, Nothing)))
                retFields.Add(New DBField(TableName, WorkOrderComponent.Fields.CellPhoneGUID.ToString, False, GetType(Guid), p_schemaRelationship:=CellPhoneMain.GUIDRelationship))
                retFields.Add(New DBField(TableName, WorkOrderComponent.Fields.CellPhoneNumber.ToString, False, GetType(String)))
                retFields.Add(New DBField(TableName, WorkOrderComponent.Fields.AuthorizationCodeGUID.ToString, False, GetType(Guid), p_schemaRelationship:=AuthorizationCode.GUIDRelationship(Nothing)))
                retFields.Add(New DBField(TableName, WorkOrderComponent.Fields.GeneralTaskGUID.ToString, False, GetType(Guid), p_schemaRelationship:=GeneralTaskMain.GUIDRelationship))
                retFields.Add(New DBField(TableName, WorkOrderComponent.Fields.LandRadioGUID.ToString, False, GetType(Guid), p_schemaRelationship:=LandRadio.GUIDRelationship))
                retFields.Add(New DBField(TableName, WorkOrderComponent.Fields.HardwareGUID.ToString, False, GetType(Guid), p_schemaRelationship:=Hardware.GUIDRelationship))
                retFields.Add(New DBField(TableName, WorkOrderComponent.Fields.StandardSetDeviceGUID.ToString, False, GetType(Guid), p_schemaRelationship:=StandardSetDevice.GUIDRelationship()))
                retFields.Add(New DBField(TableName, WorkOrderComponent.Fields.BulkImportProjectGUID.ToString, False, GetType(Guid), p_schemaRelationship:=BulkImportProject.GUIDRelationship()))

                ' The collection is stored before it is returned, so later reads skip this
                ' rebuild.
                m_dbFields = retFields
                Return m_dbFields
            End Get
        End Property

        Public ReadOnly Property TableOrViewName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TableName
            End Get
        End Property

#End Region

    End Class
End Namespace
