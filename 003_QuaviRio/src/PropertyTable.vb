Imports System.ComponentModel

Namespace PropertyT

    ''' <summary>
    ''' One property shown by a PropertyTable: its name, type, category, description and the value
    ''' shown while none is set.
    ''' </summary>
    Public Class PropertySpec
        ''' <summary>
        ''' The name is both the key into the table's values and the property name the grid shows,
        ''' so two specs with the same name read and write one shared value.
        ''' </summary>
        Public Property Name As String
        ''' <summary>
        ''' Used as the descriptor's PropertyType and as the target of Convert.ChangeType in
        ''' GetValue; when it is Nothing, values come back unconverted.
        ''' </summary>
        Public Property Type As Type
        Public Property Category As String
        Public Property Description As String
        ''' <summary>
        ''' Shown only while the table holds Nothing for this name; it is never stored, so
        ''' ShouldSerializeValue stays False while the default is on screen.
        ''' </summary>
        Public Property DefaultValue As Object

        ''' <summary>
        ''' Stores the five values as given with no checks, so a Nothing name or type is accepted
        ''' here.
        ''' </summary>
        Public Sub New(ByVal name As String, ByVal type As Type, ByVal category As String, ByVal description As String, ByVal defaultValue As Object)
            Me.Name = name
            Me.Type = type
            Me.Category = category
            Me.Description = description
            Me.DefaultValue = defaultValue
        End Sub
    End Class

    ''' <summary>
    ''' A bag of named values that a PropertyGrid shows and edits as properties, one per
    ''' PropertySpec in Properties. Item gives the value set for a name, or Nothing.
    ''' </summary>
    Public Class PropertyTable
        Implements ICustomTypeDescriptor

        ''' <summary>
        ''' GetProperties reads this list again on each call, so specs added later appear only when
        ''' the grid next asks; list order is descriptor order.
        ''' </summary>
        Private _Properties As New List(Of PropertySpec)
        ''' <summary>
        ''' Keyed by property name; a Hashtable gives Nothing for a missing key, which the
        ''' descriptors treat the same as a value never set.
        ''' </summary>
        Private _Values As New Hashtable

        Public ReadOnly Property Properties() As List(Of PropertySpec)
            Get
                Return _Properties
            End Get
        End Property

        ''' <summary>
        ''' Setting Nothing keeps the key with a Nothing value, which reads back as unset, so the
        ''' spec's default shows again.
        ''' </summary>
        Default Public Property Item(ByVal key As String) As Object
            Get
                Return _Values(key)
            End Get
            Set(ByVal value As Object)
                _Values(key) = value
            End Set
        End Property

        ''' <summary>
        ''' Bound to one spec and one table, so the component argument the grid passes is ignored
        ''' when reading and writing.
        ''' </summary>
        Private Class PropertySpecDescriptor
            Inherits PropertyDescriptor

            Private _Table As PropertyTable
            Private _Spec As PropertySpec

            Public Sub New(ByVal spec As PropertySpec, ByVal table As PropertyTable, ByVal attrs() As Attribute)
                MyBase.New(spec.Name, attrs)
                _Spec = spec
                _Table = table
            End Sub

            Public Overrides ReadOnly Property ComponentType() As Type
                Get
                    ' The table's own runtime type, since the table is the object these properties
                    ' belong to.
                    Return _Table.GetType()
                End Get
            End Property

            Public Overrides ReadOnly Property IsReadOnly() As Boolean
                Get
                    Return False
                End Get
            End Property

            Public Overrides ReadOnly Property PropertyType() As Type
                Get
                    Return _Spec.Type
                End Get
            End Property

            ''' <summary>
            ''' With no reset, a grid offers no Reset for these properties, and ResetValue below
            ''' does nothing.
            ''' </summary>
            Public Overrides Function CanResetValue(ByVal component As Object) As Boolean
                Return False
            End Function

            Public Overrides Function GetValue(ByVal component As Object) As Object
                ' Example: a spec of type Integer with default 0 and a stored string "42" gives 42
                ' after ChangeType, and with nothing stored gives 0; a stored "abc" makes
                ' ChangeType throw FormatException.
                Dim value As Object = _Table(_Spec.Name)
                If value Is Nothing Then value = _Spec.DefaultValue
                ' IsInstanceOfType skips conversion when the value already fits, so a stored
                ' Integer 42 is returned as the same boxed object.
                If value IsNot Nothing AndAlso _Spec.Type IsNot Nothing AndAlso Not _Spec.Type.IsInstanceOfType(value) Then
                    value = Convert.ChangeType(value, _Spec.Type)
                End If
                Return value
            End Function

            Public Overrides Sub ResetValue(ByVal component As Object)
            End Sub

            Public Overrides Sub SetValue(ByVal component As Object, ByVal value As Object)
                ' Stored as given, without conversion to the spec's type; conversion happens only
                ' when the value is read.
                _Table(_Spec.Name) = value
                ' Calls the handlers added for this property through AddValueChanged.
                OnValueChanged(component, EventArgs.Empty)
            End Sub

            Public Overrides Function ShouldSerializeValue(ByVal component As Object) As Boolean
                ' Counts only a stored value, not the default, so a property showing its default
                ' is not serialized.
                Return _Table(_Spec.Name) IsNot Nothing
            End Function
        End Class

        ''' <summary>
        ''' The attributes filter is not applied: each spec in the list yields a descriptor whatever
        ''' is asked for.
        ''' </summary>
        Public Function GetProperties(ByVal attributes() As Attribute) As PropertyDescriptorCollection Implements ICustomTypeDescriptor.GetProperties
            Dim props As New List(Of PropertyDescriptor)
            For Each spec As PropertySpec In _Properties
                Dim attrs As New List(Of Attribute)
                ' Category and description become attributes only when set, so a spec with a
                ' Nothing category lands in the grid's default category.
                If spec.Category IsNot Nothing Then attrs.Add(New CategoryAttribute(spec.Category))
                If spec.Description IsNot Nothing Then attrs.Add(New DescriptionAttribute(spec.Description))
                props.Add(New PropertySpecDescriptor(spec, Me, attrs.ToArray()))
            Next
            Return New PropertyDescriptorCollection(props.ToArray())
        End Function

        Public Function GetProperties() As PropertyDescriptorCollection Implements ICustomTypeDescriptor.GetProperties
            Return GetProperties(New Attribute() {})
        End Function

        Public Function GetAttributes() As AttributeCollection Implements ICustomTypeDescriptor.GetAttributes
            ' Passing True tells TypeDescriptor not to consult this object's
            ' ICustomTypeDescriptor, which would call back into this method without end; the calls
            ' below do the same.
            Return TypeDescriptor.GetAttributes(Me, True)
        End Function

        Public Function GetClassName() As String Implements ICustomTypeDescriptor.GetClassName
            Return TypeDescriptor.GetClassName(Me, True)
        End Function

        Public Function GetComponentName() As String Implements ICustomTypeDescriptor.GetComponentName
            Return TypeDescriptor.GetComponentName(Me, True)
        End Function

        Public Function GetConverter() As TypeConverter Implements ICustomTypeDescriptor.GetConverter
            Return TypeDescriptor.GetConverter(Me, True)
        End Function

        Public Function GetDefaultEvent() As EventDescriptor Implements ICustomTypeDescriptor.GetDefaultEvent
            Return TypeDescriptor.GetDefaultEvent(Me, True)
        End Function

        Public Function GetDefaultProperty() As PropertyDescriptor Implements ICustomTypeDescriptor.GetDefaultProperty
            ' No property is marked as default, so a grid starts with none selected.
            Return Nothing
        End Function

        Public Function GetEditor(ByVal editorBaseType As Type) As Object Implements ICustomTypeDescriptor.GetEditor
            Return TypeDescriptor.GetEditor(Me, editorBaseType, True)
        End Function

        Public Function GetEvents(ByVal attributes() As Attribute) As EventDescriptorCollection Implements ICustomTypeDescriptor.GetEvents
            Return TypeDescriptor.GetEvents(Me, attributes, True)
        End Function

        Public Function GetEvents() As EventDescriptorCollection Implements ICustomTypeDescriptor.GetEvents
            Return TypeDescriptor.GetEvents(Me, True)
        End Function

        Public Function GetPropertyOwner(ByVal pd As PropertyDescriptor) As Object Implements ICustomTypeDescriptor.GetPropertyOwner
            ' Makes the table the component handed to the descriptors' GetValue and SetValue,
            ' though they use their own table reference anyway.
            Return Me
        End Function
    End Class

End Namespace
