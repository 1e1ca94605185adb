' Reads, adds and removes the images attached to one billable cost. DoSelect loads every image row
' whose billable-cost guid equals the request's "GUID" entry into "DTOList". DoDelete deletes
' whatever "DTOList" holds, so a select followed by a delete clears that cost's images. DoInsert
' stores each image from the "images" entry as a new row under the same guid.
Imports System.Data.Common
Imports System.Drawing
Imports System.IO
Imports Unique.CAIRS.Common
Imports Unique.CUtil
Imports Unique.CUtil.File
Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase.Common
Imports Unique.CoreBase.Root
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Meta.DesignCommon
Imports Unique.Utilities
Public Class EquipmentImage : Inherits DAOBase
#Region "  Local "

    Private Shared m_actionClass As Common.Actions.EquipmentImage

#End Region

#Region "  Create "

    Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBase.DAOBaseHelper
        m_actionClass = New Common.Actions.EquipmentImage
        Dim helper As DAOBase.DAOBaseHelper
        helper = New DAOBase.DAOBaseHelper(m_actionClass, "Equipment Images")
        Return helper
    End Function

#End Region

#Region "  DAO Overrides   "

    Protected Overrides Sub DoSelect(p_modelState As Utilities.ModelState)
        Dim sn As New DTO.Table.EquipmentImages.SchemaName
        Using cmd As New DAODataCommand.StandardLoadByRelatedGuid(Of DTO.Table.EquipmentImages.DTOBasic)()
            ' The search column is the billable-cost guid field name from the image schema;
            ' LoadAll matches it against the guid taken from the request.
            cmd.SearchGuidFieldName = sn.FnBillableCostGuid(False)
            p_modelState.HashTable("DTOList") = cmd.LoadAll(GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID")))
        End Using


    End Sub

    Protected Overrides Sub DoInsert(p_modelState As Utilities.ModelState)
        Dim helper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim AddDAOCommand As New DAOHelper.DAOCommandBuilder(helper)
        Dim imageList As List(Of Image) = p_modelState.HashTable("images")
        Dim billableCostGuid As Object = p_modelState.HashTable("GUID")

        ' One row is inserted per image, so an empty list inserts nothing.
        For Each itm As Image In imageList
            Dim imageDto As New DTO.Table.EquipmentImages.DTOBasic
            Using ms As New MemoryStream
                ' Every image is re-encoded as BMP before storage, whatever its source format, and
                ' the bytes are read only after Save finishes.
                itm.Save(ms, Imaging.ImageFormat.Bmp)
                Dim bytes As Byte() = ms.ToArray
                ' Each row gets a freshly generated key, so inserting the same picture twice
                ' yields two rows.
                imageDto.GUID = Guid.NewGuid
                imageDto.BillableCostGuid = GuidHelper.ObjectToGuid(billableCostGuid)
                imageDto.Image = bytes
                Dim cmdInsert As New DAODataCommand.StandardInsert(Of DTO.Table.EquipmentImages.DTOBasic)()
                cmdInsert.Insert(imageDto)
            End Using
        Next

    End Sub

    Protected Overrides Sub DoDelete(p_modelState As ModelState)
        Dim lst As List(Of DTO.Table.EquipmentImages.DTOBasic) = p_modelState.HashTable("DTOList")
        Dim cmdDelete As New DAODataCommand.StandardDelete(Of DTO.Table.EquipmentImages.DTOBasic)()
        For Each itm As DTO.Table.EquipmentImages.DTOBasic In lst
            cmdDelete.Delete(itm)
        Next
    End Sub
#End Region

End Class
