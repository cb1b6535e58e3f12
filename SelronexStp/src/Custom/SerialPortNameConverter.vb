' A string converter that offers the names of the serial ports currently present as a property's
' standard values, for example in a property grid drop-down.
Imports System.ComponentModel

Namespace Custom

    Public Class SerialPortNameConverter
        Inherits StringConverter

        Public Overrides Function GetStandardValuesSupported(ByVal context As ITypeDescriptorContext) As Boolean
            Return True
        End Function


        Public Overrides Function GetStandardValues(ByVal context As ITypeDescriptorContext) As StandardValuesCollection
            ' The port list is read again on every call, so ports added later appear.
            Return New StandardValuesCollection(System.IO.Ports.SerialPort.GetPortNames)
        End Function
    End Class

End Namespace
