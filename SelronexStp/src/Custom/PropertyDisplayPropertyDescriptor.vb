' A property descriptor that wraps another descriptor and forwards every member to it except
' DisplayName. DisplayName is replaced by the text of a PropertyDisplayNameAttribute when the
' wrapped property carries one. PropertyDisplayConverter creates one wrapper per property, so
' values, reset and serialization behave exactly as for the original property and only the shown
' name changes.
Imports System.ComponentModel

Namespace Custom

    'プロパティを継承しプロパティ名をカスタムするクラス

    Public Class PropertyDisplayPropertyDescriptor
        Inherits PropertyDescriptor

        'フィールド
        Private _PropertyDescriptor As PropertyDescriptor

        'プロパティ
        Public Overrides ReadOnly Property Category As String
            Get
                Return _PropertyDescriptor.Category
            End Get
        End Property

        Public Overrides ReadOnly Property ComponentType As System.Type
            Get
                Return _PropertyDescriptor.ComponentType
            End Get
        End Property

        Public Overrides ReadOnly Property Description As String
            Get
                Return _PropertyDescriptor.Description
            End Get
        End Property

        Public Overrides ReadOnly Property DisplayName As String
            Get
                ' The Attributes indexer returns the attribute of the requested type, or Nothing
                ' when the property does not have one.
                Dim Attribute As PropertyDisplayNameAttribute = _
                DirectCast(_PropertyDescriptor.Attributes(GetType(PropertyDisplayNameAttribute)),  _
                PropertyDisplayNameAttribute)

                If (Attribute IsNot Nothing) Then
                    Return Attribute.PropertyDisplayName
                End If
                ' Without the attribute, the wrapped property's own display name is kept, so
                ' unmarked properties look the same as before.
                Return _PropertyDescriptor.DisplayName

            End Get
        End Property
        '******************************************************************

        Public Overrides ReadOnly Property IsReadOnly As Boolean
            Get
                Return _PropertyDescriptor.IsReadOnly
            End Get
        End Property

        Public Overrides ReadOnly Property PropertyType As System.Type
            Get
                Return _PropertyDescriptor.PropertyType
            End Get
        End Property

        'メソッド
        Public Overrides Sub SetValue(component As Object, value As Object)
            _PropertyDescriptor.SetValue(component, value)
        End Sub

        '******************************************************************

        Public Overrides Sub ResetValue(component As Object)
            _PropertyDescriptor.ResetValue(component)
        End Sub

        '******************************************************************

        Public Overrides Function CanResetValue(component As Object) As Boolean
            Return _PropertyDescriptor.CanResetValue(component)
        End Function

        '******************************************************************

        Public Overrides Function GetValue(component As Object) As Object
            Return _PropertyDescriptor.GetValue(component)
        End Function

        '******************************************************************

        Public Overrides Function ShouldSerializeValue(component As Object) As Boolean
            Return _PropertyDescriptor.ShouldSerializeValue(component)
        End Function

        '******************************************************************

        Public Sub New(PropertyDscrp As PropertyDescriptor)
            ' The base constructor copies the name and attributes of the wrapped descriptor; the
            ' reference is kept so that every overridden member can forward to it.
            MyBase.New(PropertyDscrp)

            '値の保持
            _PropertyDescriptor = PropertyDscrp

        End Sub

    End Class

End Namespace
