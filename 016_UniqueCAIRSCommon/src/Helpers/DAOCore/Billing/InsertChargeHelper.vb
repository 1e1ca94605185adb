' Fills an insert command for one billed equipment or service charge row in two stages.
' ConfigureBuilderBase registers each column of the given schema on an insert command builder and
' stores the value each AddField call returns in Pos. SetParameters later uses those stored values
' to address the command's parameters and copies one data object into them. ConfigureBuilderBase
' therefore has to run before SetParameters, because Pos stays Nothing until it does.
' SetParameters also splits the charge between the ordinary and mission-funded columns and gives
' the data object a fresh GUID.
Imports Unique.CAIRS.Common.Helpers.DTOBasic.Billing
Imports Unique.CoreBase.Root.DAOCore

Namespace Helpers.DAOCore.Billing

    ''' <summary>
    ''' Holds the parameter positions of one configured builder at a time; configuring another
    ''' builder replaces them.
    ''' </summary>
    Friend Class InsertChargeHelper

        ''' <summary>
        ''' Nothing from construction until ConfigureBuilderBase runs, so SetParameters cannot be
        ''' used on a new instance.
        ''' </summary>
        Private m_pos As InsertFieldPosition

        ''' <summary>
        ''' The private setter leaves ConfigureBuilderBase as the only place that replaces the
        ''' positions; SetParameters only reads them.
        ''' </summary>
        Public Property Pos() As InsertFieldPosition
            Get
                Return m_pos
            End Get
            Private Set(ByVal value As InsertFieldPosition)
                m_pos = value
            End Set
        End Property

        Public Sub New()

        End Sub


        ''' <summary>
        ''' Creates a new InsertFieldPosition on each call, which drops the positions from any
        ''' earlier builder. SetParameters assigns every field registered here again. A column added
        ''' here needs a matching assignment there, or it keeps whatever the builder set up for it.
        ''' </summary>
        Public Sub ConfigureBuilderBase(ByVal sqlBuilder As IInsertCommandBuilder, ByVal sch As Schema.IBilledAssignmentItemEquipmentBase)


            '<caution>
            '  will need to update this to deal with names that change over time
            '</caution>

            Pos = New InsertFieldPosition

            ' Both charge columns are registered here. SetParameters puts the amount in one of
            ' them and 0 in the other.
            Pos.Charge = sqlBuilder.AddField(sch.FnChargeAmount, 0, DbType.Decimal)
            Pos.MissionFundedCharge = sqlBuilder.AddField(sch.FnMissionFundedChargeAmount, 0, DbType.Decimal)

            ' This is the row's own key. SetParameters generates a new one on each call.
            Pos.GUID = sqlBuilder.AddField(sch.FnGuid, Guid.Empty, DbType.Guid)
            Pos.OrganizationGUID = sqlBuilder.AddField(sch.FnOrgGUID, Guid.Empty, DbType.Guid)
            Pos.BilledAssignmentItemGUID = sqlBuilder.AddField(sch.FnBilledAssignmentItemGUID, Guid.Empty, DbType.Guid)

            Pos.BilledHistoryGUID = sqlBuilder.AddField(sch.FnBilledHistoryGUID, Guid.Empty, DbType.Guid)

            Pos.EquipmentorServiceName = sqlBuilder.AddField(sch.FnEquipmentName, String.Empty, DbType.String)
            Pos.EquipmentorServiceDescription = sqlBuilder.AddField(sch.FnEquipmentDescription, String.Empty, DbType.String)
            Pos.PartName = sqlBuilder.AddField(sch.FnPartName, String.Empty, DbType.String)
            Pos.EquipmentorServiceType = sqlBuilder.AddField(sch.FnEquipmentServiceType, String.Empty, DbType.String)
            Pos.IsServiceType = sqlBuilder.AddField(sch.FnIsServiceType, String.Empty, DbType.String)
            ' Date.Now is only the value supplied at registration. SetParameters writes
            ' data.InstallDate into this parameter.
            Pos.InstallDate = sqlBuilder.AddField(sch.FnInstallDate, Date.Now, DbType.Date)
            Pos.SiteName = sqlBuilder.AddField(sch.FnSiteName, String.Empty, DbType.String)
            Pos.SiteCode = sqlBuilder.AddField(sch.FnSiteCode, String.Empty, DbType.String)
            Pos.SiteGUID = sqlBuilder.AddField(sch.FnSiteGUID, Guid.Empty, DbType.Guid)
            Pos.SerialNumber = sqlBuilder.AddField(sch.FnSerialNumber, String.Empty, DbType.String)
            Pos.Quantity = sqlBuilder.AddField(sch.FnQuantity, 0, DbType.Decimal)
            Pos.OrderorTroubleNumber = sqlBuilder.AddField(sch.FnOrderTroubleNumber, String.Empty, DbType.String)
            Pos.BuildingName = sqlBuilder.AddField(sch.FnBuildingName, String.Empty, DbType.String)
            Pos.OrganizationName = sqlBuilder.AddField(sch.FnOrganizationName, String.Empty, DbType.String)
            Pos.OrganizationPath = sqlBuilder.AddField(sch.FnOrganizationPath, String.Empty, DbType.String)
            Pos.OrganizationAbbreviation = sqlBuilder.AddField(sch.FnOrgAbbreviation, String.Empty, DbType.String)
            Pos.ItemNameorNumber = sqlBuilder.AddField(sch.FnItemNameNumber, String.Empty, DbType.String)
            ' This column is registered as a byte, which is why SetParameters converts
            ' data.ItemType with CByte.
            Pos.ItemType = sqlBuilder.AddField(sch.FnItemType, 0, DbType.Byte)
            Pos.TypeOfServiceGUID = sqlBuilder.AddField(sch.FnTypeOfServiceGUID, Guid.Empty, DbType.Guid)
            Pos.IsChargeReimbursable = sqlBuilder.AddField(sch.FnIsChargeReimbursable, False, DbType.Boolean)
            Pos.TypeOfServiceID = sqlBuilder.AddField(sch.FnTypeOfServiceID, String.Empty, DbType.String)
            Pos.VendorName = sqlBuilder.AddField(sch.FnVendorName, String.Empty, DbType.String)

            Pos.Location = sqlBuilder.AddField(sch.FnLocation, String.Empty, DbType.String)
            Pos.IsAutomaticAdjustment = sqlBuilder.AddField(sch.FnIsAutomaticAdjustment, False, DbType.Boolean)

        End Sub


        ''' <summary>
        ''' Expects ConfigureBuilderBase to have run for the builder that produced dbCmd, so that
        ''' Pos addresses this command's parameters. Otherwise Pos is Nothing or follows another
        ''' command's layout. Changes the caller's data by giving it a new GUID.
        ''' </summary>
        Public Sub SetParameters(ByVal dbCmd As System.Data.Common.DbCommand, ByVal data As IBilledHistoryEquipmentChargeBase)


            ' Exactly one of the two charge columns carries the amount. For example, Charge 150
            ' with IsChargeReimbursable True gives Charge 0 and MissionFundedCharge 150. With
            ' False it gives Charge 150 and MissionFundedCharge 0.
            If data.IsChargeReimbursable = True Then
                dbCmd.Parameters(Pos.Charge).Value = 0
                dbCmd.Parameters(Pos.MissionFundedCharge).Value = data.Charge
            Else
                dbCmd.Parameters(Pos.Charge).Value = data.Charge
                dbCmd.Parameters(Pos.MissionFundedCharge).Value = 0
            End If

            'the key to the link between billed assignment items and billed history items is the GUID that is provided here (and is created now)
            data.GUID = Guid.NewGuid

            ' The GUID just assigned to data is what the caller reads afterwards to link other
            ' rows to this one. Calling SetParameters twice for the same data gives it two
            ' different GUIDs.
            dbCmd.Parameters(Pos.GUID).Value = data.GUID
            ' The organization, site and type-of-service GUIDs pass through GuidToDbObject. The
            ' row's own GUID and the two link GUIDs are written unconverted.
            dbCmd.Parameters(Pos.OrganizationGUID).Value = Unique.Utilities.GuidHelper.GuidToDbObject(data.OrganizationGUID)
            dbCmd.Parameters(Pos.BilledAssignmentItemGUID).Value = data.BilledAssignmentItemGUID

            dbCmd.Parameters(Pos.BilledHistoryGUID).Value = data.BilledHistoryGUID

            dbCmd.Parameters(Pos.EquipmentorServiceName).Value = data.EquipmentorServiceName
            ' The optional text columns go through StringToDbObject, while the service name above
            ' is written as it is.
            dbCmd.Parameters(Pos.EquipmentorServiceDescription).Value = Unique.Utilities.StringManip.StringToDbObject(data.EquipmentorServiceDescription)
            dbCmd.Parameters(Pos.PartName).Value = Unique.Utilities.StringManip.StringToDbObject(data.PartName)
            dbCmd.Parameters(Pos.EquipmentorServiceType).Value = Unique.Utilities.StringManip.StringToDbObject(data.EquipmentorServiceType)
            dbCmd.Parameters(Pos.IsServiceType).Value = data.IsServiceType
            dbCmd.Parameters(Pos.InstallDate).Value = data.InstallDate
            dbCmd.Parameters(Pos.SiteName).Value = Unique.Utilities.StringManip.StringToDbObject(data.SiteName)
            dbCmd.Parameters(Pos.SiteCode).Value = Unique.Utilities.StringManip.StringToDbObject(data.SiteCode)
            dbCmd.Parameters(Pos.SiteGUID).Value = Unique.Utilities.GuidHelper.GuidToDbObject(data.SiteGUID)
            dbCmd.Parameters(Pos.SerialNumber).Value = Unique.Utilities.StringManip.StringToDbObject(data.SerialNumber)
            dbCmd.Parameters(Pos.Quantity).Value = data.Quantity
            dbCmd.Parameters(Pos.OrderorTroubleNumber).Value = Unique.Utilities.StringManip.StringToDbObject(data.OrderorTroubleNumber)
            dbCmd.Parameters(Pos.BuildingName).Value = Unique.Utilities.StringManip.StringToDbObject(data.BuildingName)
            dbCmd.Parameters(Pos.OrganizationName).Value = Unique.Utilities.StringManip.StringToDbObject(data.OrganizationName)
            dbCmd.Parameters(Pos.OrganizationPath).Value = Unique.Utilities.StringManip.StringToDbObject(data.OrganizationPath)
            dbCmd.Parameters(Pos.OrganizationAbbreviation).Value = Unique.Utilities.StringManip.StringToDbObject(data.OrganizationAbbreviation)
            dbCmd.Parameters(Pos.ItemNameorNumber).Value = Unique.Utilities.StringManip.StringToDbObject(data.ItemNameorNumber)
            ' CByte matches the DbType.Byte registration. It throws an OverflowException when the
            ' item type's value lies outside 0 to 255.
            dbCmd.Parameters(Pos.ItemType).Value = CByte(data.ItemType)
            dbCmd.Parameters(Pos.TypeOfServiceGUID).Value = Unique.Utilities.GuidHelper.GuidToDbObject(data.TypeOfServiceGUID)
            ' The flag is stored as well as used to pick the charge column above, so the saved row
            ' shows which of the two columns holds the amount.
            dbCmd.Parameters(Pos.IsChargeReimbursable).Value = data.IsChargeReimbursable
            dbCmd.Parameters(Pos.TypeOfServiceID).Value = Unique.Utilities.StringManip.StringToDbObject(data.TypeOfServiceID)
            dbCmd.Parameters(Pos.VendorName).Value = Unique.Utilities.StringManip.StringToDbObject(data.VendorName)
            dbCmd.Parameters(Pos.Location).Value = Unique.Utilities.StringManip.StringToDbObject(data.Location)
            dbCmd.Parameters(Pos.IsAutomaticAdjustment).Value = data.IsAutomaticAdjustment

        End Sub


    End Class


End Namespace
