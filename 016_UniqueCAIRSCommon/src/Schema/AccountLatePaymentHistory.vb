' Defines a view that inner-joins LatePaymentActionHistory to LatePaymentActions on the history
' row's LatePaymentActionGUID, exposing the history columns plus six columns describing the
' action. GetFields starts from the history table's DBFields and appends the action columns under
' AdditionalFields names. ViewFields caches that list in m_DbFields, and CreateViewSelectQueryText
' reads it for the select clause. History columns are reached through Fn and ViewFieldItem, keyed
' by LatePaymentActionHistory.Fields. Appended columns use FnAdditional and
' AdditionalViewFieldItem, keyed by AdditionalFields. All four read the same collection by name.
Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Imports System.Text
Namespace Schema
Partial Public Class View

    'Define a view that joins the late payment action history with LatePaymentActions to add more fields
    Partial Public Class AccountLatePaymentHistory
        Implements IClsDatabaseView
        Implements IClsDataDefinition


        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim props = New MetaSchemaProperties
            props.ActionClass.Add("BillingAccount")
            props.ActionClass.Add("BilledAssignmentAccount")
            Return props
        End Function

        ''' <summary>
        ''' Returns the sql select query text for creating the view 
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim t_LPA As New LatePaymentActions
                Dim t_HIST As New LatePaymentActionHistory
                Dim strSql As New System.Text.StringBuilder(1024)

                strSql.Append(CreateSelectClause(Me.ViewFields, databaseType))
                strSql.Append(FROM)
                ' Inner join: a history row whose LatePaymentActionGUID matches no
                ' LatePaymentActions.GUID does not appear in the view.
                strSql.Append(ADOMod.SQLInnerJoin(t_HIST.TableName, t_HIST.Fn(LatePaymentActionHistory.Fields.LatePaymentActionGUID), t_LPA.TableName, t_LPA.Fn(LatePaymentActions.Fields.GUID), True, Nothing, False))
                Return strSql.ToString()
            End Get
        End Property


        ''' <summary>
        ''' Reads the same cached collection as ViewFieldItem but is keyed by AdditionalFields, so
        ''' AdditionalFields.Action looks up the column named "Action" added in GetFields.
        ''' </summary>
        Public ReadOnly Property AdditionalViewFieldItem(whichField As AccountLatePaymentHistory.AdditionalFields) As DBField

            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = Me.ViewFields
                End If
                Return m_DbFields.Item(whichField.ToString())
            End Get

        End Property

        ''' <summary>
        ''' Returns the filed name for the given field.  This syntax depends on the data provider and server. 
        ''' </summary>
        ''' <param name="whichfield"></param>
        ''' <param name="includeViewName"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property FnAdditional(whichfield As AccountLatePaymentHistory.AdditionalFields, Optional ByVal includeViewName As Boolean = False) As String

            Get
                ' Example: FnAdditional(AdditionalFields.Description, True) gives
                ' "AccountLatePaymentHistory.Description"; without the flag it gives
                ' "Description".
                If includeViewName Then
                    Return "AccountLatePaymentHistory." & whichfield.ToString
                Else
                    Return whichfield.ToString
                End If
            End Get

        End Property

        ''' <summary>
        ''' Returns the filed name for the given field.  This syntax depends on the data provider and server. 
        ''' </summary>
        ''' <param name="whichField"></param>
        ''' <param name="includeViewName"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property Fn(whichField As Schema.LatePaymentActionHistory.Fields, Optional ByVal includeViewName As Boolean = False) As String

            Get
                ' Takes the history table's field enum, since history columns keep their own names
                ' in this view: Fn(LatePaymentActionHistory.Fields.Action_Date, True) gives
                ' "AccountLatePaymentHistory.Action_Date".
                If includeViewName Then
                    Return "AccountLatePaymentHistory." & whichField.ToString
                Else
                    Return whichField.ToString
                End If
            End Get

        End Property

        Private Function GetFields() As DBFieldCollection
            Dim t_LPA As New LatePaymentActions
            Dim t_HIST As New LatePaymentActionHistory

            ' The history table's collection is the starting point, so its columns come first
            ' under their own names. Keep AdditionalFields names distinct from
            ' LatePaymentActionHistory field names, since both sets are looked up by name in this
            ' one collection.
            m_DbFields = t_HIST.DBFields

            ' Each LatePaymentActions column is added under its AdditionalFields name, which is
            ' also the key AdditionalViewFieldItem and FnAdditional use.
            m_DbFields.Add(t_LPA(LatePaymentActions.Fields.Days_Past_Due), AccountLatePaymentHistory.AdditionalFields.Days_Past_Due.ToString())
            m_DbFields.Add(t_LPA(LatePaymentActions.Fields.Action), AccountLatePaymentHistory.AdditionalFields.Action.ToString())
            m_DbFields.Add(t_LPA(LatePaymentActions.Fields.NoticeTemplateGUID), AccountLatePaymentHistory.AdditionalFields.NoticeTemplateGUID.ToString())
            m_DbFields.Add(t_LPA(LatePaymentActions.Fields.CommanderNoticeGUID), AccountLatePaymentHistory.AdditionalFields.CommanderNoticeGUID.ToString())
            m_DbFields.Add(t_LPA(LatePaymentActions.Fields.WorkFlowGUID), AccountLatePaymentHistory.AdditionalFields.WorkFlowGUID.ToString())
            m_DbFields.Add(t_LPA(LatePaymentActions.Fields.Description), AccountLatePaymentHistory.AdditionalFields.Description.ToString())
            Return m_DbFields
        End Function

        ''' <summary>
        ''' GetFields runs on the first read only; later reads, including those from ViewFieldItem
        ''' and AdditionalViewFieldItem, return the cached m_DbFields.
        ''' </summary>
        Public ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        Public ReadOnly Property ViewFieldItem(ByVal whichField As LatePaymentActionHistory.Fields) As Utilities.DBField
            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = Me.ViewFields
                End If
                Return m_DbFields.Item(whichField.ToString())
            End Get
        End Property
        Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property
    End Class
End Class
End Namespace
