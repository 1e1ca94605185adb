' Defines a view in which each row is one field change from the user activity log, together with
' the user, the action name, the customized field name and, where present, the primary record's
' name. CreateViewSelectQueryText builds the FROM chain through the ADOMod join helpers and takes
' its select list from ViewFields. GetFields fills ViewFields once from columns of the six source
' tables and caches them in m_DbFields. GetMetaProperties tags the view with the Users action
' class.
Namespace Schema
   Partial Public Class View
      Partial Public Class UserActivityLogFieldDetailList
         Implements IClsDatabaseView, Unique.Utilities.IClsDataDefinition

#Region "Scalar Functions"
#Region "Shared Functions"

#End Region
#End Region

#Region "Properties"
         Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim retval As New Unique.Meta.DBSchema.MetaSchemaProperties

            retval.ActionClass.Add("Users")

            Return retval
         End Function
         ''' <summary>
         ''' The joins must stay in this order, because each later join names a table brought in by
         ''' an earlier one. For example, the FieldCustomization join hangs off the detail table,
         ''' which is joined only in the step before it. Only the first join call passes True.
         ''' </summary>
         Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Unique.Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
               Dim log As New UserActivityLog
               Dim details As New UserActivityLogFieldDetail
               Dim primaryRecord As New UserActivityLogPrimaryRecord
               Dim def As New ActionKeyDefinition
               Dim custField As New FieldCustomization
               Dim users As New UserLookup

               Dim sb As New Text.StringBuilder(1500)
               With sb
                  .Append(CreateSelectClause(ViewFields, databaseType))
                  .Append(FROM)
                  .Append(Utilities.ADOMod.SQLInnerJoin(log.TableName, log.Fn(UserActivityLog.Fields.UserGUID), _
                                              users.TableName, users.Fn(UserLookup.Fields.GUID), True))
                  .Append(Utilities.ADOMod.SQLInnerJoin(log.TableName, log.Fn(UserActivityLog.Fields.ActionGUID), _
                                              def.TableName, def.Fn(ActionKeyDefinition.Fields.GUID)))
                  ' Joining details on the log GUID gives one row per detail record, so a log
                  ' entry with several changed fields appears once for each of them.
                  .Append(Utilities.ADOMod.SQLInnerJoin(log.TableName, log.Fn(UserActivityLog.Fields.GUID), _
                                              details.TableName, details.Fn(UserActivityLogFieldDetail.Fields.UserActivityLogGUID)))
                  .Append(Utilities.ADOMod.SQLInnerJoin(details.TableName, details.Fn(UserActivityLogFieldDetail.Fields.FieldCustomizationGUID), _
                                              custField.TableName, custField.Fn(FieldCustomization.Fields.GUID)))

                  ' The primary record is joined through the outer-join helper, unlike the inner
                  ' joins above. Its only column in the view is Name_or_Number.
                  .Append(Utilities.ADOMod.SQLLeftOuterJoin(details.TableName, details.Fn(UserActivityLogFieldDetail.Fields.UserActivityLogPrimaryRecordGUID), _
                                                  primaryRecord.TableName, primaryRecord.Fn(UserActivityLogPrimaryRecord.Fields.GUID)))
               End With

               Return sb.ToString
            End Get
         End Property
         ''' <summary>
         ''' Returns the bare enum name with no view prefix, unlike the deleted-set view's Fn.
         ''' </summary>
         Public ReadOnly Property Fn(ByVal whichField As Fields) As String
            Get
               Return whichField.ToString
            End Get
         End Property
         Public ReadOnly Property ViewFields As Unique.Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
               If m_DbFields Is Nothing Then
                  m_DbFields = GetFields()
               End If

               Return m_DbFields
            End Get
         End Property
         ''' <summary>
         ''' Each column comes from a source table's default indexer, so it keeps that table's own
         ''' column name. The order of the Add calls sets the order of the select list. The method
         ''' assigns m_DbFields as well as returning it.
         ''' </summary>
         Private Function GetFields() As Unique.Utilities.DBFieldCollection
            Dim log As New UserActivityLog
            Dim details As New UserActivityLogFieldDetail
            Dim primaryRecord As New UserActivityLogPrimaryRecord
            Dim def As New ActionKeyDefinition
            Dim custField As New FieldCustomization
            Dim users As New UserLookup

            m_DbFields = New Utilities.DBFieldCollection
            With m_DbFields
               .Add(log(UserActivityLog.Fields.GUID))
               .Add(def(ActionKeyDefinition.Fields.Action_Name))
               .Add(primaryRecord(UserActivityLogPrimaryRecord.Fields.Name_or_Number))
               .Add(custField(FieldCustomization.Fields.Custom_Field_Name))
               .Add(details(UserActivityLogFieldDetail.Fields.Old_Value))
               .Add(details(UserActivityLogFieldDetail.Fields.New_Value))
               .Add(users(UserLookup.Fields.User_Name))
               .Add(users(UserLookup.Fields.Last_Name))
               .Add(users(UserLookup.Fields.First_Name))
               .Add(log(UserActivityLog.Fields.Activity_Date))
               .Add(log(UserActivityLog.Fields.Source))
               .Add(log(UserActivityLog.Fields.WorkOrderNumber))
            End With
            Return m_DbFields
         End Function
         ''' <summary>
         ''' Looks a column up by the enum member's name, building the cache first if it is still
         ''' empty.
         ''' </summary>
         Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As Utilities.DBField
            Get
               If IsNothing(m_DbFields) Then m_DbFields = ViewFields
               Return m_DbFields.Item(whichField.ToString)
            End Get
         End Property
         Public ReadOnly Property ViewName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
               Return ViewNameShared
            End Get
         End Property
#End Region ' Properties

      End Class
   End Class
End Namespace
