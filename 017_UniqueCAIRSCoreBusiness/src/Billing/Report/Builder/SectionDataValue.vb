' Stores report values for one section, keyed by report element, and lets the common values of the
' owning report helper take precedence on reads. An element missing from both sources reads as an
' empty string.
Imports Unique.CoreBase
Namespace Billing.Report.Builder

#Region "SECTIONS - NEW"

    Friend Class SectionDataValue
        Implements ISectionDataValue

        ''' <summary>
        ''' One value per element; SetValue overwrites an earlier value for the same key.
        ''' </summary>
        Private m_dictValues As Dictionary(Of Unique.DTO.Table.BaseBillingReportConfigurationSection.ElementDataField, Object)

        Private m_reportHelper As IReportHelper

        Public Sub New(p_reportHelper As IReportHelper)
            m_dictValues = New Dictionary(Of DTO.Table.BaseBillingReportConfigurationSection.ElementDataField, Object)
            m_reportHelper = p_reportHelper
        End Sub

        ''' <summary>
        ''' Checks only this instance's own values, not the helper's common values.
        ''' </summary>
        Public Function ContainsValue(whichElement As DTO.Table.BaseBillingReportConfigurationSection.ElementDataField) As Boolean Implements ISectionDataValue.ContainsValue
            Return m_dictValues.ContainsKey(whichElement)
        End Function

        Public Function GetValue(whichElement As DTO.Table.BaseBillingReportConfigurationSection.ElementDataField) As Object Implements ISectionDataValue.GetValue
            ' When this instance is the helper's common values, it reads its own dictionary;
            ' otherwise it would call itself without end. Example: if both the common values and a
            ' section set Account_Number, the section's GetValue returns the common one.
            If Me Is ReportHelper.CommonValues Then
                Return GetValueOrDefault(whichElement)
            Else
                If ReportHelper.CommonValues.ContainsValue(whichElement) Then
                    Return ReportHelper.CommonValues.GetValue(whichElement)
                Else
                    Return GetValueOrDefault(whichElement)
                End If
            End If
        End Function

        ''' <summary>
        ''' Returns String.Empty instead of Nothing for an element that was never set.
        ''' </summary>
        Private Function GetValueOrDefault(whichElement As DTO.Table.BaseBillingReportConfigurationSection.ElementDataField) As Object
            Dim tryValue As Object = Nothing
            If m_dictValues.TryGetValue(whichElement, tryValue) Then
                Return tryValue
            Else
                Return String.Empty
            End If
        End Function

        Public ReadOnly Property ReportHelper As IReportHelper Implements ISectionDataValue.ReportHelper
            Get
                Return m_reportHelper
            End Get
        End Property

        Public Sub SetValue(whichElement As DTO.Table.BaseBillingReportConfigurationSection.ElementDataField, newValue As Object) Implements ISectionDataValue.SetValue
            m_dictValues(whichElement) = newValue
        End Sub

    End Class

#End Region

End Namespace
