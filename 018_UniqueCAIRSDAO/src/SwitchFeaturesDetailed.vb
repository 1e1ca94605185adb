' Serves the switch features view, with listings sorted by feature name and a by-switch list whose
' whole filter the caller supplies as a search group. The nested FeatureLookup turns a
' manufacturer feature name on a switch into a switch feature code GUID, and then that code GUID
' into a feature GUID. It caches the result of each step for the life of the instance. GetFeatures
' runs the two steps in that order on one DAOHelper. Disposing a lookup drops its per-type code
' tables, after which code lookups return Guid.Empty.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports Unique.CoreBase
Imports Unique.Utilities.Extensions.Objects
Imports Unique.Utilities.Search
Imports Unique.Utilities.Extensions.Strings
Imports System.Data.Common

''' <summary>
''' Installed features for the switch.  ( Switch --> Details --> Features )
''' </summary>
Public Class SwitchFeaturesDetailed
    Inherits DAOBase


    Public Sub New()
        MyBase.New(Settings())
    End Sub


    Private Shared Function Settings() As DAOBaseHelper

        Dim mySettings As New DAOBaseHelper(New Actions.SwitchFeaturesDetailed, "SwitchFeaturesDetailed")
        With mySettings
            ' Kept in a local so the sort field name comes from the same schema instance that
            ' becomes SourceSchema.
            Dim mySchema As Schema.View.SwitchFeaturesDetailed = New Schema.View.SwitchFeaturesDetailed
            .SourceSchema = mySchema

            .Displays.InsertUpdate = "SwitchFeaturesDetailed.InsertUpdate"
            .Displays.List = "SwitchFeaturesDetailed.List"

            .PrimarySortField = mySchema.Fn(Schema.View.SwitchFeaturesDetailed.Fields.Feature_Name)

        End With

        Return mySettings

    End Function

    Protected Overrides Sub ManageCustomActionKey(p_modelState As ModelState)

        Select Case p_modelState.ActionKey
            Case "SwitchFeaturesDetailed.LIST.BySwitch"
                'This is just a custom list that searches on switch GUID and displays the active feature name (Unique Name), 
                'The switch feature category name, and if the feature is global
                Do_ListBySwitch(p_modelState)

            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select

    End Sub


    Private Sub Do_ListBySwitch(p_modelState As ModelState)

        ' DirectCast gives Nothing for a missing entry, which is caught below, but it throws
        ' InvalidCastException if the entry holds anything other than a Group.
        Dim mySearchGroup As Group = DirectCast(p_modelState.HashTable("SearchGroup"), Group)
        If mySearchGroup Is Nothing Then
            Throw New ArgumentException("A search group containing the switch type and category type needs to be passed to run this command")
        End If

        Dim myDS As DataSet = Me.DoList_WithSearch(p_modelState, mySearchGroup)

        ' Hashtable.Add throws if a "DataSet" entry is already present in the model state.
        p_modelState.HashTable.Add("DataSet", myDS)

    End Sub

    ''' <summary>
    ''' Caches feature lookups for the life of one instance. Code lookups are keyed by switch
    ''' and name within each feature type, so a name resolved for one switch does not answer
    ''' calls for another switch.
    ''' </summary>
    Friend Class FeatureLookup
        Implements IDisposable

        ''' <summary>set to true when disposing, set to false when created</summary>
        Private disposedValue As Boolean = False

        ''' <summary>
        ''' One cache per feature type code 0 to 4, chosen in GetFeatureCodeGUID. Keys are the
        ''' switch GUID text followed by the feature name; values are Guid.Empty or the raw scalar
        ''' from the query.
        ''' </summary>
        Private m_analogFeatures As Hashtable = New Hashtable
        Private m_digitalFeatures As Hashtable = New Hashtable
        Private m_isdnFeatures As Hashtable = New Hashtable
        Private m_ipFeatures As Hashtable = New Hashtable
        Private m_keyFeatures As Hashtable = New Hashtable

        ''' <summary>
        ''' Maps a switch feature code GUID to the GUID read for it, empty results included, so each
        ''' code is queried at most once per instance.
        ''' </summary>
        Private m_featureCodeLookup As Dictionary(Of Guid, Guid) = New Dictionary(Of Guid, Guid)

        Public Sub New()

        End Sub

        ''' <summary>
        ''' Both results come back through the ByRef arguments. The optional watch times the pair of
        ''' lookups under "Get Features" when one is passed.
        ''' </summary>
        Friend Sub GetFeatures(manufacturerFeatureName As String, switchGuid As Guid, switchType As Integer, featureType As Integer,
                               ByRef featureGuid As Guid, ByRef switchFeatureCodeGUID As Guid, Optional performance As PerformanceWatch = Nothing)

            If performance IsNot Nothing Then performance.StartTimer("Get Features")

            Dim dao As New DAOHelper(Nothing, Nothing, Nothing)

            switchFeatureCodeGUID = GetFeatureCodeGUID(manufacturerFeatureName, switchGuid, switchType, featureType, dao)

            featureGuid = GetFeatureGUID(switchFeatureCodeGUID, dao)

            If performance IsNot Nothing Then performance.StopTimer("Get Features")

        End Sub


        Friend Function GetFeatureGUID(SwitchFeatureCodeGUID As Guid, daoHelper As DAOHelper) As Guid

            'Guard clause
            If GuidHelper.IsGuidValueEmpty(SwitchFeatureCodeGUID) Then Return Guid.Empty

            Dim featureGuid As Guid = Guid.Empty

            ' TryGetValue also finds cached empty results, so only the first call for a given code
            ' reaches the database.
            If Not m_featureCodeLookup.TryGetValue(SwitchFeatureCodeGUID, featureGuid) Then 'Not already looked up.

                Dim myCommand As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(daoHelper)

                Dim mySchema As New Schema.View.SwitchFeaturesDetailed

                myCommand.AddRawSQLText("SELECT " & mySchema.FN(Schema.View.SwitchFeaturesDetailed.Fields.GUID) & " FROM " & mySchema.ViewName & " WHERE ")
                myCommand.AddSQLExpression(mySchema.FN(Schema.View.SwitchFeaturesDetailed.Fields.GUID), "=", SwitchFeatureCodeGUID, DbType.Guid)

                ' The scalar is converted with GuidHelper.ObjectToGuid and cached whatever its
                ' value.
                featureGuid = GuidHelper.ObjectToGuid(daoHelper.DB.ExecuteScalar(myCommand.BuildDbCommand(True)))

                m_featureCodeLookup(SwitchFeatureCodeGUID) = featureGuid

            End If

            Return featureGuid

        End Function

        Friend Function GetFeatureCodeGUID(manufacturerFeatureName As String, switchGuid As Guid, switchType As Integer, featureType As Integer, daoHelper As DAOHelper) As Guid

            Dim codes As Hashtable = Nothing
            ' A category code outside 0 to 4 leaves codes as Nothing, so the call returns
            ' Guid.Empty without a query and caches nothing.
            Select Case featureType
                Case 0
                    codes = m_analogFeatures
                Case 1
                    codes = m_digitalFeatures
                Case 2
                    codes = m_isdnFeatures
                Case 3
                    codes = m_ipFeatures
                Case 4
                    codes = m_keyFeatures
            End Select

            'Nullreference guard
            If codes Is Nothing Then Return Guid.Empty

            'Guard clause
            Dim cacheKey As String = switchGuid.ToString("D") & manufacturerFeatureName
            ' The key puts the switch GUID in "D" form in front of the name, so the same name on
            ' two switches gives two entries. String keys compare case-sensitively, so "CFW" and
            ' "cfw" are cached and queried separately.
            If codes.Contains(cacheKey) = False Then

                Dim myCommand As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(daoHelper)

                Dim mySchema As New Schema.View.SwitchFeaturesDetailed

                ' Switch type 4 has two short-cuts before any query. A name equal to "NRD" in any
                ' case leaves by Exit Function, which returns Guid.Empty uncached, so it is
                ' checked again on every call. A name whose trimmed form ends in "D" is cached as
                ' Guid.Empty: " CFWD " trims to "CFWD", where LastIndexOf("D") is 3 and Length - 1
                ' is 3. A blank name also matches, since both sides are -1.
                If switchType = 4 Then
                    If UCase(manufacturerFeatureName) = "NRD" Then
                        'NRD is a special name on Nortel switches which apparently needs to be ignored
                        Exit Function
                    End If
                    If manufacturerFeatureName.Trim.LastIndexOf("D") = manufacturerFeatureName.Trim.Length - 1 Then
                        codes.Add(cacheKey, Guid.Empty)
                        Return Guid.Empty
                    End If
                End If

                ' Looks up the code row by name, switch and category; the category is the same
                ' featureType that picked the cache table.
                myCommand.AddRawSQLText("SELECT ")
                myCommand.AddRawSQLText(mySchema.FN(Schema.View.SwitchFeaturesDetailed.Fields.GUID))
                myCommand.AddRawSQLText(" FROM " & mySchema.ViewName & " WHERE ")
                myCommand.AddSQLExpression(mySchema.FN(Schema.View.SwitchFeaturesDetailed.Fields.Manufacturer_Feature_Name), "=", manufacturerFeatureName, DbType.String)
                myCommand.AddRawSQLText(" AND ")
                myCommand.AddSQLExpression(mySchema.FN(Schema.View.SwitchFeaturesDetailed.Fields.SwitchGUID), "=", switchGuid, DbType.Guid)
                myCommand.AddRawSQLText(" AND ")
                myCommand.AddSQLExpression(mySchema.FN(Schema.View.SwitchFeaturesDetailed.Fields.Category), "=", featureType, DbType.Int32)

                Dim val As New Object
                val = daoHelper.DB.ExecuteScalar(myCommand.BuildDbCommand(True))

                ' No row, or a NULL column, is cached as Guid.Empty, so a miss is not queried
                ' again. Otherwise the raw scalar is stored and converted on return.
                If val Is DBNull.Value OrElse val Is Nothing Then

                    codes.Add(cacheKey, Guid.Empty)
                Else

                    codes.Add(cacheKey, val)

                End If

            End If
            Return GuidHelper.ObjectToGuid(codes(cacheKey))


        End Function

#Region " IDisposable Support "
        ' This code added by Visual Basic to correctly implement the disposable pattern.
        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
            ' disposedValue makes later calls no-ops. Only the five per-type tables are released;
            ' m_featureCodeLookup keeps its entries.
            If Not Me.disposedValue Then
                If disposing Then
                End If

                m_analogFeatures = Nothing
                m_digitalFeatures = Nothing
                m_ipFeatures = Nothing
                m_isdnFeatures = Nothing
                m_keyFeatures = Nothing
            End If
            Me.disposedValue = True
        End Sub

        ' This code added by Visual Basic to correctly implement the disposable pattern.
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub
#End Region

    End Class

End Class
