' Generic base for business objects whose type parameter BO is the concrete class itself, which
' lets the factory, fetch and save methods return that concrete type. Constructing an instance
' sets IsNew and adds validation, security and business rules; Create then checks CanInsert and
' calls CreateObject, while Gateway_Fetch checks CanRead, clears IsNew and calls FetchObject. Save
' validates and hands the object to Gateway.Gateway for insert, delete or update according to
' IsNew and IsDeleted, and the Direct variants call the Gateway_ methods on this instance instead.
' Each Gateway_ method checks its matching right before calling an overridable hook that throws
' unless a subclass overrides it. Property details are registered under names taken from lambdas
' and kept in the shared Properties collection.
Imports Unique.Base.Core
Imports Unique.Utilities
Imports System.Linq.Expressions
Imports System.ComponentModel
Imports System.Reflection
Imports Unique.Utilities.Search


<Serializable()> _
Public MustInherit Class BusinessBase(Of BO As {BusinessBase(Of BO), IBusinessBase(Of BO), IGatewayTunnel(Of BO), IFetchable})
	Inherits BaseObject
	Implements IBusinessBase(Of BO), IGatewayTunnel(Of BO), IFetchable

	#Region "Fields for business properties"
#End Region

	#Region " Create a new etc. "

	''' <summary>
	''' Passing True lets the constructor be non-public, so a business class can hide New and still
	''' be built here. That constructor adds the rules in New below, but checks no insert right.
	''' </summary>
	Public Shared Function Template() As BO
		Return CType(Activator.CreateInstance(GetType(BO), True), BO)
	End Function

	Public Shared Function Create() As BO
		Dim obj As BO
		obj = Template()
		CType(obj, BO).IsNew = True
		obj.AddValidation()
		obj.AddSecurity()
		obj.AddBusinessRules()
		' CreateObj runs last and throws SecurityException when CanInsert is False, so a caller
		' without the insert right gets no object back and CreateObject never runs for them.
		obj.CreateObj()
		Return obj
	End Function

	Private Sub CreateObj()
		' Passes Nothing as the criteria, so a CreateObject override reached from Create must
		' accept a null search.
		CreateObj(Nothing)
	End Sub

	Private Sub CreateObj(ByVal search As ISearchCriteria)
		If Not CanInsert() Then
			Throw New System.Security.SecurityException("Current user does not have permission to insert the current object")
		End If
		CreateObject(search)
	End Sub


	''' <summary>
	''' Every concrete class must override this. Create calls it, so the base version makes any
	''' Create fail.
	''' </summary>
	Protected Overridable Sub CreateObject(ByVal search As ISearchCriteria)
		Throw New InvalidOperationException("Create not implemented")
	End Sub

	<ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
	Protected Friend Sub Gateway_Fetch(ByVal search As ISearchCriteria) Implements IFetchable.Gateway_Fetch
		' CanRead is checked before rules are added or anything is loaded; a refusal leaves the
		' instance unfilled.
		If Not CanRead() Then
			Throw New System.Security.SecurityException("Current user does not have permission to view the current object")
		End If

		AddValidation()
		AddSecurity()
		AddBusinessRules()
		' Must be False before FetchObject so a fetched object later takes the update branch in
		' Save and SaveDirect; it undoes the True set by the constructor.
		CType(Me, BO).IsNew = False

		FetchObject(search)
	End Sub

	Protected Overridable Sub FetchObject(ByVal search As ISearchCriteria)
		Throw New InvalidOperationException("Fetch not implemented")
	End Sub

	<ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
	Protected Friend Function Gateway_Update() As BO Implements IGatewayTunnel(Of BO).Gateway_Update
		' Each Gateway_ method checks its own right here, so the check applies whether the call
		' arrives through the interface or from SaveDirect or DeleteDirect.
		If Not CanUpdate() Then
			Throw New System.Security.SecurityException("Current user does not have permission to update the current object")
		End If

		' Runs before the write so any values an override sets are in place when UpdateObject
		' stores the object.
		LoadParentValueForSave()
		UpdateObject()
		' Returns this same instance, typed as BO.
		Return CType(Me, BO)
	End Function

	Protected Overridable Sub UpdateObject()
		Throw New InvalidOperationException("Update not implemented")
	End Sub

	<ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
	Protected Friend Function Gateway_Insert() As BO Implements IGatewayTunnel(Of BO).Gateway_Insert
		If Not CanInsert() Then
			Throw New System.Security.SecurityException("Current user does not have permission to insert the current object")
		End If

		LoadParentValueForSave()
		InsertObject()
		Return CType(Me, BO)
	End Function

	Protected Overridable Sub InsertObject()
		Throw New InvalidOperationException("Insert not implemented")
	End Sub

	<ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
	Protected Friend Sub Gateway_Delete() Implements IGatewayTunnel(Of BO).Gateway_Delete
		If Not CanDelete() Then
			Throw New System.Security.SecurityException("Current user does not have permission to delete the current object")
		End If

		DeleteObject()
	End Sub

	Protected Overridable Sub DeleteObject()
		Throw New InvalidOperationException("Delete not implemented")
	End Sub


