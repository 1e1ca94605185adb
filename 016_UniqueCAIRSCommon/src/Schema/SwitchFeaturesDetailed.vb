' Defines a view pairing switch feature codes with their feature name and with the switches whose
' software load carries them. ViewFields builds the column list once through GetFields and caches
' it in m_DbFields. CreateViewSelectQueryText turns that same list into the SELECT clause and then
' appends a join chain across five tables. The Fields enum supplies the aliases the columns take
' in the view.
Imports System.Text
Imports Unique.Utilities


Namespace Schema
Partial Public Class View

    Partial Public Class SwitchFeaturesDetailed
        Implements IClsDatabaseView
        Implements IClsDataDefinition

#Region "Properties"
        Public ReadOnly Property ViewName As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property
        ''' <summary>
        ''' The chain runs from feature to code to software association to software load to switch.
        ''' Each link row along it can multiply the output, so a code whose load runs on two
        ''' switches gives two rows that differ only in SwitchGuid.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim m As New SwitchFeature
                Dim o As New SwitchFeatureCode
                Dim s As New SwitchFeatureSoftwareAssociation
                Dim x As New SwitchSoftwareLoad
                Dim asw As New Switch
                Dim dbf As DBField
                Dim started As Boolean
                Dim sbQuery As New StringBuilder(1500)

                sbQuery.Append("SELECT ")
                For Each dbf In ViewFields
                    ' Commas go only between columns, never before the first, because started is
                    ' set only after a column is written.
                    If started Then sbQuery.Append(",")
                    sbQuery.Append(dbf.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))

                    started = True
                Next
                ' SwitchFeature is the driving table; SwitchFeatureCode joins on
                ' SwitchFeature.GUID = SwitchFeatureCode.Feature_GUID.
                sbQuery.Append(FROM)
                sbQuery.Append(m.TableName)
                sbQuery.Append(INNERJOIN)
                sbQuery.Append(o.TableName)
                sbQuery.Append([ON])
                sbQuery.Append(m.Fn(SwitchFeature.Fields.GUID, True))
                sbQuery.Append(EQUAL)
                sbQuery.Append(o.Fn(SwitchFeatureCode.Fields.Feature_GUID, True))
                sbQuery.Append(INNERJOIN)
                sbQuery.Append(s.TableName)
                sbQuery.Append([ON])
                ' A code reaches a software load only through a SwitchFeatureSoftwareAssociation
                ' row whose Code_GUID matches it.
                sbQuery.Append(o.Fn(SwitchFeatureCode.Fields.GUID, True))
                sbQuery.Append("=")
                sbQuery.Append(s.Fn(SwitchFeatureSoftwareAssociation.Fields.Code_GUID, True))
                sbQuery.Append(INNERJOIN)
                sbQuery.Append(x.TableName)
                sbQuery.Append([ON])
                sbQuery.Append(s.Fn(SwitchFeatureSoftwareAssociation.Fields.Software_Load_GUID, True))
                sbQuery.Append("=")
                sbQuery.Append(x.Fn(SwitchSoftwareLoad.Fields.GUID, True))
                sbQuery.Append(INNERJOIN)
                sbQuery.Append(asw.TableName)
                sbQuery.Append([ON])
                ' Switch is matched on the load GUID rather than on a switch key, so every switch
                ' running a load receives all of that load's feature codes.
                sbQuery.Append(x.Fn(SwitchSoftwareLoad.Fields.GUID, True))
                sbQuery.Append("=")
                sbQuery.Append(asw.Fn(Switch.Fields.SoftwareLoadGUID, True))

                Return sbQuery.ToString
            End Get
        End Property
        ''' <summary>
        ''' Builds the list on first read and returns the cached collection afterwards, so every
        ''' caller shares one instance.
        ''' </summary>
        Public ReadOnly Property ViewFields As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If IsNothing(m_DbFields) Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property
