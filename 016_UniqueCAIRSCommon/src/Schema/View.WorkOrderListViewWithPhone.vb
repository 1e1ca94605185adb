' Describes two read-only database views built over the work order list. One view's field list
' includes Phone_Number and Contact_Phone, and the other view joins work orders to circuits. Each
' class caches its field collection in m_DbFields the first time it is read, so later reads return
' the same collection. WorkOrderListViewWithPhone reports WorkOrderListViewExpanded as the view it
' depends on. WorkOrderListViewWithCircuit builds its SELECT text by joining that expanded view
' through WorkOrderRelatedRecords to Circuit, and it uses enum member names as column references
' and lookup keys.
Imports System.Text
Imports Unique.CoreBase.AttributeMarkup
Imports Unique.CoreBase.Enumerations
Imports Unique.Utilities


Namespace Schema
Partial Public Class View


    Partial Public Class WorkOrderListViewWithPhone
        Implements IClsDatabaseView, IClsDataDefinition, IClsDependentViews

        ''' <summary>
        ''' Stays Nothing until DataFields is first read, then keeps the collection for the life of
        ''' the instance.
        ''' </summary>
        Private m_DbFields As DBFieldCollection

        ''' <summary>
        ''' ViewName and TableOrViewName both return this constant, so both interfaces always report
        ''' the same name, and changing it renames the view wherever either property is read.
        ''' </summary>
        Public Const ViewNameShared As String = "WorkOrderListViewWithPhone"

        Public ReadOnly Property ViewName As String Implements IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

        ''' <summary>
        ''' Calls GetFields only on the first read and returns the cached collection after that, so
        ''' every caller on one instance shares the same collection object.
        ''' </summary>
        Public ReadOnly Property DataFields As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If

                Return m_DbFields
            End Get
        End Property

        Public ReadOnly Property TableOrViewName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return ViewNameShared
            End Get
        End Property


        Public Enum AdditionalFields

            ''' <summary>
            ''' Placeholder to enable use of AdditionalFields enum, should be removed when values are added to this enum.
            ''' </summary>
            NotUsed

        End Enum

        ''' <summary>
        ''' Members have no explicit values, so each takes its position in declaration order: GUID
        ''' is 0, Order_Number is 1, and so on. Inserting or reordering members shifts the number of
        ''' every later member. Every member is marked read-only, and every string member declares a
        ''' length of 4000.
        ''' </summary>
        Public Enum Fields As Integer

            ''' <summary>
            ''' GUID is the only member without a CustomizableField attribute.
            ''' </summary>
            <DBFieldSpecGuid(AccessReadOnly:=True)>
            GUID

            <DBFieldSpecString(4000, AccessReadOnly:=True)>
            <CoreBase.CustomizableField(False)>
            Order_Number

            <DBFieldSpecString(4000, AccessReadOnly:=True)>
            <CoreBase.CustomizableField(False)>
            Alternate_Order_Number

            <DBFieldSpecDate(AccessReadOnly:=True)>
            <CoreBase.CustomizableField(False)>
            Open_Date

            <DBFieldSpecDate(AccessReadOnly:=True)>
            <CoreBase.CustomizableField(False)>
            Due_Date
            
            <DBFieldSpecString(4000, AccessReadOnly:=True)>
            <CoreBase.CustomizableField(False)>
            Phone_Number

            <DBFieldSpecString(4000, AccessReadOnly:=True)>
            <CoreBase.CustomizableField(False)>
            Work_Order_Category

            <DBFieldSpecDate(AccessReadOnly:=True)>
            <CoreBase.CustomizableField(False)>
            Close_Date

            <DBFieldSpecNumber(AccessReadOnly:=True)>
            <CoreBase.CustomizableField(False)>
            Total_Hours_Open

            <DBFieldSpecNumber(AccessReadOnly:=True)>
            <CoreBase.CustomizableField(False)>
            Total_Hours_Past_Due

            <DBFieldSpecGuid(AccessReadOnly:=True)>
            <CoreBase.CustomizableField(False)>
            WorkFlowGUID

            <DBFieldSpecString(4000, AccessReadOnly:=True)>
            <CoreBase.CustomizableField(False)>
            Work_Center_Name

            <DBFieldSpecGuid(AccessReadOnly:=True)>
            <CoreBase.CustomizableField(False)>
            Created_by_User_GUID

            <DBFieldSpecString(4000, AccessReadOnly:=True)>
            <CoreBase.CustomizableField(False)>
            Current_Status

            <DBFieldSpecGuid(AccessReadOnly:=True)>
            <CoreBase.CustomizableField(False)>
            SiteGUID

            <DBFieldSpecGuid(AccessReadOnly:=True)>
            <CoreBase.CustomizableField(False)>
            SwitchGUID

            <DBFieldSpecGuid(AccessReadOnly:=True)>
            <CoreBase.CustomizableField(False)>
            BuildingGUID

            <DBFieldSpecGuid(AccessReadOnly:=True)>
            <CoreBase.CustomizableField(False)>
            OrganizationGUID

            <DBFieldSpecGuid(AccessReadOnly:=True)>
            <CoreBase.CustomizableField(False)>
            SubscriberGUID

            <DBFieldSpecGuid(AccessReadOnly:=True)>
            <CoreBase.CustomizableField(False)>
            AccountGUID

            <DBFieldSpecString(4000, AccessReadOnly:=True)>
            <CoreBase.CustomizableField(False)>
            Contact_Name

            <DBFieldSpecString(4000, AccessReadOnly:=True)>
            <CoreBase.CustomizableField(False)>
            Contact_Phone

            <DBFieldSpecGuid(AccessReadOnly:=True)>
            <CoreBase.CustomizableField(False)>
            SentToUserGUID

            <DBFieldSpecGuid(AccessReadOnly:=True)>
            <CoreBase.CustomizableField(False)>
            WorkCenterGUID

            <DBFieldSpecBoolean(AccessReadOnly:=True)>
            <CoreBase.CustomizableField(False)>
            IsTroubleTicket

            ''' <summary>
            ''' LastActivityDate is the only date member that passes True as the first argument to
            ''' DBFieldSpecDate, while the other date members leave it at its default.
            ''' </summary>
            <DBFieldSpecDate(True, AccessReadOnly:=True)>
            <CoreBase.CustomizableField(False)>
            LastActivityDate

            <DBFieldSpecString(4000, AccessReadOnly:=True)>
            <CoreBase.CustomizableField(False)>
            Work_Flow_Name

            <DBFieldSpecString(4000, AccessReadOnly:=True)>
            <CoreBase.CustomizableField(False)>
            User_Name

            <DBFieldSpecString(4000, AccessReadOnly:=True)>
            <CoreBase.CustomizableField(False)>
            Site

            <DBFieldSpecString(4000, AccessReadOnly:=True)>
            <CoreBase.CustomizableField(False)>
            Switch_Name

            <DBFieldSpecString(4000, AccessReadOnly:=True)>
            <CoreBase.CustomizableField(False)>
            Building_Name

            <DBFieldSpecString(4000, AccessReadOnly:=True)>
            <CoreBase.CustomizableField(False)>
            Organization_Name

            <DBFieldSpecString(4000, AccessReadOnly:=True)>
            <CoreBase.CustomizableField(False)>
            Subscriber_Last_Name

            <DBFieldSpecString(4000, AccessReadOnly:=True)>
            <CoreBase.CustomizableField(False)>
            Subscriber_First_Name

            <DBFieldSpecString(4000, AccessReadOnly:=True)>
            <CoreBase.CustomizableField(False)>
            Account_Number

            ''' <summary>
            ''' Order_Trouble_Misc_1 through Order_Trouble_Misc_30 share one specification:
            ''' read-only strings of length 4000 that are not customizable.
            ''' </summary>
            <DBFieldSpecString(4000, AccessReadOnly:=True)>
            <CoreBase.CustomizableField(False)>
            Order_Trouble_Misc_1

            <DBFieldSpecString(4000, AccessReadOnly:=True)>
            <CoreBase.CustomizableField(False)>
            Order_Trouble_Misc_2

            <DBFieldSpecString(4000, AccessReadOnly:=True)>
            <CoreBase.CustomizableField(False)>
            Order_Trouble_Misc_3

            <DBFieldSpecString(4000, AccessReadOnly:=True)>
            <CoreBase.CustomizableField(False)>
            Order_Trouble_Misc_4

            <DBFieldSpecString(4000, AccessReadOnly:=True)>
            <CoreBase.CustomizableField(False)>
            Order_Trouble_Misc_5

            <DBFieldSpecString(4000, AccessReadOnly:=True)>
            <CoreBase.CustomizableField(False)>
            Order_Trouble_Misc_6

            <DBFieldSpecString(4000, AccessReadOnly:=True)>
            <CoreBase.CustomizableField(False)>
            Order_Trouble_Misc_7

            <DBFieldSpecString(4000, AccessReadOnly:=True)>
            <CoreBase.CustomizableField(False)>
            Order_Trouble_Misc_8

            <DBFieldSpecString(4000, AccessReadOnly:=True)>
            <CoreBase.CustomizableField(False)>
            Order_Trouble_Misc_9

            <DBFieldSpecString(4000, AccessReadOnly:=True)>
            <CoreBase.CustomizableField(False)>
            Order_Trouble_Misc_10

            <DBFieldSpecString(4000, AccessReadOnly:=True)>
            <CoreBase.CustomizableField(False)>
            Order_Trouble_Misc_11

            <DBFieldSpecString(4000, AccessReadOnly:=True)>
            <CoreBase.CustomizableField(False)>
            Order_Trouble_Misc_12

            <DBFieldSpecString(4000, AccessReadOnly:=True)>
            <CoreBase.CustomizableField(False)>
            Order_Trouble_Misc_13

            <DBFieldSpecString(4000, AccessReadOnly:=True)>
            <CoreBase.CustomizableField(False)>
            Order_Trouble_Misc_14

            <DBFieldSpecString(4000, AccessReadOnly:=True)>
            <CoreBase.CustomizableField(False)>
            Order_Trouble_Misc_15

            <DBFieldSpecString(4000, AccessReadOnly:=True)>
            <CoreBase.CustomizableField(False)>
            Order_Trouble_Misc_16

            <DBFieldSpecString(4000, AccessReadOnly:=True)>
            <CoreBase.CustomizableField(False)>
            Order_Trouble_Misc_17

            <DBFieldSpecString(4000, AccessReadOnly:=True)>
            <CoreBase.CustomizableField(False)>
            Order_Trouble_Misc_18

            <DBFieldSpecString(4000, AccessReadOnly:=True)>
            <CoreBase.CustomizableField(False)>
            Order_Trouble_Misc_19

            <DBFieldSpecString(4000, AccessReadOnly:=True)>
            <CoreBase.CustomizableField(False)>
            Order_Trouble_Misc_20

            <DBFieldSpecString(4000, AccessReadOnly:=True)>
            <CoreBase.CustomizableField(False)>
            Order_Trouble_Misc_21

            <DBFieldSpecString(4000, AccessReadOnly:=True)>
            <CoreBase.CustomizableField(False)>
            Order_Trouble_Misc_22

            <DBFieldSpecString(4000, AccessReadOnly:=True)>
            <CoreBase.CustomizableField(False)>
            Order_Trouble_Misc_23

            <DBFieldSpecString(4000, AccessReadOnly:=True)>
            <CoreBase.CustomizableField(False)>
            Order_Trouble_Misc_24

            <DBFieldSpecString(4000, AccessReadOnly:=True)>
            <CoreBase.CustomizableField(False)>
            Order_Trouble_Misc_25

            <DBFieldSpecString(4000, AccessReadOnly:=True)>
            <CoreBase.CustomizableField(False)>
            Order_Trouble_Misc_26

            <DBFieldSpecString(4000, AccessReadOnly:=True)>
            <CoreBase.CustomizableField(False)>
            Order_Trouble_Misc_27

            <DBFieldSpecString(4000, AccessReadOnly:=True)>
            <CoreBase.CustomizableField(False)>
            Order_Trouble_Misc_28

            <DBFieldSpecString(4000, AccessReadOnly:=True)>
            <CoreBase.CustomizableField(False)>
            Order_Trouble_Misc_29

            <DBFieldSpecString(4000, AccessReadOnly:=True)>
            <CoreBase.CustomizableField(False)>
            Order_Trouble_Misc_30
        End Enum

        ''' <summary>
        ''' Builds a new list holding one new WorkOrderListViewExpanded on every call, so callers
        ''' always get separate objects, and changes to a returned list are not seen by later
        ''' callers.
        ''' </summary>
        Public Function DependentViews() As System.Collections.Generic.List(Of IClsDatabaseView) Implements IClsDependentViews.DependentViews
            Dim listOfDependentViews As New System.Collections.Generic.List(Of IClsDatabaseView)
            Dim woListViewExpanded As New View.WorkOrderListViewExpanded

            listOfDependentViews.Add(woListViewExpanded)

            Return listOfDependentViews
        End Function
    End Class

    Partial Public Class WorkOrderListViewWithCircuit
        Implements IClsDatabaseView, IClsDataDefinition, IClsDependentViews


        Public Const ViewNameShared As String = "WorkOrderListViewWithCircuit"

        ''' <summary>
        ''' Serves as the cache behind ViewFields and ViewFieldItem, and either one fills it on
        ''' first use.
        ''' </summary>
        Private m_DbFields As DBFieldCollection

        ''' <summary>
        ''' Returns a new MetaSchemaProperties on each call, with "WorkOrder" as its only
        ''' ActionClass entry.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
            Dim properties As New Meta.DBSchema.MetaSchemaProperties

            properties.ActionClass.Add("WorkOrder")

            Return properties
        End Function

        ''' <summary>
        ''' Assembles the view's SELECT text. It selects the ViewFields columns from
        ''' WorkOrderListViewExpanded and inner-joins WorkOrderRelatedRecords where the expanded
        ''' GUID equals OrderGUID. It then inner-joins Circuit where RecordGUID equals the circuit
        ''' GUID, and keeps only rows whose ComponentType is the circuit component type. Because
        ''' both joins are inner joins, a work order appears once for each linked circuit record,
        ''' and a work order with no linked circuit does not appear at all.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                ' Creates these instances only to read their table or view names and their
                ' qualified column names through Fn.
                Dim thisWorkOrderListViewExpanded As New WorkOrderListViewExpanded
                Dim thisWorkOrderRelatedRecords As New WorkOrderRelatedRecords
                Dim thisCircuit As New Circuit

                ' Sets 1500 as the initial capacity only, and the builder grows if the query text
                ' is longer.
                Dim stringBuilder As New Text.StringBuilder(1500)


                ' Passes databaseType only to CreateSelectClause, so the rest of the text is
                ' identical for every database type.
                stringBuilder.Append(CreateSelectClause(ViewFields, databaseType))
                stringBuilder.Append(FROM)
                stringBuilder.Append(thisWorkOrderListViewExpanded.ViewName)
                stringBuilder.Append(INNERJOIN)
                stringBuilder.Append(thisWorkOrderRelatedRecords.TableName)
                stringBuilder.Append([ON])
                ' Passing True qualifies each column with its table or view name, which keeps
                ' same-named columns such as GUID unambiguous across the joined sources.
                stringBuilder.Append(thisWorkOrderListViewExpanded.Fn(WorkOrderListViewExpanded.Fields.GUID, True))
                stringBuilder.Append("=")
                stringBuilder.Append(thisWorkOrderRelatedRecords.Fn(WorkOrderRelatedRecords.Fields.OrderGUID, True))
                stringBuilder.Append(INNERJOIN)
                stringBuilder.Append(thisCircuit.TableName)
                stringBuilder.Append([ON])
                stringBuilder.Append(thisWorkOrderRelatedRecords.Fn(WorkOrderRelatedRecords.Fields.RecordGUID, True))
                stringBuilder.Append("=")
                stringBuilder.Append(thisCircuit.Fn(Circuit.Fields.GUID, True))
                stringBuilder.Append(WHERE)
                stringBuilder.Append(thisWorkOrderRelatedRecords.Fn(WorkOrderRelatedRecords.Fields.ComponentType, True))
                ' CByte turns the enum member into its numeric value, so the filter compares
                ' ComponentType with a number and not with the member's name. If that value were
                ' above 255, CByte would throw an OverflowException.
                stringBuilder.Append(String.Format("= {0}", CByte(Unique.CAIRS.Common.WorkOrders.woDataComponents.componentType.Circuit)))

                Return stringBuilder.ToString
            End Get
        End Property

        ''' <summary>
        ''' Uses the same lazy cache as DataFields in the phone view: GetFields runs on the first
        ''' read, and later reads return the stored collection.
        ''' </summary>
        Public ReadOnly Property ViewFields As Utilities.DBFieldCollection Implements IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If

                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Returns the enum member's name, adding ViewName and a dot in front when includeTableName
        ''' is True. For a member M, the result is "M" without the prefix, or ViewName &amp; ".M"
        ''' with it.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As View.WorkOrderListViewWithCircuit.Fields, Optional ByVal includeTableName As Boolean = False) As String
            Get
                If includeTableName Then
                    Return ViewName & "." & whichField.ToString
                Else
                    Return whichField.ToString
                End If
            End Get
        End Property

        ''' <summary>
        ''' Looks up one field by its enum member name, so every member name must match a key in the
        ''' collection that GetFields produces.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(whichField As WorkOrderListViewWithCircuit.Fields) As DBField
            Get
                ' Reading ViewFields fills the cache when it is empty, so the lookup below uses
                ' the same collection that ViewFields returns.
                If IsNothing(m_DbFields) Then
                    m_DbFields = ViewFields
                End If

                Return m_DbFields(whichField.ToString)
            End Get
        End Property
    End Class
End Class
End Namespace
