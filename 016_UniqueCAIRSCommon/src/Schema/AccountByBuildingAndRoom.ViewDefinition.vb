' Defines a database view that pairs billing accounts with the building and room reached through
' telephone set, directory line and cross-connect records. The select text is built from the
' ViewFields list plus a chain of left outer joins that starts at SetMain. ViewFields itself is
' built once per instance by GetFields and cached in m_DbFields. Fn and ViewFieldItem find columns
' by the Fields enum names, which GetFields uses as column aliases, so the enum and the alias list
' must stay in step.
Imports Unique.Utilities

Namespace Schema
Partial Public Class View
    Partial Public Class AccountByBuildingAndRoom
        Implements IClsDatabaseView
        Implements IClsDataDefinition

        ''' <summary>
        ''' Each member name is used as it stands as a column alias in GetFields and as a lookup key
        ''' in ViewFieldItem, so renaming a member renames the view column.
        ''' </summary>
        Public Enum Fields
            GUID
            Account_Number
            Account_Type
            Primary_Number
            BuildingGUID
            Building_Name
            Room
            Billing_Start_Date
            Billing_End_Date
        End Enum

#Region "Create Query Text"

        ''' <summary>
        ''' Builds the SELECT and FROM text for the given database type; the join order matters
        ''' because each join attaches a new table to one already in the chain.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim myAcct = New BillingAccount
                Dim myDN = New DirectoryLine
                Dim myNumberPlanListing = New NumberPlanListing
                Dim myBilledAssignment As New BilledAssignment
                Dim myBilledAssignAcct = New BilledAssignmentAccounts
                Dim mySet As New SetMain
                Dim mySetButton As New SetButton
                Dim myAssignment As New Assignment
                Dim myCXC As New CrossConnect
                Dim myBuilding = New Building

                Dim str As New Text.StringBuilder(1024)

                str.Append(CreateSelectClause(ViewFields, databaseType, Nothing, Nothing, True))
                str.Append(FROM)

                ' The chain starts at SetMain, and only this first join passes True. Because every
                ' join is a left outer join, a set lacking a button, number or account still
                ' yields a row, with nulls in the missing columns.
                str.Append(ADOMod.SQLLeftOuterJoin(mySet.TableName, mySet.Fn(SetMain.Fields.GUID), mySetButton.TableName, mySetButton.Fn(SetButton.Fields.SetGUID), True))
                str.Append(ADOMod.SQLLeftOuterJoin(mySetButton.TableName, mySetButton.Fn(SetButton.Fields.GUID), myDN.TableName, myDN.Fn(DirectoryLine.Fields.SetButtonGUID)))
                str.Append(ADOMod.SQLLeftOuterJoin(myDN.TableName, myDN.Fn(DirectoryLine.Fields.NumberPlanListingGUID), myNumberPlanListing.TableName, myNumberPlanListing.Fn(NumberPlanListing.Fields.GUID)))
                ' Billed assignments are matched on number text,
                ' NumberPlanListing.Directory_Number against BilledAssignment.Item_Number_or_Name,
                ' rather than on a GUID.
                str.Append(ADOMod.SQLLeftOuterJoin(myNumberPlanListing.TableName, myNumberPlanListing.Fn(NumberPlanListing.Fields.Directory_Number), myBilledAssignment.TableName, myBilledAssignment.Fn(BilledAssignment.Fields.Item_Number_or_Name)))

                str.Append(ADOMod.SQLLeftOuterJoin(myBilledAssignment.TableName, myBilledAssignment.Fn(BilledAssignment.Fields.GUID), myBilledAssignAcct.TableName, myBilledAssignAcct.Fn(BilledAssignmentAccounts.Fields.BilledAssignmentGUID)))
                str.Append(ADOMod.SQLLeftOuterJoin(myBilledAssignAcct.TableName, myBilledAssignAcct.Fn(BilledAssignmentAccounts.Fields.BillingAccountGUID), myAcct.TableName, myAcct.Fn(BillingAccount.Fields.GUID)))
                ' SetMain is joined a second time so the location side branches from the set to
                ' its assignments, cross-connects and building; the account side and the location
                ' side meet only at the set.
                str.Append(ADOMod.SQLLeftOuterJoin(mySet.TableName, mySet.Fn(SetMain.Fields.GUID), myAssignment.TableName, myAssignment.Fn(Assignment.Fields.SetGUID)))
                str.Append(ADOMod.SQLLeftOuterJoin(myAssignment.TableName, myAssignment.Fn(Assignment.Fields.GUID), myCXC.TableName, myCXC.Fn(CrossConnect.Fields.AssignmentGUID)))
                str.Append(ADOMod.SQLLeftOuterJoin(myCXC.TableName, myCXC.Fn(CrossConnect.Fields.BuildingGUID), myBuilding.TableName, myBuilding.Fn(Building.Fields.GUID)))


                Return str.ToString
            End Get

        End Property

#End Region


#Region "Fields"


        ''' <summary>
        ''' Returns the column alias, optionally prefixed by the view name; for example, Fields.Room
        ''' with includeViewName True gives AccountByBuildingAndRoom.Room.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                If includeViewName = True Then
                    Return "AccountByBuildingAndRoom." & whichField.ToString
                Else
                    Return whichField.ToString
                End If
            End Get
        End Property


        ''' <summary>
        ''' Built on first read and then reused for the life of this instance; the same collection
        ''' serves as the field list for both interfaces.
        ''' </summary>
        Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        Private Function GetFields() As DBFieldCollection
            Dim myAcct = New BillingAccount
            Dim myAssignAccounts = New BilledAssignmentAccounts
            Dim myAssign = New BilledAssignment
            Dim myCXC = New CrossConnect
            Dim myBuilding = New Building

            Dim myBilledAssignAccounts = New BilledAssignmentAccounts
            Dim dbF = New DBFieldCollection
            dbF.Add(myAcct.DBFieldItem(BillingAccount.Fields.GUID), Fields.GUID.ToString)
            dbF.Add(myAcct.DBFieldItem(BillingAccount.Fields.Account_Number), Fields.Account_Number.ToString)
            dbF.Add(myAcct.DBFieldItem(BillingAccount.Fields.Account_Type), Fields.Account_Type.ToString)
            dbF.Add(myAssign(BilledAssignment.Fields.Item_Number_or_Name), Fields.Primary_Number.ToString)
            ' BuildingGUID is read from CrossConnect's own column and typed as Guid, so it is
            ' filled whenever a cross-connect row exists, even if no Building row matches.
            dbF.Add(New DBField(myCXC.TableName, myCXC.Fn(CrossConnect.Fields.BuildingGUID), Fields.BuildingGUID.ToString, GetType(Guid)))
            dbF.Add(myBuilding(Building.Fields.Building_Name), Fields.Building_Name.ToString)
            dbF.Add(myCXC(CrossConnect.Fields.Room), Fields.Room.ToString)
            ' Billing dates come from the account link rows, so an account with several billed
            ' assignment links gives one row per link.
            dbF.Add(myAssignAccounts(BilledAssignmentAccounts.Fields.Billing_Start_Date), Fields.Billing_Start_Date.ToString)
            dbF.Add(myAssignAccounts(BilledAssignmentAccounts.Fields.Billing_End_Date), Fields.Billing_End_Date.ToString)

            Return dbF
        End Function

        Private m_DbFields As DBFieldCollection

#End Region

#Region "structure"

        ''' <summary>
        ''' Looks the field up by its enum name, which matches the alias GetFields registered; going
        ''' through ViewFields makes sure the cache is built first.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
                If IsNothing(m_DbFields) = True Then
                    m_DbFields = Me.ViewFields
                End If
                Return m_DbFields(whichField.ToString)
            End Get
        End Property

        Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

#End Region


    End Class


End Class
End Namespace
