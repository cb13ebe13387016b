' Stand-in for ObjectWrapperLib, which is not to be had: wraps an object so that a PropertyGrid
' shows only the named properties of it, reading and writing the object itself.
Imports System.ComponentModel
Imports System.Collections.Generic

Namespace Global.ObjectWrapperLib

    Public Class ObjectWrapperFactory
        Public Shared Function CreateWrapperWithVisibleProperties(ByVal target As Object, ByVal propertyNames As String()) As ObjectWrapper
            Return New ObjectWrapper(target, propertyNames)
        End Function
    End Class

    Public Class ObjectWrapper
        Implements ICustomTypeDescriptor

        Private ReadOnly _target As Object
        Private ReadOnly _properties As PropertyDescriptorCollection

        Public Sub New(ByVal target As Object, ByVal propertyNames As String())
            _target = target
            Dim visible As New List(Of PropertyDescriptor)
            For Each prop As PropertyDescriptor In TypeDescriptor.GetProperties(target)
                If Array.IndexOf(propertyNames, prop.Name) >= 0 Then visible.Add(prop)
            Next
            _properties = New PropertyDescriptorCollection(visible.ToArray(), True)
        End Sub

        ''' <summary>What the property grid is given to show.</summary>
        Public ReadOnly Property Wrapper() As Object
            Get
                Return Me
            End Get
        End Property

        Public Function GetProperties() As PropertyDescriptorCollection Implements ICustomTypeDescriptor.GetProperties
            Return _properties
        End Function

        Public Function GetProperties(ByVal attributes() As Attribute) As PropertyDescriptorCollection Implements ICustomTypeDescriptor.GetProperties
            Return _properties
        End Function

        ''' <summary>The wrapped object owns every property shown, so edits go to it.</summary>
        Public Function GetPropertyOwner(ByVal pd As PropertyDescriptor) As Object Implements ICustomTypeDescriptor.GetPropertyOwner
            Return _target
        End Function

        Public Function GetAttributes() As AttributeCollection Implements ICustomTypeDescriptor.GetAttributes
            Return TypeDescriptor.GetAttributes(_target)
        End Function

        Public Function GetClassName() As String Implements ICustomTypeDescriptor.GetClassName
            Return TypeDescriptor.GetClassName(_target)
        End Function

        Public Function GetComponentName() As String Implements ICustomTypeDescriptor.GetComponentName
            Return TypeDescriptor.GetComponentName(_target)
        End Function

        Public Function GetConverter() As TypeConverter Implements ICustomTypeDescriptor.GetConverter
            Return TypeDescriptor.GetConverter(_target)
        End Function

        Public Function GetDefaultEvent() As EventDescriptor Implements ICustomTypeDescriptor.GetDefaultEvent
            Return Nothing
        End Function

        Public Function GetDefaultProperty() As PropertyDescriptor Implements ICustomTypeDescriptor.GetDefaultProperty
            Return Nothing
        End Function

        Public Function GetEditor(ByVal editorBaseType As Type) As Object Implements ICustomTypeDescriptor.GetEditor
            Return Nothing
        End Function

        Public Function GetEvents() As EventDescriptorCollection Implements ICustomTypeDescriptor.GetEvents
            Return EventDescriptorCollection.Empty
        End Function

        Public Function GetEvents(ByVal attributes() As Attribute) As EventDescriptorCollection Implements ICustomTypeDescriptor.GetEvents
            Return EventDescriptorCollection.Empty
        End Function
    End Class

End Namespace
