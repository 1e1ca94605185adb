' Converts a report row's space-separated OPTIONS text into a comma-separated list of recognised
' features in the set button row's Options column, and adds warnings to its Status column for
' tokens that cannot be resolved. Feature type 5 is first mapped to the feature type of the set's
' category, then each token is looked up. A found token opens a new "token|" entry; an unfound
' token may be attached to the latest entry as a value or go to a warning list. Disposal releases
' the config set commands and the feature list before the base class disposes.
Imports System.Collections.Specialized
Imports Unique.CAIRS.Common

Partial Public Class SwitchSync
    Partial Public Class ComparisonConfiguredSet
        Inherits ComparisonBase


#Region "Private Member Variables"

#End Region

        Private Class PrefetchSetData
            Public SiteGuid As Guid
            Public DNField As String
            Public FeatureCategory As Integer
        End Class
#Region "Private methods"


#Region "Setbutton tab"

        'This method adds the set button options in the Associations column
        'of the PopulateTblSwitchSubRecords_Setbutton() method for configured sets.
        Private Sub AddOptionsToRow(ByVal setBtnData As DataRow, ByVal reportData As DataRow, ByVal switchGuid As Guid, ByVal switchType As Integer, ByVal featureType As Integer, ByVal featureLookup As SwitchFeaturesDetailed.FeatureLookup)

            ' The timer starts outside the Try, and the Finally stops it on every exit path,
            ' including both early Exit Sub paths.
            SyncArgs.Performance.StartTimer("Build Switch Comparison Table - Update Associated Values - Add Options")

            Try
                Dim options As String = Utilities.StringManip.RemoveExtraSpaces(reportData("OPTIONS").ToString())

                ' Empty options add no warning, and any Options value already in the row is kept;
                ' only a null Options becomes an empty string.
                If options.Trim = "" Then
                    If setBtnData(Schema.View.ConfiguredSetButtonDetails.SpecialFields.Options.ToString) Is DBNull.Value Then setBtnData(Schema.View.ConfiguredSetButtonDetails.SpecialFields.Options.ToString) = ""
                    Exit Sub
                End If

                Dim setCategory As Schema.SetType.CategoryType
                ' If the category is none of the four handled here, featureType stays 5 for the
                ' lookup.
                If featureType = 5 Then
                    setCategory = SetType.DoGetSetCategoryUsingSetTypeName(reportData.Item("type").ToString)
                    'feature type 5 in the reports is resolved to the feature type of the set category
                    'before it is passed to the options lookup
                    If setCategory = Schema.SetType.CategoryType.Main Then
                        featureType = FeatureTypes.Main
                    ElseIf setCategory = Schema.SetType.CategoryType.DSC Then
                        featureType = FeatureTypes.DSC
                    ElseIf setCategory = Schema.SetType.CategoryType.OffHook Then
                        featureType = FeatureTypes.OffHook
                    ElseIf setCategory = Schema.SetType.CategoryType.Slottable Then
                        featureType = FeatureTypes.Slottable
                    End If
                End If

                Dim opsArray() As String = options.Split(" ")
                Dim opsArraySize As Integer = opsArray.GetUpperBound(0)
                Dim featureColl As New StringCollection
                Dim optsNoFeatures As String = String.Empty
                Dim dnRange As Boolean = False
                Dim featureGuid As Guid = Guid.Empty
                Dim countryGuid As Guid = Guid.Empty

                ' Resetting the GUID before each lookup means a token counts as found only when
                ' this lookup sets it, not because an earlier token matched.
                For i As Integer = 0 To opsArraySize
                    featureGuid = Guid.Empty
                    featureLookup.GetFeatures(opsArray(i), switchGuid, switchType, featureType, featureGuid, countryGuid, SyncArgs.Performance)
                    If featureGuid = Guid.Empty Then
                        ' On switch type 4, a token whose last character is "D", such as "1234D",
                        ' is dropped without a warning.
                        If switchType = 4 AndAlso opsArray(i).Trim.LastIndexOf("D") = opsArray(i).Trim.Length - 1 Then
                            'if dn value then skip, if this statement is false means maybe the CID at the end is missing so we want to keep it
                            Continue For
                        ElseIf switchType = 4 AndAlso featureType <> FeatureTypes.DN Then
                            'At this point it is a ch-10 configured set ABBR value that was not found in the ABBR table
                            If IsNumeric(opsArray(i)) Then
                                ' A number right after a found feature is a value of that feature:
                                ' "CFW 5" gives "CFW| 5". After an unfound word, numbers go to the
                                ' warning list instead.
                                If dnRange Then
                                    featureColl(featureColl.Count - 1) = featureColl(featureColl.Count - 1) & " " & opsArray(i)
                                Else
                                    optsNoFeatures = optsNoFeatures & opsArray(i) & " "
                                End If
                            Else
                                optsNoFeatures = optsNoFeatures & opsArray(i) & "| "
                                dnRange = False
                            End If
                        Else
                            ' Here an unfound token becomes a value of the latest found feature.
                            ' If no feature has been found yet, it goes to the warning list; the
                            ' first entry is followed by "| " and later entries by a space.
                            If featureColl.Count > 0 Then
                                featureColl(featureColl.Count - 1) = featureColl(featureColl.Count - 1) & " " & opsArray(i)

                            Else
                                If optsNoFeatures = String.Empty Then
                                    optsNoFeatures = opsArray(i) & "| "
                                Else
                                    optsNoFeatures = optsNoFeatures & opsArray(i) & " "
                                End If
                            End If
                        End If
                    Else
                        ' A repeated option drops its earlier entry, values included, and is
                        ' re-added at the end, so the last occurrence wins. An entry counts as the
                        ' same option when it begins with the token followed by a bar.
                        dnRange = True
                        For index As Integer = 0 To featureColl.Count - 1
                            If featureColl(index).StartsWith(opsArray(i) & "|", StringComparison.Ordinal) Then
                                featureColl.RemoveAt(index)
                                Exit For
                            End If
                        Next
                        featureColl.Add(opsArray(i) & "|")
                    End If
                Next
                If Not String.IsNullOrEmpty(optsNoFeatures) Then
                    ' InStrRev is 1-based, so a "| " at the very end starts at Len - 1. For
                    ' example, "ABC| " has length 5, a match at 4, and becomes "ABC".
                    If InStrRev(optsNoFeatures, "| ") = Len(optsNoFeatures) - 1 Then
                        optsNoFeatures = Microsoft.VisualBasic.Left(optsNoFeatures, Len(optsNoFeatures) - 2)
                    End If
                    Dim str As String = String.Format("WARNING: The following features could not be found. Please contact Contoso Support Desk for assistance: {0}", optsNoFeatures)
                    ' Status may already hold messages, so new ones are joined with ";" rather
                    ' than overwriting them.
                    If setBtnData("Status") Is DBNull.Value Then
                        setBtnData("Status") = str
                    Else
                        setBtnData("Status") = setBtnData("Status").ToString() + ";" + str
                    End If
                End If

                ' With no features found, the message depends on the feature and switch type, and
                ' Options is left untouched. For a DN button on switch type 4, only the first
                ' token is named.
                If featureColl.Count = 0 Then
                    If featureType <> FeatureTypes.DN Then
                        optsNoFeatures = String.Format("WARNING: This set contains features not found in the CAIRS.NET database. Please contact Contoso Support Desk for assistance.")
                    Else
                        If switchType = 4 Then
                            optsNoFeatures = String.Format("WARNING: The following features could not be found. Please contact Contoso Support Desk for assistance: {0}", opsArray(0))
                        Else
                            optsNoFeatures = String.Format("EXCEPTION: This feature button contains features not found in the CAIRS.NET database. Please contact Contoso Support Desk for assistance.")
                        End If
                    End If

                    If setBtnData("Status") Is DBNull.Value Then
                        setBtnData("Status") = optsNoFeatures
                    Else
                        setBtnData("Status") = setBtnData("Status").ToString() + ";" + optsNoFeatures
                    End If

                    Exit Sub
                End If

                'featureColl contains all associated features. Now add it to the options field.
                Dim featureString As New System.Text.StringBuilder
                Dim count As Integer = featureColl.Count - 1
                For k As Integer = 0 To count
                    ' An entry with no values ends in its bar, so it is given its own name as the
                    ' value: "CFW|" becomes "CFW|CFW". "CFW| 5" is kept, and Trim removes only
                    ' outer spaces.
                    If featureColl(k).IndexOf("|") = featureColl(k).Length - 1 Then featureColl(k) = featureColl(k) & featureColl(k).Substring(0, featureColl(k).IndexOf("|"))
                    featureString.Append(featureColl(k).Trim())
                    If Not k = count Then featureString.Append(",")

                Next
                ' An existing Options value is extended with a comma instead of replaced, so
                ' repeated calls for the same button accumulate features.
                If setBtnData(Schema.View.ConfiguredSetButtonDetails.SpecialFields.Options.ToString) Is DBNull.Value Then
                    setBtnData(Schema.View.ConfiguredSetButtonDetails.SpecialFields.Options.ToString) = featureString.ToString
                Else
                    setBtnData(Schema.View.ConfiguredSetButtonDetails.SpecialFields.Options.ToString) = setBtnData(Schema.View.ConfiguredSetButtonDetails.SpecialFields.Options.ToString).ToString + "," + featureString.ToString
                End If

            Finally
                SyncArgs.Performance.StopTimer("Build Switch Comparison Table - Update Associated Values - Add Options")
            End Try
        End Sub

#End Region

#End Region


#Region "IDisposable Support"
        ' IDisposable
        Protected Overrides Sub DoDispose()
            ' The derived resources are released first, and the feature list is set to Nothing so
            ' a later dispose skips it, before the base cleanup runs.
            Utilities.ObjectHelper.DisposeExistingObject(m_ConfigSetCommands)
            Utilities.ObjectHelper.DisposeExistingObject(Me.featureList)
            Me.featureList = Nothing

            MyBase.DoDispose()
        End Sub
#End Region

    End Class

End Class
