' Declares display key classes for service types, equipment report categories, warehouses and
' technicians. None of them builds fields itself. FillDisplaySchema hands each fill to
' FillDisplaySchemaDefault, and GetDisplayItemClass maps List and InsertUpdate keys to new
' DisplayList or DisplayInsertUpdate instances. Any other key goes to the base class.
Imports Unique.Cairs.APIBase.Display

Namespace Display

    Partial Public Class Keys

        Partial Public Class TypeOfService
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' Friend, so only this assembly can read the bare name, while the key constants built
            ''' from it stay public.
            ''' </summary>
            Friend Const ClassName As String = "TypeOfService"
            ''' <summary>
            ''' Gives "TypeOfService.List"; GetDisplayItemClass compares keys against this whole
            ''' string.
            ''' </summary>
            Public Const List As String = ClassName & "." & "List"
            Public Const InsertUpdate As String = ClassName & "." & "InsertUpdate"

            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName As String
                Get
                    Return ClassName
                End Get
            End Property

            ''' <summary>
            ''' No fields are built locally; the inherited FillDisplaySchemaDefault handles every
            ''' key.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property


            ''' <summary>
            ''' Only the two key constants above are matched, exactly; each match returns a new item
            ''' object.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New DisplayList
                    Case InsertUpdate
                        Return New DisplayInsertUpdate
                End Select

                ' Keys from other classes or unknown keys are passed to the base implementation.
                Return MyBase.GetDisplayItemClass(displayKey)

            End Function

        End Class

        Partial Public Class EquipmentReportCategory
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' Gives the keys "EquipmentReportCategory.List" and
            ''' "EquipmentReportCategory.InsertUpdate".
            ''' </summary>
            Friend Const ClassName As String = "EquipmentReportCategory"
            Public Const List As String = ClassName & "." & "List"
            Public Const InsertUpdate As String = ClassName & "." & "InsertUpdate"

            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property


            ''' <summary>
            ''' Maps keys the same way as TypeOfService, using this class's own key strings.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New DisplayList
                    Case InsertUpdate
                        Return New DisplayInsertUpdate
                End Select

                Return MyBase.GetDisplayItemClass(displayKey)

            End Function

        End Class

        Partial Public Class Warehouse
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' Gives the keys "Warehouse.List" and "Warehouse.InsertUpdate".
            ''' </summary>
            Friend Const ClassName As String = "Warehouse"
            Public Const List As String = ClassName & "." & "List"
            Public Const InsertUpdate As String = ClassName & "." & "InsertUpdate"

            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property


            Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New DisplayList
                    Case InsertUpdate
                        Return New DisplayInsertUpdate
                End Select

                Return MyBase.GetDisplayItemClass(displayKey)

            End Function

        End Class

        Partial Public Class Technician
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' Technician declares no key constants; only the name and the common overrides below
            ''' are defined for it.
            ''' </summary>
            Friend Const ClassName As String = "Technician"

            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            ''' <summary>
            ''' Returns the same value as DisplayClassName, namely "Technician".
            ''' </summary>
            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property


        End Class

    End Class

End Namespace
