Namespace Stp.Defined
''' <summary>
''' Value of ID resistor installed inside pump.
''' </summary>
Public Class PumpIdResistor

#Region "Decoder: String"

    ''' <summary>
    ''' Decode an ID resistor value from ADC value.
    ''' </summary>
    Public Shared Function Decode(ByVal Value As String, ByVal WithUnit As Boolean) As String
        ' Every decoder in this class uses the same twelve bands of converter readings. A band
        ' edited here must also be edited in DecodeValue, DecodeRecognized, DecodeDrawing and
        ' DecodeModel, or their outputs stop agreeing.
        If String.IsNullOrEmpty(Value) Then
            Return Text.Undefined
        End If

        ' Input is hexadecimal. More than eight digits, the length of "7FFFFFFF", cannot fit an
        ' Integer and is refused before parsing.
        If Value.Length > Integer.MaxValue.ToString("X").Length Then
            Return Text.Undefined
        End If

        Dim ReturnValue As String = String.Empty
        Dim LocalValue As Integer = 0
        ' The TryParse result is not checked. On failure LocalValue is 0, which lies in no band
        ' and ends as Text.Undefined. Example: "64" is 100 decimal and falls in 66 To 117, giving
        ' "100".
        Integer.TryParse(Value, Globalization.NumberStyles.HexNumber, Nothing, LocalValue)
        ' Readings between bands, such as 27 to 32, and anything below 14 or above 1008 have no
        ' resistor and return Text.Undefined.
        Select Case LocalValue
            Case 14 To 26
                ReturnValue = "20"
            Case 33 To 60
                ReturnValue = "47"
            Case 66 To 117
                ReturnValue = "100"
            Case 128 To 212
                ReturnValue = "200"
            Case 221 To 347
                ReturnValue = "390"
            Case 360 To 510
                ReturnValue = "750"
            Case 536 To 683
                ReturnValue = "1.5k"
            Case 707 To 821
                ReturnValue = "3k"
            Case 826 To 904
                ReturnValue = "5.6k"
            Case 911 To 959
                ReturnValue = "11k"
            Case 964 To 991
                ReturnValue = "22k"
            Case 996 To 1008
                ReturnValue = "47k"
            Case Else
                Return Text.Undefined
        End Select

        ' Example: with WithUnit true, "2A" (42) gives "47 ohm".
        If WithUnit Then
            Return String.Format("{0} ohm", ReturnValue)
        Else
            Return ReturnValue
        End If
    End Function

    ''' <summary>
    ''' Decode an ID resistor value from ADC value.
    ''' </summary>
    Public Shared Function Decode(ByVal Value As SByte, ByVal WithUnit As Boolean) As String
        ' Negative values format as two's-complement hex, so -1 becomes "FF" and is read as 255,
        ' inside the 221 To 347 band.
        Return Decode(Value.ToString("X"), WithUnit)
    End Function

    ''' <summary>
    ''' Decode an ID resistor value from ADC value.
    ''' </summary>
    Public Shared Function Decode(ByVal Value As Byte, ByVal WithUnit As Boolean) As String
        Return Decode(Value.ToString("X"), WithUnit)
    End Function

    ''' <summary>
    ''' Decode an ID resistor value from ADC value.
    ''' </summary>
    Public Shared Function Decode(ByVal Value As Short, ByVal WithUnit As Boolean) As String
        Return Decode(Value.ToString("X"), WithUnit)
    End Function

    ''' <summary>
    ''' Decode an ID resistor value from ADC value.
    ''' </summary>
    Public Shared Function Decode(ByVal Value As UShort, ByVal WithUnit As Boolean) As String
        Return Decode(Value.ToString("X"), WithUnit)
    End Function

    ''' <summary>
    ''' Decode an ID resistor value from ADC value.
    ''' </summary>
    Public Shared Function Decode(ByVal Value As Integer, ByVal WithUnit As Boolean) As String
        ' Eight hex digits parse back to the same Integer, so the sign survives the round trip and
        ' negative values end as undefined.
        Return Decode(Value.ToString("X"), WithUnit)
    End Function

    ''' <summary>
    ''' Decode an ID resistor value from ADC value.
    ''' </summary>
    Public Shared Function Decode(ByVal Value As UInteger, ByVal WithUnit As Boolean) As String
        ' Values above Integer.MaxValue format as "80000000" or higher, parse as negative and so
        ' end as undefined.
        Return Decode(Value.ToString("X"), WithUnit)
    End Function

