' Defines a flat, read-only view of cell phone records. GetFields picks columns from the cell
' phone table and six looked-up tables, and renames each one to a member of the Fields enum.
' CreateViewSelectQueryText wraps those columns in a select whose FROM part joins the lookups to
' the cell phone table. ViewFields caches the column list on first use, and ViewFieldItem and Fn
' find columns by the enum name, so the enum and the aliases in GetFields must stay in step.
Option Strict On
Option Explicit On
option Infer Off

Imports System.Text

Imports Unique.CoreBase.Root
Imports Unique.CUtil
Imports Unique.Utilities

Namespace Schema
	
	Partial Public Class View
		Partial Public Class CellPhoneMenuDetailedView
			Implements IClsDatabaseView
			Implements IClsDataDefinition

#Region "DB Fields with sort order"
            ''' <summary>
            ''' Builds the column list one Add at a time, each with the enum member's name as its
            ''' alias. The order of the Add calls is the order the collection holds, and each of the
            ''' 38 Fields members gets exactly one column, listed in the same order as the enum.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                ' Supplies the schema objects for every source table; CreateViewSelectQueryText
                ' must join each table that a column here is taken from.
                Dim qs As New QuerySchema()

                Dim flds As New DBFieldCollection
				With qs.schCellPhone
					flds.Add(.DBFieldItem(CellPhoneMain.Fields.GUID), Fields.GUID.ToString)
					flds.Add(.DBFieldItem(CellPhoneMain.Fields.SiteGUID), Fields.SiteGUID.ToString)
				End With
				' Display columns from the looked-up tables stand beside the cell phone's keys,
				' e.g. the site name from the site table while SiteGUID above still comes from the
				' cell phone table.
				flds.Add(qs.schSite.DBFieldItem(Site.Fields.Site), Fields.Site.ToString)
				flds.Add(qs.schCellType.DBFieldItem(CellPhoneType.Fields.Cell_Phone_Type), Fields.CellPhoneType.ToString)
				flds.Add(qs.schVen.DBFieldItem(Vendor.Fields.Vendor_Name), Fields.Vendor.ToString)
				' An alias need not match its source column: ServiceProvider_Name comes out as
				' Service_Provider, which is the name ViewFieldItem later looks up.
				flds.Add(qs.schServiceProvider.DBFieldItem(ServiceProvider.Fields.ServiceProvider_Name), Fields.Service_Provider.ToString)
				flds.Add(qs.schOrg.DBFieldItem(OrgData.Fields.Organization_Name), Fields.Organization.ToString)
				' The subscriber's three columns come from the subscriber table, which the query
				' joins on the phone's SubscriberGUID.
				flds.Add(qs.schSub.DBFieldItem(SubscriberMain.Fields.First_Name), Fields.Subscriber_First_Name.ToString)
				flds.Add(qs.schSub.DBFieldItem(SubscriberMain.Fields.Last_Name), Fields.Subscriber_Last_Name.ToString)
				flds.Add(qs.schSub.DBFieldItem(SubscriberMain.Fields.Email_Address), Fields.Subscriber_Email.ToString)
				With qs.schCellPhone
					flds.Add(.DBFieldItem(CellPhoneMain.Fields.Telephone_Number), Fields.Telephone_Number.ToString)
					flds.Add(.DBFieldItem(CellPhoneMain.Fields.Publishing_Option), Fields.Publishing_Option.ToString)
					flds.Add(.DBFieldItem(CellPhoneMain.Fields.Job_Title), Fields.Job_Title.ToString)
					flds.Add(.DBFieldItem(CellPhoneMain.Fields.Order_Number), Fields.Order_Number.ToString)
					flds.Add(.DBFieldItem(CellPhoneMain.Fields.Purchase_Order_Number), Fields.Purchase_Order_Number.ToString)
					flds.Add(.DBFieldItem(CellPhoneMain.Fields.Purchase_Tracking_Number), Fields.Purchase_Tracking_Number.ToString)
					flds.Add(.DBFieldItem(CellPhoneMain.Fields.Tariff), Fields.Tariff.ToString)
					flds.Add(.DBFieldItem(CellPhoneMain.Fields.Cell_Misc_1), Fields.Cell_Misc_1.ToString)
					flds.Add(.DBFieldItem(CellPhoneMain.Fields.Cell_Misc_2), Fields.Cell_Misc_2.ToString)
					flds.Add(.DBFieldItem(CellPhoneMain.Fields.Cell_Misc_3), Fields.Cell_Misc_3.ToString)
					flds.Add(.DBFieldItem(CellPhoneMain.Fields.Cell_Misc_4), Fields.Cell_Misc_4.ToString)
					flds.Add(.DBFieldItem(CellPhoneMain.Fields.Cell_Misc_5), Fields.Cell_Misc_5.ToString)
					flds.Add(.DBFieldItem(CellPhoneMain.Fields.Cell_Misc_6), Fields.Cell_Misc_6.ToString)
					flds.Add(.DBFieldItem(CellPhoneMain.Fields.Cell_Misc_7), Fields.Cell_Misc_7.ToString)
					flds.Add(.DBFieldItem(CellPhoneMain.Fields.Cell_Misc_8), Fields.Cell_Misc_8.ToString)
					flds.Add(.DBFieldItem(CellPhoneMain.Fields.Cell_Misc_9), Fields.Cell_Misc_9.ToString)
					flds.Add(.DBFieldItem(CellPhoneMain.Fields.Cell_Misc_10), Fields.Cell_Misc_10.ToString)
					flds.Add(.DBFieldItem(CellPhoneMain.Fields.Cell_Misc_11), Fields.Cell_Misc_11.ToString)
					flds.Add(.DBFieldItem(CellPhoneMain.Fields.Cell_Misc_12), Fields.Cell_Misc_12.ToString)
					flds.Add(.DBFieldItem(CellPhoneMain.Fields.Cell_Misc_13), Fields.Cell_Misc_13.ToString)
					flds.Add(.DBFieldItem(CellPhoneMain.Fields.Cell_Misc_14), Fields.Cell_Misc_14.ToString)
					flds.Add(.DBFieldItem(CellPhoneMain.Fields.Cell_Misc_15), Fields.Cell_Misc_15.ToString)
					' The alias of each column comes from a Fields member, so adding a column here
					' means adding its enum member too.
					flds.Add(.DBFieldItem(CellPhoneMain.Fields.Cell_Date_1), Fields.Cell_Date_1.ToString)
					flds.Add(.DBFieldItem(CellPhoneMain.Fields.Cell_Date_2), Fields.Cell_Date_2.ToString)
					flds.Add(.DBFieldItem(CellPhoneMain.Fields.Cell_Date_3), Fields.Cell_Date_3.ToString)
					flds.Add(.DBFieldItem(CellPhoneMain.Fields.Cell_Date_4), Fields.Cell_Date_4.ToString)
					flds.Add(.DBFieldItem(CellPhoneMain.Fields.Cell_Date_5), Fields.Cell_Date_5.ToString)
					flds.Add(.DBFieldItem(CellPhoneMain.Fields.End_User), Fields.End_User.ToString)
				End With
                Return flds
            End Function
