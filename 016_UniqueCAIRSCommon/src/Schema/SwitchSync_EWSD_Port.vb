' Describes the SwitchSync_EWSD_Port table to the schema framework through IClsDatabaseSchema and
' IClsDataDefinition: its column list, its constraints, and helpers that turn members of the
' nested Fields enum into column names and SQL fragments. The column list is built by GetFields on
' the first read of DBFields and then cached in m_DbFields. DBFieldItem, Fn and SQLJoin all read
' through that cache, keyed by the enum member's name. The constraint methods expect a DataSet
' that already holds a table named TableName.
Imports Unique.Utilities
Imports Utility

Namespace Schema
    Public Class SwitchSync_EWSD_Port
        Implements IClsDatabaseSchema, IClsDataDefinition
#Region "IMPLEMENTED INTERFACES"
        ''' <summary>
        ''' Public constant, so other code can name the table without an instance. TableName,
        ''' qualified names from Fn and SQLJoin, and every DBField built in GetFields use this
        ''' string.
        ''' </summary>
        Public Const TblName As String = "SwitchSync_EWSD_Port"
        ''' <summary>
        ''' A new MetaSchemaProperties object is built on every call, with the single action class
        ''' SwitchSyncProject.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim ORd As New Meta.DBSchema.MetaSchemaProperties
            ORd.ActionClass.Add("SwitchSyncProject")
            Return ORd
        End Function

        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property
        ''' <summary>
        ''' Cache behind DBFields. It stays Nothing until the first read of DBFields and is kept for
        ''' the life of the instance after that.
        ''' </summary>
        Private m_DbFields As DBFieldCollection
        ''' <summary>
        ''' Builds a fresh collection and stores it in m_DbFields as it goes. Columns are keyed by
        ''' Fields.X.ToString, so renaming an enum member also renames the column that DBFieldItem
        ''' looks up.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            ' GUID is the only column here with DbFieldDefault.None. CreateTableConstraints puts
            ' the unique constraint on it.
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_Port.Fields.GUID.ToString, True, GetType(Guid), Nothing, DbFieldDefault.None))
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_Port.Fields.SwitchGUID.ToString, True, GetType(Guid), Nothing, DbFieldDefault.NowCreate, p_fieldDescription:="Since this table can hold data for multiple EWSD switches, this field will be used to track specifically which switch this row of data pertains to"))
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_Port.Fields.DataSame.ToString, False, GetType(Boolean), Nothing, DbFieldDefault.NowCreate, p_fieldDescription:="This field marks the comparision of the data from cairs with the switch. If value is True the row will be placed in the In Sync grouping if value is False or NULL the row will be plcaed in Out of Sync "))

            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_Port.Fields.Port_Name.ToString, True, GetType(String), 40, DbFieldDefault.NowCreate, p_fieldDescription:="This field holds the PORT name of PORTS either in the switch, in cairs, or both."))
            Dim fld As DBField
            ' The field is built in a local variable first so a DropdownManager over the
            ' PortDetail.CardType enum can be attached before it is added. The values are stored
            ' as Byte.
            fld = New DBField(TableName, SwitchSync_EWSD_Port.Fields.Card_Type.ToString, False, GetType(Byte), Nothing, DbFieldDefault.NowCreate, p_fieldDescription:="This marks the card type of of the card this PORT is assigned to, whether it is Analog, Digital, IP, etc.")
            fld.DropdownManager = New DBField.DropdownManagerClass(GetType(PortDetail.CardType))
            m_DbFields.Add(fld)
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_Port.Fields.Card_Name.ToString, True, GetType(String), 50, DbFieldDefault.NowCreate, p_fieldDescription:="This is the name of the card powering this PORT in the switch"))
            ' Unlike Card_Type, the dropdown is passed by the p_dropdownClass argument, and its
            ' default is NotSpecified rather than NowCreate.
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_Port.Fields.Multi_Mode_Service_Type.ToString, True, GetType(Byte), Nothing, DbFieldDefault.NotSpecified, p_fieldDescription:="If the card type is a multi-mode type, then this option can be used to limit the usage to analog or digital.", p_dropdownClass:=PortDetail.DropdownManagerForMultiModeServiceType()))
            ' The blank positional arguments leave size and default to the constructor's own
            ' values. The description goes in the tenth position.
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_Port.Fields.InDumpFile.ToString, False, GetType(Boolean), , , , , , "Whether the port is in the switch dump file."))
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_Port.Fields.StartType.ToString, False, GetType(String), 40, , , , , "The start type of the port."))
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_Port.Fields.UsedForReporting.ToString, False, GetType(Boolean), , , , , , "Whether the row is used for reporting."))

            ' The seven columns from here on pass only a description by name, with no size or
            ' default.
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_Port.Fields.Card_Changed.ToString, False, GetType(Boolean), p_fieldDescription:="True when the card of the port changed in the switch (named by the client's switch sync import)"))
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_Port.Fields.Grouping_Code.ToString, False, GetType(String), p_fieldDescription:="Grouping code of the port (named by the client's switch sync import)"))
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_Port.Fields.PortImported.ToString, False, GetType(Boolean), p_fieldDescription:="True once the import created the port (named by the client's switch sync import)"))
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_Port.Fields.PortNumber.ToString, False, GetType(String), p_fieldDescription:="Port number (named by the client's switch sync import)"))
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_Port.Fields.PortPhysSeq.ToString, False, GetType(String), p_fieldDescription:="Physical sequence of the port (its circuit ID) (named by the client's switch sync import)"))
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_Port.Fields.RelatedCAIRSPortDetailGUID.ToString, False, GetType(Guid), p_fieldDescription:="The CAIRS port of the row (named by the client's switch sync import)"))
            m_DbFields.Add(New DBField(TableName, SwitchSync_EWSD_Port.Fields.RelatedIDGUID.ToString, False, GetType(Guid), p_fieldDescription:="The switch sync record the row relates to (named by the client's switch sync import)"))

            Return m_DbFields
        End Function

        ''' <summary>
        ''' Builds the collection lazily, once, through GetFields. Later reads return the same
        ''' cached object.
        ''' </summary>
        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property
        ''' <summary>
        ''' dsNew must already hold a table named TableName. The unique constraint goes on the
        ''' column named by Fn(Fields.GUID).
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
        End Sub
        ''' <summary>
        ''' Ties SwitchGUID to the Switch schema. Both rule arguments are System.Data.Rule.Cascade,
        ''' the ADO.NET rule that carries a parent row's change or removal to its child rows.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.SwitchGUID), System.Data.Rule.Cascade, System.Data.Rule.Cascade)
        End Sub
        ''' <summary>
        ''' No indexes are created for this table.
        ''' </summary>
        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

        End Sub
        ''' <summary>
        ''' Default property, so an instance can be indexed directly with an enum member. It looks
        ''' the field up by the member's name through DBFields.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As SwitchSync_EWSD_Port.Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property
        ''' <summary>
        ''' Returns the field's PermName, or TableName &amp; "." &amp; PermName when
        ''' IncludeTableInName is True. For example, a PermName of Port_Name gives
        ''' SwitchSync_EWSD_Port.Port_Name.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As SwitchSync_EWSD_Port.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim S As String = DBFieldItem(WhichField).PermName
                If IncludeTableInName Then S = TableName & "." & S
                Return S
            End Get
        End Property
        ''' <summary>
        ''' Appends Value unchanged after Operator, so callers quote it themselves.
        ''' </summary>
        Public Function SQLJoin(ByVal WhichField As SwitchSync_EWSD_Port.Fields, ByVal [Operator] As String, ByVal Value As String) As String
            ' No spaces are added around the operator, so callers include any spacing they need.
            ' For example, (DataSame, " = ", "1") gives the qualified DataSame column, then " =
            ' 1".
            Return Fn(WhichField, True) & [Operator] & Value
        End Function

        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property
        Public ReadOnly Property Description As String
            Get
                Return "This table holds all Port data that has been compared in Cairs to a EWSD switch"
            End Get
        End Property

#End Region
        ''' <summary>
        ''' Only the member names are used in this file, as column keys. Numeric values are never
        ''' read here.
        ''' </summary>
        Public Enum Fields
            GUID
            SwitchGUID 'Since this table can hold data for multiple EWSD switches, this field will be used to track specifically
            'which switch this row of data pertains to
            Port_Name
            Card_Type
            Card_Name
            Multi_Mode_Service_Type

            Status 'Status marker, determines how to deal with record during import.
            Notes
            DataSame

            InDumpFile
            StartType
            UsedForReporting
            ' Columns the client's switch sync import (001 Frm_SwitchSyncImport, Frm_SwitchSyncImport_NeedData) names; nullable, added under the session-8 ruling.
            Card_Changed
            Grouping_Code
            PortImported
            PortNumber
            PortPhysSeq
            RelatedCAIRSPortDetailGUID
            RelatedIDGUID
        End Enum

    End Class
End Namespace
