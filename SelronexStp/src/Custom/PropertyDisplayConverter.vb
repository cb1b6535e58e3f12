' A type converter that lets a property grid show an object's properties under the names given by
' PropertyDisplayNameAttribute.
Imports System.ComponentModel

Namespace Custom

    'TypeConverterを継承しプロパティ名を変更するクラス

    Public Class PropertyDisplayConverter
        Inherits TypeConverter

        'メソッド
        Public Overrides Function GetProperties(context As ITypeDescriptorContext, instance As Object, filters() As Attribute) As PropertyDescriptorCollection

            Dim Col As PropertyDescriptorCollection = New PropertyDescriptorCollection(Nothing)
            ' Properties are read with noCustomTypeDesc set to True, which ignores any custom type
            ' descriptor on the instance; each one is then wrapped in a
            ' PropertyDisplayPropertyDescriptor that swaps its display name.
            Dim BaseCol As PropertyDescriptorCollection = TypeDescriptor.GetProperties(instance, filters, True)

            Dim Desc As PropertyDescriptor
            For Each Desc In BaseCol
                Col.Add(New PropertyDisplayPropertyDescriptor(Desc))
            Next Desc
            Return Col

        End Function
        '******************************************************************

        Public Overrides Function GetPropertiesSupported(context As ITypeDescriptorContext) As Boolean
            ' Returning True tells callers such as the property grid that GetProperties supplies
            ' the sub-properties, so the object can be expanded.
            Return True
        End Function
        '******************************************************************


    End Class

End Namespace
