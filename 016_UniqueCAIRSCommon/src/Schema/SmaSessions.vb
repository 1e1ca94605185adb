' Defines the columns of a sessions view: three Guid columns taken from the SMALogging table, two
' of them carrying relationships to the switch and user lookups, plus two string columns that
' belong to the view itself. GetFields stores the collection in m_DbFields as well as returning
' it, and ViewName comes from ViewNameShared.
Imports System
Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Classes

Namespace Schema
Partial Public Class View

    Partial Public Class SmaSessions
        Implements IClsDatabaseView
        Implements IClsDataDefinition

        Private Function GetFields() As DBFieldCollection
            Dim sma As New SMALogging

            m_DbFields = New DBFieldCollection

            m_DbFields.Add(New DBField(sma.TableName, sma.Fn(SMALogging.Fields.SessionID), Fields.SessionID.ToString, GetType(Guid)))
            m_DbFields.Add(New DBField(sma.TableName, sma.Fn(SMALogging.Fields.SwitchGUID), Fields.SwitchGUID.ToString, GetType(Guid), Switch.SwitchGUIDRelationship()))
            m_DbFields.Add(New DBField(sma.TableName, sma.Fn(SMALogging.Fields.UserGUID), Fields.UserGUID.ToString, GetType(Guid), UserLookup.GUIDRelationship(Nothing)))
            ' Date and StartTime name the view rather than SMALogging as their source, and are
            ' declared as non-nullable 10-character strings.
            m_DbFields.Add(New DBField(ViewName, Fields.Date.ToString, True, GetType(String), 10, DbFieldDefault.NotNullable))
            m_DbFields.Add(New DBField(ViewName, Fields.StartTime.ToString, True, GetType(String), 10, DbFieldDefault.NotNullable))
            Return m_DbFields
        End Function

        Public ReadOnly Property ViewName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property
    End Class
End Class
End Namespace
