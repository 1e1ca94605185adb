' Defines the ConfiguredSetsSwitch view, which returns configured sets' directory lines with their
' class-of-service and class-of-restriction settings, directory and primary numbers, and port.
' GetFields builds the column list once, mapping columns of SetMain, SetButton, DirectoryLine,
' DirectoryLineProperties, NumberPlanListing, PortDetail and the PrimaryNumberOnSet view to names
' from the Fields enum. ViewFields caches that list in m_DbFields. CreateViewSelectQueryText emits
' one SELECT item per cached field, followed by the join chain those fields come from. Fn and
' ViewFieldItem resolve enum members against the same cache, so the first access to any of these
' members triggers GetFields.
#Region "Imports"


Imports Unique.CAIRS.Common.Schema.View.ConfiguredSetsSwitch
Imports Unique.CoreBase.Root.BaseCore
Imports Unique.Utilities
Imports Unique.Meta

#End Region

Namespace Schema
Partial Public Class View

    Partial Public Class ConfiguredSetsSwitch
        Implements IClsDatabaseView
        Implements Unique.Utilities.IClsDataDefinition

        Public Sub New()
        End Sub

#Region "Metadata"

        ''' <summary>
        ''' Tags the view with the "SetManagement" action class, building a new MetaSchemaProperties
        ''' on each call.
        ''' </summary>
        Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim p As New DBSchema.MetaSchemaProperties
            p.ActionClass.Add("SetManagement")
            Return p
        End Function

#End Region

#Region "Properties"

