' Configures the workflow and template data-access classes entirely through the DAOBaseHelper
' passed to the DAOBase constructor, and none of them overrides any behavior. The settings give
' the schema and the insert/update and list display keys. Where rows belong to a parent record,
' they also give the parent GUID field and the sort fields that order child rows. A new action
' object is created on each construction, and no shared fields hold state. Field names come either
' from the schema instance's Fn lookup on a field enum or straight from the enum member's
' ToString.
Imports Unique.CoreBase
Imports Unique.CAIRS.Common.WorkOrders.woDataComponents

Public Class WorkFlowComponentAssociation : Inherits DAOBase
    Public Sub New()
        MyBase.New(GetSettings())
    End Sub

    Private Shared Function GetSettings() As DAOBaseHelper
        Dim rval As New DAOBaseHelper(New Common.Actions.WorkFlowComponentAssociation, "Work Flow Related Data Components")
        Dim s As New Common.Schema.WorkFlowComponentAssociation
        rval.SourceSchema = s
        rval.Displays.InsertUpdate = "WorkFlowComponentAssociation.InsertUpdate"
        rval.Displays.List = "WorkFlowComponentAssociation.List"
        ' Component associations are children of a workflow work-center association and list in
        ' data-component order.
        rval.ParentGuidFieldName = s.Fn(Common.Schema.WorkFlowComponentAssociation.Fields.WorkFlowWorkCenterAssocGUID)
        rval.PrimarySortField = s.Fn(Common.Schema.WorkFlowComponentAssociation.Fields.Data_Component)
        Return rval
    End Function
End Class

Public Class WorkFlowFieldAssociation : Inherits DAOBase
    Public Sub New()
        MyBase.New(GetSettings())
    End Sub

    Private Shared Function GetSettings() As DAOBaseHelper
        Dim rval As New DAOBaseHelper(New Common.Actions.WorkFlowFieldAssociation, "Work Flow Related Field")
        Dim s As New Common.Schema.WorkFlowFieldAssociation
        rval.SourceSchema = s
        rval.Displays.InsertUpdate = "WorkFlowFieldAssociation.InsertUpdate"
        rval.Displays.List = "WorkFlowFieldAssociation.List"
        rval.ParentGuidFieldName = s.Fn(Common.Schema.WorkFlowFieldAssociation.Fields.WorkFlowWorkCenterAssocGUID)
        ' Field associations are ordered by their Position value, not by name.
        rval.PrimarySortField = s.Fn(Common.Schema.WorkFlowFieldAssociation.Fields.Position)
        Return rval
    End Function
End Class

Public Class WorkFlowTemplate : Inherits DAOBase
    Public Sub New()
        MyBase.New(Settings)
    End Sub
    Private Shared Function Settings() As DAOBaseHelper
        Dim rval As New DAOBaseHelper(New Common.Actions.WorkFlowTemplate, "Work Flow Template")
        rval.PrimarySortField = Common.Schema.WorkFlowTemplate.Fields.Work_Center_Template.ToString
        rval.SourceSchema = New Common.Schema.WorkFlowTemplate
        ' This template class uses the WorkBasket display keys, not keys named after the class.
        rval.Displays.InsertUpdate = "WorkBasket.InsertUpdate"
        rval.Displays.List = "WorkBasket.List"
        Return rval
    End Function

End Class

Public Class WorkFlowTemplateDataComponents : Inherits DAOBase
    Public Sub New()
        MyBase.New(Settings)
    End Sub
    Private Shared Function Settings() As DAOBaseHelper
        Dim rval As New DAOBaseHelper(New Common.Actions.WorkFlowTemplateDataComponents, "Work Basket Data Component")
        ' Sorting first on the parent template GUID groups each template's components, and
        ' Sort_Order then orders them within the template: rows (T2,1), (T1,2) and (T1,1) list as
        ' (T1,1), (T1,2), (T2,1).
        rval.PrimarySortField = Common.Schema.WorkFlowTemplateDataComponents.Fields.WorkFlowTemplateGUID.ToString()
        rval.SecondarySortField = Common.Schema.WorkFlowTemplateDataComponents.Fields.Sort_Order.ToString()
        rval.SourceSchema = New Common.Schema.WorkFlowTemplateDataComponents
        ' The parent GUID and the primary sort use the same field, so when all rows share one
        ' parent, Sort_Order alone decides their order.
        rval.ParentGuidFieldName = Common.Schema.WorkFlowTemplateDataComponents.Fields.WorkFlowTemplateGUID.ToString()
        rval.Displays.InsertUpdate = "WorkFlowTemplateDataComponents.InsertUpdate"
        rval.Displays.List = "WorkFlowTemplateDataComponents.List"
        Return rval
    End Function
End Class

Public Class WorkFlowTemplateFields : Inherits DAOBase
    Public Sub New()
        MyBase.New(Settings)
    End Sub
    Private Shared Function Settings() As DAOBaseHelper
        Dim rval As New DAOBaseHelper(New Common.Actions.WorkFlowTemplateFields, "Work Basket Field")
        ' The same ordering applies as for template components: grouped by template, then by
        ' Sort_Order.
        rval.PrimarySortField = Common.Schema.WorkFlowTemplateFields.Fields.WorkFlowTemplateGUID.ToString()
        rval.SecondarySortField = Common.Schema.WorkFlowTemplateFields.Fields.Sort_Order.ToString()
        rval.SourceSchema = New Common.Schema.WorkFlowTemplateFields
        rval.ParentGuidFieldName = Common.Schema.WorkFlowTemplateFields.Fields.WorkFlowTemplateGUID.ToString()
        rval.Displays.InsertUpdate = "WorkFlowTemplateFields.InsertUpdate"
        rval.Displays.List = "WorkFlowTemplateFields.List"
        Return rval
    End Function
End Class
