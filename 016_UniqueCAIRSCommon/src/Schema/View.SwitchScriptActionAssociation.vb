' Describes a view that pairs each switch action with every public switch script of the matching
' switch type, and marks it with the "Switch" action class. GetFields lists three columns, and
' ViewFields caches them in m_DbFields on first use. CreateViewSelectQueryText passes that list to
' CreateSelectClause, then appends the joins and the filter. GUIDRelationship exposes the script
' GUID as a key paired with Script_Name.
Imports Unique.Utilities

Namespace Schema

   Partial Public Class View
      Partial Public Class SwitchScriptActionAssociation
         Implements IClsDatabaseView
         Implements IClsDataDefinition

         Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim Properties As New Meta.DBSchema.MetaSchemaProperties
            Properties.ActionClass.Add("Switch")
            Return Properties
         End Function

         Private Function GetFields() As DBFieldCollection
            Dim sScriptTable As New SwitchScriptMain
            Dim sSwitchAction As New SwitchAction

            ' Unlike the other views here, this list is built in a local and only ViewFields
            ' stores it, so calling GetFields directly leaves the cache untouched.
            Dim dbCol As New DBFieldCollection
            'add the switch script name
            dbCol.Add(New DBField(sScriptTable.TableName, sScriptTable.Fn(SwitchScriptMain.Fields.GUID, False), SwitchScriptActionAssociation.Fields.GUID.ToString, GetType(Guid)))
            dbCol.Add(New DBField(sScriptTable.TableName, sScriptTable.Fn(SwitchScriptMain.Fields.Script_Name, False), SwitchScriptActionAssociation.Fields.Script_Name.ToString, GetType(String)))
            ' The action's GUID is exposed as SwitchActionGUID, so the two GUID columns in the
            ' view have distinct names.
            dbCol.Add(New DBField(sSwitchAction.TableName, sSwitchAction.Fn(SwitchAction.Fields.GUID, False), SwitchScriptActionAssociation.Fields.SwitchActionGUID.ToString, GetType(Guid)))

            Return dbCol

         End Function

         Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
               Dim builder As New System.Text.StringBuilder(1024)
               builder.Append(CreateSelectClause(ViewFields, databaseType))


               builder.Append(FROM)
               Dim switchTable As New Switch
               Dim scriptMain As New SwitchScriptMain
               Dim actionTable As New SwitchAction

               ' Scripts are tied to actions only by the switch's Switch_Type equalling the
               ' script's SwitchType, not by a key. For example, an action on a switch of type 3,
               ' with two public scripts of type 3, yields two rows.
               builder.Append(actionTable.TableName & INNERJOIN & switchTable.TableName & [ON] & actionTable.Fn(SwitchAction.Fields.SwitchGUID))
               builder.Append(EQUAL & switchTable.Fn(Switch.Fields.GUID, True) & INNERJOIN & scriptMain.TableName & [ON])
               builder.Append(switchTable.Fn(Switch.Fields.Switch_Type) & EQUAL & scriptMain.Fn(SwitchScriptMain.Fields.SwitchType))
               builder.Append(WHERE & scriptMain.Fn(SwitchScriptMain.Fields.IsPublic, False) & " = 1")

               Return builder.ToString
            End Get
         End Property

         Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
               ' With includeViewName True, Fields.GUID gives
               ' "SwitchScriptActionAssociation.GUID"; otherwise it gives just "GUID".
               If includeViewName Then
                  Return ("SwitchScriptActionAssociation." & whichField.ToString)
               Else
                  Return whichField.ToString
               End If
            End Get
         End Property

         Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
               If m_DbFields Is Nothing Then m_DbFields = GetFields()
               Return m_DbFields
            End Get
         End Property

         Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
               If IsNothing(m_DbFields) Then m_DbFields = ViewFields
               Return m_DbFields.Item(whichField.ToString)
            End Get
         End Property

         Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
               Return ViewNameShared
            End Get
         End Property

         Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
            ' The instance only supplies the view to the relationship, which takes GUID as the key
            ' column and Script_Name as its sole related column.
            Dim dummy As New View.SwitchScriptActionAssociation
            Return New DBField.SchemaRelationship(dummy, View.SwitchScriptActionAssociation.Fields.GUID.ToString, New String() {View.SwitchScriptActionAssociation.Fields.Script_Name.ToString})
         End Function

      End Class
   End Class
End Namespace
