' An attribute placed on a property to carry an alternative display name.
' PropertyDisplayPropertyDescriptor.DisplayName reads it in place of the property's own name, and
' its value is fixed at construction.
Namespace Custom

    'プロパティ名表示クラス

    <AttributeUsage(AttributeTargets.Property)> _
    Public Class PropertyDisplayNameAttribute
        Inherits Attribute

        'フィールド
        Private _PropertyDisplayName As String

        'プロパティ
        Public ReadOnly Property PropertyDisplayName As String
            Get
                Return _PropertyDisplayName
            End Get
        End Property

        '******************************************************************
        'コンストラクタ

        Public Sub New(PropertyDisplayName As String)
            '値の保持
            _PropertyDisplayName = PropertyDisplayName
        End Sub

    End Class

End Namespace
