Imports System.ComponentModel
Imports System.Dynamic

''' <summary>
''' Lets a PropertyGrid show the entries of an ExpandoObject (the query parameters) as rows whose
''' values can be typed. Registered once by the start.
''' </summary>
Public Class ExpandoTypeDescriptionProvider
    Inherits TypeDescriptionProvider

    ''' <summary>
    ''' Passes the provider already registered for ExpandoObject as the parent, so whatever this
    ''' class doesn't override falls back to it; the parent is looked up here, before this provider
    ''' is itself added for the type.
    ''' </summary>
    Public Sub New()
        MyBase.New(TypeDescriptor.GetProvider(GetType(ExpandoObject)))
    End Sub

    Public Overrides Function GetTypeDescriptor(ByVal objectType As Type, ByVal instance As Object) As ICustomTypeDescriptor
        Dim parent As ICustomTypeDescriptor = MyBase.GetTypeDescriptor(objectType, instance)
        ' Without an instance there are no keys to list, so the parent's type-level descriptor is
        ' used as it is.
        If instance Is Nothing Then Return parent
        ' ExpandoObject implements this dictionary view, so its current keys become the grid's
        ' rows.
        Return New ExpandoTypeDescriptor(parent, CType(instance, IDictionary(Of String, Object)))
    End Function

    Private Class ExpandoTypeDescriptor
        Inherits CustomTypeDescriptor

        Private m_Values As IDictionary(Of String, Object)

        Public Sub New(ByVal parent As ICustomTypeDescriptor, ByVal values As IDictionary(Of String, Object))
            MyBase.New(parent)
            m_Values = values
        End Sub

        Public Overrides Function GetProperties() As PropertyDescriptorCollection
            ' A new descriptor is built for each key on every call, so entries added to the object
            ' later are listed the next time properties are asked for.
            Return New PropertyDescriptorCollection(m_Values.Keys.Select(Function(key) New EntryDescriptor(key)).ToArray())
        End Function

        Public Overrides Function GetProperties(ByVal attributes() As Attribute) As PropertyDescriptorCollection
            ' The attribute filter is ignored, so every entry is listed whatever attributes the
            ' grid asks for.
            Return GetProperties()
        End Function
    End Class

    ''' <summary>One entry of the ExpandoObject, named by its key.</summary>
    Private Class EntryDescriptor
        Inherits PropertyDescriptor

        Public Sub New(ByVal key As String)
            ' The key becomes the descriptor's Name, which GetValue and SetValue use to reach the
            ' entry; no attributes are attached.
            MyBase.New(key, Nothing)
        End Sub

        Public Overrides ReadOnly Property ComponentType As Type
            Get
                Return GetType(ExpandoObject)
            End Get
        End Property

        Public Overrides ReadOnly Property IsReadOnly As Boolean
            Get
                Return False
            End Get
        End Property

        Public Overrides ReadOnly Property PropertyType As Type
            Get
                ' Every entry is edited as text, so the grid offers a plain text box for it.
                Return GetType(String)
            End Get
        End Property

        Public Overrides Function GetValue(ByVal component As Object) As Object
            Return CType(component, IDictionary(Of String, Object))(Name)
        End Function

        Public Overrides Sub SetValue(ByVal component As Object, ByVal value As Object)
            CType(component, IDictionary(Of String, Object))(Name) = value
            ' Raises the descriptor's change notification, so handlers added with AddValueChanged
            ' see the new value.
            OnValueChanged(component, EventArgs.Empty)
        End Sub

        Public Overrides Function CanResetValue(ByVal component As Object) As Boolean
            ' Reset is not offered, and ResetValue accordingly does nothing.
            Return False
        End Function

        Public Overrides Sub ResetValue(ByVal component As Object)
        End Sub

        Public Overrides Function ShouldSerializeValue(ByVal component As Object) As Boolean
            ' False keeps the grid from showing values in bold as changed from a default.
            Return False
        End Function
    End Class
End Class
