' Defines a view of a work order's work-center stops. Each WorkOrderWorkCenterAssoc row is joined
' to its WorkCenter for the name, and through SentToUserGUID to the user it was sent to. GetFields
' renames most source columns to names from the nested Fields enum, and ViewFields caches that
' collection in m_DbFields. CreateViewSelectQueryText turns the collection into the select list
' ahead of the joins. GetMetaProperties tags the view with the WorkOrder action class.
Namespace Schema
   Partial Public Class View
      Partial Public Class WorkCenterView
         Implements IClsDatabaseView
         Implements Unique.Utilities.IClsDataDefinition

#Region "Members"

#End Region
#Region "Scalar Functions"
#Region "Shared Functions"


#End Region
#End Region
#Region "Properties"
         Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim retval As New Unique.Meta.DBSchema.MetaSchemaProperties

            retval.ActionClass.Add("WorkOrder")

            Return retval
         End Function

         ReadOnly Property CreateViewSelectQueryText(databaseType As Unique.Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
               Dim sb As New Text.StringBuilder(1500)
               sb.Append(CreateSelectClause(ViewFields, databaseType))

               sb.Append(FROM)

               ' The join helper is built on the same StringBuilder, and sb.ToString below returns
               ' the whole query. Each Add call must therefore write its join text straight into
               ' sb after FROM.
               Dim macros As New Unique.CoreBase.Root.DAOCore.DAOSqlJoin(sb)

               Dim vs As New ViewSchema
               ' The first join passes True and ties each association row to its work center by
               ' WorkCenterGUID. The user join that follows is added through the outer-join call.
               macros.AddInnerJoin(vs.WorkOrderWorkCenterAssoc.TableName, vs.WorkOrderWorkCenterAssoc.Fn(WorkOrderWorkCenterAssoc.Fields.WorkCenterGUID), _
                                   vs.WorkCenter.TableName, vs.WorkCenter.Fn(WorkCenter.Fields.GUID), True)

               macros.AddLeftOuterJoin(vs.WorkOrderWorkCenterAssoc.TableName, vs.WorkOrderWorkCenterAssoc.Fn(WorkOrderWorkCenterAssoc.Fields.SentToUserGUID), _
                                                vs.UserLookup.TableName, vs.UserLookup.Fn(UserLookup.Fields.GUID))

               Return sb.ToString
            End Get
         End Property

         ReadOnly Property Fn(whichField As Fields) As String
            Get
               Return whichField.ToString
            End Get
         End Property

         ReadOnly Property ViewFields As Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
               If m_DbFields Is Nothing Then
                  m_DbFields = GetFields()
               End If
               Return m_DbFields
            End Get
         End Property

         ''' <summary>
         ''' Each column comes from a ViewSchema table through its indexer, and the second argument
         ''' renames it to the matching Fields member. For example, WorkCenter.Work_Center_Name
         ''' becomes WorkCenterName and Optional_Stop becomes IsOptional. Keeping each alias equal
         ''' to an enum name is what lets ViewFieldItem find the column.
         ''' </summary>
         Private Function GetFields() As Utilities.DBFieldCollection
            m_DbFields = New Utilities.DBFieldCollection

            Dim vs As New ViewSchema
            With m_DbFields
               .Add(vs.WorkOrderWorkCenterAssoc(WorkOrderWorkCenterAssoc.Fields.GUID), Fields.GUID.ToString)
               .Add(vs.WorkOrderWorkCenterAssoc(WorkOrderWorkCenterAssoc.Fields.OrderGUID), Fields.OrderGUID.ToString)
               .Add(vs.WorkCenter(WorkCenter.Fields.Work_Center_Name), Fields.WorkCenterName.ToString)
               .Add(vs.WorkOrderWorkCenterAssoc(WorkOrderWorkCenterAssoc.Fields.PositionInTimeFrame), Fields.PositionInTimeFrame.ToString)
               .Add(vs.WorkOrderWorkCenterAssoc(WorkOrderWorkCenterAssoc.Fields.Time_Frame), Fields.Time_Frame.ToString)
               .Add(vs.WorkOrderWorkCenterAssoc(WorkOrderWorkCenterAssoc.Fields.Current_Status), Fields.Current_Status.ToString)
               .Add(vs.WorkOrderWorkCenterAssoc(WorkOrderWorkCenterAssoc.Fields.Optional_Stop), Fields.IsOptional.ToString)
               .Add(vs.WorkOrderWorkCenterAssoc(WorkOrderWorkCenterAssoc.Fields.Notes), Fields.Notes.ToString)
               .Add(vs.WorkOrderWorkCenterAssoc(WorkOrderWorkCenterAssoc.Fields.SentToUserGUID), Fields.SentToUserGUID.ToString)
               .Add(vs.WorkOrderWorkCenterAssoc(WorkOrderWorkCenterAssoc.Fields.WorkCenterGUID), Fields.WorkCenterGUID.ToString)
               .Add(vs.UserLookup(UserLookup.Fields.User_Name), Fields.User_Name.ToString)
               .Add(vs.UserLookup(UserLookup.Fields.Last_Name), Fields.Last_Name.ToString)
               .Add(vs.UserLookup(UserLookup.Fields.First_Name), Fields.First_Name.ToString)
               .Add(vs.UserLookup(UserLookup.Fields.User_Job_Title), Fields.User_Job_Title.ToString)
               .Add(vs.WorkOrderWorkCenterAssoc(WorkOrderWorkCenterAssoc.Fields.AttnMsg), Fields.AttnMsg.ToString)
               ' This column is added without an alias, so it keeps its source name.
               ' IsRequiredInWorkFlow is not a member of Fields, so ViewFieldItem has no enum
               ' value for it.
               .Add(vs.WorkOrderWorkCenterAssoc(WorkOrderWorkCenterAssoc.Fields.IsRequiredInWorkFlow))
            End With

            Return m_DbFields
         End Function

         ''' <summary>
         ''' Returns the column whose name equals the enum member's name, building the cache first
         ''' if it is still empty.
         ''' </summary>
         ReadOnly Property ViewFieldItem(whichField As Fields) As Utilities.DBField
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
#End Region

          ''' <summary>
          ''' These names are the column aliases assigned in GetFields. HasChanged and DisplayName
          ''' are not given to any column there.
          ''' </summary>
          Public Enum Fields
              GUID
              OrderGUID
              WorkCenterName
              PositionInTimeFrame
              Time_Frame
              Current_Status
              IsOptional
              Notes
              SentToUserGUID
              WorkCenterGUID
              User_Name
              Last_Name
              First_Name
              User_Job_Title
              AttnMsg
              HasChanged
              DisplayName
          End Enum
      End Class
   End Class
End Namespace
