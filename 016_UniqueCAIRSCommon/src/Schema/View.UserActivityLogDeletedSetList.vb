' Defines a view over the UserActivityLogList view that keeps only log rows whose Action_Key marks
' a delete of a multiline hunt group, a set or a configured set device. GetFields copies columns
' of that source view. ViewFields builds that collection once and caches it in m_DbFields.
' CreateViewSelectQueryText and ViewFieldItem both read through ViewFields. The query is a select
' list taken from ViewFields, the source view name, and a WHERE clause of three ORed equality
' tests on Action_Key.
Namespace Schema
   Partial Public Class View
      Partial Public Class UserActivityLogDeletedSetList
         Implements IClsDatabaseView, Unique.Utilities.IClsDataDefinition
#Region "Scalar Functions"
#Region "Shared Functions"
#End Region
#End Region
#Region "Properties"
         ''' <summary>
         ''' Each DBField pairs the source view name and its column name from UserActivityLogList.Fn
         ''' with an alias taken from this view's Fields enum and a .NET type. Because the alias is
         ''' the enum name, Fn and ViewFieldItem can find each column by enum member. The method
         ''' stores the new collection in m_DbFields as well as returning it.
         ''' </summary>
         Private Function GetFields() As Unique.Utilities.DBFieldCollection
            Dim vSchema As New UserActivityLogList

            m_DbFields = New Utilities.DBFieldCollection
            With m_DbFields
               .Add(New Utilities.DBField(vSchema.ViewName, vSchema.Fn(UserActivityLogList.Fields.User_Name), View.UserActivityLogDeletedSetList.Fields.User_Name.ToString, GetType(String)))
               .Add(New Utilities.DBField(vSchema.ViewName, vSchema.Fn(UserActivityLogList.Fields.First_Name), View.UserActivityLogDeletedSetList.Fields.First_Name.ToString, GetType(String)))
               .Add(New Utilities.DBField(vSchema.ViewName, vSchema.Fn(UserActivityLogList.Fields.Last_Name), View.UserActivityLogDeletedSetList.Fields.Last_Name.ToString, GetType(String)))
               .Add(New Utilities.DBField(vSchema.ViewName, vSchema.Fn(UserActivityLogList.Fields.Name_Or_Number), View.UserActivityLogDeletedSetList.Fields.Name_Or_Number.ToString, GetType(String)))
               .Add(New Utilities.DBField(vSchema.ViewName, vSchema.Fn(UserActivityLogList.Fields.GUID), View.UserActivityLogDeletedSetList.Fields.GUID.ToString, GetType(Guid)))
               .Add(New Utilities.DBField(vSchema.ViewName, vSchema.Fn(UserActivityLogList.Fields.UserGUID), View.UserActivityLogDeletedSetList.Fields.UserGUID.ToString, GetType(Guid)))
               .Add(New Utilities.DBField(vSchema.ViewName, vSchema.Fn(UserActivityLogList.Fields.Action_Name), View.UserActivityLogDeletedSetList.Fields.Action_Name.ToString, GetType(String)))
               .Add(New Utilities.DBField(vSchema.ViewName, vSchema.Fn(UserActivityLogList.Fields.Action_Key), View.UserActivityLogDeletedSetList.Fields.Action_Key.ToString, GetType(String)))
               .Add(New Utilities.DBField(vSchema.ViewName, vSchema.Fn(UserActivityLogList.Fields.Activity_Date), View.UserActivityLogDeletedSetList.Fields.Activity_Date.ToString, GetType(String)))
               .Add(New Utilities.DBField(vSchema.ViewName, vSchema.Fn(UserActivityLogList.Fields.Source), View.UserActivityLogDeletedSetList.Fields.Source.ToString, GetType(String)))
               .Add(New Utilities.DBField(vSchema.ViewName, vSchema.Fn(UserActivityLogList.Fields.WorkOrderNumber), View.UserActivityLogDeletedSetList.Fields.WorkOrderNumber.ToString, GetType(String)))

               ' Security_Check_Successful is the only Boolean column. GUID and UserGUID are typed
               ' Guid, and every other column is typed String.
               .Add(New Utilities.DBField(vSchema.ViewName, vSchema.Fn(UserActivityLogList.Fields.Security_Check_Successful), View.UserActivityLogDeletedSetList.Fields.Security_Check_Successful.ToString, GetType(Boolean)))
            End With

            Return m_DbFields

         End Function
         ''' <summary>
         ''' The select list comes from ViewFields, so a column added in GetFields appears in the
         ''' query without further changes. The WHERE filter is the only thing that separates this
         ''' view from its source.
         ''' </summary>
         ReadOnly Property CreateViewSelectQueryText(databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
               Dim vSchema As New UserActivityLogList
               Dim asDeletedConstants As New ActionKeyDefinition

               ' A log row appears in the view only when its Action_Key equals one of these three
               ' literals exactly.
               Dim actionDeleteOrderSet As String = "MultilineHuntGroupManagment.DELETE"
               Dim actionDeleteSetMgmt As String = "SetManagement.DELETE"
               Dim ConfiguredSet As String = "ConfiguredSetDevice.DELETE"

               Dim sb As New Text.StringBuilder(1024)

               sb.Append(CreateSelectClause(ViewFields, databaseType))
               sb.Append(FROM)
               sb.Append(vSchema.ViewName)
               sb.Append(WHERE)


               ' Each test is wrapped in parentheses and joined with OR, giving roughly
               ' (Action_Key = 'MultilineHuntGroupManagment.DELETE') OR (… 'SetManagement.DELETE')
               ' OR (… 'ConfiguredSetDevice.DELETE'). The exact spacing comes from the WHERE,
               ' EQUAL and OR constants. A new key needs its own OR block, and the last block must
               ' not end in OR.
               sb.Append("(")
               sb.Append(vSchema.Fn(UserActivityLogList.Fields.Action_Key))
               sb.Append(EQUAL)
               sb.Append("'" & actionDeleteOrderSet & "')")
               sb.Append([OR])

               sb.Append("(")
               sb.Append(vSchema.Fn(UserActivityLogList.Fields.Action_Key))
               sb.Append(EQUAL)
               sb.Append("'" & actionDeleteSetMgmt & "')")
               sb.Append([OR])

               sb.Append("(")
               sb.Append(vSchema.Fn(UserActivityLogList.Fields.Action_Key))
               sb.Append(EQUAL)
               sb.Append("'" & ConfiguredSet & "')")

               Return sb.ToString


            End Get
         End Property
         ''' <summary>
         ''' Returns the SQL name of the field.
         ''' </summary>
         ''' <param name="includeViewName">Forces the view name to be included.  Defaults=False</param>
         ReadOnly Property Fn(ByVal whichField As Fields, Optional includeViewName As Boolean = False) As String
            Get
               ' With includeViewName True, Fields.User_Name gives
               ' UserActivityLogDeletedSetList.User_Name. Otherwise it gives just User_Name.
               If includeViewName = True Then Return "UserActivityLogDeletedSetList." & whichField.ToString Else Return whichField.ToString
            End Get
         End Property
         ReadOnly Property ViewFields As Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
               ' The first read calls GetFields, and later reads return the same cached
               ' collection.
               If m_DbFields Is Nothing Then m_DbFields = GetFields()
               Return m_DbFields
            End Get
         End Property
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
#End Region

      End Class
   End Class
End Namespace
