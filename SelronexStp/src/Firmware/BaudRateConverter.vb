Imports System.ComponentModel
Imports Selronex.Stp.Defined

Namespace Firmware
    ''' <summary>
    ''' Drop-down of the loader baud rates (bps) in the property grid. Any other integer can still
    ''' be typed in.
    ''' </summary>
    Public Class BaudRateConverter
        Inherits Int32Converter

        ''' <summary>
        ''' Rates offered: the whole Defined.BaudRate table, whose positions the loader boot
        ''' command sends.
        ''' </summary>
        Protected Overridable ReadOnly Property Rates() As Integer()
            Get
                Return BaudRate.Values
            End Get
        End Property

        Public Overrides Function GetStandardValuesSupported(ByVal context As ITypeDescriptorContext) As Boolean
            Return True
        End Function

        Public Overrides Function GetStandardValuesExclusive(ByVal context As ITypeDescriptorContext) As Boolean
            Return False
        End Function

        Public Overrides Function GetStandardValues(ByVal context As ITypeDescriptorContext) As StandardValuesCollection
            Return New StandardValuesCollection(Rates)
        End Function
    End Class

    ''' <summary>
    ''' AMB control loader: its loader runs at the loader base rate (38400 bps), so the table is
    ''' offered only up to that rate.
    ''' </summary>
    Public Class BaudRateConverterAmb
        Inherits BaudRateConverter

        Protected Overrides ReadOnly Property Rates() As Integer()
            Get
                Dim Max As Integer = ConfigC28.DefaultBaudRateLoaderBase
                Return Array.FindAll(BaudRate.Values, Function(Br As Integer) Br <= Max)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' H8 loader: the rates its boot command can select (LoaderBootH8Spv; the display unit's
    ''' LoaderBootH8Dpu rates are a part of them).
    ''' </summary>
    Public Class BaudRateConverterH8
        Inherits BaudRateConverter

        Protected Overrides ReadOnly Property Rates() As Integer()
            Get
                Return LoaderBootH8Spv.BaudRate
            End Get
        End Property
    End Class
End Namespace