#End Region

#Region "Decoder: As Number"
    ''' <summary>
    ''' Decode an ID resistor value from ADC value as integer. 
    ''' </summary>
    Public Shared Function DecodeValue(ByVal Value As String) As Integer
        ' -1 marks empty, overlong, unparsable or out-of-band input, where the string decoders
        ' give Text.Undefined.
        If String.IsNullOrEmpty(Value) Then
            Return -1
        End If

        If Value.Length > Integer.MaxValue.ToString("X").Length Then
            Return -1
        End If

        ' -1 stays when no Case matches, as there is no Case Else. Results are in ohms, so the
        ' "1.5k" band becomes 1500.
        Dim ReturnValue As Integer = -1
        Dim LocalValue As Integer = 0
        Integer.TryParse(Value, Globalization.NumberStyles.HexNumber, Nothing, LocalValue)
        Select Case LocalValue
            Case 14 To 26
                ReturnValue = 20
            Case 33 To 60
                ReturnValue = 47
            Case 66 To 117
                ReturnValue = 100
            Case 128 To 212
                ReturnValue = 200
            Case 221 To 347
                ReturnValue = 390
            Case 360 To 510
                ReturnValue = 750
            Case 536 To 683
                ReturnValue = 1500
            Case 707 To 821
                ReturnValue = 3000
            Case 826 To 904
                ReturnValue = 5600
            Case 911 To 959
                ReturnValue = 11000
            Case 964 To 991
                ReturnValue = 22000
            Case 996 To 1008
                ReturnValue = 47000
        End Select

        Return ReturnValue
    End Function

    ''' <summary>
    ''' Decode an ID resistor value from ADC value  as integer. 
    ''' </summary>
    Public Shared Function DecodeValue(ByVal Value As SByte) As Integer
        Return DecodeValue(Value.ToString("X"))
    End Function

    ''' <summary>
    ''' Decode an ID resistor value from ADC value as integer. 
    ''' </summary>
    Public Shared Function DecodeValue(ByVal Value As Byte) As Integer
        Return DecodeValue(Value.ToString("X"))
    End Function

    ''' <summary>
    ''' Decode an ID resistor value from ADC value  as integer. 
    ''' </summary>
    Public Shared Function DecodeValue(ByVal Value As Short) As Integer
        Return DecodeValue(Value.ToString("X"))
    End Function

    ''' <summary>
    ''' Decode an ID resistor value from ADC value as integer. 
    ''' </summary>
    Public Shared Function DecodeValue(ByVal Value As UShort) As Integer
        Return DecodeValue(Value.ToString("X"))
    End Function

    ''' <summary>
    ''' Decode an ID resistor value from ADC value  as integer. 
    ''' </summary>
    Public Shared Function DecodeValue(ByVal Value As Integer) As Integer
        Return DecodeValue(Value.ToString("X"))
    End Function

    ''' <summary>
    ''' Decode an ID resistor value from ADC value as integer. 
    ''' </summary>
    Public Shared Function DecodeValue(ByVal Value As UInteger) As Integer
        Return DecodeValue(Value.ToString("X"))
    End Function

#End Region

#Region "Decoder: As Number (Recognized Value)"
    ''' <summary>
    ''' Decode an ID resistor value from ADC value as integer. 
    ''' </summary>
    Public Shared Function DecodeRecognized(ByVal Value As String) As Integer
        ' Returns the band's recognized level instead of the resistance, or -1 in the same cases
        ' as DecodeValue.
        If String.IsNullOrEmpty(Value) Then
            Return -1
        End If

        If Value.Length > Integer.MaxValue.ToString("X").Length Then
            Return -1
        End If

        Dim ReturnValue As Integer = -1
        Dim LocalValue As Integer = 0
        Integer.TryParse(Value, Globalization.NumberStyles.HexNumber, Nothing, LocalValue)
        ' Each recognized level lies inside its own band, such as 93 in 66 To 117, so passing a
        ' level back through Decode gives the same resistor.
        Select Case LocalValue
            Case 14 To 26
                ReturnValue = 20
            Case 33 To 60
                ReturnValue = 45
            Case 66 To 117
                ReturnValue = 93
            Case 128 To 212
                ReturnValue = 170
            Case 221 To 347
                ReturnValue = 287
            Case 360 To 510
                ReturnValue = 438
            Case 536 To 683
                ReturnValue = 614
            Case 707 To 821
                ReturnValue = 767
            Case 826 To 904
                ReturnValue = 868
            Case 911 To 959
                ReturnValue = 938
            Case 964 To 991
                ReturnValue = 979
            Case 996 To 1008
                ReturnValue = 1002
        End Select

        Return ReturnValue
    End Function

    ''' <summary>
    ''' Decode an ID resistor value from ADC value as integer. 
    ''' </summary>
    Public Shared Function DecodeRecognized(ByVal Value As SByte) As Integer
        Return DecodeRecognized(Value.ToString("X"))
    End Function

    ''' <summary>
    ''' Decode an ID resistor value from ADC value as integer. 
    ''' </summary>
    Public Shared Function DecodeRecognized(ByVal Value As Byte) As Integer
        Return DecodeRecognized(Value.ToString("X"))
    End Function

    ''' <summary>
    ''' Decode an ID resistor value from ADC value as integer. 
    ''' </summary>
    Public Shared Function DecodeRecognized(ByVal Value As Short) As Integer
        Return DecodeRecognized(Value.ToString("X"))
    End Function

    ''' <summary>
    ''' Decode an ID resistor value from ADC value as integer. 
    ''' </summary>
    Public Shared Function DecodeRecognized(ByVal Value As UShort) As Integer
        Return DecodeRecognized(Value.ToString("X"))
    End Function

    ''' <summary>
    ''' Decode an ID resistor value from ADC value as integer. 
    ''' </summary>
    Public Shared Function DecodeRecognized(ByVal Value As Integer) As Integer
        Return DecodeRecognized(Value.ToString("X"))
    End Function

    ''' <summary>
    ''' Decode an ID resistor value from ADC value as integer. 
    ''' </summary>
    Public Shared Function DecodeRecognized(ByVal Value As UInteger) As Integer
        Return DecodeRecognized(Value.ToString("X"))
    End Function

