' Builds the SELECT text for a view that returns each work order related record at its latest
' component activity date, together with its action name and key and any stored model state hash
' and size. GetFields defines the columns, each pairing a source table or view column with an
' alias taken from the Fields enum, and ViewFields caches that list in m_DbFields on first
' request. CreateViewSelectQueryText feeds that cached list into the shared select clause builder
' and then appends the joins, so the sources named in GetFields and the sources joined here must
' agree.
Option Explicit On
Option Strict On
Namespace Schema
Partial Public Class View
    Partial Public Class WorkOrderCompLastActionView
        Implements IClsDatabaseView, Utilities.IClsDataDefinition

        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
            Dim retval As New Unique.Meta.DBSchema.MetaSchemaProperties
            retval.ActionClass.Add("WorkOrder")
            Return retval
        End Function


        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String _
 Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim orderrel As New WorkOrderRelatedRecords
                Dim lastact As New View.WorkOrderLastComponentActivityDate
                Dim hash As New WorkOrderRelatedModelStates
                Dim actionkey As New ActionKeyDefinition
                Dim qryText As New System.Text.StringBuilder(1500)
                ' The column list is the same one ViewFieldItem and the metadata interfaces see
                ' through ViewFields, so adding a field in GetFields changes this SELECT too.
                qryText.Append(View.CreateSelectClause(ViewFields, databaseType))
                qryText.Append(FROM)
                qryText.Append(orderrel.TableName)
                qryText.Append(INNERJOIN)
                qryText.Append(actionkey.TableName)
                qryText.Append([ON])
                qryText.Append(orderrel.Fn(WorkOrderRelatedRecords.Fields.ActionKeyGUID, True))
                qryText.Append("=")
                qryText.Append(actionkey.Fn(ActionKeyDefinition.Fields.GUID, True))
                qryText.Append(INNERJOIN)
                ' The last activity source is a view, so each of its columns is qualified by
                ' appending the view name and a dot before the column name.
                qryText.Append(lastact.ViewName)
                qryText.Append([ON])
                qryText.Append(orderrel.Fn(WorkOrderRelatedRecords.Fields.OrderGUID, True))
                qryText.Append("=")
                qryText.Append(lastact.ViewName)
                qryText.Append(".")
                qryText.Append(lastact.Fn(View.WorkOrderLastComponentActivityDate.Fields.OrderGUID))
                qryText.Append([AND])
                qryText.Append(orderrel.Fn(WorkOrderRelatedRecords.Fields.RecordGUID, True))
                qryText.Append("=")
                qryText.Append(lastact.ViewName)
                qryText.Append(".")
                qryText.Append(lastact.Fn(View.WorkOrderLastComponentActivityDate.Fields.RecordGUID))
                ' Matching the activity date to the view's Last_Activity keeps only the latest row
                ' per order and record; if two rows share that same latest date, both are
                ' returned.
                qryText.Append([AND])
                qryText.Append(orderrel.Fn(WorkOrderRelatedRecords.Fields.ActivityDate, True))
                qryText.Append("=")
                qryText.Append(lastact.ViewName)
                qryText.Append(".")
                qryText.Append(lastact.Fn(View.WorkOrderLastComponentActivityDate.Fields.Last_Activity))

                ' The outer join keeps records with no stored model state, returning null for
                ' ModelState_Hash and ModelState_Size.
                qryText.Append(" LEFT OUTER JOIN ")
                qryText.Append(hash.TableName)
                qryText.Append([ON])
                qryText.Append(orderrel.Fn(WorkOrderRelatedRecords.Fields.GUID, True))
                qryText.Append("=")
                qryText.Append(hash.Fn(WorkOrderRelatedModelStates.Fields.RelatedRecordGUID, True))
                Return qryText.ToString
            End Get
        End Property

        Public ReadOnly Property Fn(ByVal whichField As Fields) As String
            Get
                ' Returns the bare enum name with no view prefix, e.g. Fields.Action_Key gives
                ' Action_Key.
                Return whichField.ToString
            End Get
        End Property
         
        ''' <summary>
        ''' Each entry gives the source table or view, the source column, the alias from the Fields
        ''' enum and the .NET type of the value. The list is stored in m_DbFields as it is built, so
        ''' ViewFields and ViewFieldItem reuse it afterwards.
        ''' </summary>
        Private Function GetFields() As Utilities.DBFieldCollection
            Dim orderrel As New WorkOrderRelatedRecords
            Dim lastact As New View.WorkOrderLastComponentActivityDate
            Dim hash As New WorkOrderRelatedModelStates
            Dim actionkey As New ActionKeyDefinition
            m_DbFields = New Utilities.DBFieldCollection
            m_DbFields.Add(New Utilities.DBField(orderrel.TableName, orderrel.Fn(WorkOrderRelatedRecords.Fields.OrderGUID), Fields.OrderGUID.ToString, GetType(Guid)))
            m_DbFields.Add(New Utilities.DBField(orderrel.TableName, orderrel.Fn(WorkOrderRelatedRecords.Fields.RecordGUID), Fields.RecordGUID.ToString, GetType(Guid)))
            m_DbFields.Add(New Utilities.DBField(orderrel.TableName, orderrel.Fn(WorkOrderRelatedRecords.Fields.ComponentType), Fields.ComponentType.ToString, GetType(Byte)))
            ' The view's Last_Activity column is exposed under the alias Activity_Date.
            m_DbFields.Add(New Utilities.DBField(lastact.ViewName, lastact.Fn(WorkOrderLastComponentActivityDate.Fields.Last_Activity), Fields.Activity_Date.ToString, GetType(Date)))
            m_DbFields.Add(New Utilities.DBField(actionkey.TableName, actionkey.Fn(ActionKeyDefinition.Fields.Action_Name), Fields.Action_Name.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(actionkey.TableName, actionkey.Fn(ActionKeyDefinition.Fields.Action_Key), Fields.Action_Key.ToString, GetType(String)))
            m_DbFields.Add(New Utilities.DBField(hash.TableName, hash.Fn(WorkOrderRelatedModelStates.Fields.ModelStateHash), Fields.ModelState_Hash.ToString, GetType(SqlTypes.SqlBinary)))
            m_DbFields.Add(New Utilities.DBField(hash.TableName, hash.Fn(WorkOrderRelatedModelStates.Fields.ModelStateSize), Fields.ModelState_Size.ToString, GetType(Integer)))
            m_DbFields.Add(New Utilities.DBField(orderrel.TableName, orderrel.Fn(WorkOrderRelatedRecords.Fields.GUID), Fields.GUID.ToString, GetType(Guid)))
            m_DbFields.Add(New Utilities.DBField(orderrel.TableName, orderrel.Fn(WorkOrderRelatedRecords.Fields.AltGUID), Fields.AltGUID.ToString, GetType(Guid)))

            Return m_DbFields
        End Function

        Public ReadOnly Property ViewFields As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Looks a column up by the enum member's name, which is the alias given in GetFields;
        ''' going through ViewFields first builds the list if it has not been built yet.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As Utilities.DBField
            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = ViewFields
                End If
                Return m_DbFields.Item(whichField.ToString)
            End Get
        End Property
       
        Public ReadOnly Property ViewName As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

        ''' <summary>
        ''' Member names serve as column aliases through ToString, so renaming a member renames the
        ''' view column it maps to.
        ''' </summary>
        Public Enum Fields
            OrderGUID
            RecordGUID
            ComponentType
            Activity_Date
            Action_Name
            Action_Key
            ModelState_Hash
            ModelState_Size
            GUID
            AltGUID
            ActivityGUID
        End Enum
    End Class
End Class
End Namespace
