Imports Unique.Utilities

Namespace Schema

   Partial Public Class View
      Partial Public Class SwitchScriptAssociation
         Implements IClsDatabaseView
         Implements IClsDataDefinition

         Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim Properties As New Meta.DBSchema.MetaSchemaProperties
            Properties.ActionClass.Add("Switch")
            Return Properties
         End Function

         ''' <summary>
         ''' Lists public scripts that have both a related table and a row state, together with
         ''' their association details and an IsAssigned count.
         ''' </summary>
         Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
               Dim scriptTable As New SwitchScriptMain
               Dim script As New SwitchScriptTableAssoc

               'The SwitchScriptTableAssoc table is the list of scripts that have been assigned as part of the request 

               Dim field As DBField
               Dim addComma As Boolean

               Dim builder As New System.Text.StringBuilder(1500)
               builder.Append("SELECT ")

               ' IsAssigned must stay the last field in GetFields, because its turn in this loop
               ' only writes the comma that precedes the count subquery. If it came earlier, the
               ' next field would add a second comma. If it came first, no comma would separate
               ' the subquery.
               For Each field In ViewFields
                  If addComma Then
                     builder.Append(",")
                  End If
                  If field.NameInView <> Fields.IsAssigned.ToString Then
                     builder.Append(field.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                     addComma = True
                  End If
               Next


               'Adding an evaluation to the select list to determine if this script has been assigned in the request yet
               '(SELECT COUNT(*) FROM SwitchScriptTableAssoc WHERE SwitchScriptTableAssoc.ScriptGUID = SwitchScriptMain.GUID) as IsAssigned

               builder.Append(" (SELECT COUNT(*) FROM ")
               builder.Append(script.TableName)
               builder.Append(WHERE)
               ' Correlated on the outer script row: 0 when the script has no association rows,
               ' and more than 1 when it has several.
               builder.Append(scriptTable.Fn(SwitchScriptMain.Fields.GUID, True))
               builder.Append("=")
               builder.Append(script.Fn(SwitchScriptTableAssoc.Fields.ScriptGUID, True))
               ' The alias must match the "IsAssigned" name given to the last field in GetFields.
               ' That field has no real column and is only filled by this subquery.
               builder.Append(") as IsAssigned")

               builder.Append(FROM)
               builder.Append(scriptTable.TableName)
               ' The left outer join keeps scripts with no association row, leaving
               ' ScriptAssocGUID, WorkOrderRunTime and RunFromWorkCenterGUID null. A script with
               ' two association rows appears twice.
               builder.Append(" LEFT OUTER JOIN ")
               builder.Append(script.TableName)
               builder.Append([ON])
               builder.Append(scriptTable.Fn(SwitchScriptMain.Fields.GUID, True))
               builder.Append("=")
               builder.Append(script.Fn(SwitchScriptTableAssoc.Fields.ScriptGUID, True))


               ' Scripts whose public flag is 0 are left out, as are rows where RelatedCAIRSTable
               ' or DataRowState is null.
               builder.Append(WHERE)
               builder.Append(scriptTable.Fn(SwitchScriptMain.Fields.IsPublic, False))
               builder.Append("<> 0 AND ")

               builder.Append(" NOT ")
               builder.Append(scriptTable.Fn(SwitchScriptMain.Fields.RelatedCAIRSTable))
               builder.Append(" IS NULL ")

               builder.Append([AND])

               builder.Append(" NOT ")
               builder.Append(scriptTable.Fn(SwitchScriptMain.Fields.DataRowState))
               builder.Append(" IS NULL ")

               'Deciding to not do a filter by "parent table" here.  Instead supposed to test parent type of script
               'record from the VB code. This way can test if there are any script records at all that are for the 
               'parent table.

               Return builder.ToString
            End Get
         End Property

         Public ReadOnly Property Fn(ByVal whichField As Fields) As String
            Get
               Return whichField.ToString
            End Get
         End Property

         Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
               ' Built once on first access and reused afterwards.
               If m_DbFields Is Nothing Then m_DbFields = GetFields()
               Return m_DbFields
            End Get
         End Property
         Private Function GetFields() As DBFieldCollection
            Dim scriptMain As New SwitchScriptMain
            Dim scriptTable As New SwitchScriptTableAssoc
            ' Used only to read this view's own name as the table of the IsAssigned field, which
            ' has no source table.
            Dim switchTable As New SwitchScriptAssociation

            m_DbFields = New DBFieldCollection
            'the script GUID
            m_DbFields.Add(New DBField(scriptMain.TableName, scriptMain.Fn(SwitchScriptMain.Fields.GUID, False), SwitchScriptAssociation.Fields.GUID.ToString, GetType(Guid)))
            'the script association GUID
            m_DbFields.Add(New DBField(scriptTable.TableName, scriptTable.Fn(SwitchScriptTableAssoc.Fields.GUID, False), SwitchScriptAssociation.Fields.ScriptAssocGUID.ToString, GetType(Guid)))
            'the SwitchType
            m_DbFields.Add(New DBField(scriptMain.TableName, scriptMain.Fn(SwitchScriptMain.Fields.SwitchType, False), SwitchScriptAssociation.Fields.SwitchType.ToString, GetType(Byte)))
            'Script_Category is the grouping that is displayed to the adviser for the subset of scripts available
            m_DbFields.Add(New DBField(scriptMain.TableName, scriptMain.Fn(SwitchScriptMain.Fields.Script_Category, False), SwitchScriptAssociation.Fields.Script_Category.ToString, GetType(String)))
            'Script_Name is displayed to the adviser
            m_DbFields.Add(New DBField(scriptMain.TableName, scriptMain.Fn(SwitchScriptMain.Fields.Script_Name, False), SwitchScriptAssociation.Fields.Script_Name.ToString, GetType(String)))
            'work order runtime
            m_DbFields.Add(New DBField(scriptTable.TableName, scriptTable.Fn(SwitchScriptTableAssoc.Fields.WorkOrderRuntime, False), SwitchScriptAssociation.Fields.WorkOrderRunTime.ToString, GetType(Byte)))
            'run from work center
            m_DbFields.Add(New DBField(scriptTable.TableName, scriptTable.Fn(SwitchScriptTableAssoc.Fields.RunFromWorkCenterGUID, False), SwitchScriptAssociation.Fields.RunFromWorkCenterGUID.ToString, GetType(Guid)))

            'used in a subsequent join to indicate if the script has been associated with the request as either a "workorder runtime" script
            'or a "pre: or post: update script".  If this is populated, then this script has been associated
            'the assigned script's run order and the record it is assigned to
            m_DbFields.Add(New DBField(scriptTable.TableName, scriptTable.Fn(SwitchScriptTableAssoc.Fields.ExecOrder, False), SwitchScriptAssociation.Fields.ExecOrder.ToString, GetType(Byte)))
            m_DbFields.Add(New DBField(scriptTable.TableName, scriptTable.Fn(SwitchScriptTableAssoc.Fields.TableKeyValue, False), SwitchScriptAssociation.Fields.KeyValue.ToString, GetType(Guid)))

            m_DbFields.Add(New DBField(switchTable.ViewName, "IsAssigned", SwitchScriptAssociation.Fields.IsAssigned.ToString, GetType(Boolean)))
            Return m_DbFields

         End Function

         Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
               If IsNothing(m_DbFields) Then m_DbFields = ViewFields
               ' Keys are the Fields enum names, since each field's view name comes from the
               ' matching Fields member.
               Return m_DbFields.Item(whichField.ToString)
            End Get
         End Property

         Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
               Return ViewNameShared
            End Get
         End Property

          Public Enum Fields
              IsAssigned
              GUID
              ScriptAssocGUID
              SwitchType
              Script_Category
              Script_Name
              WorkOrderRunTime
              RunFromWorkCenterGUID
              ExecOrder
              KeyValue
          End Enum
      End Class
   End Class
End Namespace