#End Region

#Region "CreateViewSelectQueryText"
            ''' <summary>
            ''' Returns the view's SQL: the select clause built from the cached columns, then FROM
            ''' and the join chain. Only the select clause receives databaseType; the joins are
            ''' requested the same way for every database type.
            ''' </summary>
            ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim qs As New QuerySchema()
			        Dim sql As New StringBuilder(1024)
			        sql.Append(CreateSelectClause(ViewFields, databaseType))
			        sql.Append(FROM)
			        ' The join helper is handed the same builder, so its joins land in sql and
			        ' nothing more is appended before returning.
			        Dim joins As New DAOCore.DAOSqlJoin(sql)
			        With qs
				        ' Each join links a key column on the cell phone table to the GUID of one
				        ' looked-up table. They are requested as left outer joins, so a phone
				        ' with, say, no vendor still yields a row, with a null Vendor column.
				        joins.AddLeftOuterJoin(.schCellPhone.TableName, .schCellPhone.Fn(CellPhoneMain.Fields.SiteGUID), .schSite.TableName, .schSite.Fn(Site.Fields.GUID))
				        joins.AddLeftOuterJoin(.schCellPhone.TableName, .schCellPhone.Fn(CellPhoneMain.Fields.CellPhoneTypeGUID), .schCellType.TableName, .schCellType.Fn(CellPhoneType.Fields.GUID))
				        ' The cell phone table's Vendor and Service_Provider columns hold the
				        ' GUIDs matched here, while the view's columns of those names carry the
				        ' looked-up names.
				        joins.AddLeftOuterJoin(.schCellPhone.TableName, .schCellPhone.Fn(CellPhoneMain.Fields.Vendor), .schVen.TableName, .schVen.Fn(Vendor.Fields.GUID))
				        joins.AddLeftOuterJoin(.schCellPhone.TableName, .schCellPhone.Fn(CellPhoneMain.Fields.Service_Provider), .schServiceProvider.TableName, .schServiceProvider.Fn(ServiceProvider.Fields.GUID))
				        joins.AddLeftOuterJoin(.schCellPhone.TableName, .schCellPhone.Fn(CellPhoneMain.Fields.OrganizationGUID), .schOrg.TableName, .schOrg.Fn(OrgData.Fields.GUID))
				        joins.AddLeftOuterJoin(.schCellPhone.TableName, .schCellPhone.Fn(CellPhoneMain.Fields.SubscriberGUID), .schSub.TableName, .schSub.Fn(SubscriberMain.Fields.GUID))
			        End With
                    Return sql.ToString
                End Get
            End Property
#End Region

#Region "Fn"
            ''' <summary>
            ''' Gives a view column's name: the enum member's text, or with includeViewName that
            ''' text after a fixed prefix. For example, Fn(Fields.Tariff, True) gives
            ''' CellPhoneMenuDetailedView.Tariff.
            ''' </summary>
            Public Overloads ReadOnly Property Fn(ByVal whichField As CellPhoneMenuDetailedView.Fields, Optional ByVal includeViewName As Boolean = False) As String
			    Get
				    If includeViewName Then
					    Return "CellPhoneMenuDetailedView." & whichField.ToString
				    Else
					    Return whichField.ToString
				    End If
			    End Get
		    End Property
		    ''' <summary>
		    ''' Builds the column list on the first call and keeps it in m_DbFields, so later calls
		    ''' under either interface get the same collection object instead of a rebuilt one.
		    ''' </summary>
		    Public Overridable Overloads ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
			    Get
                    If m_DbFields Is Nothing Then m_DbFields = GetFields()
                    Return m_DbFields
			    End Get
		    End Property
		    ''' <summary>
		    ''' Finds one column by the enum member's name, first filling the cache through
		    ''' ViewFields if it is still empty. The lookup relies on the aliases set in GetFields.
		    ''' </summary>
		    Public Overridable ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
			    Get
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                    Return m_DbFields.Item(whichField.ToString)
			    End Get
		    End Property
		    ''' <summary>
		    ''' Both interfaces take the name from ViewNameShared, so the view's name is defined in
		    ''' one place.
		    ''' </summary>
		    ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
			    Get
				    Return ViewNameShared
			    End Get
		    End Property
#End Region

            ''' <summary>
            ''' Members name the view's columns and serve as their aliases, so renaming one changes
            ''' both the exposed column name and the key ViewFieldItem searches for.
            ''' </summary>
            Public Enum Fields
                GUID
                SiteGUID
                Site
                CellPhoneType
                Vendor
                Service_Provider
                Organization
                Subscriber_First_Name
                Subscriber_Last_Name
                Subscriber_Email
                Telephone_Number
                Publishing_Option
                Job_Title
                Order_Number
                Purchase_Order_Number
                Purchase_Tracking_Number
                Tariff
                Cell_Misc_1
                Cell_Misc_2
                Cell_Misc_3
                Cell_Misc_4
                Cell_Misc_5
                Cell_Misc_6
                Cell_Misc_7
                Cell_Misc_8
                Cell_Misc_9
                Cell_Misc_10
                Cell_Misc_11
                Cell_Misc_12
                Cell_Misc_13
                Cell_Misc_14
                Cell_Misc_15
                Cell_Date_1
                Cell_Date_2
                Cell_Date_3
                Cell_Date_4
                Cell_Date_5
                End_User
            End Enum
        End Class

    End Class

End Namespace
