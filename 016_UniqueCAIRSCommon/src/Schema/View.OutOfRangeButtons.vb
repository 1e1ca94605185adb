' Defines a view listing the GUID of each set button whose number falls outside the range
' MinAndMaxBtnNumberPerSetPerSwitch gives for its set's type and switch. GetFields supplies the
' single SetButtonGUID column, and ViewFields caches it. CreateViewSelectQueryText puts that
' column in the select clause, then adds the joins and the range test. DependentViews names the
' min/max view because this query reads from it.
Option Strict On
Option Explicit On

Imports System.Text
Imports Unique.Utilities


Namespace Schema
Partial Public Class View

    Partial Public Class OutOfRangeButtons : Implements IClsDatabaseView, IClsDependentViews

        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim s As New Meta.DBSchema.MetaSchemaProperties
            s.ActionClass.Add("SetManagement")
            Return s
        End Function

        Private Function GetFields() As DBFieldCollection

            ' The one column copies SetButton's GUID under the view name SetButtonGUID, typed
            ' Guid.
            Dim clsSetButton As New SetButton

            Dim ff As New DBFieldCollection
            ff.Add(New DBField(clsSetButton.TableName,
                               clsSetButton.Fn(SetButton.Fields.GUID),
                               Fields.SetButtonGUID.ToString, GetType(Guid)))

            Return ff

        End Function

        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get

                Dim clsSetButton As New SetButton
                Dim clsSetMain As New SetMain
                Dim clsMinMax As New View.MinAndMaxBtnNumberPerSetPerSwitch

                Dim sb As New System.Text.StringBuilder(1024)

                sb.Append(CreateSelectClause(ViewFields, databaseType))

                ' SetButton joins SetMain by SetGUID, and SetMain joins the min/max view on both
                ' SetTypeGUID = GUID and SwitchGUID = SwitchGUID. Because these are inner joins, a
                ' set whose type and switch have no min/max row is never reported.
                sb.Append(FROM)
                sb.Append(clsSetButton.TableName & INNERJOIN & clsSetMain.TableName & [ON] & clsSetButton.Fn(SetButton.Fields.SetGUID, True) & EQUAL)
                sb.Append(clsSetMain.Fn(SetMain.Fields.GUID, True) & INNERJOIN & clsMinMax.ViewName & [ON] & clsSetMain.Fn(SetMain.Fields.SetTypeGUID, True))
                sb.Append(EQUAL & clsMinMax.Fn(View.MinAndMaxBtnNumberPerSetPerSwitch.Fields.GUID, True) & [AND] & clsSetMain.Fn(SetMain.Fields.SwitchGUID, True))
                ' A button is listed only when strictly outside the range: with Min 1 and Max 10,
                ' numbers 0 and 11 appear but 1 and 10 do not. A NULL Button_Number passes neither
                ' comparison and is not listed.
                sb.Append(EQUAL & clsMinMax.Fn(View.MinAndMaxBtnNumberPerSetPerSwitch.Fields.SwitchGUID, True) & " WHERE (" & clsSetButton.Fn(SetButton.Fields.Button_Number, True))
                sb.Append("<" & clsMinMax.Fn(View.MinAndMaxBtnNumberPerSetPerSwitch.Fields.MinBtnNumber, True) & [OR] & clsSetButton.Fn(SetButton.Fields.Button_Number, True) & ">")
                sb.Append(clsMinMax.Fn(View.MinAndMaxBtnNumberPerSetPerSwitch.Fields.MaxBtnNumber, True) & ")")

                Return sb.ToString

            End Get
        End Property

        ''' <summary>
        ''' Uses a literal prefix; Fn(Fields.SetButtonGUID, True) gives
        ''' "OutOfRangeButtons.SetButtonGUID".
        ''' </summary>
        Public ReadOnly Property Fn _
            (whichField As Fields _
             , Optional includeViewName As Boolean = False) As String

            Get
                If includeViewName Then
                    Return "OutOfRangeButtons" & "." & whichField.ToString
                Else
                    Return whichField.ToString
                End If
            End Get

        End Property

        Public ReadOnly Property ViewFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If IsNothing(m_DbFields) Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Public ReadOnly Property ViewFieldItem(whichField As Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                Return m_DbFields(whichField.ToString)
            End Get
        End Property

        Public ReadOnly Property ViewName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

        ''' <summary>
        ''' Reported because the query joins this view.
        ''' </summary>
        Public Function DependentViews() As List(Of IClsDatabaseView) Implements IClsDependentViews.DependentViews
            Dim lst As New List(Of IClsDatabaseView)
            lst.Add(New View.MinAndMaxBtnNumberPerSetPerSwitch)
            Return lst
        End Function
        Public Enum Fields
            SetButtonGUID
        End Enum
    End Class

End Class
End Namespace