#End Region

	#Region " Protected Overridable Methods "

	''' <summary>
	''' Empty by default; Gateway_Update and Gateway_Insert call it just before their write hooks,
	''' Gateway_Delete does not.
	''' </summary>
	Protected Overridable Sub LoadParentValueForSave()

	End Sub

	#End Region

	#Region " Interface Implementations "

	''' <summary>
	''' Set True by the constructor and Create, False by Gateway_Fetch and after an insert through
	''' Save or SaveDirect.
	''' </summary>
	Public Overridable Property IsNew As Boolean Implements IBusinessBase.IsNew
	''' <summary>
	''' Save tests IsNew before IsDeleted, so an object with both set takes the insert branch.
	''' </summary>
	Public Property IsDeleted As Boolean Implements IBusinessBase.IsDeleted
	Public ReadOnly Property IsEdited As Boolean Implements IBusinessBase.IsEdited
		Get
			' Sums Edits over every registered property: edit counts 0, 2 and 0 total 2, so True;
			' no registered properties sum to 0, so False.
			Return (From kvp In MyBase.Properties Select kvp.Value.Edits).Sum > 0
		End Get
	End Property


	<EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)>
	Public Overridable Function Save() As BO Implements IBusinessBase(Of BO).Save
		' Validity is checked before any gateway call, so an invalid object reaches no insert,
		' delete or update; the exception carries MyBase.Error.
		If Not MyBase.Valid Then Throw New ValidationException(MyBase.Error)
		Dim obj As BO = Nothing
		If IsNew Then
			obj = Gateway.Gateway.Insert(CType(Me, BO))
			' IsNew is cleared on the object the gateway returned, which is what Save hands back.
			obj.IsNew = False
		ElseIf IsDeleted Then
			' This branch leaves obj as Nothing, so Save returns Nothing after a delete.
			Gateway.Gateway.Delete(CType(Me, BO))
		Else
			obj = Gateway.Gateway.Update(CType(Me, BO))
		End If
		Return obj
	End Function

	<EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)>
	Public Overridable Sub SaveDirect()
		' Calls the Gateway_ methods on this instance rather than through Gateway.Gateway, so the
		' permission checks still run; with no IsDeleted branch, any object that is not new goes
		' to Gateway_Update.
		If Not Valid Then Throw New ValidationException([Error])
		If IsNew Then
			Gateway_Insert()
			IsNew = False
		Else
			Gateway_Update()
		End If
	End Sub


	<EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)>
	Public Overridable Sub Delete() Implements IBusinessBase(Of BO).Delete
		' The flag is set first, so a never-stored new object ends with IsDeleted True and no
		' gateway call.
		IsDeleted = True
		If IsNew Then Return
		Gateway.Gateway.Delete(CType(Me, BO))
	End Sub

	<EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)>
	Public Overridable Sub DeleteDirect()
		IsDeleted = True
		If IsNew Then Return

		' Unlike Delete, this runs Gateway_Delete on this instance, so CanDelete is checked here.
		Gateway_Delete()
	End Sub

	#End Region

	#Region " Public Overridable & Overrides "

	Public Overloads Function GetPropertyName(ByVal exp As Expression(Of Func(Of BO, Object))) As String
		' The member is cast to PropertyInfo, so a lambda selecting a field fails with
		' InvalidCastException.
		Dim pi As PropertyInfo = CType(ExpressionSupport.GetMemberExpression(exp.Body).Member, PropertyInfo)
		Return pi.Name
	End Function


	#End Region

	#Region " Registration Methods "

	Protected Function RegisterProperty(Of DataType)(ByVal boExpression As Expression(Of Func(Of BO, DataType))) As PropertyDetail(Of DataType)
		Dim pi As PropertyInfo = CType(ExpressionSupport.GetMemberExpression(boExpression.Body).Member, PropertyInfo)

		Dim pd As New PropertyDetail(Of DataType)(pi.Name)
		' The bare property name is the key that GetPropertyDetail later looks up.
		MyBase.Properties.Add(pi.Name, pd)

		Return pd
	End Function
	''' <summary>
	''' The lambda may range over another type BusObj, but the key is still only the property name,
	''' shared with this object's own entries.
	''' </summary>
	Protected Function RegisterProperty(Of BusObj, DataType)(ByVal boExpression As Expression(Of Func(Of BusObj, DataType))) As PropertyDetail(Of DataType)
		Dim pi As PropertyInfo = CType(ExpressionSupport.GetMemberExpression(boExpression.Body).Member, PropertyInfo)

		Dim pd As New PropertyDetail(Of DataType)(pi.Name)
		MyBase.Properties.Add(pi.Name, pd)

		Return pd
	End Function
	<EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
	Public Function GetPropertyDetail(Of DataType)(ByVal boExpression As Expression(Of Func(Of BO, DataType))) As PropertyDetail(Of DataType)
		Dim pi As PropertyInfo = CType(ExpressionSupport.GetMemberExpression(boExpression.Body).Member, PropertyInfo)
		' DataType must match the one used at registration, or the cast fails.
		Return CType(MyBase.Properties(pi.Name), PropertyDetail(Of DataType))
	End Function

	<EditorBrowsable(ComponentModel.EditorBrowsableState.Never)>
	Public Function GetPropertyDetail(Of DataType, LookupBO As {BusinessBase(Of LookupBO), IKeyValue}, LookupBL As IBusinessList(Of LookupBO))(ByVal boExpression As Expression(Of Func(Of BO, Object))) As TranslatedPropertyDetail(Of DataType, LookupBO, LookupBL)
		Dim pi As PropertyInfo = CType(ExpressionSupport.GetMemberExpression(boExpression.Body).Member, PropertyInfo)
		' The entry must have been registered as a TranslatedPropertyDetail with these same three
		' type arguments, or the cast fails.
		Return CType(MyBase.Properties(pi.Name), TranslatedPropertyDetail(Of DataType, LookupBO, LookupBL))
	End Function

#End Region


	''' <summary>
	''' Checks no insert right and loads no defaults: the gateway builds instances here for fetches
	''' too, so the insert check and CreateObject are left to Create.
	''' </summary>
	Public Sub New()
		' Every constructed instance starts with IsNew True; Gateway_Fetch sets it back to False
		' before loading.
		CType(Me, BO).IsNew = True
		Me.AddValidation()
		Me.AddSecurity()
		Me.AddBusinessRules()
	End Sub

	#Region "  Classmethods for Business Actions "


	Public Shared Function Fetch(ByVal search As ISearchCriteria) As BO
		Return Gateway.Gateway.Fetch(Of BO)(search)
	End Function


	Public Shared Sub FetchAsync(ByVal search As ISearchCriteria, ByVal asyncCompleted As Gateway.GatewayAsyncCompleted)
		' The result arrives through the asyncCompleted delegate with AsyncGatewayEventArgs
		' instead of being returned.
		Gateway.Gateway.FetchAsync(Of BO)(search, asyncCompleted)
	End Sub


	#End Region

End Class
