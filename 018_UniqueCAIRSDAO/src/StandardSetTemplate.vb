' Sets up the data-access object for standard set templates. Insert, update and delete are
' overridden to delegate to the framework's TemplateManager, which reads the model state directly.
' The base class's own write paths are therefore not used for these templates.
Imports Unique.CAIRS.Common.Constants
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Framework
Imports Unique.Utilities

Public Class StandardSetTemplate
    Inherits DAOBase

#Region "Members"

    Private Shared m_actionClass As CAIRS.Common.Actions.StandardSetTemplate

#End Region

#Region "Constructors"

    Public Sub New()
        MyBase.New(Settings())

    End Sub

#End Region

#Region "Shared Methods"

    Private Shared Function Settings() As DAOBaseHelper
        ' Replaced by Settings each time a new instance is constructed.
        m_actionClass = New CAIRS.Common.Actions.StandardSetTemplate()
        Dim helper = New DAOBaseHelper(m_actionClass, "Standard Set Template")
        Dim schema = New CAIRS.Common.Schema.StandardSetTemplate()
        helper.SourceSchema = schema
        ' No display names or list class are set, unlike the sibling data-access objects.
        Return helper
    End Function

#End Region

#Region "Custom Class Code"

    ''' <summary>
    ''' The template manager performs the whole write; nothing from the base insert runs.
    ''' </summary>
    Protected Overrides Sub DoInsert(p_modelState As ModelState)
        Framework.StandardDirectory.TemplateManager.CreateFromModelState(p_modelState)
    End Sub

    Protected Overrides Sub DoUpdate(p_modelState As ModelState)
        Framework.StandardDirectory.TemplateManager.UpdateFromModelState(p_modelState)
    End Sub

    Protected Overrides Sub DoDelete(p_ModelState As ModelState)
        Framework.StandardDirectory.TemplateManager.DeleteFromModelState(p_ModelState)
    End Sub

#End Region

End Class
