' Holds the description of one shared memory item: one address for each AddressIndex member, a
' name, a unit, a conversion type, and a signedness flag with a value range. The constructor sizes
' the address array and then resets every field through Initialize. Setting the default ConvType
' property with IsSetAuto True derives signedness from Conv.Display.IsSigned and resets the range
' to the matching 16-bit limits. The other properties store values without any checks.
Imports Selronex.Stp.Defined

Namespace Stp.SharedMemory

#Region "Package Info"
#End Region

    ''' <summary>
    ''' ItemInfo provides information for one shared memory.
    ''' </summary>
    Public Class ItemInfo
#Region "Private Variable Section"
        ''' <summary>
        ''' Indexed by an AddressIndex member, which the four per-core properties use directly.
        ''' </summary>
        Private _Addr() As UInt32
        Private _Name As String
        Private _Unit As String
        Private _Conv As Conv.TypeIndex
        Private _IsSigned As Boolean
        Private _Max As Integer
        Private _Min As Integer
#End Region

#Region "Public Section"
        ''' <summary>
        ''' The resize must come first, because Initialize reads _Addr.Length and would throw a
        ''' NullReferenceException while the array is still Nothing.
        ''' </summary>
        Public Sub New()
            ' Resize
            Array.Resize(_Addr, System.Enum.GetValues(GetType(AddressIndex)).Length)

            ' Initial
            Initialize()
        End Sub
#End Region

#Region "Public Readable Property Section"
        Public Property AddressC28Rom() As UInt32
            Get
                AddressC28Rom = _Addr(AddressIndex.C28Rom)
            End Get
            Set(ByVal value As UInt32)
                _Addr(AddressIndex.C28Rom) = value
            End Set
        End Property

        Public Property AddressC28Ram() As UInt32
            Get
                AddressC28Ram = _Addr(AddressIndex.C28Ram)
            End Get
            Set(ByVal value As UInt32)
                _Addr(AddressIndex.C28Ram) = value
            End Set
        End Property

        Public Property AddressM3Rom() As UInt32
            Get
                AddressM3Rom = _Addr(AddressIndex.M3Rom)
            End Get
            Set(ByVal value As UInt32)
                _Addr(AddressIndex.M3Rom) = value
            End Set
        End Property

        Public Property AddressM3Ram() As UInt32
            Get
                AddressM3Ram = _Addr(AddressIndex.M3Ram)
            End Get
            Set(ByVal value As UInt32)
                _Addr(AddressIndex.M3Ram) = value
            End Set
        End Property

        ''' <summary>
        ''' The getter hands out the array itself, so a caller's writes change this item. Assigning
        ''' a shorter array makes the per-core properties throw IndexOutOfRangeException.
        ''' </summary>
        Public Property Address() As UInt32()
            Get
                Address = _Addr
            End Get
            Set(ByVal value As UInt32())
                _Addr = value
            End Set
        End Property

        Public Property Name() As String
            Get
                Name = _Name
            End Get
            Set(ByVal value As String)
                _Name = value
            End Set
        End Property

        Public Property Unit() As String
            Get
                Unit = _Unit
            End Get
            Set(ByVal value As String)
                _Unit = value
            End Set
        End Property

        ''' <summary>
        ''' Used as item(True) = type or item(False) = type; the getter ignores the flag. With
        ''' False, only the conversion type changes, and IsSigned, Maximum and Minimum keep their
        ''' earlier values. With True, a signed type gives 32767 and −32768, and an unsigned type
        ''' gives 65535 and 0.
        ''' </summary>
        Default Public Property ConvType(ByVal IsSetAuto As Boolean) As Conv.TypeIndex
            Get
                ConvType = _Conv
            End Get
            Set(ByVal value As Conv.TypeIndex)
                _Conv = value

                If IsSetAuto Then
                    _IsSigned = Conv.Display.IsSigned(value)

                    If _IsSigned Then
                        ' Convert data type to Int32 for the operation Max - Min not to be overflowed
                        _Max = Convert.ToInt32(Int16.MaxValue)
                        _Min = Convert.ToInt32(Int16.MinValue)
                    Else
                        ' Convert data type to Int32 for the operation Max - Min not to be overflowed
                        _Max = Convert.ToInt32(UInt16.MaxValue)
                        _Min = Convert.ToInt32(UInt16.MinValue)
                    End If
                End If
            End Set
        End Property

        Public Property IsSigned() As Boolean
            Get
                IsSigned = _IsSigned
            End Get
            Set(ByVal value As Boolean)
                _IsSigned = value
            End Set
        End Property

        Public Property Maximum() As Integer
            Get
                Maximum = _Max
            End Get
            Set(ByVal value As Integer)
                _Max = value
            End Set
        End Property

        Public Property Minimum() As Integer
            Get
                Minimum = _Min
            End Get
            Set(ByVal value As Integer)
                _Min = value
            End Set
        End Property

        ''' <summary>
        ''' Keeps the existing array and its length but zeroes each entry. The defaults match what
        ''' the ConvType setter chooses for a signed type, so a fresh item behaves as signed 16-bit
        ''' with a range of −32768 to 32767.
        ''' </summary>
        Public Sub Initialize()
            Dim Loop1 As Integer

            ' Loop
            For Loop1 = 0 To _Addr.Length - 1
                _Addr(Loop1) = Nothing
            Next

            _Name = Text.Undefined(True)
            _Unit = String.Empty
            _Conv = Conv.TypeIndex.None
            _IsSigned = True
            _Max = Int16.MaxValue
            _Min = Int16.MinValue
        End Sub
#End Region
    End Class

End Namespace
