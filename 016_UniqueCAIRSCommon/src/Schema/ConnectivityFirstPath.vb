Imports Unique.Utilities
Namespace Schema
Partial Public Class View
    ''' <summary>
    ''' View of all cable paths showing the lowest position for the FROM (primary) connection. This is useful for obtaining the primary primary connection for cable pair paths, but is equivalent to joining the ConnectivityMinimumPosition view with the ConnectionPath view in all other instances.
    ''' </summary>
    ''' <quavanor date="11/1/2017">SC-34878</quavanor>
    Partial Public Class ConnectivityFirstPath
        Implements IClsDatabaseView
        Implements IClsDataDefinition
        ''' <summary> Builds and returns the per table field collection. </summary>
        Private Function GetFields() As DBFieldCollection
            Dim _CIO As New ConnectivityMinimumPosition
            Dim _CNG As New ConnectionGroup
            Dim _CPATH As New ConnectionPath
            ' Each call replaces the cached collection as well as returning it.
            m_DbFields = New DBFieldCollection
            ' The GUID comes from the ConnectivityMinimumPosition view. The connection name and
            ' path number come from the ConnectionGroup and ConnectionPath tables.
            m_DbFields.Add(New DBField(_CIO.ViewName, _CIO.Fn(ConnectivityMinimumPosition.Fields.GUID) _
                                 , Fields.GUID.ToString(), GetType(Guid)))
            m_DbFields.Add(New DBField(_CNG.TableName, _CNG.Fn(ConnectionGroup.Fields.Connection_Name) _
                                 , Fields.First_Connection_Name.ToString(), GetType(String)))
            m_DbFields.Add(New DBField(_CPath.TableName, _CPath.Fn(ConnectionPath.Fields.Path_Number) _
                                 , Fields.First_Path_Number.ToString(), GetType(Integer)))
            Return m_DbFields
        End Function

        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = ViewFields
                End If
                ' The lookup uses the enum member's name, which is the name GetFields gives each
                ' field, so a Fields member and its field must keep the same name.
                Return m_DbFields.Item(whichField.ToString)
            End Get
        End Property

        Public ReadOnly Property ViewName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property
    End Class
End Class 'View
End Namespace