#Region "Field Name Properties"

        ''' <summary>
        ''' Default property, so an instance can be indexed directly with a Fields member. The name
        ''' comes from the cached DBField's NameInView rather than from the enum spelling, and
        ''' IncludeTableInName prefixes ViewName and a dot.
        ''' </summary>
        Default Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim rV As String
                rV = ViewFieldItem(WhichField).NameInView
                If IncludeTableInName Then rV = ViewName & "." & rV
                Return rV
            End Get
        End Property

        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
                ' Fills the cache through ViewFields, which calls GetFields, then looks the field
                ' up by the enum member's name.
                If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                Return m_DbFields(whichField.ToString)
            End Get
        End Property
#End Region

#Region "Query"

        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                ' These instances are created only to read table names and qualified column names
                ' for the join text.
                Dim setMainTable As New SetMain
                Dim primaryNumberView As New View.PrimaryNumberOnSet
                Dim portTable As New PortDetail
                Dim setButtonTable As New SetButton
                Dim dirLineTable As New DirectoryLine
                Dim dirLinePropsTable As New DirectoryLineProperties
                Dim numberPlanTable As New NumberPlanListing
                Dim field As DBField
                Dim addComma As Boolean
                Dim sb As New System.Text.StringBuilder(1500)
                sb.Append("SELECT ")
                For Each field In ViewFields
                    ' addComma is False only for the first field, so commas fall between items and
                    ' never before the first or after the last.
                    If addComma Then sb.Append(",")
                    sb.Append(field.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                    addComma = True
                Next
                ' The join text is split across Append calls in the middle of conditions. Any edit
                ' must keep each INNERJOIN followed, in order, by its table, [ON], left column,
                ' EQUAL and right column.
                sb.Append(FROM & setMainTable.TableName & INNERJOIN & primaryNumberView.ViewName & [ON])
                ' The inner joins keep only sets that have a PrimaryNumberOnSet row and a button
                ' whose directory line has both a properties row and a number plan listing. Rows
                ' are produced per matching directory line.
                sb.Append(setMainTable.Fn(SetMain.Fields.GUID, True) & EQUAL & primaryNumberView.Fn(View.PrimaryNumberOnSet.Fields.GUID, True))
                sb.Append(INNERJOIN & setButtonTable.TableName & [ON] & setMainTable.Fn(SetMain.Fields.GUID, True) & EQUAL)
                sb.Append(setButtonTable.Fn(SetButton.Fields.SetGUID, True) & INNERJOIN & dirLineTable.TableName & [ON])
                sb.Append(setButtonTable.Fn(SetButton.Fields.GUID, True) & EQUAL & dirLineTable.Fn(DirectoryLine.Fields.SetButtonGUID, True))
                sb.Append(INNERJOIN & dirLinePropsTable.TableName & [ON] & dirLineTable.Fn(DirectoryLine.Fields.DirLinePropsGUID, True))
                sb.Append(EQUAL & dirLinePropsTable.Fn(DirectoryLineProperties.Fields.GUID, True) & INNERJOIN & numberPlanTable.TableName)
                sb.Append([ON] & dirLineTable.Fn(DirectoryLine.Fields.NumberPlanListingGUID, True) & EQUAL)
                ' Port is the only outer join. A set with no PortGUID, or with no matching
                ' PortDetail row, still appears, with Port_Name NULL.
                sb.Append(numberPlanTable.Fn(NumberPlanListing.Fields.GUID, True) & " LEFT OUTER JOIN " & portTable.TableName & [ON])
                sb.Append(setMainTable.Fn(SetMain.Fields.PortGUID, True) & EQUAL & portTable.Fn(PortDetail.Fields.GUID, True))
                Return sb.ToString
            End Get
        End Property

#End Region

        Public ReadOnly Property ViewFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Public ReadOnly Property ViewName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

#End Region

#Region "Methods"

        ''' <summary>
        ''' Assigns m_DbFields itself as well as returning it, and ViewFields then stores the same
        ''' instance again. Each DBField pairs a source table and column with a view name from
        ''' Fields and a .NET type. Most GUID columns also carry a relationship to the table or view
        ''' they reference.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            Dim setMainTable As New SetMain
            Dim primaryNumberView As New View.PrimaryNumberOnSet
            Dim portTable As New PortDetail
            Dim setButtonTable As New SetButton
            Dim dirLineTable As New DirectoryLine
            Dim dirLinePropsTable As New DirectoryLineProperties
            Dim numberPlanTable As New NumberPlanListing
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(setMainTable.TableName, setMainTable.Fn(SetMain.Fields.GUID, False), Fields.GUID.ToString, GetType(Guid), Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(setMainTable.TableName, setMainTable.Fn(SetMain.Fields.SiteGUID, False), Fields.SiteGUID.ToString, GetType(Guid), Site.GUIDRelationship(Nothing, False), DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(setMainTable.TableName, setMainTable.Fn(SetMain.Fields.SwitchGUID, False), Fields.SwitchGUID.ToString, GetType(Guid), Switch.GUIDRelationship(Nothing), DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(setButtonTable.TableName, setButtonTable.Fn(SetButton.Fields.Button_Number, False), Fields.Button_Number.ToString, GetType(Short), Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(setButtonTable.TableName, setButtonTable.Fn(SetButton.Fields.Button_Type, False), Fields.Button_Type.ToString, GetType(Byte), Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(numberPlanTable.TableName, numberPlanTable.Fn(NumberPlanListing.Fields.Directory_Number, False), Fields.Directory_Number.ToString, GetType(String), Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))
            ' Several view names differ from their source columns: COSNameGUID becomes CosGUID,
            ' CORNameGUID becomes CorGUID, Public_Display_Name becomes Display_Name, and the
            ' primary-number view's Directory_Number becomes Primary_Number. NumberPlanListing's
            ' Directory_Number keeps its own name.
            m_DbFields.Add(New DBField(dirLinePropsTable.TableName, dirLinePropsTable.Fn(DirectoryLineProperties.Fields.ClassOfServiceGUID, False), Fields.ClassOfServiceGUID.ToString, GetType(Guid), SwitchClassOfService.GUIDRelationship(""), DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(dirLinePropsTable.TableName, dirLinePropsTable.Fn(DirectoryLineProperties.Fields.COSNameGUID, False), Fields.CosGUID.ToString, GetType(Guid), ClassOfServiceName.GUIDRelationship(), DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(dirLinePropsTable.TableName, dirLinePropsTable.Fn(DirectoryLineProperties.Fields.ClassOfRestrictionGUID, False), Fields.ClassOfRestrictionGUID.ToString, GetType(Guid), SwitchClassOfRestriction.GUIDRelationship(""), DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(dirLinePropsTable.TableName, dirLinePropsTable.Fn(DirectoryLineProperties.Fields.CORNameGUID, False), Fields.CorGUID.ToString, GetType(Guid), ClassOfRestrictionName.GUIDRelationship(), DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(dirLinePropsTable.TableName, dirLinePropsTable.Fn(DirectoryLineProperties.Fields.Customer_Group, False), Fields.Customer_Group.ToString, GetType(String), Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(dirLinePropsTable.TableName, dirLinePropsTable.Fn(DirectoryLineProperties.Fields.Customer_SubGroup, False), Fields.Customer_SubGroup.ToString, GetType(String), Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(dirLineTable.TableName, dirLineTable.Fn(DirectoryLine.Fields.Public_Display_Name, False), Fields.Display_Name.ToString, GetType(String), Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))
            ' The source is the PrimaryNumberOnSet view name rather than a table, matching the
            ' view joined in the query. Its column name comes from the view's Fn, called without
            ' the table flag.
            m_DbFields.Add(New DBField(primaryNumberView.ViewName, primaryNumberView.Fn(View.PrimaryNumberOnSet.Fields.Directory_Number), Fields.Primary_Number.ToString, GetType(String), Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(portTable.TableName, portTable.Fn(PortDetail.Fields.Port_Name, False), Fields.Port_Name.ToString, GetType(String), Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))
            Return m_DbFields
        End Function

#End Region

        ''' <summary>
        ''' Member names are the view's column names and the keys m_DbFields is indexed by.
        ''' </summary>
        Public Enum Fields
            GUID
            SiteGUID
            SwitchGUID
            Button_Number
            Button_Type
            Directory_Number
            ClassOfServiceGUID
            CosGUID
            ClassOfRestrictionGUID
            CorGUID
            Customer_Group
            Customer_SubGroup
            Display_Name
            Primary_Number
            Port_Name
            SwitchName
        End Enum
    End Class
End Class
End Namespace
