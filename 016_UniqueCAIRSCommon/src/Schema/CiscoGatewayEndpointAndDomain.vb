' Describes a view that lists Cisco phone endpoints together with their gateway's domain, the
' gateway unit and subunit product names, and a slash-joined port string. ViewFields lazily builds
' and caches the column list through GetFields. CreateViewSelectQueryText produces the SQL that
' fills those same column names. Fn turns a Fields member into a column name, and the enum names
' double as the view's column aliases.
Imports Unique.Utilities
Imports Unique.Meta

Namespace Schema

    Partial Public Class View

        ''' <summary>
        ''' Shows the Endpoint with Domain and Ports
        ''' </summary>
        Partial Public Class CiscoGatewayEndpointAndDomain
            Implements IClsDatabaseView
            Implements IClsDataDefinition

            ''' <summary>
            ''' Builds a new properties object on each call and tags the view with the CiscoPhone
            ''' action class.
            ''' </summary>
            Public Overloads Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim metaProp = New Meta.DBSchema.MetaSchemaProperties
                metaProp.ActionClass.Add(CAIRSActionClassProperties.CiscoPhone.ToString)
                Return metaProp
            End Function

            ''' <summary>
            ''' Returns the enum member's name, optionally prefixed with the view name. For example,
            ''' Fn(Fields.Description, True) gives "CiscoGatewayEndpointAndDomain.Description".
            ''' </summary>
            Public Function Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
                Dim result As String = whichField.ToString()
                If includeViewName = True Then
                    result = ViewName & "." & result
                End If
                Return result
            End Function

            ''' <summary>
            ''' On first access GetFields builds the list, and later calls return the cached
            ''' m_DbFields.
            ''' </summary>
            Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If

                    Return m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' Each DBField records the source table, the source column, the view column name taken
            ''' from Fields, and the .NET type. GetFields assigns m_DbFields itself as well as
            ''' returning it.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim sqlCiscoPhone As New DTO.Table.CiscoPhone.SchemaName
                Dim sqlGatewayMember As New DTO.Table.CiscoGatewayMember.SchemaName
                Dim sqlGateway As New DTO.Table.CiscoGateway.SchemaName
                Dim sqlGatewayUnit As New DTO.Table.CiscoGatewayUnitData.SchemaName

                ' Starts a fresh collection, so a second call replaces rather than extends the
                ' cached list.
                m_DbFields = New DBFieldCollection()
                ' phone and gateway can be joined by phone cisco phone guid
                m_DbFields.Add(New DBField(sqlCiscoPhone.TableOrViewName, sqlCiscoPhone.FnGUID(), Fields.CiscoPhoneGuid.ToString, GetType(System.Guid)))
                ' join to find other fields
                ' endpoint name
                m_DbFields.Add(New DBField(sqlCiscoPhone.TableOrViewName, sqlCiscoPhone.FnDeviceName, Fields.Endpoint_Name.ToString, GetType(String)))
                ' gateway domain name 
                m_DbFields.Add(New DBField(sqlGateway.TableOrViewName, sqlGateway.FnGatewayDomain, Fields.Gateway_Domain.ToString, GetType(String)))
                ' description
                m_DbFields.Add(New DBField(sqlCiscoPhone.TableOrViewName, sqlCiscoPhone.FnDescription, Fields.Description.ToString, GetType(String)))
                ' Gateway Unit
                m_DbFields.Add(New DBField(sqlGatewayUnit.TableOrViewName, sqlGatewayUnit.FnUnitProductName, Fields.Unit_Product_Name.ToString, GetType(String)))
                ' subunit
                m_DbFields.Add(New DBField(sqlGatewayUnit.TableOrViewName, sqlGatewayUnit.FnSubunitProductName, Fields.Subunit_Product_Name.ToString, GetType(String)))
                ' port (from gateway member)
                m_DbFields.Add(New DBField(sqlGatewayMember.TableOrViewName, sqlGatewayMember.FnPort, Fields.Port_Information.ToString, GetType(String)))

                Return m_DbFields
            End Function

            ''' <summary>
            ''' The same constant serves both interfaces' name members, and Fn(..., True) prefixes
            ''' columns with it.
            ''' </summary>
            Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return "CiscoGatewayEndpointAndDomain"
                End Get
            End Property

            ''' <summary>
            ''' Phone joins to gateway member and gateway with inner joins, so a phone with no
            ''' gateway member or gateway is left out. The gateway unit is a left join, so a phone
            ''' whose slot has no unit row still appears, with null product names.
            ''' </summary>
            Public Overloads ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String _
 Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim sqlCiscoPhone As New DTO.Table.CiscoPhone.SchemaName
                    Dim sqlGatewayMember As New DTO.Table.CiscoGatewayMember.SchemaName
                    Dim sqlGateway As New DTO.Table.CiscoGateway.SchemaName
                    Dim sqlGatewayUnit As New DTO.Table.CiscoGatewayUnitData.SchemaName
                    ' Port_Information is slot/port when the matched unit has no subunit index or
                    ' no unit row matched at all, and slot/subunit/port otherwise. For example,
                    ' slot 1 and port 3 give "1/3", while slot 1, subunit 0 and port 3 give
                    ' "1/0/3". The LEFT JOIN CASE always matches gateway and slot to unit index.
                    ' It additionally matches the member's subunit to the unit's subunit index
                    ' only when that index is not null.
                    Return String.Format("SELECT {0} as [{1}], {2} As [{3}], {4} As [{5}], {6} As [{7}],
                    {8} as [{9}], {10} as [{11}],
                    CASE WHEN {12} IS NULL 
                    THEN (CAST({13} as varchar) + '/' + cast({14} as varchar)) 
                    ELSE (CAST({15} as varchar) + '/' + cast({16} as varchar) + '/' + cast({17} as varchar)) 
                    END as [{18}] 
                    from {19}
	                    JOIN {20} ON {21} = {22}
	                    JOIN {23} ON {24} = {25} 
                        LEFT JOIN {26} ON CASE 
                            WHEN {27} IS NULL AND {28} = {29} AND {30} = {31} THEN 1 
                            WHEN {32} IS NOT NULL AND {33} = {34} AND {35} = {36} AND {37} = {38} THEN 1 
                            ELSE 0 
                            END = 1",
                            sqlCiscoPhone.FnGUID(True), Fields.CiscoPhoneGuid.ToString,
                            sqlGateway.FnGatewayDomain(True), Fields.Gateway_Domain.ToString,
                            sqlCiscoPhone.FnDeviceName(True), Fields.Endpoint_Name.ToString,
                            sqlCiscoPhone.FnDescription(True), Fields.Description.ToString,
                            sqlGatewayUnit.FnUnitProductName(True), Fields.Unit_Product_Name.ToString,
                            sqlGatewayUnit.FnSubunitProductName(True), Fields.Subunit_Product_Name.ToString,
                            sqlGatewayUnit.FnSubUnitIndex(True), sqlGatewayMember.FnSlot(True), sqlGatewayMember.FnPort(True), sqlGatewayMember.FnSlot(True), sqlGatewayMember.FnSubunit(True), sqlGatewayMember.FnPort(True), Fields.Port_Information,
                            sqlCiscoPhone.TableOrViewName, sqlGatewayMember.TableOrViewName, sqlCiscoPhone.FnGatewayMemberGuid(True), sqlGatewayMember.FnGUID(True),
                            sqlGateway.TableOrViewName, sqlGatewayMember.FnCiscoGatewayGuid(True), sqlGateway.FnGUID(True),
                            sqlGatewayUnit.TableOrViewName, sqlGatewayUnit.FnSubUnitIndex(True), sqlGateway.FnGUID(True),
                            sqlGatewayUnit.FnCiscoGatewayGuid(True), sqlGatewayMember.FnSlot(True), sqlGatewayUnit.FnUnitIndex(True), sqlGatewayUnit.FnSubUnitIndex(True),
                            sqlGateway.FnGUID(True), sqlGatewayUnit.FnCiscoGatewayGuid(True), sqlGatewayMember.FnSlot(True), sqlGatewayUnit.FnUnitIndex(True), sqlGatewayMember.FnSubunit(True), sqlGatewayUnit.FnSubUnitIndex(True))
                End Get
            End Property

            ''' <summary>
            ''' The member names are used verbatim as view column aliases, so renaming one renames
            ''' the column.
            ''' </summary>
            Public Enum Fields
                CiscoPhoneGuid
                Endpoint_Name
                Gateway_Domain
                Description
                Unit_Product_Name
                Subunit_Product_Name
                Port_Information
            End Enum
        End Class
    End Class

End Namespace