#End Region
#Region "Methods"
        ''' <summary>
        ''' Column order here is the SELECT order. Only the feature name comes from SwitchFeature
        ''' and only SwitchGuid comes from Switch; every other column comes from SwitchFeatureCode.
        ''' SwitchFeatureSoftwareAssociation and SwitchSoftwareLoad contribute no columns and serve
        ''' only as links.
        ''' </summary>
        Private Function GetFields() As Utilities.DBFieldCollection
            Dim sf As New SwitchFeature
            Dim sfc As New SwitchFeatureCode
            Dim s As New Switch

            m_DbFields = New Utilities.DBFieldCollection
            m_DbFields.Add(New DBField(sfc.TableName, sfc.Fn(SwitchFeatureCode.Fields.GUID, False), Fields.GUID.ToString, GetType(System.Guid)))
            m_DbFields.Add(New DBField(sf.TableName, sf.Fn(SwitchFeature.Fields.Feature_Name, False), Fields.Feature_Name.ToString, GetType(System.String)))
            m_DbFields.Add(New DBField(sfc.TableName, sfc.Fn(SwitchFeatureCode.Fields.Feature_GUID, False), Fields.FeatureGuid.ToString, GetType(System.Guid)))
            m_DbFields.Add(New DBField(sfc.TableName, sfc.Fn(SwitchFeatureCode.Fields.Manufacturer_Feature_Name, False), Fields.Manufacturer_Feature_Name.ToString, GetType(System.String)))
            ' Only Switch_Type and Category pass the extra arguments: two Nothing values followed
            ' by a dropdown manager. Switch_Type takes its manager from Switch, and Category takes
            ' its manager from SwitchFeatureCode.
            m_DbFields.Add(New DBField(sfc.TableName, sfc.Fn(SwitchFeatureCode.Fields.Switch_Type, False), Fields.Switch_Type.ToString, GetType(System.Byte), Nothing, Nothing, Switch.DropdownManagerForSwitchType))
            m_DbFields.Add(New DBField(sfc.TableName, sfc.Fn(SwitchFeatureCode.Fields.Feature_Category, False), Fields.Category.ToString, GetType(System.Byte), Nothing, Nothing, SwitchFeatureCode.DropdownManagerForFeatureCategory))
            m_DbFields.Add(New DBField(sfc.TableName, sfc.Fn(SwitchFeatureCode.Fields.Add_Feature_Code, False), Fields.Add_Feature_Code.ToString, GetType(System.String)))
            m_DbFields.Add(New DBField(sfc.TableName, sfc.Fn(SwitchFeatureCode.Fields.Delete_Feature_Code, False), Fields.Delete_Feature_Code.ToString, GetType(System.String)))
            ' This Switch instance is separate from asw in the query. Both use Switch.TableName,
            ' so the column resolves against the table joined last.
            m_DbFields.Add(New DBField(s.TableName, s.Fn(Switch.Fields.GUID, False), Fields.SwitchGuid.ToString, GetType(System.Guid)))
            m_DbFields.Add(New DBField(sfc.TableName, sfc.Fn(SwitchFeatureCode.Fields.Hybrid_Digital, False), Fields.Hybrid_Digital.ToString, GetType(System.Boolean)))
            m_DbFields.Add(New DBField(sfc.TableName, sfc.Fn(SwitchFeatureCode.Fields.Add_Sort_Order, False), Fields.Add_Sort_Order.ToString, GetType(System.Int32)))
            m_DbFields.Add(New DBField(sfc.TableName, sfc.Fn(SwitchFeatureCode.Fields.Delete_Sort_Order, False), Fields.Delete_Sort_Order.ToString, GetType(System.Int32)))

            Return m_DbFields
        End Function
#End Region

        ''' <summary>
        ''' The first twelve members are the aliases GetFields adds; the names from
        ''' GenericFeatureCodeId onward have no column in this view's list.
        ''' </summary>
        Public Enum Fields
            GUID
            Feature_Name
            FeatureGuid
            Manufacturer_Feature_Name
            Switch_Type
            Category
            Add_Feature_Code
            Delete_Feature_Code
            SwitchGuid
            Hybrid_Digital
            Add_Sort_Order
            Delete_Sort_Order
            GenericFeatureCodeId
            StandardLineFeature
            COMPONENT_ID
            OrderNo
            SignalingPackageGUID
        End Enum
    End Class


End Class
End Namespace
