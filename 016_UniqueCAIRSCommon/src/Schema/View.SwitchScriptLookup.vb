' Defines the columns and SELECT text of a lookup view with one row per parameter of each public
' switch script. Each row carries the script's category, type, table, row state and add-at-end
' flag beside the parameter's table, field and change flags. ViewFields builds the ten-column list
' once through GetFields and caches it in m_DbFields, which ViewFieldItem and
' CreateViewSelectQueryText then read. GetMetaProperties marks the view with the "Switch" action
' class.
Option Explicit On
Option Infer Off

Imports Unique.Utilities

Namespace Schema

   Partial Public Class View
      Partial Public Class SwitchScriptLookup
         Implements IClsDatabaseView
         Implements IClsDataDefinition

         Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim Properties As New Meta.DBSchema.MetaSchemaProperties
            Properties.ActionClass.Add("Switch")
            Return Properties
         End Function

         Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
               Return ViewNameShared
            End Get
         End Property

         Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
               Dim scriptMain As New SwitchScriptMain
               Dim parameter As New SwitchScriptParameter

               Dim field As DBField
               Dim addComma As Boolean

               Dim builder As New System.Text.StringBuilder(1500)
               builder.Append("SELECT ")

               ' The first field is written without a comma and each later one is prefixed by one,
               ' giving a single comma-separated select list.
               For Each field In ViewFields
                  If addComma Then
                     builder.Append(",")
                  End If
                  builder.Append(field.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                  addComma = True
               Next

               ' The inner join drops any public script that has no parameters. A script with
               ' three parameters appears on three rows, with its own columns repeated.
               builder.Append(FROM)
               builder.Append(scriptMain.TableName)
               builder.Append(INNERJOIN)
               builder.Append(parameter.TableName)
               builder.Append([ON])
               builder.Append(scriptMain.Fn(SwitchScriptMain.Fields.GUID))
               builder.Append("=")
               builder.Append(parameter.Fn(SwitchScriptParameter.Fields.ScriptGUID))
               builder.Append(WHERE & scriptMain.Fn(SwitchScriptMain.Fields.IsPublic) & " = 'True'")

               Return builder.ToString
            End Get
         End Property

         ''' <summary>
         ''' Returns only the enum name, e.g. Fields.RowState gives "RowState".
         ''' </summary>
         Public ReadOnly Property Fn(ByVal whichField As Fields) As String
            Get
               Return whichField.ToString
            End Get
         End Property

         Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
               ' Built on first read and reused after that; GetFields also sets m_DbFields itself,
               ' so this assignment stores the same collection.
               If m_DbFields Is Nothing Then m_DbFields = GetFields()
               Return m_DbFields
            End Get
         End Property
         Private Function GetFields() As DBFieldCollection
            Dim scriptMain As New SwitchScriptMain
            Dim parameter As New SwitchScriptParameter

            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(scriptMain.TableName, scriptMain.Fn(SwitchScriptMain.Fields.GUID, False), SwitchScriptLookup.Fields.GUID.ToString, GetType(Guid)))
            m_DbFields.Add(New DBField(scriptMain.TableName, scriptMain.Fn(SwitchScriptMain.Fields.SetCategory, False), SwitchScriptLookup.Fields.SetCategory.ToString, GetType(Integer)))
            m_DbFields.Add(New DBField(scriptMain.TableName, scriptMain.Fn(SwitchScriptMain.Fields.SwitchType, False), SwitchScriptLookup.Fields.SwitchType.ToString, GetType(Integer)))
            ' Both tables have a RelatedCAIRSTable column, so the script's copy is exposed as
            ' ScriptTable and the parameter's copy keeps the name RelatedCAIRSTable.
            m_DbFields.Add(New DBField(scriptMain.TableName, scriptMain.Fn(SwitchScriptMain.Fields.RelatedCAIRSTable, False), SwitchScriptLookup.Fields.ScriptTable.ToString, GetType(String)))
            m_DbFields.Add(New DBField(parameter.TableName, parameter.Fn(SwitchScriptParameter.Fields.RelatedCAIRSTable, False), SwitchScriptLookup.Fields.RelatedCAIRSTable.ToString, GetType(String)))
            m_DbFields.Add(New DBField(parameter.TableName, parameter.Fn(SwitchScriptParameter.Fields.RelatedCAIRSField, False), SwitchScriptLookup.Fields.RelatedCAIRSField.ToString, GetType(String)))
            m_DbFields.Add(New DBField(parameter.TableName, parameter.Fn(SwitchScriptParameter.Fields.Ignore_On_Change, False), SwitchScriptLookup.Fields.Ignore_On_Changes.ToString, GetType(Boolean)))
            m_DbFields.Add(New DBField(scriptMain.TableName, scriptMain.Fn(SwitchScriptMain.Fields.DataRowState, False), SwitchScriptLookup.Fields.RowState.ToString, GetType(String)))
            ' Unlike its neighbours, this entry adds the field that the parameter table definition
            ' returns for Needs_Original_Value, together with the view column name, instead of
            ' building a new DBField.
            m_DbFields.Add(parameter(SwitchScriptParameter.Fields.Needs_Original_Value), SwitchScriptLookup.Fields.Needs_Original_Value.ToString)
            m_DbFields.Add(New DBField(scriptMain.TableName, scriptMain.Fn(SwitchScriptMain.Fields.AddAtEnd, False), SwitchScriptLookup.Fields.AddAtEnd.ToString, GetType(Boolean)))
            Return m_DbFields
         End Function

         Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
               ' Lookups use the enum name, which is the same string each GetFields entry gives as
               ' its view column name, e.g. Fields.AddAtEnd is found as "AddAtEnd".
               If IsNothing(m_DbFields) Then m_DbFields = ViewFields
               Return m_DbFields.Item(whichField.ToString)
            End Get
         End Property

      End Class
   End Class
End Namespace
