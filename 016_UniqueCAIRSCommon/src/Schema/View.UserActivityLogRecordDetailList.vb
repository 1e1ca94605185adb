' Defines a view layered on UserActivityLogFieldDetailList: it joins that view to the
' UserActivityLogRelatedGUID table so each field-change row also carries a related GUID. GetFields
' reuses the inner view's columns, keeping only names found in this class's Fields enum, and adds
' RelatedGUID. ViewFields caches the result in m_DbFields, and CreateViewSelectQueryText builds
' its select list from it.
Namespace Schema
   Partial Public Class View
      Partial Public Class UserActivityLogRecordDetailList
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
         Public ReadOnly Property CreateViewSelectQueryText(databaseType As Unique.Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
               Dim log As New UserActivityLogFieldDetailList
               Dim detail As New UserActivityLogRelatedGUID

               Dim sb As New Text.StringBuilder(1500)
               sb.Append(CreateSelectClause(ViewFields, databaseType))

               sb.Append(FROM)
               ' The inner view is joined by its view name, matching each related-GUID row's
               ' LogGUID to the inner view's GUID column. A log entry with several related-GUID
               ' rows therefore yields one row for each of them.
               sb.Append(Utilities.ADOMod.SQLInnerJoin(detail.TableName, detail.Fn(UserActivityLogRelatedGUID.Fields.LogGUID), _
                                                       log.ViewName, log.Fn(UserActivityLogFieldDetailList.Fields.GUID), True))

               Return sb.ToString
            End Get
         End Property
         ReadOnly Property Fn(ByVal whichField As Fields) As String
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
         Private Function GetFields() As Unique.Utilities.DBFieldCollection
            Dim logEntryDetail As New UserActivityLogFieldDetailList
            Dim detail As New UserActivityLogRelatedGUID

            ' Both source schemas go through this helper before any of their fields are read
            ' below.
            Utility.UpdateDbFieldsToReferenceCurrentTable(logEntryDetail)
            Utility.UpdateDbFieldsToReferenceCurrentTable(detail)

            m_DbFields = New Utilities.DBFieldCollection
            With m_DbFields
               Dim utilityFieldNames As New List(Of String)
               ' The Fields enum names act as a filter: a column of the inner view, such as
               ' Source, is copied only if Fields has a member spelled the same way. List.Contains
               ' compares the names case-sensitively.
               utilityFieldNames.AddRange([Enum].GetNames(GetType(Fields)))

               Dim df As Utilities.DBField

               For Each df In logEntryDetail.ViewFields
                  If utilityFieldNames.Contains(df.PermName) Then
                     .Add(df)
                  End If
               Next

               ' RelatedGUID is added after the filter, so it is included whether or not the enum
               ' names it.
               .Add(detail(UserActivityLogRelatedGUID.Fields.RelatedGUID))
            End With
            Return m_DbFields
         End Function
         ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As Utilities.DBField
            Get
               If IsNothing(m_DbFields) Then m_DbFields = ViewFields
               Return m_DbFields.Item(whichField.ToString)
            End Get
         End Property
         ReadOnly Property ViewName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
               Return ViewNameShared
            End Get
         End Property
#End Region ' Properties

      End Class
   End Class
End Namespace
