' Defines three database views (terminal frame usage, call type pricing, and dial rate zones) for
' the schema layer. For each view, a lazily built DBFieldCollection maps source table columns to
' view column aliases taken from the class's Fields enum names, so a Fields value converted with
' ToString is both the alias and the collection key. Once built, the collection is cached in
' m_DbFields and read back through ViewFields and ViewFieldItem. The two UCE views also build
' their own SELECT text from that same collection, so a column's position in GetFields sets its
' position in the query.
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Imports Unique.CAIRS.Common.Schema
Imports System.ComponentModel
Imports System.Text
Imports Unique.Meta
Imports Unique.Meta.DBSchema
Imports Unique.CUtil


Namespace Schema

Partial Public Class View


#Region "IClsDataDefinition"

#Region "TerminalFrameUsage"
    Partial Public Class TerminalFrameUsage
        Implements IClsDatabaseView, IClsDataDefinition
        ''' <summary>
        ''' Column aliases for the usage view. A Description gives the source table column, so one
        ''' source column can appear under several aliases, each with its own aggregate in
        ''' GetFields.
        ''' </summary>
        Public Enum Fields
            <Description("InfoBase.dbo.TerminalRowBlockPin.GUID")> GUID

            <Description("InfoBase.dbo.TerminalRowBlockPin.FrameGUID")> FrameGUID
            <Description("InfoBase.dbo.TerminalRowBlockPin.Row_Number")> Row_Number
            <Description("InfoBase.dbo.TerminalRowBlockPin.Block_Number")> Block_Number
            <Description("InfoBase.dbo.TerminalRowBlockPin.Start_Pin_Number")> Start_Pin_Number
            <Description("InfoBase.dbo.TerminalRowBlockPin.End_Pin_Number")> End_Pin_Number
            <Description("InfoBase.dbo.TerminalRowBlockPin.Reserved")> Reserved
            <Description("InfoBase.dbo.TerminalRowBlockPin.Notes")> Notes
            <Description("InfoBase.dbo.ConnectionGroup.Connection_Name")> Connection_Name
            <Description("InfoBase.dbo.ConnectionGroup.GUID")> ConnectionGUID
            ''' <summary>
            ''' Starting_Path and Ending_Path both read ConnectionPath.Path_Number; only the
            ''' aggregate chosen in GetFields separates them.
            ''' </summary>
            <Description("InfoBase.dbo.ConnectionPath.Path_Number")> Starting_Path
            <Description("InfoBase.dbo.ConnectionPath.Path_Number")> Ending_Path
            ''' <summary>
            ''' Three aliases share ConnectionMultiple.Pin_Number and differ only by aggregate: Max,
            ''' Min and Count.
            ''' </summary>
            <Description("InfoBase.dbo.ConnectionMultiple.Pin_Number")> Starting_Pin_In_Connection
            <Description("InfoBase.dbo.ConnectionMultiple.Pin_Number")> Ending_Pin_In_Connection
            <Description("InfoBase.dbo.ConnectionMultiple.TerminalGUID")> TerminalGUID
            <Description("InfoBase.dbo.ConnectionMultiple.Pin_Number")> Pins_Used_In_Connection
            <Description("InfoBase.dbo.Terminal.BuildingGUID")> BuildingGUID
            ''' <summary>
            ''' Members from here on carry no Description, and, apart from VERTICALSIDEFN, GetFields
            ''' adds no DBField for them.
            ''' </summary>
            Frame_Name
            Sort
            Distance_In_Feet
            Wire_Gauge
            Home_Termination
            Terminal_Connection_Description
            Min_Pin
            Max_Pin
            Min_Block
            Min_Row
            Max_Block
            Max_Row
            Connection_Path_GUID
            Path_Number
            Binding_Post
            Frame_GUID
            CrossConnectGUID
            Working
            Connection_Group_GUID
            ConnectionPathGroupGUID
            Connection_Multiple_GUID
            Connection_Names
            ' Named by the frame block list's search (018 TerminalConnectionPath); no table holds a
            ' vertical side, so the view selects NULL for it.
            VERTICALSIDEFN
        End Enum
        ''' <summary>
        ''' Builds the grouped column list and also stores it in m_DbFields, so each call replaces
        ''' any cached collection. Every column except the constant VERTICALSIDEFN is either GroupBy
        ''' or an aggregate, so the query yields one row per distinct pin range, connection group,
        ''' terminal and building.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            Dim PinObj As New TerminalRowBlockPin
            Dim ConnectionGroupObj As New ConnectionGroup
            Dim ConnectionMultipleObj As New ConnectionMultiple
            Dim TerminalObj As New Terminal
            Dim ConnectionPathObj As New ConnectionPath
            m_DbFields = New DBFieldCollection
            ' GroupBy puts this column in the GROUP BY, so it becomes part of the key that defines
            ' a result row.
            m_DbFields.Add(New DBField(PinObj.TableName, PinObj.Fn(TerminalRowBlockPin.Fields.GUID), TerminalFrameUsage.Fields.GUID.ToString, GetType(Guid), Nothing, DBField.SqlAggregateType.GroupBy))
            ' FrameGUID is the only column in this list given a relationship, which ties it to
            ' TerminalFrame's GUID.
            m_DbFields.Add(New DBField(PinObj.TableName, PinObj.Fn(TerminalRowBlockPin.Fields.FrameGUID), TerminalFrameUsage.Fields.FrameGUID.ToString, GetType(Guid), TerminalFrame.GUIDRelationship, DBField.SqlAggregateType.GroupBy))
            m_DbFields.Add(New DBField(PinObj.TableName, PinObj.Fn(TerminalRowBlockPin.Fields.Row_Number), TerminalFrameUsage.Fields.Row_Number.ToString, GetType(Int16), Nothing, DBField.SqlAggregateType.GroupBy))
            m_DbFields.Add(New DBField(PinObj.TableName, PinObj.Fn(TerminalRowBlockPin.Fields.Block_Number), TerminalFrameUsage.Fields.Block_Number.ToString, GetType(Int16), Nothing, DBField.SqlAggregateType.GroupBy))
            m_DbFields.Add(New DBField(PinObj.TableName, PinObj.Fn(TerminalRowBlockPin.Fields.Start_Pin_Number), TerminalFrameUsage.Fields.Start_Pin_Number.ToString, GetType(Int16), Nothing, DBField.SqlAggregateType.GroupBy))
            m_DbFields.Add(New DBField(PinObj.TableName, PinObj.Fn(TerminalRowBlockPin.Fields.End_Pin_Number), TerminalFrameUsage.Fields.End_Pin_Number.ToString, GetType(Int16), Nothing, DBField.SqlAggregateType.GroupBy))
            m_DbFields.Add(New DBField(PinObj.TableName, PinObj.Fn(TerminalRowBlockPin.Fields.Reserved), TerminalFrameUsage.Fields.Reserved.ToString, GetType(Boolean), Nothing, DBField.SqlAggregateType.GroupBy))
            m_DbFields.Add(New DBField(ConnectionGroupObj.TableName, ConnectionGroupObj.Fn(ConnectionGroup.Fields.Connection_Name), TerminalFrameUsage.Fields.Connection_Name.ToString, GetType(String), Nothing, DBField.SqlAggregateType.GroupBy))
            ' Starting_Path takes the Max of Path_Number and Ending_Path the Min. For example,
            ' paths 1 and 2 in one group give Starting_Path 2 and Ending_Path 1.
            m_DbFields.Add(New DBField(ConnectionPathObj.TableName, ConnectionPathObj.Fn(ConnectionPath.Fields.Path_Number), TerminalFrameUsage.Fields.Starting_Path.ToString, GetType(Int32), Nothing, DBField.SqlAggregateType.Max))
            m_DbFields.Add(New DBField(ConnectionPathObj.TableName, ConnectionPathObj.Fn(ConnectionPath.Fields.Path_Number), TerminalFrameUsage.Fields.Ending_Path.ToString, GetType(Int32), Nothing, DBField.SqlAggregateType.Min))
            ' For a group whose ConnectionMultiple rows hold pins 3, 4 and 5,
            ' Starting_Pin_In_Connection is 5 (Max), Ending_Pin_In_Connection is 3 (Min), and
            ' Pins_Used_In_Connection is 3 (Count).
            m_DbFields.Add(New DBField(ConnectionMultipleObj.TableName, ConnectionMultipleObj.Fn(ConnectionMultiple.Fields.Pin_Number), TerminalFrameUsage.Fields.Starting_Pin_In_Connection.ToString, GetType(Int16), Nothing, DBField.SqlAggregateType.Max))
            m_DbFields.Add(New DBField(ConnectionMultipleObj.TableName, ConnectionMultipleObj.Fn(ConnectionMultiple.Fields.Pin_Number), TerminalFrameUsage.Fields.Ending_Pin_In_Connection.ToString, GetType(Int16), Nothing, DBField.SqlAggregateType.Min))
            ' Count returns a row count, so this column is typed Int32 even though the source pins
            ' are Int16.
            m_DbFields.Add(New DBField(ConnectionMultipleObj.TableName, ConnectionMultipleObj.Fn(ConnectionMultiple.Fields.Pin_Number), TerminalFrameUsage.Fields.Pins_Used_In_Connection.ToString, GetType(Int32), Nothing, DBField.SqlAggregateType.Count))
            ' Notes is added here, after the aggregates, rather than in enum order; lookups use
            ' the alias string, so the order only affects column position.
            m_DbFields.Add(New DBField(PinObj.TableName, PinObj.Fn(TerminalRowBlockPin.Fields.Notes), TerminalFrameUsage.Fields.Notes.ToString, GetType(String), Nothing, DBField.SqlAggregateType.GroupBy))
            m_DbFields.Add(New DBField(ConnectionMultipleObj.TableName, ConnectionMultipleObj.Fn(ConnectionMultiple.Fields.TerminalGUID), TerminalFrameUsage.Fields.TerminalGUID.ToString, GetType(Guid), Nothing, DBField.SqlAggregateType.GroupBy))
            m_DbFields.Add(New DBField(ConnectionGroupObj.TableName, ConnectionGroupObj.Fn(ConnectionGroup.Fields.GUID), TerminalFrameUsage.Fields.ConnectionGUID.ToString, GetType(Guid), Nothing, DBField.SqlAggregateType.GroupBy))
            m_DbFields.Add(New DBField(TerminalObj.TableName, TerminalObj.Fn(Terminal.Fields.BuildingGUID), TerminalFrameUsage.Fields.BuildingGUID.ToString, GetType(Guid), Nothing, DBField.SqlAggregateType.GroupBy))
            ' A constant, so it is left out of the GROUP BY.
            m_DbFields.Add(New DBField(String.Empty, "CAST(NULL AS NVARCHAR(50))", TerminalFrameUsage.Fields.VERTICALSIDEFN.ToString, GetType(String)))
            ' The same collection stored in m_DbFields is returned, so callers and the cache share
            ' one instance.
            Return m_DbFields
        End Function
        ''' <summary>
        ''' Looks up one column definition by alias. The collection is filled through ViewFields on
        ''' first use, so the lookup works before anything else has built it.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = ViewFields
                End If
                ' The key is the enum member's name, which matches the alias each DBField was
                ' given in GetFields.
                Return m_DbFields.Item(whichField.ToString)
            End Get
        End Property

    End Class
#End Region
#End Region


#Region "IClsDataDefinition"

#Region "UCECallTypeList"
    Partial Public Class UCECallTypeList
        Implements IClsDatabaseView, IClsDataDefinition

        ''' <summary>
        ''' Tags the view with the "ActiveCalls" action class and nothing else; each call returns a
        ''' new properties object.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties

            Dim Properties As New MetaSchemaProperties
            Properties.ActionClass.Add("ActiveCalls")
            Return Properties

        End Function


        ''' <summary>
        ''' Builds the full view SELECT by hand. It lists every ViewFields column in collection
        ''' order, joins pricing to call types and dial code groups, and sorts by call type name.
        ''' The databaseType value is passed to each field so that it can render its own
        ''' column-as-alias text.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim CallTypesObj As New UCE_CallTypes
                Dim CallTypePricingObj As New UCE_CallTypePricing
                Dim DialCodesGroupObj As New UCE_DialCodesGroup

                ' Starts False and is set after the first field, so a comma goes before every
                ' field but the first.
                Dim FieldIteration As Boolean

                Dim FromQuery As New StringBuilder(1500)

                ' SQL Server accepts ORDER BY inside a view definition only together with TOP,
                ' hence TOP (100) PERCENT, which keeps all rows.
                FromQuery.Append("SELECT TOP (100) PERCENT ")
                For Each FieldItem In ViewFields
                    ' The empty Then branch means nothing is written for the first field; the
                    ' comma is appended only once FieldIteration is True.
                    If Not FieldIteration Then Else FromQuery.Append(",")
                    FromQuery.Append(FieldItem.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                    FieldIteration = True
                Next
                ' Pricing is the driving table. Because the join to call types is INNER, pricing
                ' rows whose CallTypeGUID matches no call type drop out of the view.
                FromQuery.Append(FROM)
                FromQuery.Append(CallTypePricingObj.TableName)
                FromQuery.Append(INNERJOIN)
                FromQuery.Append(CallTypesObj.TableName)
                FromQuery.Append([ON])
                ' The True argument is passed on both sides of the join, since a bare GUID column
                ' would be ambiguous between the joined tables.
                FromQuery.Append(CallTypePricingObj.Fn(UCE_CallTypePricing.Fields.CallTypeGUID, True)) : FromQuery.Append("=") : FromQuery.Append(CallTypesObj.Fn(UCE_CallTypes.Fields.GUID, True))

                ' The OUTER join keeps pricing rows with no dial code group; for those rows
                ' Dial_Codes_Group comes back NULL.
                FromQuery.Append(" LEFT OUTER JOIN ")
                FromQuery.Append(DialCodesGroupObj.TableName)
                FromQuery.Append([ON])
                FromQuery.Append(CallTypePricingObj.Fn(UCE_CallTypePricing.Fields.DialCodesGroupGUID, True)) : FromQuery.Append("=") : FromQuery.Append(DialCodesGroupObj.Fn(UCE_DialCodesGroup.Fields.GUID, True))


                ' Rows are sorted by the call type name column from the call types table.
                FromQuery.Append(ORDERBY)
                FromQuery.Append(CallTypesObj.Fn(UCE_CallTypes.Fields.Call_Type, True))

                Return FromQuery.ToString
            End Get
        End Property


        ''' <summary>
        ''' Returns the bare alias, which is the view column name because GetFields uses the same
        ''' enum names as aliases.
        ''' </summary>
        Public ReadOnly Property Fn(whichField As Fields) As String
            Get
                Return whichField.ToString
            End Get
        End Property

        ''' <summary>
        ''' Serves as both the data definition's field list and the view's field list. The
        ''' collection is built once by GetFields and then reused from m_DbFields.
        ''' </summary>
        Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get

                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields

            End Get
        End Property
        ''' <summary>
        ''' Lists the view columns in SELECT order. The three foreign key GUIDs carry the
        ''' GUIDRelationship of the table they point to, and the columns from joined tables
        ''' (Call_Type, Dial_Codes_Group) carry none.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection


            Dim CallTypesObj As New UCE_CallTypes
            Dim CallTypesPricingObj As New UCE_CallTypePricing
            Dim DialCodesGroupObj As New UCE_DialCodesGroup

            m_DbFields = New DBFieldCollection

            ' The view's own GUID is the pricing row's GUID, so each view row stands for one
            ' pricing row.
            m_DbFields.Add(New DBField(CallTypesPricingObj.TableName, CallTypesPricingObj.Fn(UCE_CallTypePricing.Fields.GUID), Fields.GUID.ToString, GetType(Guid)))
            ' CallTypeGUID is also the join key to call types used by CreateViewSelectQueryText.
            m_DbFields.Add(New DBField(CallTypesPricingObj.TableName, CallTypesPricingObj.Fn(UCE_CallTypePricing.Fields.CallTypeGUID), Fields.CallTypeGUID.ToString, GetType(Guid), UCE_CallTypes.GUIDRelationship))
            m_DbFields.Add(New DBField(CallTypesObj.TableName, CallTypesObj.Fn(UCE_CallTypes.Fields.Call_Type), Fields.Call_Type.ToString, GetType(String)))
            m_DbFields.Add(New DBField(CallTypesPricingObj.TableName, CallTypesPricingObj.Fn(UCE_CallTypePricing.Fields.CallPricingGroupGUID), Fields.CallPricingGroupGUID.ToString, GetType(Guid), UCE_CallPricingGroup.GUIDRelationship))
            m_DbFields.Add(New DBField(CallTypesPricingObj.TableName, CallTypesPricingObj.Fn(UCE_CallTypePricing.Fields.First_Period), Fields.First_Period.ToString, GetType(Int32)))
            ' Costs are read as Single, and periods as Int32 by the lines around this one.
            m_DbFields.Add(New DBField(CallTypesPricingObj.TableName, CallTypesPricingObj.Fn(UCE_CallTypePricing.Fields.First_Cost), Fields.First_Cost.ToString, GetType(Single)))
            m_DbFields.Add(New DBField(CallTypesPricingObj.TableName, CallTypesPricingObj.Fn(UCE_CallTypePricing.Fields.Other_Period), Fields.Other_Period.ToString, GetType(Int32)))
            m_DbFields.Add(New DBField(CallTypesPricingObj.TableName, CallTypesPricingObj.Fn(UCE_CallTypePricing.Fields.Other_Cost), Fields.Other_Cost.ToString, GetType(Single)))
            ' Grace_Time and Adjustment are both typed Byte, which limits them to 0 through 255.
            m_DbFields.Add(New DBField(CallTypesPricingObj.TableName, CallTypesPricingObj.Fn(UCE_CallTypePricing.Fields.Grace_Time), Fields.Grace_Time.ToString, GetType(Byte)))
            m_DbFields.Add(New DBField(CallTypesPricingObj.TableName, CallTypesPricingObj.Fn(UCE_CallTypePricing.Fields.Adjustment), Fields.Adjustment.ToString, GetType(Byte)))
            m_DbFields.Add(New DBField(CallTypesPricingObj.TableName, CallTypesPricingObj.Fn(UCE_CallTypePricing.Fields.DialCodesGroupGUID), Fields.DialCodesGroupGUID.ToString, GetType(Guid), UCE_DialCodesGroup.GUIDRelationship))
            m_DbFields.Add(New DBField(DialCodesGroupObj.TableName, DialCodesGroupObj.Fn(UCE_DialCodesGroup.Fields.Dial_Codes_Group), Fields.Dial_Codes_Group.ToString, GetType(String)))
            ' The last column added, so it is the last column in the generated SELECT.
            m_DbFields.Add(New DBField(CallTypesPricingObj.TableName, CallTypesPricingObj.Fn(UCE_CallTypePricing.Fields.Use_Zone_Billing), Fields.Use_Zone_Billing.ToString, GetType(Boolean)))

            Return m_DbFields
        End Function

        ''' <summary>
        ''' Same lazy lookup as in TerminalFrameUsage, keyed by the enum member's name.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(whichField As Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = ViewFields
                End If
                Return m_DbFields.Item(whichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' One ViewNameShared value serves as both the table-or-view name and the view name for the
        ''' two interfaces.
        ''' </summary>
        Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

        ''' <summary>
        ''' Member names are the view column aliases. Each member has a matching DBField in
        ''' GetFields, so ViewFieldItem can find every one of them.
        ''' </summary>
        Public Enum Fields
            GUID
            CallTypeGUID
            Call_Type
            CallPricingGroupGUID
            First_Period
            First_Cost
            Other_Period
            Other_Cost
            Grace_Time
            Adjustment
            DialCodesGroupGUID
            Dial_Codes_Group
            Use_Zone_Billing
        End Enum
    End Class


#End Region

#Region "UCECallDialRateZoneList"
    Partial Public Class UCECallDialRateZoneList

        Implements IClsDataDefinition, IClsDatabaseView

        ''' <summary>
        ''' Lists the columns for the rate zone view. Association table columns are mixed with dial
        ''' code columns that the inner join in CreateViewSelectQueryText brings in.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection

            Dim CallDialRateZoneAssocObj As New UCE_CallDialRateZoneAssoc
            Dim dialCodesOBJ As New UCE_DialCodes

            m_DbFields = New DBFieldCollection

            m_DbFields.Add(New DBField(CallDialRateZoneAssocObj.TableName, CallDialRateZoneAssocObj.Fn(UCE_CallDialRateZoneAssoc.Fields.GUID), Fields.GUID.ToString, GetType(Guid)))
            ' CallPricingGroupGUID and DialCodesGroupGUID are added without a relationship, unlike
            ' RateGroupsGUID and ZoneGroupsGUID below.
            m_DbFields.Add(New DBField(CallDialRateZoneAssocObj.TableName, CallDialRateZoneAssocObj.Fn(UCE_CallDialRateZoneAssoc.Fields.CallPricingGroupGUID), Fields.CallPricingGroupGUID.ToString, GetType(Guid)))
            m_DbFields.Add(New DBField(CallDialRateZoneAssocObj.TableName, CallDialRateZoneAssocObj.Fn(UCE_CallDialRateZoneAssoc.Fields.DialCodesGroupGUID), Fields.DialCodesGroupGUID.ToString, GetType(Guid)))
            m_DbFields.Add(New DBField(dialCodesOBJ.TableName, dialCodesOBJ.Fn(UCE_DialCodes.Fields.Code), Fields.Code.ToString, GetType(String)))
            m_DbFields.Add(New DBField(dialCodesOBJ.TableName, dialCodesOBJ.Fn(UCE_DialCodes.Fields.Country), Fields.Country.ToString, GetType(String)))
            m_DbFields.Add(New DBField(dialCodesOBJ.TableName, dialCodesOBJ.Fn(UCE_DialCodes.Fields.State), Fields.State.ToString, GetType(String)))
            m_DbFields.Add(New DBField(dialCodesOBJ.TableName, dialCodesOBJ.Fn(UCE_DialCodes.Fields.Abbv), Fields.Abbv.ToString, GetType(String)))
            m_DbFields.Add(New DBField(dialCodesOBJ.TableName, dialCodesOBJ.Fn(UCE_DialCodes.Fields.City), Fields.City.ToString, GetType(String)))
            ' RateGroupsGUID and ZoneGroupsGUID carry the GUIDRelationship of the table they point
            ' to.
            m_DbFields.Add(New DBField(CallDialRateZoneAssocObj.TableName, CallDialRateZoneAssocObj.Fn(UCE_CallDialRateZoneAssoc.Fields.RateGroupsGUID), Fields.RateGroupsGUID.ToString, GetType(Guid), UCE_RateGroups.GUIDRelationship))
            m_DbFields.Add(New DBField(CallDialRateZoneAssocObj.TableName, CallDialRateZoneAssocObj.Fn(UCE_CallDialRateZoneAssoc.Fields.ZoneGroupsGUID), Fields.ZoneGroupsGUID.ToString, GetType(Guid), UCE_ZoneGroups.GUIDRelationship))

            Return m_DbFields

        End Function

        ''' <summary>
        ''' Same "ActiveCalls" action class as UCECallTypeList.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties

            Dim Properties As New MetaSchemaProperties
            Properties.ActionClass.Add("ActiveCalls")
            Return Properties

        End Function


        ''' <summary>
        ''' Returns a column alias, optionally prefixed with the view's name; for example,
        ''' Fn(Fields.Code, True) gives "UCECallDialRateZoneList.Code", and Fn(Fields.Code) gives
        ''' "Code".
        ''' </summary>
        Function Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
            If includeViewName Then
                ' The prefix is a fixed literal, so it must be kept in step with the view's name
                ' by hand.
                Return System.String.Concat("UCECallDialRateZoneList.", whichField.ToString())
            Else
                Return whichField.ToString
            End If
        End Function

        ''' <summary>
        ''' Builds the view SELECT from the shared select clause helper, then the
        ''' association-to-dial-code join, then the sort order.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim CallDialRateZoneAssocObj As New UCE_CallDialRateZoneAssoc
                Dim DialCodesObj As New UCE_DialCodes

                Dim FromQuery As New StringBuilder(1500)

                ' The select clause is built from the same ViewFields collection, so it lists the
                ' columns in GetFields order.
                FromQuery.Append(View.CreateSelectClause(ViewFields, databaseType, Nothing, Nothing, False, True))
                FromQuery.Append(FROM)

                ' Joins each association row to its dial code by DialCodeGUID. Rows whose
                ' DialCodeGUID matches no dial code drop out of the view. DialCodeGUID serves only
                ' as the join key and is not one of the selected columns.
                FromQuery.Append(ADOMod.SQLInnerJoin(CallDialRateZoneAssocObj.TableName, CallDialRateZoneAssocObj.Fn(UCE_CallDialRateZoneAssoc.Fields.DialCodeGUID), DialCodesObj.TableName, DialCodesObj.Fn(UCE_DialCodes.Fields.GUID), True))

                ' Rows are sorted by the dial code's Code column.
                FromQuery.Append(ORDERBY)
                FromQuery.Append(DialCodesObj.Fn(UCE_DialCodes.Fields.Code, True))

                Return FromQuery.ToString
            End Get
        End Property

        Public Enum Fields
            GUID
            CallPricingGroupGUID
            DialCodesGroupGUID
            Code
            Country
            State
            Abbv
            City
            RateGroupsGUID
            ZoneGroupsGUID
            ''' <summary>
            ''' DialCode has no DBField in GetFields.
            ''' </summary>
            DialCode
        End Enum
    End Class
#End Region
#End Region

End Class

End Namespace