#End Region

#Region "Decoder: Drawing Number"
    ''' <summary>
    ''' Decode an ID resistor value from ADC value as drawing numbers.
    ''' </summary>
    Public Shared Function DecodeDrawing(ByVal Value As String) As String
        If String.IsNullOrEmpty(Value) Then
            Return Text.Undefined
        End If

        If Value.Length > Integer.MaxValue.ToString("X").Length Then
            Return Text.Undefined
        End If

        ' Always overwritten, since this Select has a Case Else.
        Dim ReturnValue As String = String.Empty
        Dim LocalValue As Integer = 0
        Integer.TryParse(Value, Globalization.NumberStyles.HexNumber, Nothing, LocalValue)
        ' Only the two lowest bands have a drawing number. The others give "ID = " followed by the
        ' level DecodeRecognized returns for that band.
        Select Case LocalValue
            Case 14 To 26
                ReturnValue = "P089"
            Case 33 To 60
                ReturnValue = "P091"
            Case 66 To 117
                ReturnValue = "ID = 93"
            Case 128 To 212
                ReturnValue = "ID = 170"
            Case 221 To 347
                ReturnValue = "ID = 287"
            Case 360 To 510
                ReturnValue = "ID = 438"
            Case 536 To 683
                ReturnValue = "ID = 614"
            Case 707 To 821
                ReturnValue = "ID = 767"
            Case 826 To 904
                ReturnValue = "ID = 868"
            Case 911 To 959
                ReturnValue = "ID = 938"
            Case 964 To 991
                ReturnValue = "ID = 979"
            Case 996 To 1008
                ReturnValue = "ID = 1002"
            Case Else
                ReturnValue = Text.Undefined
        End Select

        Return ReturnValue
    End Function

    ''' <summary>
    ''' Decode an ID resistor value from ADC value as drawing numbers.
    ''' </summary>
    Public Shared Function DecodeDrawing(ByVal Value As SByte) As String
        Return DecodeDrawing(Value.ToString("X"))
    End Function

    ''' <summary>
    ''' Decode an ID resistor value from ADC value as drawing numbers.
    ''' </summary>
    Public Shared Function DecodeDrawing(ByVal Value As Byte) As String
        Return DecodeDrawing(Value.ToString("X"))
    End Function

    ''' <summary>
    ''' Decode an ID resistor value from ADC value as drawing numbers.
    ''' </summary>
    Public Shared Function DecodeDrawing(ByVal Value As Short) As String
        Return DecodeDrawing(Value.ToString("X"))
    End Function

    ''' <summary>
    ''' Decode an ID resistor value from ADC value as drawing numbers.
    ''' </summary>
    Public Shared Function DecodeDrawing(ByVal Value As UShort) As String
        Return DecodeDrawing(Value.ToString("X"))
    End Function

    ''' <summary>
    ''' Decode an ID resistor value from ADC value as drawing numbers.
    ''' </summary>
    Public Shared Function DecodeDrawing(ByVal Value As Integer) As String
        Return DecodeDrawing(Value.ToString("X"))
    End Function

    ''' <summary>
    ''' Decode an ID resistor value from ADC value as drawing numbers.
    ''' </summary>
    Public Shared Function DecodeDrawing(ByVal Value As UInteger) As String
        Return DecodeDrawing(Value.ToString("X"))
    End Function

#End Region

#Region "Decoder: Pump Model"

    ''' <summary>
    ''' Decode an ID resistor value from ADC value as pump model.
    ''' </summary>
    Public Shared Function DecodeModel(ByVal Value As String) As String
        If String.IsNullOrEmpty(Value) Then
            Return Text.Undefined
        End If

        If Value.Length > Integer.MaxValue.ToString("X").Length Then
            Return Text.Undefined
        End If

        Dim ReturnValue As String = String.Empty
        Dim LocalValue As Integer = 0
        Integer.TryParse(Value, Globalization.NumberStyles.HexNumber, Nothing, LocalValue)
        ' Only the lowest band names a model. The others give "ID = " followed by the level
        ' DecodeRecognized returns for that band.
        Select Case LocalValue
            Case 14 To 26
                ReturnValue = "STP-iS2207"
            Case 33 To 60
                ReturnValue = "ID = 45"
            Case 66 To 117
                ReturnValue = "ID = 93"
            Case 128 To 212
                ReturnValue = "ID = 170"
            Case 221 To 347
                ReturnValue = "ID = 287"
            Case 360 To 510
                ReturnValue = "ID = 438"
            Case 536 To 683
                ReturnValue = "ID = 614"
            Case 707 To 821
                ReturnValue = "ID = 767"
            Case 826 To 904
                ReturnValue = "ID = 868"
            Case 911 To 959
                ReturnValue = "ID = 938"
            Case 964 To 991
                ReturnValue = "ID = 979"
            Case 996 To 1008
                ReturnValue = "ID = 1002"
            Case Else
                ReturnValue = Text.Undefined
        End Select

        Return ReturnValue
    End Function

    ''' <summary>
    ''' Decode an ID resistor value from ADC value as pump model.
    ''' </summary>
    Public Shared Function DecodeModel(ByVal Value As SByte) As String
        Return DecodeModel(Value.ToString("X"))
    End Function

    ''' <summary>
    ''' Decode an ID resistor value from ADC value as pump model.
    ''' </summary>
    Public Shared Function DecodeModel(ByVal Value As Byte) As String
        Return DecodeModel(Value.ToString("X"))
    End Function

    ''' <summary>
    ''' Decode an ID resistor value from ADC value as pump model.
    ''' </summary>
    Public Shared Function DecodeModel(ByVal Value As Short) As String
        Return DecodeModel(Value.ToString("X"))
    End Function

    ''' <summary>
    ''' Decode an ID resistor value from ADC value as pump model.
    ''' </summary>
    Public Shared Function DecodeModel(ByVal Value As UShort) As String
        Return DecodeModel(Value.ToString("X"))
    End Function

    ''' <summary>
    ''' Decode an ID resistor value from ADC value as pump model.
    ''' </summary>
    Public Shared Function DecodeModel(ByVal Value As Integer) As String
        Return DecodeModel(Value.ToString("X"))
    End Function

    ''' <summary>
    ''' Decode an ID resistor value from ADC value as pump model.
    ''' </summary>
    Public Shared Function DecodeModel(ByVal Value As UInteger) As String
        Return DecodeModel(Value.ToString("X"))
    End Function

#End Region

End Class
End Namespace
