' Wraps one business object to supply property descriptors for data binding, building the
' descriptor collection once and caching it in _allProps.
Imports System.ComponentModel

Friend Class DisplayBase(Of BO As IBusinessBase)

    Private _busObj As BO
    Private _allProps As PropertyDescriptorCollection

    Public Sub New(ByVal busObj As BO)
        _busObj = busObj
    End Sub

    Public Function GetMasterProperties() As PropertyDescriptor()

        If _busObj.Parent Is Nothing Then

        Else
        End If

    End Function

    Public Function GetItemProperties(ByVal listAccessors() As PropertyDescriptor) As PropertyDescriptorCollection

        ' Only the first call checks listAccessors and builds the collection; later calls return
        ' the cached collection whatever accessors they pass.
        If _allProps Is Nothing Then
            If Not listAccessors Is Nothing _
                AndAlso listAccessors.Length > 0 Then
                Throw New ApplicationException( _
                    "Multi-level binding is not currently supported in this context.")
            End If

            _allProps = New PropertyDescriptorCollection(GetMasterProperties)

        End If
        Return _allProps

    End Function

End Class
