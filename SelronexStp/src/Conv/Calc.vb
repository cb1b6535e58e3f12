Imports Selronex.Stp.Defined

Namespace Conv
    Public Class Calc

        ''' <summary>
        ''' 実数の除法（n/d）
        ''' </summary>
        ''' <param name="Numerator">被除数_n</param>
        ''' <param name="Denominator">除数_d</param>
        ''' <param name="ExceptionIgnored">dが0の場合、System.DivideByZeroException発生を回避して0を返す</param>
        ''' <returns>実数の除法の結果（n/d）</returns>
        ''' <remarks></remarks>
        Public Shared Function Divide(ByVal Numerator As SByte, ByVal Denominator As SByte, _
                                      Optional ByVal ExceptionIgnored As Boolean = True) As Double
            ' Both arguments widen to Double, which holds every SByte exactly, and the Double
            ' overload does the work; Divide(-7, 2) with SByte arguments yields -3.5 rather than
            ' the truncated -3 that integer division with \ would give.
            Return Divide(Convert.ToDouble(Numerator), Convert.ToDouble(Denominator), _
                          ExceptionIgnored)
        End Function

        ''' <summary>
        ''' 実数の除法（n/d）
        ''' </summary>
        ''' <param name="Numerator">被除数_n</param>
        ''' <param name="Denominator">除数_d</param>
        ''' <param name="ExceptionIgnored">dが0の場合、System.DivideByZeroException発生を回避して0を返す</param>
        ''' <returns>実数の除法の結果（n/d）</returns>
        ''' <remarks></remarks>
        Public Shared Function Divide(ByVal Numerator As Byte, ByVal Denominator As SByte, _
                                      Optional ByVal ExceptionIgnored As Boolean = True) As Double
            ' Byte numerators run 0 to 255 and SByte denominators -128 to 127, so
            ' Divide(CByte(255), CSByte(-128)) gives -1.9921875; only a zero denominator reaches
            ' the guarded branch of the Double overload.
            Return Divide(Convert.ToDouble(Numerator), Convert.ToDouble(Denominator), _
                          ExceptionIgnored)
        End Function

        ''' <summary>
        ''' 実数の除法（n/d）
        ''' </summary>
        ''' <param name="Numerator">被除数_n</param>
        ''' <param name="Denominator">除数_d</param>
        ''' <param name="ExceptionIgnored">dが0の場合、System.DivideByZeroException発生を回避して0を返す</param>
        ''' <returns>実数の除法の結果（n/d）</returns>
        ''' <remarks></remarks>
        Public Shared Function Divide(ByVal Numerator As Int16, ByVal Denominator As SByte, _
                                      Optional ByVal ExceptionIgnored As Boolean = True) As Double
            ' The optional flag is forwarded unchanged, so a caller that passes False here gets
            ' the DivideByZeroException raised by the Double overload when the denominator is
            ' zero.
            Return Divide(Convert.ToDouble(Numerator), Convert.ToDouble(Denominator), _
                          ExceptionIgnored)
        End Function

        ''' <summary>
        ''' 実数の除法（n/d）
        ''' </summary>
        ''' <param name="Numerator">被除数_n</param>
        ''' <param name="Denominator">除数_d</param>
        ''' <param name="ExceptionIgnored">dが0の場合、System.DivideByZeroException発生を回避して0を返す</param>
        ''' <returns>実数の除法の結果（n/d）</returns>
        ''' <remarks></remarks>
        Public Shared Function Divide(ByVal Numerator As UInt16, ByVal Denominator As SByte, _
                                      Optional ByVal ExceptionIgnored As Boolean = True) As Double
            ' UInt16 values up to 65535 widen exactly; Divide(CUShort(65535), CSByte(5)) is
            ' 13107.0 with no rounding.
            Return Divide(Convert.ToDouble(Numerator), Convert.ToDouble(Denominator), _
                          ExceptionIgnored)
        End Function

        ''' <summary>
        ''' 実数の除法（n/d）
        ''' </summary>
        ''' <param name="Numerator">被除数_n</param>
        ''' <param name="Denominator">除数_d</param>
        ''' <param name="ExceptionIgnored">dが0の場合、System.DivideByZeroException発生を回避して0を返す</param>
        ''' <returns>実数の除法の結果（n/d）</returns>
        ''' <remarks></remarks>
        Public Shared Function Divide(ByVal Numerator As Int32, ByVal Denominator As SByte, _
                                      Optional ByVal ExceptionIgnored As Boolean = True) As Double
            ' Every Int32 fits in the 53-bit mantissa of a Double, so the quotient is the
            ' correctly rounded real ratio; Int32.MaxValue divided by 2 gives 1073741823.5.
            Return Divide(Convert.ToDouble(Numerator), Convert.ToDouble(Denominator), _
                          ExceptionIgnored)
        End Function

        ''' <summary>
        ''' 実数の除法（n/d）
        ''' </summary>
        ''' <param name="Numerator">被除数_n</param>
        ''' <param name="Denominator">除数_d</param>
        ''' <param name="ExceptionIgnored">dが0の場合、System.DivideByZeroException発生を回避して0を返す</param>
        ''' <returns>実数の除法の結果（n/d）</returns>
        ''' <remarks></remarks>
        Public Shared Function Divide(ByVal Numerator As UInt32, ByVal Denominator As SByte, _
                                      Optional ByVal ExceptionIgnored As Boolean = True) As Double
            ' UInt32 values up to 4294967295 also widen exactly, so large unsigned counts keep
            ' their full precision before the division.
            Return Divide(Convert.ToDouble(Numerator), Convert.ToDouble(Denominator), _
                          ExceptionIgnored)
        End Function

        ''' <summary>
        ''' 実数の除法（n/d）
        ''' </summary>
        ''' <param name="Numerator">被除数_n</param>
        ''' <param name="Denominator">除数_d</param>
        ''' <param name="ExceptionIgnored">dが0の場合、System.DivideByZeroException発生を回避して0を返す</param>
        ''' <returns>実数の除法の結果（n/d）</returns>
        ''' <remarks></remarks>
        Public Shared Function Divide(ByVal Numerator As Double, ByVal Denominator As SByte, _
                                      Optional ByVal ExceptionIgnored As Boolean = True) As Double
            ' A Double numerator passes through untouched; NaN or infinite numerators are not
            ' checked and carry into the quotient whenever the denominator is nonzero.
            Return Divide(Numerator, Convert.ToDouble(Denominator), _
                          ExceptionIgnored)
        End Function

        ''' <summary>
        ''' 実数の除法（n/d）
        ''' </summary>
        ''' <param name="Numerator">被除数_n</param>
        ''' <param name="Denominator">除数_d</param>
        ''' <param name="ExceptionIgnored">dが0の場合、System.DivideByZeroException発生を回避して0を返す</param>
        ''' <returns>実数の除法の結果（n/d）</returns>
        ''' <remarks></remarks>
        Public Shared Function Divide(ByVal Numerator As SByte, ByVal Denominator As Byte, _
                                      Optional ByVal ExceptionIgnored As Boolean = True) As Double
            ' A Byte denominator is never negative, so the sign of the result is the numerator's
            ' sign: Divide(CSByte(-9), CByte(4)) returns -2.25.
            Return Divide(Convert.ToDouble(Numerator), Convert.ToDouble(Denominator), _
                          ExceptionIgnored)
        End Function

        ''' <summary>
        ''' 実数の除法（n/d）
        ''' </summary>
        ''' <param name="Numerator">被除数_n</param>
        ''' <param name="Denominator">除数_d</param>
        ''' <param name="ExceptionIgnored">dが0の場合、System.DivideByZeroException発生を回避して0を返す</param>
        ''' <returns>実数の除法の結果（n/d）</returns>
        ''' <remarks></remarks>
        Public Shared Function Divide(ByVal Numerator As Byte, ByVal Denominator As Byte, _
                                      Optional ByVal ExceptionIgnored As Boolean = True) As Double
            ' Divide(CByte(1), CByte(3)) returns the Double nearest one third, because both
            ' operands become Double before dividing.
            Return Divide(Convert.ToDouble(Numerator), Convert.ToDouble(Denominator), _
                          ExceptionIgnored)
        End Function

        ''' <summary>
        ''' 実数の除法（n/d）
        ''' </summary>
        ''' <param name="Numerator">被除数_n</param>
        ''' <param name="Denominator">除数_d</param>
        ''' <param name="ExceptionIgnored">dが0の場合、System.DivideByZeroException発生を回避して0を返す</param>
        ''' <returns>実数の除法の結果（n/d）</returns>
        ''' <remarks></remarks>
        Public Shared Function Divide(ByVal Numerator As Int16, ByVal Denominator As Byte, _
                                      Optional ByVal ExceptionIgnored As Boolean = True) As Double
            Return Divide(Convert.ToDouble(Numerator), Convert.ToDouble(Denominator), _
                          ExceptionIgnored)
        End Function

        ''' <summary>
        ''' 実数の除法（n/d）
        ''' </summary>
        ''' <param name="Numerator">被除数_n</param>
        ''' <param name="Denominator">除数_d</param>
        ''' <param name="ExceptionIgnored">dが0の場合、System.DivideByZeroException発生を回避して0を返す</param>
        ''' <returns>実数の除法の結果（n/d）</returns>
        ''' <remarks></remarks>
        Public Shared Function Divide(ByVal Numerator As UInt16, ByVal Denominator As Byte, _
                                      Optional ByVal ExceptionIgnored As Boolean = True) As Double
            ' Divide(CUShort(1000), CByte(8)) returns 125.0; the division is done in Double even
            ' when it happens to be exact.
            Return Divide(Convert.ToDouble(Numerator), Convert.ToDouble(Denominator), _
                          ExceptionIgnored)
        End Function

        ''' <summary>
        ''' 実数の除法（n/d）
        ''' </summary>
        ''' <param name="Numerator">被除数_n</param>
        ''' <param name="Denominator">除数_d</param>
        ''' <param name="ExceptionIgnored">dが0の場合、System.DivideByZeroException発生を回避して0を返す</param>
        ''' <returns>実数の除法の結果（n/d）</returns>
        ''' <remarks></remarks>
        Public Shared Function Divide(ByVal Numerator As Int32, ByVal Denominator As Byte, _
                                      Optional ByVal ExceptionIgnored As Boolean = True) As Double
            ' Divide(-1000, CByte(3)) returns about -333.333, keeping the fraction that integer
            ' division would drop.
            Return Divide(Convert.ToDouble(Numerator), Convert.ToDouble(Denominator), _
                          ExceptionIgnored)
        End Function

        ''' <summary>
        ''' 実数の除法（n/d）
        ''' </summary>
        ''' <param name="Numerator">被除数_n</param>
        ''' <param name="Denominator">除数_d</param>
        ''' <param name="ExceptionIgnored">dが0の場合、System.DivideByZeroException発生を回避して0を返す</param>
        ''' <returns>実数の除法の結果（n/d）</returns>
        ''' <remarks></remarks>
        Public Shared Function Divide(ByVal Numerator As UInt32, ByVal Denominator As Byte, _
                                      Optional ByVal ExceptionIgnored As Boolean = True) As Double
            ' UInt32.MaxValue divided by CByte(255) comes out as exactly 16843009.0.
            Return Divide(Convert.ToDouble(Numerator), Convert.ToDouble(Denominator), _
                          ExceptionIgnored)
        End Function

        ''' <summary>
        ''' 実数の除法（n/d）
        ''' </summary>
        ''' <param name="Numerator">被除数_n</param>
        ''' <param name="Denominator">除数_d</param>
        ''' <param name="ExceptionIgnored">dが0の場合、System.DivideByZeroException発生を回避して0を返す</param>
        ''' <returns>実数の除法の結果（n/d）</returns>
        ''' <remarks></remarks>
        Public Shared Function Divide(ByVal Numerator As Double, ByVal Denominator As Byte, _
                                      Optional ByVal ExceptionIgnored As Boolean = True) As Double
            ' Divide(1.5, CByte(0), False) throws DivideByZeroException from the Double overload,
            ' while the default flag makes the same call return 0.0.
            Return Divide(Numerator, Convert.ToDouble(Denominator), _
                          ExceptionIgnored)
        End Function

        ''' <summary>
        ''' 実数の除法（n/d）
        ''' </summary>
        ''' <param name="Numerator">被除数_n</param>
        ''' <param name="Denominator">除数_d</param>
        ''' <param name="ExceptionIgnored">dが0の場合、System.DivideByZeroException発生を回避して0を返す</param>
        ''' <returns>実数の除法の結果（n/d）</returns>
        ''' <remarks></remarks>
        Public Shared Function Divide(ByVal Numerator As SByte, ByVal Denominator As Int16, _
                                      Optional ByVal ExceptionIgnored As Boolean = True) As Double
            Return Divide(Convert.ToDouble(Numerator), Convert.ToDouble(Denominator), _
                          ExceptionIgnored)
        End Function

        ''' <summary>
        ''' 実数の除法（n/d）
        ''' </summary>
        ''' <param name="Numerator">被除数_n</param>
        ''' <param name="Denominator">除数_d</param>
        ''' <param name="ExceptionIgnored">dが0の場合、System.DivideByZeroException発生を回避して0を返す</param>
        ''' <returns>実数の除法の結果（n/d）</returns>
        ''' <remarks></remarks>
        Public Shared Function Divide(ByVal Numerator As Byte, ByVal Denominator As Int16, _
                                      Optional ByVal ExceptionIgnored As Boolean = True) As Double
            ' Divide(CByte(10), CShort(-4)) gives -2.5, the sign coming from the Int16
            ' denominator.
            Return Divide(Convert.ToDouble(Numerator), Convert.ToDouble(Denominator), _
                          ExceptionIgnored)
        End Function

        ''' <summary>
        ''' 実数の除法（n/d）
        ''' </summary>
        ''' <param name="Numerator">被除数_n</param>
        ''' <param name="Denominator">除数_d</param>
        ''' <param name="ExceptionIgnored">dが0の場合、System.DivideByZeroException発生を回避して0を返す</param>
        ''' <returns>実数の除法の結果（n/d）</returns>
        ''' <remarks></remarks>
        Public Shared Function Divide(ByVal Numerator As Int16, ByVal Denominator As Int16, _
                                      Optional ByVal ExceptionIgnored As Boolean = True) As Double
            ' The quotient is not confined to Int16: Divide(Int16.MinValue, CShort(-1)) returns
            ' 32768.0, a value Int16 itself cannot hold.
            Return Divide(Convert.ToDouble(Numerator), Convert.ToDouble(Denominator), _
                          ExceptionIgnored)
        End Function

        ''' <summary>
        ''' 実数の除法（n/d）
        ''' </summary>
        ''' <param name="Numerator">被除数_n</param>
        ''' <param name="Denominator">除数_d</param>
        ''' <param name="ExceptionIgnored">dが0の場合、System.DivideByZeroException発生を回避して0を返す</param>
        ''' <returns>実数の除法の結果（n/d）</returns>
        ''' <remarks></remarks>
        Public Shared Function Divide(ByVal Numerator As UInt16, ByVal Denominator As Int16, _
                                      Optional ByVal ExceptionIgnored As Boolean = True) As Double
            ' Divide(CUShort(65535), CShort(-1)) returns -65535.0, outside the range of both input
            ' types.
            Return Divide(Convert.ToDouble(Numerator), Convert.ToDouble(Denominator), _
                          ExceptionIgnored)
        End Function

        ''' <summary>
        ''' 実数の除法（n/d）
        ''' </summary>
        ''' <param name="Numerator">被除数_n</param>
        ''' <param name="Denominator">除数_d</param>
        ''' <param name="ExceptionIgnored">dが0の場合、System.DivideByZeroException発生を回避して0を返す</param>
        ''' <returns>実数の除法の結果（n/d）</returns>
        ''' <remarks></remarks>
        Public Shared Function Divide(ByVal Numerator As Int32, ByVal Denominator As Int16, _
                                      Optional ByVal ExceptionIgnored As Boolean = True) As Double
            ' Divide(100000, CShort(3)) returns about 33333.333; Int32 numerators keep full
            ' precision after widening.
            Return Divide(Convert.ToDouble(Numerator), Convert.ToDouble(Denominator), _
                          ExceptionIgnored)
        End Function

        ''' <summary>
        ''' 実数の除法（n/d）
        ''' </summary>
        ''' <param name="Numerator">被除数_n</param>
        ''' <param name="Denominator">除数_d</param>
        ''' <param name="ExceptionIgnored">dが0の場合、System.DivideByZeroException発生を回避して0を返す</param>
        ''' <returns>実数の除法の結果（n/d）</returns>
        ''' <remarks></remarks>
        Public Shared Function Divide(ByVal Numerator As UInt32, ByVal Denominator As Int16, _
                                      Optional ByVal ExceptionIgnored As Boolean = True) As Double
            Return Divide(Convert.ToDouble(Numerator), Convert.ToDouble(Denominator), _
                          ExceptionIgnored)
        End Function

        ''' <summary>
        ''' 実数の除法（n/d）
        ''' </summary>
        ''' <param name="Numerator">被除数_n</param>
        ''' <param name="Denominator">除数_d</param>
        ''' <param name="ExceptionIgnored">dが0の場合、System.DivideByZeroException発生を回避して0を返す</param>
        ''' <returns>実数の除法の結果（n/d）</returns>
        ''' <remarks></remarks>
        Public Shared Function Divide(ByVal Numerator As Double, ByVal Denominator As Int16, _
                                      Optional ByVal ExceptionIgnored As Boolean = True) As Double
            ' A Double numerator is used as given, so fractional inputs such as 2.5 divided by
            ' CShort(2) return 1.25.
            Return Divide(Numerator, Convert.ToDouble(Denominator), _
                          ExceptionIgnored)
        End Function

        ''' <summary>
        ''' 実数の除法（n/d）
        ''' </summary>
        ''' <param name="Numerator">被除数_n</param>
        ''' <param name="Denominator">除数_d</param>
        ''' <param name="ExceptionIgnored">dが0の場合、System.DivideByZeroException発生を回避して0を返す</param>
        ''' <returns>実数の除法の結果（n/d）</returns>
        ''' <remarks></remarks>
        Public Shared Function Divide(ByVal Numerator As SByte, ByVal Denominator As UInt16, _
                                      Optional ByVal ExceptionIgnored As Boolean = True) As Double
            ' A UInt16 denominator above 255 pushes SByte results below 1 in magnitude:
            ' Divide(CSByte(127), CUShort(1000)) is 0.127.
            Return Divide(Convert.ToDouble(Numerator), Convert.ToDouble(Denominator), _
                          ExceptionIgnored)
        End Function

        ''' <summary>
        ''' 実数の除法（n/d）
        ''' </summary>
        ''' <param name="Numerator">被除数_n</param>
        ''' <param name="Denominator">除数_d</param>
        ''' <param name="ExceptionIgnored">dが0の場合、System.DivideByZeroException発生を回避して0を返す</param>
        ''' <returns>実数の除法の結果（n/d）</returns>
        ''' <remarks></remarks>
        Public Shared Function Divide(ByVal Numerator As Byte, ByVal Denominator As UInt16, _
                                      Optional ByVal ExceptionIgnored As Boolean = True) As Double
            Return Divide(Convert.ToDouble(Numerator), Convert.ToDouble(Denominator), _
                          ExceptionIgnored)
        End Function

        ''' <summary>
        ''' 実数の除法（n/d）
        ''' </summary>
        ''' <param name="Numerator">被除数_n</param>
        ''' <param name="Denominator">除数_d</param>
        ''' <param name="ExceptionIgnored">dが0の場合、System.DivideByZeroException発生を回避して0を返す</param>
        ''' <returns>実数の除法の結果（n/d）</returns>
        ''' <remarks></remarks>
        Public Shared Function Divide(ByVal Numerator As Int16, ByVal Denominator As UInt16, _
                                      Optional ByVal ExceptionIgnored As Boolean = True) As Double
            ' Divide(Int16.MinValue, CUShort(65535)) returns about -0.5000076, mixing a signed
            ' numerator with an unsigned denominator without any wrap-around.
            Return Divide(Convert.ToDouble(Numerator), Convert.ToDouble(Denominator), _
                          ExceptionIgnored)
        End Function

        ''' <summary>
        ''' 実数の除法（n/d）
        ''' </summary>
        ''' <param name="Numerator">被除数_n</param>
        ''' <param name="Denominator">除数_d</param>
        ''' <param name="ExceptionIgnored">dが0の場合、System.DivideByZeroException発生を回避して0を返す</param>
        ''' <returns>実数の除法の結果（n/d）</returns>
        ''' <remarks></remarks>
        Public Shared Function Divide(ByVal Numerator As UInt16, ByVal Denominator As UInt16, _
                                      Optional ByVal ExceptionIgnored As Boolean = True) As Double
            ' Two UInt16 values divide as non-negative reals; Divide(CUShort(1), CUShort(4)) is
            ' exactly 0.25 because the result is a power of two fraction.
            Return Divide(Convert.ToDouble(Numerator), Convert.ToDouble(Denominator), _
                          ExceptionIgnored)
        End Function

        ''' <summary>
        ''' 実数の除法（n/d）
        ''' </summary>
        ''' <param name="Numerator">被除数_n</param>
        ''' <param name="Denominator">除数_d</param>
        ''' <param name="ExceptionIgnored">dが0の場合、System.DivideByZeroException発生を回避して0を返す</param>
        ''' <returns>実数の除法の結果（n/d）</returns>
        ''' <remarks></remarks>
        Public Shared Function Divide(ByVal Numerator As Int32, ByVal Denominator As UInt16, _
                                      Optional ByVal ExceptionIgnored As Boolean = True) As Double
            Return Divide(Convert.ToDouble(Numerator), Convert.ToDouble(Denominator), _
                          ExceptionIgnored)
        End Function

        ''' <summary>
        ''' 実数の除法（n/d）
        ''' </summary>
        ''' <param name="Numerator">被除数_n</param>
        ''' <param name="Denominator">除数_d</param>
        ''' <param name="ExceptionIgnored">dが0の場合、System.DivideByZeroException発生を回避して0を返す</param>
        ''' <returns>実数の除法の結果（n/d）</returns>
        ''' <remarks></remarks>
        Public Shared Function Divide(ByVal Numerator As UInt32, ByVal Denominator As UInt16, _
                                      Optional ByVal ExceptionIgnored As Boolean = True) As Double
            Return Divide(Convert.ToDouble(Numerator), Convert.ToDouble(Denominator), _
                          ExceptionIgnored)
        End Function

        ''' <summary>
        ''' 実数の除法（n/d）
        ''' </summary>
        ''' <param name="Numerator">被除数_n</param>
        ''' <param name="Denominator">除数_d</param>
        ''' <param name="ExceptionIgnored">dが0の場合、System.DivideByZeroException発生を回避して0を返す</param>
        ''' <returns>実数の除法の結果（n/d）</returns>
        ''' <remarks></remarks>
        Public Shared Function Divide(ByVal Numerator As Double, ByVal Denominator As UInt16, _
                                      Optional ByVal ExceptionIgnored As Boolean = True) As Double
            ' Divide(1.0, CUShort(3)) returns 0.3333333333333333, the nearest Double to one third.
            Return Divide(Numerator, Convert.ToDouble(Denominator), _
                          ExceptionIgnored)
        End Function

        ''' <summary>
        ''' 実数の除法（n/d）
        ''' </summary>
        ''' <param name="Numerator">被除数_n</param>
        ''' <param name="Denominator">除数_d</param>
        ''' <param name="ExceptionIgnored">dが0の場合、System.DivideByZeroException発生を回避して0を返す</param>
        ''' <returns>実数の除法の結果（n/d）</returns>
        ''' <remarks></remarks>
        Public Shared Function Divide(ByVal Numerator As SByte, ByVal Denominator As Int32, _
                                      Optional ByVal ExceptionIgnored As Boolean = True) As Double
            ' Int32 denominators can dwarf the SByte range, so results near zero are expected:
            ' Divide(CSByte(1), 1000000) is 1E-06.
            Return Divide(Convert.ToDouble(Numerator), Convert.ToDouble(Denominator), _
                          ExceptionIgnored)
        End Function

        ''' <summary>
        ''' 実数の除法（n/d）
        ''' </summary>
        ''' <param name="Numerator">被除数_n</param>
        ''' <param name="Denominator">除数_d</param>
        ''' <param name="ExceptionIgnored">dが0の場合、System.DivideByZeroException発生を回避して0を返す</param>
        ''' <returns>実数の除法の結果（n/d）</returns>
        ''' <remarks></remarks>
        Public Shared Function Divide(ByVal Numerator As Byte, ByVal Denominator As Int32, _
                                      Optional ByVal ExceptionIgnored As Boolean = True) As Double
            Return Divide(Convert.ToDouble(Numerator), Convert.ToDouble(Denominator), _
                          ExceptionIgnored)
        End Function

        ''' <summary>
        ''' 実数の除法（n/d）
        ''' </summary>
        ''' <param name="Numerator">被除数_n</param>
        ''' <param name="Denominator">除数_d</param>
        ''' <param name="ExceptionIgnored">dが0の場合、System.DivideByZeroException発生を回避して0を返す</param>
        ''' <returns>実数の除法の結果（n/d）</returns>
        ''' <remarks></remarks>
        Public Shared Function Divide(ByVal Numerator As Int16, ByVal Denominator As Int32, _
                                      Optional ByVal ExceptionIgnored As Boolean = True) As Double
            Return Divide(Convert.ToDouble(Numerator), Convert.ToDouble(Denominator), _
                          ExceptionIgnored)
        End Function

        ''' <summary>
        ''' 実数の除法（n/d）
        ''' </summary>
        ''' <param name="Numerator">被除数_n</param>
        ''' <param name="Denominator">除数_d</param>
        ''' <param name="ExceptionIgnored">dが0の場合、System.DivideByZeroException発生を回避して0を返す</param>
        ''' <returns>実数の除法の結果（n/d）</returns>
        ''' <remarks></remarks>
        Public Shared Function Divide(ByVal Numerator As UInt16, ByVal Denominator As Int32, _
                                      Optional ByVal ExceptionIgnored As Boolean = True) As Double
            Return Divide(Convert.ToDouble(Numerator), Convert.ToDouble(Denominator), _
                          ExceptionIgnored)
        End Function

        ''' <summary>
        ''' 実数の除法（n/d）
        ''' </summary>
        ''' <param name="Numerator">被除数_n</param>
        ''' <param name="Denominator">除数_d</param>
        ''' <param name="ExceptionIgnored">dが0の場合、System.DivideByZeroException発生を回避して0を返す</param>
        ''' <returns>実数の除法の結果（n/d）</returns>
        ''' <remarks></remarks>
        Public Shared Function Divide(ByVal Numerator As Int32, ByVal Denominator As Int32, _
                                      Optional ByVal ExceptionIgnored As Boolean = True) As Double
            ' A call with two Integer literals, such as Divide(1, 2), resolves to this overload
            ' because VB literals without a suffix are Int32; it returns 0.5.
            Return Divide(Convert.ToDouble(Numerator), Convert.ToDouble(Denominator), _
                          ExceptionIgnored)
        End Function

        ''' <summary>
        ''' 実数の除法（n/d）
        ''' </summary>
        ''' <param name="Numerator">被除数_n</param>
        ''' <param name="Denominator">除数_d</param>
        ''' <param name="ExceptionIgnored">dが0の場合、System.DivideByZeroException発生を回避して0を返す</param>
        ''' <returns>実数の除法の結果（n/d）</returns>
        ''' <remarks></remarks>
        Public Shared Function Divide(ByVal Numerator As UInt32, ByVal Denominator As Int32, _
                                      Optional ByVal ExceptionIgnored As Boolean = True) As Double
            ' Divide(4000000000UI, -2) returns -2000000000.0; mixing unsigned and signed operands
            ' causes no overflow since both are Double by then.
            Return Divide(Convert.ToDouble(Numerator), Convert.ToDouble(Denominator), _
                          ExceptionIgnored)
        End Function

        ''' <summary>
        ''' 実数の除法（n/d）
        ''' </summary>
        ''' <param name="Numerator">被除数_n</param>
        ''' <param name="Denominator">除数_d</param>
        ''' <param name="ExceptionIgnored">dが0の場合、System.DivideByZeroException発生を回避して0を返す</param>
        ''' <returns>実数の除法の結果（n/d）</returns>
        ''' <remarks></remarks>
        Public Shared Function Divide(ByVal Numerator As Double, ByVal Denominator As Int32, _
                                      Optional ByVal ExceptionIgnored As Boolean = True) As Double
            ' The Int32 denominator widens exactly, so Divide(0.75, 3) returns 0.25.
            Return Divide(Numerator, Convert.ToDouble(Denominator), _
                          ExceptionIgnored)
        End Function

        ''' <summary>
        ''' 実数の除法（n/d）
        ''' </summary>
        ''' <param name="Numerator">被除数_n</param>
        ''' <param name="Denominator">除数_d</param>
        ''' <param name="ExceptionIgnored">dが0の場合、System.DivideByZeroException発生を回避して0を返す</param>
        ''' <returns>実数の除法の結果（n/d）</returns>
        ''' <remarks></remarks>
        Public Shared Function Divide(ByVal Numerator As SByte, ByVal Denominator As UInt32, _
                                      Optional ByVal ExceptionIgnored As Boolean = True) As Double
            Return Divide(Convert.ToDouble(Numerator), Convert.ToDouble(Denominator), _
                          ExceptionIgnored)
        End Function

        ''' <summary>
        ''' 実数の除法（n/d）
        ''' </summary>
        ''' <param name="Numerator">被除数_n</param>
        ''' <param name="Denominator">除数_d</param>
        ''' <param name="ExceptionIgnored">dが0の場合、System.DivideByZeroException発生を回避して0を返す</param>
        ''' <returns>実数の除法の結果（n/d）</returns>
        ''' <remarks></remarks>
        Public Shared Function Divide(ByVal Numerator As Byte, ByVal Denominator As UInt32, _
                                      Optional ByVal ExceptionIgnored As Boolean = True) As Double
            Return Divide(Convert.ToDouble(Numerator), Convert.ToDouble(Denominator), _
                          ExceptionIgnored)
        End Function

        ''' <summary>
        ''' 実数の除法（n/d）
        ''' </summary>
        ''' <param name="Numerator">被除数_n</param>
        ''' <param name="Denominator">除数_d</param>
        ''' <param name="ExceptionIgnored">dが0の場合、System.DivideByZeroException発生を回避して0を返す</param>
        ''' <returns>実数の除法の結果（n/d）</returns>
        ''' <remarks></remarks>
        Public Shared Function Divide(ByVal Numerator As Int16, ByVal Denominator As UInt32, _
                                      Optional ByVal ExceptionIgnored As Boolean = True) As Double
            ' Divide(CShort(-1), UInt32.MaxValue) returns about -2.3283064E-10; the unsigned
            ' denominator keeps the numerator's sign.
            Return Divide(Convert.ToDouble(Numerator), Convert.ToDouble(Denominator), _
                          ExceptionIgnored)
        End Function

        ''' <summary>
        ''' 実数の除法（n/d）
        ''' </summary>
        ''' <param name="Numerator">被除数_n</param>
        ''' <param name="Denominator">除数_d</param>
        ''' <param name="ExceptionIgnored">dが0の場合、System.DivideByZeroException発生を回避して0を返す</param>
        ''' <returns>実数の除法の結果（n/d）</returns>
        ''' <remarks></remarks>
        Public Shared Function Divide(ByVal Numerator As UInt16, ByVal Denominator As UInt32, _
                                      Optional ByVal ExceptionIgnored As Boolean = True) As Double
            Return Divide(Convert.ToDouble(Numerator), Convert.ToDouble(Denominator), _
                          ExceptionIgnored)
        End Function

        ''' <summary>
        ''' 実数の除法（n/d）
        ''' </summary>
        ''' <param name="Numerator">被除数_n</param>
        ''' <param name="Denominator">除数_d</param>
        ''' <param name="ExceptionIgnored">dが0の場合、System.DivideByZeroException発生を回避して0を返す</param>
        ''' <returns>実数の除法の結果（n/d）</returns>
        ''' <remarks></remarks>
        Public Shared Function Divide(ByVal Numerator As Int32, ByVal Denominator As UInt32, _
                                      Optional ByVal ExceptionIgnored As Boolean = True) As Double
            Return Divide(Convert.ToDouble(Numerator), Convert.ToDouble(Denominator), _
                          ExceptionIgnored)
        End Function

        ''' <summary>
        ''' 実数の除法（n/d）
        ''' </summary>
        ''' <param name="Numerator">被除数_n</param>
        ''' <param name="Denominator">除数_d</param>
        ''' <param name="ExceptionIgnored">dが0の場合、System.DivideByZeroException発生を回避して0を返す</param>
        ''' <returns>実数の除法の結果（n/d）</returns>
        ''' <remarks></remarks>
        Public Shared Function Divide(ByVal Numerator As UInt32, ByVal Denominator As UInt32, _
                                      Optional ByVal ExceptionIgnored As Boolean = True) As Double
            ' Divide(UInt32.MaxValue, 1UI) returns 4294967295.0 exactly.
            Return Divide(Convert.ToDouble(Numerator), Convert.ToDouble(Denominator), _
                          ExceptionIgnored)
        End Function

        ''' <summary>
        ''' 実数の除法（n/d）
        ''' </summary>
        ''' <param name="Numerator">被除数_n</param>
        ''' <param name="Denominator">除数_d</param>
        ''' <param name="ExceptionIgnored">dが0の場合、System.DivideByZeroException発生を回避して0を返す</param>
        ''' <returns>実数の除法の結果（n/d）</returns>
        ''' <remarks></remarks>
        Public Shared Function Divide(ByVal Numerator As Double, ByVal Denominator As UInt32, _
                                      Optional ByVal ExceptionIgnored As Boolean = True) As Double
            Return Divide(Numerator, Convert.ToDouble(Denominator), _
                          ExceptionIgnored)
        End Function

        ''' <summary>
        ''' 実数の除法（n/d）
        ''' </summary>
        ''' <param name="Numerator">被除数_n</param>
        ''' <param name="Denominator">除数_d</param>
        ''' <param name="ExceptionIgnored">dが0の場合、System.DivideByZeroException発生を回避して0を返す</param>
        ''' <returns>実数の除法の結果（n/d）</returns>
        ''' <remarks></remarks>
        Public Shared Function Divide(ByVal Numerator As SByte, ByVal Denominator As Double, _
                                      Optional ByVal ExceptionIgnored As Boolean = True) As Double
            ' A Double denominator is only compared for exact equality with 0.0, so tiny nonzero
            ' values divide normally: Divide(CSByte(100), 1E-308) overflows to PositiveInfinity.
            Return Divide(Convert.ToDouble(Numerator), Denominator, _
                          ExceptionIgnored)
        End Function

        ''' <summary>
        ''' 実数の除法（n/d）
        ''' </summary>
        ''' <param name="Numerator">被除数_n</param>
        ''' <param name="Denominator">除数_d</param>
        ''' <param name="ExceptionIgnored">dが0の場合、System.DivideByZeroException発生を回避して0を返す</param>
        ''' <returns>実数の除法の結果（n/d）</returns>
        ''' <remarks></remarks>
        Public Shared Function Divide(ByVal Numerator As Byte, ByVal Denominator As Double, _
                                      Optional ByVal ExceptionIgnored As Boolean = True) As Double
            ' Divide(CByte(1), 0.1) returns 10.0 because 1 divided by the stored value of 0.1
            ' rounds to exactly 10 in Double.
            Return Divide(Convert.ToDouble(Numerator), Denominator, _
                          ExceptionIgnored)
        End Function

        ''' <summary>
        ''' 実数の除法（n/d）
        ''' </summary>
        ''' <param name="Numerator">被除数_n</param>
        ''' <param name="Denominator">除数_d</param>
        ''' <param name="ExceptionIgnored">dが0の場合、System.DivideByZeroException発生を回避して0を返す</param>
        ''' <returns>実数の除法の結果（n/d）</returns>
        ''' <remarks></remarks>
        Public Shared Function Divide(ByVal Numerator As Int16, ByVal Denominator As Double, _
                                      Optional ByVal ExceptionIgnored As Boolean = True) As Double
            ' A NaN denominator is not equal to 0.0, so Divide(CShort(5), Double.NaN) returns NaN
            ' rather than the zero fallback.
            Return Divide(Convert.ToDouble(Numerator), Denominator, _
                          ExceptionIgnored)
        End Function

        ''' <summary>
        ''' 実数の除法（n/d）
        ''' </summary>
        ''' <param name="Numerator">被除数_n</param>
        ''' <param name="Denominator">除数_d</param>
        ''' <param name="ExceptionIgnored">dが0の場合、System.DivideByZeroException発生を回避して0を返す</param>
        ''' <returns>実数の除法の結果（n/d）</returns>
        ''' <remarks></remarks>
        Public Shared Function Divide(ByVal Numerator As UInt16, ByVal Denominator As Double, _
                                      Optional ByVal ExceptionIgnored As Boolean = True) As Double
            Return Divide(Convert.ToDouble(Numerator), Denominator, _
                          ExceptionIgnored)
        End Function

        ''' <summary>
        ''' 実数の除法（n/d）
        ''' </summary>
        ''' <param name="Numerator">被除数_n</param>
        ''' <param name="Denominator">除数_d</param>
        ''' <param name="ExceptionIgnored">dが0の場合、System.DivideByZeroException発生を回避して0を返す</param>
        ''' <returns>実数の除法の結果（n/d）</returns>
        ''' <remarks></remarks>
        Public Shared Function Divide(ByVal Numerator As Int32, ByVal Denominator As Double, _
                                      Optional ByVal ExceptionIgnored As Boolean = True) As Double
            ' Negative zero compares equal to 0.0, so Divide(5, -0.0) also takes the zero branch
            ' instead of returning NegativeInfinity.
            Return Divide(Convert.ToDouble(Numerator), Denominator, _
                          ExceptionIgnored)
        End Function

        ''' <summary>
        ''' 実数の除法（n/d）
        ''' </summary>
        ''' <param name="Numerator">被除数_n</param>
        ''' <param name="Denominator">除数_d</param>
        ''' <param name="ExceptionIgnored">dが0の場合、System.DivideByZeroException発生を回避して0を返す</param>
        ''' <returns>実数の除法の結果（n/d）</returns>
        ''' <remarks></remarks>
        Public Shared Function Divide(ByVal Numerator As UInt32, ByVal Denominator As Double, _
                                      Optional ByVal ExceptionIgnored As Boolean = True) As Double
            ' Divide(UInt32.MaxValue, 2.0) returns 2147483647.5; only the numerator is widened
            ' here.
            Return Divide(Convert.ToDouble(Numerator), Denominator, _
                          ExceptionIgnored)
        End Function

        ''' <summary>
        ''' 実数の除法（n/d）
        ''' </summary>
        ''' <param name="Numerator">被除数_n</param>
        ''' <param name="Denominator">除数_d</param>
        ''' <param name="ExceptionIgnored">dが0の場合、System.DivideByZeroException発生を回避して0を返す</param>
        ''' <returns>実数の除法の結果（n/d）</returns>
        ''' <remarks></remarks>
        Public Shared Function Divide(ByVal Numerator As Double, ByVal Denominator As Double, _
                                      Optional ByVal ExceptionIgnored As Boolean = True) As Double
            ' Floating-point division by zero raises no exception on its own and yields Infinity,
            ' -Infinity or NaN, so this test is what turns that case into either 0.0 or an
            ' explicit DivideByZeroException.
            If Denominator = 0.0 Then
                If Not ExceptionIgnored Then
                    Throw New DivideByZeroException()
                Else
                    ' With the default flag this 0.0 cannot be told apart from a genuine zero
                    ' quotient: Divide(0, 5) and Divide(5, 0) both return 0.0.
                    Return 0.0
                End If
            Else
                ' Nonzero denominators give the plain IEEE quotient, which can still overflow,
                ' e.g. 1E308 divided by 0.1 is PositiveInfinity.
                Return Numerator / Denominator
            End If
        End Function


        ''' <summary>
        ''' 実数の乗法（ValueをMag倍する）
        ''' </summary>
        ''' <param name="Value">被乗数_Value</param>
        ''' <param name="Mag">乗数_Mag</param>
        ''' <returns>実数の乗法の結果（Value * Mag）</returns>
        ''' <remarks></remarks>
        Public Shared Function Multiply(ByVal Value As SByte, ByVal Mag As Double) As Double
            ' Widening an SByte is exact, so Multiply(CSByte(-4), 2.5) gives -10.0.
            Return Multiply(Convert.ToDouble(Value), Mag)
        End Function

        ''' <summary>
        ''' 実数の乗法（ValueをMag倍する）
        ''' </summary>
        ''' <param name="Value">被乗数_Value</param>
        ''' <param name="Mag">乗数_Mag</param>
        ''' <returns>実数の乗法の結果（Value * Mag）</returns>
        ''' <remarks></remarks>
        Public Shared Function Multiply(ByVal Value As Byte, ByVal Mag As Double) As Double
            ' Byte values scale from 0 to 255 times Mag; Multiply(CByte(200), 0.5) gives 100.0.
            Return Multiply(Convert.ToDouble(Value), Mag)
        End Function

        ''' <summary>
        ''' 実数の乗法（ValueをMag倍する）
        ''' </summary>
        ''' <param name="Value">被乗数_Value</param>
        ''' <param name="Mag">乗数_Mag</param>
        ''' <returns>実数の乗法の結果（Value * Mag）</returns>
        ''' <remarks></remarks>
        Public Shared Function Multiply(ByVal Value As Int16, ByVal Mag As Double) As Double
            Return Multiply(Convert.ToDouble(Value), Mag)
        End Function

        ''' <summary>
        ''' 実数の乗法（ValueをMag倍する）
        ''' </summary>
        ''' <param name="Value">被乗数_Value</param>
        ''' <param name="Mag">乗数_Mag</param>
        ''' <returns>実数の乗法の結果（Value * Mag）</returns>
        ''' <remarks></remarks>
        Public Shared Function Multiply(ByVal Value As UInt16, ByVal Mag As Double) As Double
            Return Multiply(Convert.ToDouble(Value), Mag)
        End Function

        ''' <summary>
        ''' 実数の乗法（ValueをMag倍する）
        ''' </summary>
        ''' <param name="Value">被乗数_Value</param>
        ''' <param name="Mag">乗数_Mag</param>
        ''' <returns>実数の乗法の結果（Value * Mag）</returns>
        ''' <remarks></remarks>
        Public Shared Function Multiply(ByVal Value As Int32, ByVal Mag As Double) As Double
            ' Int32 widens exactly before scaling, so Multiply(Int32.MaxValue, 2.0) gives
            ' 4294967294.0 with no integer overflow.
            Return Multiply(Convert.ToDouble(Value), Mag)
        End Function

        ''' <summary>
        ''' 実数の乗法（ValueをMag倍する）
        ''' </summary>
        ''' <param name="Value">被乗数_Value</param>
        ''' <param name="Mag">乗数_Mag</param>
        ''' <returns>実数の乗法の結果（Value * Mag）</returns>
        ''' <remarks></remarks>
        Public Shared Function Multiply(ByVal Value As UInt32, ByVal Mag As Double) As Double
            Return Multiply(Convert.ToDouble(Value), Mag)
        End Function

        ''' <summary>
        ''' 実数の乗法（ValueをMag倍する）
        ''' </summary>
        ''' <param name="Value">被乗数_Value</param>
        ''' <param name="Mag">乗数_Mag</param>
        ''' <returns>実数の乗法の結果（Value * Mag）</returns>
        ''' <remarks></remarks>
        Public Shared Function Multiply(ByVal Value As Single, ByVal Mag As Double) As Double
            Return Multiply(Convert.ToDouble(Value), Mag)
        End Function

        ''' <summary>
        ''' 実数の乗法（ValueをMag倍する）
        ''' </summary>
        ''' <param name="Value">被乗数_Value</param>
        ''' <param name="Mag">乗数_Mag</param>
        ''' <returns>実数の乗法の結果（Value * Mag）</returns>
        ''' <remarks></remarks>
        Public Shared Function Multiply(ByVal Value As Double, ByVal Mag As Double) As Double
            ' No range check is made: a product beyond Double.MaxValue becomes Infinity, and a NaN
            ' or infinite operand propagates.
            Return (Value * Mag)
        End Function


        ''' <summary>
        ''' 値をフルスケールに変換する
        ''' </summary>
        ''' <param name="Value">16進数文字列の値</param>
        ''' <param name="Fsv">フルスケール値</param>
        ''' <param name="ExceptionIgnored">falseの場合、ArgumentOutOfRangeExceptionを発生させる</param>
        ''' <returns>フルスケールに変換された値</returns>
        ''' <remarks></remarks>
        Public Shared Function FullScale(ByVal Value As String, ByVal Fsv As Int32, _
                                         Optional ByVal ExceptionIgnored As Boolean = True) As Double

            ' TryParse sets its output to 0 when it fails, so __Rtn is 0 on the silent path and
            ' the scaled result is 0.0.
            Dim __Rtn As Int16 = 0

            ' HexNumber accepts hex digits with optional surrounding white space but no sign or 0x
            ' prefix; because the target is Int16, up to four significant digits parse with the
            ' top bit as sign, so "7FFF" is 32767, "FFFF" is -1 and "8000" is -32768, while five
            ' or more significant digits fail.
            If Not Int16.TryParse(Value, Globalization.NumberStyles.HexNumber, Nothing, _
                                  __Rtn) Then
                If Not ExceptionIgnored Then
                    ' Only the False flag raises; the message is looked up through
                    ' CustomException.Message for the InvalidHexChar index, the same lookup
                    ' FullScale12 and FullScale08 use.
                    Throw New ArgumentOutOfRangeException(CustomException.Message(CustomExceptionIndex.InvalidHexChar))
                End If
            End If

            ' Scales the signed 16-bit count so that 32767 equals Fsv: "4000" (16384) with Fsv 100
            ' gives about 50.0015, "7FFF" gives exactly 100, and "8000" gives about -100.003,
            ' slightly past -Fsv because the negative range has one more count.
            Return Convert.ToDouble(__Rtn) * Convert.ToDouble(Fsv) / _
                   Convert.ToDouble(Int16.MaxValue)

        End Function

        ''' <summary>
        ''' 値をフルスケールに変換する
        ''' </summary>
        ''' <param name="Value">符号有り８ビットの値</param>
        ''' <param name="Fsv">フルスケール値</param>
        ''' <returns>フルスケールに変換された値</returns>
        ''' <remarks></remarks>
        Public Shared Function FullScale(ByVal Value As SByte, ByVal Fsv As Int32) As Double
            ' SByte.ToString("X") emits at most two hex digits, two's complement for negatives (-1
            ' becomes "FF"), and the String overload reads that text as an Int16 between 0 and
            ' 255, so this overload returns between 0 and about 0.0078 of Fsv.
            Return FullScale(Value.ToString("X"), Fsv)
        End Function

        ''' <summary>
        ''' 値をフルスケールに変換する
        ''' </summary>
        ''' <param name="Value">符号無し８ビットの値</param>
        ''' <param name="Fsv">フルスケール値</param>
        ''' <returns>フルスケールに変換された値</returns>
        ''' <remarks></remarks>
        Public Shared Function FullScale(ByVal Value As Byte, ByVal Fsv As Int32) As Double
            ' The flag is not passed on, so the default True applies; a Byte formats as valid hex
            ' and Byte 128 gives 128 * Fsv / 32767.
            Return FullScale(Value.ToString("X"), Fsv)
        End Function

        ''' <summary>
        ''' 値をフルスケールに変換する
        ''' </summary>
        ''' <param name="Value">符号有り１６ビットの値</param>
        ''' <param name="Fsv">フルスケール値</param>
        ''' <returns>フルスケールに変換された値</returns>
        ''' <remarks></remarks>
        Public Shared Function FullScale(ByVal Value As Int16, ByVal Fsv As Int32) As Double
            ' An Int16 formats as its own four-digit two's complement when negative, so the value
            ' survives the text round trip: -16384 becomes "C000", parses back to -16384 and gives
            ' about -0.5 of Fsv.
            Return FullScale(Value.ToString("X"), Fsv)
        End Function

        ''' <summary>
        ''' 値をフルスケールに変換する
        ''' </summary>
        ''' <param name="Value">符号無し１６ビットの値</param>
        ''' <param name="Fsv">フルスケール値</param>
        ''' <returns>フルスケールに変換された値</returns>
        ''' <remarks></remarks>
        Public Shared Function FullScale(ByVal Value As UInt16, ByVal Fsv As Int32) As Double
            ' A UInt16 above 32767 formats as four digits with the top bit set and parses back
            ' negative: 65535 ("FFFF") gives -Fsv / 32767 and 32768 ("8000") gives about -Fsv.
            Return FullScale(Value.ToString("X"), Fsv)
        End Function

        ''' <summary>
        ''' 値をフルスケールに変換する
        ''' </summary>
        ''' <param name="Value">符号有り３２ビットの値</param>
        ''' <param name="Fsv">フルスケール値</param>
        ''' <returns>フルスケールに変換された値</returns>
        ''' <remarks></remarks>
        Public Shared Function FullScale(ByVal Value As Int32, ByVal Fsv As Int32) As Double
            ' Only Int32 values from 0 to 65535 format in four or fewer digits; 32768 to 65535
            ' read as negative Int16, and larger or negative values produce more digits, fail the
            ' Int16 parse and return 0.0 under the default flag.
            Return FullScale(Value.ToString("X"), Fsv)
        End Function

        ''' <summary>
        ''' 値をフルスケールに変換する
        ''' </summary>
        ''' <param name="Value">符号無し３２ビットの値</param>
        ''' <param name="Fsv">フルスケール値</param>
        ''' <returns>フルスケールに変換された値</returns>
        ''' <remarks></remarks>
        Public Shared Function FullScale(ByVal Value As UInt32, ByVal Fsv As Int32) As Double
            ' Same digit rule as the Int32 overload: UInt32 values above 65535 need five or more
            ' hex digits and come back as 0.0.
            Return FullScale(Value.ToString("X"), Fsv)
        End Function

        ''' <summary>
        ''' 16進数文字列の下位12ビットを扱い、値をフルスケールに変換する
        ''' </summary>
        ''' <param name="Value">16進数文字列_Value</param>
        ''' <param name="Fsv">フルスケール値_dec</param>
        ''' <param name="ExceptionIgnored">Trueの場合、エラーを回避してフルスケール値に変換</param>
        ''' <returns>フルスケールに変換された値</returns>
        ''' <remarks></remarks>
        Public Shared Function FullScale12(ByVal Value As String, ByVal Fsv As Int32, _
                                           Optional ByVal ExceptionIgnored As Boolean = True) As Double
            ' Appending "0" shifts the hex text one digit left and PadLeft makes it at least four
            ' characters: "ABC" becomes "ABC0", "5" becomes "0050", and an empty or Nothing value
            ' becomes "0000" because String.Format writes Nothing as empty text.
            Value = String.Format("{0}0", Value).PadLeft(4, "0"c)
            ' Keeping the last four characters drops everything above the low three original
            ' digits, so "1234" becomes "12340" and then "2340"; the 12-bit value now fills the
            ' top 12 bits of a 16-bit word, its bit 11 in the sign position.
            Value = Value.Substring(Value.Length - 4, 4)

            Dim rtn As Int16 = 0

            ' Parsing as Int16 gives that sign bit its meaning: "7FF0" is 32752 and "8000" is
            ' -32768. Non-hex characters among the kept four fail the parse and leave rtn at 0.
            If Not Int16.TryParse(Value, Globalization.NumberStyles.HexNumber, Nothing, rtn) Then
                If Not ExceptionIgnored Then
                    Throw New ArgumentOutOfRangeException(CustomException.Message(CustomExceptionIndex.InvalidHexChar))
                End If
            End If

            ' The right shift on a signed Int16 is arithmetic, dividing by 16 while copying the
            ' sign bit, so it recovers a signed 12-bit count from -2048 to 2047: 32752 becomes
            ' 2047, -32768 becomes -2048, and "FFF0" (-16) becomes -1.
            Dim dblD As Double = Convert.ToDouble(CShort(rtn >> 4))
            ' 2047 is the largest positive 12-bit count, the divisor that makes that count equal
            ' Fsv.
            Dim dblM As Double = Convert.ToDouble(2047)

            ' With Fsv 100, "7FF" gives 100, "400" (1024) gives about 50.024, "FFF" gives about
            ' -0.0489 and "800" gives about -100.049.
            Return Convert.ToDouble(Fsv) * dblD / dblM

        End Function

        ''' <summary>
        ''' 符号付き8bit整数を扱い、値をフルスケールに変換する
        ''' </summary>
        ''' <param name="Value">符号付き8bit整数</param>
        ''' <param name="Fsv">フルスケール値</param>
        ''' <returns>フルスケールに変換された値</returns>
        ''' <remarks></remarks>
        Public Shared Function FullScale12(ByVal Value As SByte, ByVal Fsv As Int32) As Double
            ' An SByte formats in at most two digits, so after the shift the 12-bit count lies
            ' between 0 and 255 and is not negative; -1 ("FF") gives 255 * Fsv / 2047.
            Return FullScale12(Value.ToString("X"), Fsv)
        End Function

        ''' <summary>
        ''' 符号無し8bit整数を扱い、値をフルスケールに変換する
        ''' </summary>
        ''' <param name="Value">符号無し8bit整数</param>
        ''' <param name="Fsv">フルスケール値</param>
        ''' <returns>フルスケールに変換された値</returns>
        ''' <remarks></remarks>
        Public Shared Function FullScale12(ByVal Value As Byte, ByVal Fsv As Int32) As Double
            ' Byte 200 formats as "C8", becomes "0C80", parses to 3200 and shifts to 200, giving
            ' 200 * Fsv / 2047.
            Return FullScale12(Value.ToString("X"), Fsv)
        End Function

        ''' <summary>
        ''' 符号付き16bit整数を扱い、値をフルスケールに変換する
        ''' </summary>
        ''' <param name="Value">符号付き16bit整数</param>
        ''' <param name="Fsv">フルスケール値</param>
        ''' <returns>フルスケールに変換された値</returns>
        ''' <remarks></remarks>
        Public Shared Function FullScale12(ByVal Value As Int16, ByVal Fsv As Int32) As Double
            ' Only the low three hex digits survive, so an Int16 keeps its low 12 bits: -1
            ' ("FFFF") reads as -1 while 4096 ("1000") drops to 0.
            Return FullScale12(Value.ToString("X"), Fsv)
        End Function

        ''' <summary>
        ''' 符号無し16bit整数を扱い、値をフルスケールに変換する
        ''' </summary>
        ''' <param name="Value">符号無し16bit整数</param>
        ''' <param name="Fsv">フルスケール値</param>
        ''' <returns>フルスケールに変換された値</returns>
        ''' <remarks></remarks>
        Public Shared Function FullScale12(ByVal Value As UInt16, ByVal Fsv As Int32) As Double
            ' 65535 ("FFFF") keeps "FFF" and reads as -1, so UInt16 values above 4095 wrap into
            ' the signed 12-bit range.
            Return FullScale12(Value.ToString("X"), Fsv)
        End Function

        ''' <summary>
        ''' 符号付き32bit整数を扱い、値をフルスケールに変換する
        ''' </summary>
        ''' <param name="Value">符号付き32bit整数</param>
        ''' <param name="Fsv">フルスケール値</param>
        ''' <returns>フルスケールに変換された値</returns>
        ''' <remarks></remarks>
        Public Shared Function FullScale12(ByVal Value As Int32, ByVal Fsv As Int32) As Double
            ' A negative Int32 formats as eight digits whose low three are the 12-bit two's
            ' complement, so -2048 ("FFFFF800") gives -2048 * Fsv / 2047 and 2047 gives Fsv.
            Return FullScale12(Value.ToString("X"), Fsv)
        End Function

        ''' <summary>
        ''' 符号無し32bit整数を扱い、値をフルスケールに変換する
        ''' </summary>
        ''' <param name="Value">符号無し32bit整数</param>
        ''' <param name="Fsv">フルスケール値</param>
        ''' <returns>フルスケールに変換された値</returns>
        ''' <remarks></remarks>
        Public Shared Function FullScale12(ByVal Value As UInt32, ByVal Fsv As Int32) As Double
            ' Every UInt32 formats as valid hex, so the parse succeeds; only the low 12 bits
            ' count, e.g. 0x12345 behaves like 0x345 and gives 837 * Fsv / 2047.
            Return FullScale12(Value.ToString("X"), Fsv)
        End Function

        ''' <summary>
        ''' 16進数文字列の下位8ビットを扱い、値をフルスケールに変換する
        ''' </summary>
        ''' <param name="Value">16進数文字列_Value</param>
        ''' <param name="Fsv">フルスケール値_dec</param>
        ''' <param name="ExceptionIgnored">Trueの場合、エラーを回避してフルスケール値に変換</param>
        ''' <returns>フルスケールに変換された値</returns>
        ''' <remarks></remarks>
        Public Shared Function FullScale08(ByVal Value As String, ByVal Fsv As Int32, _
                                           Optional ByVal ExceptionIgnored As Boolean = True) As Double
            ' Stays 0 when the Byte parse fails, which the silent path then scales to 0.0.
            Dim rtn As Byte = 0

            ' Byte parsing with HexNumber accepts up to two significant digits, read as unsigned,
            ' so "80" is 128 and "FF" is 255; three or more significant digits overflow and fail.
            If Not Byte.TryParse(Value, Globalization.NumberStyles.HexNumber, Nothing, rtn) Then
                If Not ExceptionIgnored Then
                    Throw New ArgumentOutOfRangeException(CustomException.Message(CustomExceptionIndex.InvalidHexChar))
                End If
            End If

            Dim D As Double = Convert.ToDouble(rtn)
            ' 255 is the largest Byte, the divisor that makes a reading of "FF" equal Fsv.
            Dim M As Double = Convert.ToDouble(255)

            ' The result runs from 0 at "00" to exactly Fsv at "FF"; "80" with Fsv 100 gives about
            ' 50.196, and this parse yields no negative counts.
            Return Convert.ToDouble(Fsv) * D / M

        End Function

        ''' <summary>
        ''' 符号付き8bit整数を扱い、値をフルスケールに変換する
        ''' </summary>
        ''' <param name="Value">符号付き8bit整数</param>
        ''' <param name="Fsv">フルスケール値</param>
        ''' <returns>フルスケールに変換された値</returns>
        ''' <remarks></remarks>
        Public Shared Function FullScale08(ByVal Value As SByte, ByVal Fsv As Int32) As Double
            ' A negative SByte formats as two digits with the top bit set and is read back
            ' unsigned, so -1 ("FF") gives Fsv and -128 ("80") gives about 0.502 of Fsv.
            Return FullScale08(Value.ToString("X"), Fsv)
        End Function

        ''' <summary>
        ''' 符号無し8bit整数を扱い、値をフルスケールに変換する
        ''' </summary>
        ''' <param name="Value">符号無し8bit整数</param>
        ''' <param name="Fsv">フルスケール値</param>
        ''' <returns>フルスケールに変換された値</returns>
        ''' <remarks></remarks>
        Public Shared Function FullScale08(ByVal Value As Byte, ByVal Fsv As Int32) As Double
            ' Byte text parses for every value, so this overload maps 0..255 linearly onto 0..Fsv.
            Return FullScale08(Value.ToString("X"), Fsv)
        End Function

        ''' <summary>
        ''' 符号付き16bit整数を扱い、値をフルスケールに変換する
        ''' </summary>
        ''' <param name="Value">符号付き16bit整数</param>
        ''' <param name="Fsv">フルスケール値</param>
        ''' <returns>フルスケールに変換された値</returns>
        ''' <remarks></remarks>
        Public Shared Function FullScale08(ByVal Value As Int16, ByVal Fsv As Int32) As Double
            ' Int16 values 0 to 255 format in two digits and convert; larger values and all
            ' negatives, which format as four digits such as "FFFF", fail the Byte parse and give
            ' 0.0 under the default flag.
            Return FullScale08(Value.ToString("X"), Fsv)
        End Function

        ''' <summary>
        ''' 符号無し16bit整数を扱い、値をフルスケールに変換する
        ''' </summary>
        ''' <param name="Value">符号無し16bit整数</param>
        ''' <param name="Fsv">フルスケール値</param>
        ''' <returns>フルスケールに変換された値</returns>
        ''' <remarks></remarks>
        Public Shared Function FullScale08(ByVal Value As UInt16, ByVal Fsv As Int32) As Double
            Return FullScale08(Value.ToString("X"), Fsv)
        End Function

        ''' <summary>
        ''' 符号付き32bit整数を扱い、値をフルスケールに変換する
        ''' </summary>
        ''' <param name="Value">符号付き32bit整数</param>
        ''' <param name="Fsv">フルスケール値</param>
        ''' <returns>フルスケールに変換された値</returns>
        ''' <remarks></remarks>
        Public Shared Function FullScale08(ByVal Value As Int32, ByVal Fsv As Int32) As Double
            Return FullScale08(Value.ToString("X"), Fsv)
        End Function

        ''' <summary>
        ''' 符号無し32bit整数を扱い、値をフルスケールに変換する
        ''' </summary>
        ''' <param name="Value">符号無し32bit整数</param>
        ''' <param name="Fsv">フルスケール値</param>
        ''' <returns>フルスケールに変換された値</returns>
        ''' <remarks></remarks>
        Public Shared Function FullScale08(ByVal Value As UInt32, ByVal Fsv As Int32) As Double
            ' As with the other wide overloads, only values up to 255 convert; 256 formats as
            ' "100" and gives 0.0.
            Return FullScale08(Value.ToString("X"), Fsv)
        End Function

        ''' <summary>
        ''' フルスケール値をソース値に変換する
        ''' </summary>
        ''' <param name="Value">符号付8bit数</param>
        ''' <param name="Fsv">フルスケール値</param>
        ''' <param name="Length">文字列の長さ</param>
        ''' <returns>16進数文字列</returns>
        ''' <remarks></remarks>
        Public Shared Function FullScaleSource(ByVal Value As SByte, ByVal Fsv As Int32, _
                                               Optional ByVal Length As Int32 = 4) As String
            ' The SByte reaches the Double overload as a full-scale quantity, not a raw count;
            ' Length defaults to 4, so the result is four-digit Int16 hex unless the caller asks
            ' otherwise.
            Return FullScaleSource(Convert.ToDouble(Value), Fsv, Length)
        End Function

        ''' <summary>
        ''' フルスケール値をソース値に変換する
        ''' </summary>
        ''' <param name="Value">符号無し8bit数</param>
        ''' <param name="Fsv">フルスケール値</param>
        ''' <param name="Length">文字列の長さ</param>
        ''' <returns>16進数文字列</returns>
        ''' <remarks></remarks>
        Public Shared Function FullScaleSource(ByVal Value As Byte, ByVal Fsv As Int32, _
                                               Optional ByVal Length As Int32 = 4) As String
            Return FullScaleSource(Convert.ToDouble(Value), Fsv, Length)
        End Function

        ''' <summary>
        ''' フルスケール値をソース値に変換する
        ''' </summary>
        ''' <param name="Value">符号付16bit数</param>
        ''' <param name="Fsv">フルスケール値</param>
        ''' <param name="Length">文字列の長さ</param>
        ''' <returns>16進数文字列</returns>
        ''' <remarks></remarks>
        Public Shared Function FullScaleSource(ByVal Value As Int16, ByVal Fsv As Int32, _
                                               Optional ByVal Length As Int32 = 4) As String
            ' The Int16 is treated as a physical quantity in the units of Fsv; Value 100 with Fsv
            ' 100 gives the full count 32767, formatted "7FFF".
            Return FullScaleSource(Convert.ToDouble(Value), Fsv, Length)
        End Function

        ''' <summary>
        ''' フルスケール値をソース値に変換する
        ''' </summary>
        ''' <param name="Value">符号無し16bit数</param>
        ''' <param name="Fsv">フルスケール値</param>
        ''' <param name="Length">文字列の長さ</param>
        ''' <returns>16進数文字列</returns>
        ''' <remarks></remarks>
        Public Shared Function FullScaleSource(ByVal Value As UInt16, ByVal Fsv As Int32, _
                                               Optional ByVal Length As Int32 = 4) As String
            Return FullScaleSource(Convert.ToDouble(Value), Fsv, Length)
        End Function

        ''' <summary>
        ''' フルスケール値をソース値に変換する
        ''' </summary>
        ''' <param name="Value">符号付32bit数</param>
        ''' <param name="Fsv">フルスケール値</param>
        ''' <param name="Length">文字列の長さ</param>
        ''' <returns>16進数文字列</returns>
        ''' <remarks></remarks>
        Public Shared Function FullScaleSource(ByVal Value As Int32, ByVal Fsv As Int32, _
                                               Optional ByVal Length As Int32 = 4) As String
            Return FullScaleSource(Convert.ToDouble(Value), Fsv, Length)
        End Function

        ''' <summary>
        ''' フルスケール値をソース値に変換する
        ''' </summary>
        ''' <param name="Value">符号なし32bit数</param>
        ''' <param name="Fsv">フルスケール値</param>
        ''' <param name="Length">文字列の長さ</param>
        ''' <returns>16進数文字列</returns>
        ''' <remarks></remarks>
        Public Shared Function FullScaleSource(ByVal Value As UInt32, ByVal Fsv As Int32, _
                                               Optional ByVal Length As Int32 = 4) As String
            ' UInt32 widens exactly, but 32767 times any value above 65538 exceeds Int32, so the
            ' Convert.ToInt32 step of the Double overload throws OverflowException for such
            ' inputs.
            Return FullScaleSource(Convert.ToDouble(Value), Fsv, Length)
        End Function

        ''' <summary>
        ''' フルスケール値をソース値に変換する
        ''' </summary>
        ''' <param name="Value">フルスケール値_dbl</param>
        ''' <param name="Fsv">Int</param>
        ''' <returns>符号付/なし8/16/32bit数を表す16進数文字列</returns>
        ''' <remarks></remarks>
        Public Shared Function FullScaleSource(ByVal Value As Double, ByVal Fsv As Int32, _
                                               Optional ByVal Length As Int32 = 4) As String
            ' "X" followed by Length zero-pads a non-negative count to Length digits, e.g. Length
            ' 4 and 255 give "00FF".
            Dim __Format As String = String.Format("X{0}", Length)
            ' Inverse of FullScale: Value * 32767 is rounded to the nearest Int32 (Convert.ToInt32
            ' sends halves to the even neighbour) and divided by Fsv with \, which truncates
            ' toward zero. Value 50 with Fsv 100 gives 1638350 \ 100 = 16383; Fsv 0 raises
            ' DivideByZeroException from the integer division.
            Dim __Value As Double = Convert.ToDouble(Convert.ToInt32(Int16.MaxValue * Value) \ Fsv)
            Dim __Rtn As String = String.Empty

            ' Length chooses the integer width that bounds the result: up to 2 digits clamps to
            ' SByte, up to 4 to Int16, up to 8 to Int32, and longer lengths format an Int64 with
            ' no clamp.
            Select Case Length
                Case Is <= 2 'SByte
                    Dim indError As SByte = 0

                    ' Out-of-range counts saturate instead of wrapping; the scale is still 32767,
                    ' so Length 2 with Value 100 and Fsv 100 yields a count of 32767 that is
                    ' pinned to 127 and formats as "7F".
                    If __Value < Convert.ToDouble(SByte.MinValue) Then
                        indError = SByte.MinValue
                    ElseIf __Value > Convert.ToDouble(SByte.MaxValue) Then
                        indError = SByte.MaxValue
                    Else
                        indError = Convert.ToSByte(__Value)
                    End If

                    ' A negative SByte formats as its two-digit two's complement, e.g. -1 as "FF",
                    ' so the text stays within two digits.
                    __Rtn = indError.ToString(__Format)

                Case Is <= 4 'Int16
                    Dim indError As Int16 = 0

                    ' Clamping to Int16 keeps the text within four digits; Value -50 with Fsv 100
                    ' gives -16383, which formats as "C001".
                    If __Value < Convert.ToDouble(Int16.MinValue) Then
                        indError = Int16.MinValue
                    ElseIf __Value > Convert.ToDouble(Int16.MaxValue) Then
                        indError = Int16.MaxValue
                    Else
                        indError = Convert.ToInt16(__Value)
                    End If

                    __Rtn = indError.ToString(__Format)

                Case Is <= 8 'Int32
                    Dim indError As Int32 = 0

                    If Value < Convert.ToDouble(Int32.MinValue) Then
                        indError = Int32.MinValue
                    ElseIf Value > Convert.ToDouble(Int32.MaxValue) Then
                        indError = Int32.MaxValue
                    Else
                        ' __Value came from an Int32 quotient, so it converts back to Int32
                        ' without loss and formats as up to eight digits, two's complement when
                        ' negative.
                        indError = Convert.ToInt32(__Value)
                    End If

                    __Rtn = indError.ToString(__Format)

                Case Else
                    ' Lengths above 8 use Int64: a positive count is zero-padded to Length digits,
                    ' while a negative one prints its full sixteen-digit two's complement, so -1
                    ' with Length 10 gives "FFFFFFFFFFFFFFFF".
                    __Rtn = Convert.ToInt64(__Value).ToString(__Format)

            End Select

            Return __Rtn

        End Function

        ''' <summary>
        ''' Q-nフォーマットの値に変換する
        ''' </summary>
        ''' <param name="Value">符号付き小数_Valueを10進数整数_Int32(SByte)で表した値</param>
        ''' <param name="Exponent">指数部_E</param>
        ''' <returns>Q-nフォーマットの値</returns>
        ''' <remarks></remarks>
        Public Shared Function QnFormat(ByVal Value As SByte, ByVal Exponent As Int32) As Double
            ' The integer is read as a fixed-point number with Exponent fractional bits;
            ' QnFormat(CSByte(-64), 7) returns -0.5.
            Return QnFormat(Convert.ToDouble(Value), Exponent)
        End Function

        ''' <summary>
        ''' Q-nフォーマットの値に変換する
        ''' </summary>
        ''' <param name="Value">符号無し小数_Valueを10進数整数_UInt32(Byte)で表した値</param>
        ''' <param name="Exponent">指数部_E</param>
        ''' <returns>Q-nフォーマットの値</returns>
        ''' <remarks></remarks>
        Public Shared Function QnFormat(ByVal Value As Byte, ByVal Exponent As Int32) As Double
            ' Byte input is unsigned, so QnFormat(CByte(255), 8) gives 0.99609375 and no negative
            ' result is possible.
            Return QnFormat(Convert.ToDouble(Value), Exponent)
        End Function

        ''' <summary>
        ''' Q-nフォーマットの値に変換する
        ''' </summary>
        ''' <param name="Value">符号付き小数_Valueを10進数整数_Int32(Int16)で表した値</param>
        ''' <param name="Exponent">指数部_E</param>
        ''' <returns>Q-nフォーマットの値</returns>
        ''' <remarks></remarks>
        Public Shared Function QnFormat(ByVal Value As Int16, ByVal Exponent As Int32) As Double
            ' Q15 example: 16384 with Exponent 15 gives 0.5, and -32768 gives -1.0.
            Return QnFormat(Convert.ToDouble(Value), Exponent)
        End Function

        ''' <summary>
        ''' Q-nフォーマットの値に変換する
        ''' </summary>
        ''' <param name="Value">符号無し小数_Valueを10進数整数_UInt32(UInt16)で表した値</param>
        ''' <param name="Exponent">指数部_E</param>
        ''' <returns>Q-nフォーマットの値</returns>
        ''' <remarks></remarks>
        Public Shared Function QnFormat(ByVal Value As UInt16, ByVal Exponent As Int32) As Double
            Return QnFormat(Convert.ToDouble(Value), Exponent)
        End Function

        ''' <summary>
        ''' Q-nフォーマットの値に変換する
        ''' </summary>
        ''' <param name="Value">符号付き小数_Valueを10進数整数_Int32(Int32)で表した値</param>
        ''' <param name="Exponent">指数部_E</param>
        ''' <returns>Q-nフォーマットの値</returns>
        ''' <remarks></remarks>
        Public Shared Function QnFormat(ByVal Value As Int32, ByVal Exponent As Int32) As Double
            ' QnFormat(Int32.MinValue, 31) gives exactly -1.0, since both the value and the power
            ' of two are exact in Double.
            Return QnFormat(Convert.ToDouble(Value), Exponent)
        End Function

        ''' <summary>
        ''' Q-nフォーマットの値に変換する
        ''' </summary>
        ''' <param name="Value">符号無し小数_Valueを10進数整数_UInt32(UInt32)で表した値</param>
        ''' <param name="Exponent">指数部_E</param>
        ''' <returns>Q-nフォーマットの値</returns>
        ''' <remarks></remarks>
        Public Shared Function QnFormat(ByVal Value As UInt32, ByVal Exponent As Int32) As Double
            ' An unsigned input never produces a negative result; any sign must already be part of
            ' the integer's interpretation before it gets here.
            Return QnFormat(Convert.ToDouble(Value), Exponent)
        End Function

        ''' <summary>
        ''' Q-nフォーマットの値に変換する
        ''' </summary>
        ''' <param name="Value">小数_Valueを整数_Doubleで表した値</param>
        ''' <param name="Exponent">指数部_E</param>
        ''' <returns>Q-nフォーマットの値</returns>
        ''' <remarks></remarks>
        Public Shared Function QnFormat(ByVal Value As Double, ByVal Exponent As Int32) As Double
            ' Dividing by 2 to the Exponent moves the binary point; a negative Exponent multiplies
            ' instead, so Value 3 with Exponent -2 gives 12.0. Dividing by a power of two is exact
            ' unless the result underflows.
            Return Value / Math.Pow(2, Convert.ToDouble(Exponent))
        End Function

        ''' <summary>
        ''' %値からQ-nフォーマット16進数文字列に変換する
        ''' </summary>
        ''' <param name="Value">符号付き(SByte)%値</param>
        ''' <param name="Exponent">指数部_E</param>
        ''' <param name="BitLength">総ビット長_BitLength</param>
        ''' <returns>Q-nフォーマットの８〜３２ビット数</returns>
        ''' <remarks></remarks>
        Public Shared Function PercentToQnFromat16(ByVal Value As SByte, ByVal Exponent As Int32,
                                                 ByVal BitLength As Int32) As Int16
            ' CType widens the SByte exactly; the percentage, exponent and bit length go on
            ' unchanged to the Double overload.
            Return PercentToQnFromat16(CType(Value, Double), Exponent, BitLength)
        End Function

        ''' <summary>
        ''' %値からQ-nフォーマット16進数文字列に変換する
        ''' </summary>
        ''' <param name="Value">符号無し(Byte)%値</param>
        ''' <param name="Exponent">指数部_E</param>
        ''' <param name="BitLength">総ビット長_BitLength</param>
        ''' <returns>Q-nフォーマットの８〜３２ビット数</returns>
        ''' <remarks></remarks>
        Public Shared Function PercentToQnFromat16(ByVal Value As Byte, ByVal Exponent As Int32,
                                                 ByVal BitLength As Int32) As Int16
            ' A Byte percentage reaches at most 255 %, yet with Exponent 7 even 100 % gives a
            ' count of 128, above the 8-bit maximum 127 computed in the Double overload.
            Return PercentToQnFromat16(CType(Value, Double), Exponent, BitLength)
        End Function

        ''' <summary>
        ''' %値からQ-nフォーマット16進数文字列に変換する
        ''' </summary>
        ''' <param name="Value">符号付き(Int16)%値</param>
        ''' <param name="Exponent">指数部_E</param>
        ''' <param name="BitLength">総ビット長_BitLength</param>
        ''' <returns>Q-nフォーマットの８〜３２ビット数</returns>
        ''' <remarks></remarks>
        Public Shared Function PercentToQnFromat16(ByVal Value As Int16, ByVal Exponent As Int32,
                                                 ByVal BitLength As Int32) As Int16
            ' An Int16 percentage such as -50 with Exponent 14 and BitLength 16 gives the Int16
            ' -8192.
            Return PercentToQnFromat16(CType(Value, Double), Exponent, BitLength)
        End Function

        ''' <summary>
        ''' %値からQ-nフォーマット16進数文字列に変換する
        ''' </summary>
        ''' <param name="Value">符号無し%値</param>
        ''' <param name="Exponent">指数部_E</param>
        ''' <param name="BitLength">総ビット長_BitLength</param>
        ''' <returns>Q-nフォーマットの８〜３２ビット数</returns>
        ''' <remarks></remarks>
        Public Shared Function PercentToQnFromat16(ByVal Value As UInt16, ByVal Exponent As Int32,
                                                 ByVal BitLength As Int32) As Int16
            Return PercentToQnFromat16(CType(Value, Double), Exponent, BitLength)
        End Function

        ''' <summary>
        ''' %値からQ-nフォーマット16進数文字列に変換する
        ''' </summary>
        ''' <param name="Value">符号付き%値</param>
        ''' <param name="Exponent">指数部_E</param>
        ''' <param name="BitLength">総ビット長_BitLength</param>
        ''' <returns>Q-nフォーマットの８〜３２ビット数</returns>
        ''' <remarks></remarks>
        Public Shared Function PercentToQnFromat16(ByVal Value As Int32, ByVal Exponent As Int32,
                                                 ByVal BitLength As Int32) As Int16
            ' Int32 percentages can give counts beyond BitLength bits; those counts are handed
            ' with the bit-length bounds to Method.AdjustMinMax before encoding.
            Return PercentToQnFromat16(CType(Value, Double), Exponent, BitLength)
        End Function

        ''' <summary>
        ''' %値からQ-nフォーマット16進数文字列に変換する
        ''' </summary>
        ''' <param name="Value">符号無し%値</param>
        ''' <param name="Exponent">指数部_E</param>
        ''' <param name="BitLength">総ビット長_BitLength</param>
        ''' <returns>Q-nフォーマットの８〜３２ビット数</returns>
        ''' <remarks></remarks>
        Public Shared Function PercentToQnFromat16(ByVal Value As UInt32, ByVal Exponent As Int32,
                                                 ByVal BitLength As Int32) As Int16
            Return PercentToQnFromat16(CType(Value, Double), Exponent, BitLength)
        End Function

        ''' <summary>
        ''' %値からQ-nフォーマット16進数文字列に変換する
        ''' </summary>
        ''' <param name="Value">符号付き%値</param>
        ''' <param name="Exponent">指数部_E</param>
        ''' <param name="BitLength">総ビット長_BitLength</param>
        ''' <returns>Q-nフォーマットの８〜３２ビット数</returns>
        ''' <remarks></remarks>
        Public Shared Function PercentToQnFromat16(ByVal Value As Double, ByVal Exponent As Int32,
                                                 ByVal BitLength As Int32) As Int16
            ' Signed bounds for BitLength bits: 16 gives -32768..32767 and 8 gives -128..127.
            Dim MaxValue As Int32 = Convert.ToInt32(Math.Pow(2, BitLength - 1)) - 1
            Dim MinValue As Int32 = 0 - Convert.ToInt32(Math.Pow(2, BitLength - 1))
            ' A percentage becomes a fraction (0.01 * Value) and then a fixed-point count with
            ' Exponent fractional bits, rounded by Convert.ToInt32 with halves going to the even
            ' neighbour: 50 % with Exponent 14 is 0.5 * 16384 = 8192.
            Dim Rtn As Int32 = Convert.ToInt32(0.01 * Value * Math.Pow(2, Exponent))
            ' The count and the bounds for BitLength go to Method.AdjustMinMax, and whatever it
            ' returns is what the following steps encode.
            Rtn = Method.AdjustMinMax(Rtn, MinValue, MaxValue, False)

            ' Adding 2^BitLength turns a negative count into its unsigned BitLength-bit two's
            ' complement pattern: -8192 with BitLength 16 becomes 57344 (0xE000), and -64 with
            ' BitLength 8 becomes 192 (0xC0).
            If Rtn < 0 Then
                Rtn += Convert.ToInt32(Math.Pow(2, BitLength))
            End If

            ' Convert.ToInt16 with base 16 reads four hex digits as two's complement, so "E000"
            ' returns -8192, while a two-digit pattern such as "C0" returns the positive 192; for
            ' BitLength below 16 the Int16 carries the raw bit pattern, not a sign-extended value.
            Return Convert.ToInt16(Rtn.ToString("X"), 16)
        End Function

#Region "Physical Quantity"

#Region "Vibration"

        ''' <summary>
        ''' 16進数文字列表現の振動から倍振幅を求める
        ''' </summary>
        ''' <param name="HexR">16進数文字列表現のReal項</param>
        ''' <param name="HexQ">16進数文字列表現のImag項</param>
        ''' <param name="Fsv">フルスケール比較に使用する値</param>
        ''' <param name="ExceptionIgnored">引数が16進数文字列で表現されていない場合などのエラーを回避する</param>
        ''' <returns>倍振幅</returns>
        ''' <remarks></remarks>
        Public Shared Function Vibration(ByVal HexR As String, ByVal HexQ As String,
                                         Optional ByVal Fsv As Int16 = 0,
                                         Optional ByVal ExceptionIgnored As Boolean = True) As Double
            Dim dblReal As Double = 0.0
            Dim udblReal As Int16 = 0

            ' Parsing into Int16 makes four-digit text signed, so "FFFF" is -1 and "8000" is
            ' -32768; text that is not hex or needs more than four significant digits returns 0.0
            ' at once without throwing or reaching the Double overload.
            If Not Int16.TryParse(HexR, Globalization.NumberStyles.HexNumber, Nothing,
                             udblReal) Then
                Return 0.0
            Else
                dblReal = Convert.ToDouble(udblReal)
            End If

            Dim dblImag As Double = 0.0
            Dim udblImag As Int16 = 0

            ' The imaginary part follows the same rule, so both parts must parse before any
            ' amplitude is computed.
            If Not Int16.TryParse(HexQ, Globalization.NumberStyles.HexNumber, Nothing,
                                  udblImag) Then
                Return 0.0
            Else
                dblImag = Convert.ToDouble(udblImag)
            End If

            ' This overload's Fsv default is 0 and is forwarded as is, so a call without Fsv
            ' reaches the zero branch of the Double overload.
            Return Calc.Vibration(dblReal, dblImag, Fsv, ExceptionIgnored)

        End Function

        ''' <summary>
        ''' 10進数表現の振動から倍振幅を求める
        ''' </summary>
        ''' <param name="DecR">10進数表現のReal項</param>
        ''' <param name="DecQ">10進数表現のImag項</param>
        ''' <param name="Fsv">フルスケール比較に使用する値</param>
        ''' <param name="ExceptionIgnored">引数が16進数文字列で表現されていない場合などのエラーを回避する</param>
        ''' <returns>倍振幅</returns>
        ''' <remarks></remarks>
        Public Shared Function Vibration(ByVal DecR As Int16, ByVal DecQ As Int16,
                                         Optional ByVal Fsv As Int16 = -1,
                                         Optional ByVal ExceptionIgnored As Boolean = True) As Double
            ' Both parts widen exactly; the default Fsv here is -1, which the Double overload
            ' treats as no scaling.
            Return Calc.Vibration(Convert.ToDouble(DecR), Convert.ToDouble(DecQ), Fsv, ExceptionIgnored)
        End Function

        ''' <summary>
        ''' 10進数表現の振動から倍振幅を求める
        ''' </summary>
        ''' <param name="DecR">10進数表現のReal項</param>
        ''' <param name="DecQ">10進数表現のImag項</param>
        ''' <param name="Fsv">フルスケール比較に使用する値</param>
        ''' <param name="ExceptionIgnored">引数が16進数文字列で表現されていない場合などのエラーを回避する</param>
        ''' <returns>倍振幅</returns>
        ''' <remarks></remarks>
        Public Shared Function Vibration(ByVal DecR As UInt16, ByVal DecQ As UInt16,
                                         Optional ByVal Fsv As Int16 = 0,
                                         Optional ByVal ExceptionIgnored As Boolean = True) As Double
            ' UInt16 parts up to 65535 widen exactly; this overload's Fsv default is 0, so a call
            ' without Fsv reaches the zero branch of the Double overload.
            Return Calc.Vibration(Convert.ToDouble(DecR), Convert.ToDouble(DecQ), Fsv, ExceptionIgnored)
        End Function

        ''' <summary>
        ''' 10進数表現の振動から倍振幅を求める
        ''' </summary>
        ''' <param name="DecR">10進数表現のReal項</param>
        ''' <param name="DecQ">10進数表現のImag項</param>
        ''' <param name="Fsv">フルスケール比較に使用する値</param>
        ''' <param name="ExceptionIgnored">引数が16進数文字列で表現されていない場合などのエラーを回避する</param>
        ''' <returns>倍振幅</returns>
        ''' <remarks></remarks>
        Public Shared Function Vibration(ByVal DecR As Int32, ByVal DecQ As Int32,
                                         Optional ByVal Fsv As Int16 = -1,
                                         Optional ByVal ExceptionIgnored As Boolean = True) As Double
            ' The parts are squared in Double, so even Int32.MaxValue components do not overflow;
            ' the default Fsv is -1, giving the unscaled amplitude.
            Return Calc.Vibration(Convert.ToDouble(DecR), Convert.ToDouble(DecQ), Fsv, ExceptionIgnored)
        End Function

        ''' <summary>
        ''' 10進数表現の振動から倍振幅を求める
        ''' </summary>
        ''' <param name="DecR">10進数表現のReal項</param>
        ''' <param name="DecQ">10進数表現のImag項</param>
        ''' <param name="Fsv">フルスケール比較に使用する値</param>
        ''' <param name="ExceptionIgnored">引数が16進数文字列で表現されていない場合などのエラーを回避する</param>
        ''' <returns>倍振幅</returns>
        ''' <remarks></remarks>
        Public Shared Function Vibration(ByVal DecR As UInt32, ByVal DecQ As UInt32,
                                         Optional ByVal Fsv As Int16 = 0,
                                         Optional ByVal ExceptionIgnored As Boolean = True) As Double
            ' Forwards like the other integer overloads, with the Fsv default of 0.
            Return Calc.Vibration(Convert.ToDouble(DecR), Convert.ToDouble(DecQ), Fsv, ExceptionIgnored)
        End Function

        ''' <summary>
        ''' 振動から倍振幅を求める
        ''' </summary>
        ''' <param name="CompR">Real項</param>
        ''' <param name="CompQ">Imag項</param>
        ''' <param name="Fsv">フルスケール比較に使用する値</param>
        ''' <param name="ExceptionIgnored">引数が16進数文字列で表現されていない場合などのエラーを回避する</param>
        ''' <returns>倍振幅</returns>
        ''' <remarks></remarks>
        Public Shared Function Vibration(ByVal CompR As Double, ByVal CompQ As Double,
                                         Optional ByVal Fsv As Int16 = -1,
                                         Optional ByVal ExceptionIgnored As Boolean = True) As Double
            ' Fsv 0 is the only value handled as an error: with the default flag the result is
            ' 0.0, otherwise a DivideByZeroException is thrown.
            If Fsv = 0 Then
                If Not ExceptionIgnored Then
                    Throw New DivideByZeroException()
                Else
                    Return 0.0
                End If
            End If

            If 0 < Fsv Then
                ' A positive Fsv rescales the amplitude as counts in which 32767 equals Fsv: R 3
                ' and Q 4 give 10 counts, and Fsv 100 turns that into 10 * 100 / 32767, about
                ' 0.0305.
                Return (2 * Math.Sqrt((CompR ^ 2) + (CompQ ^ 2))) * Convert.ToDouble(Fsv) / Convert.ToDouble(Int16.MaxValue)
            End If

            ' A negative Fsv returns the unscaled double amplitude 2 * sqrt(R^2 + Q^2); R 3 and Q
            ' 4 give 10.0.
            Return (2 * Math.Sqrt((CompR ^ 2) + (CompQ ^ 2)))
        End Function

#End Region

#Region "Angle"

        ''' <summary>
        ''' 16進数表現の複素数から位相を求める
        ''' </summary>
        ''' <param name="HexR">16進数文字列表現のReal項</param>
        ''' <param name="HexQ">16進数文字列表現のImag項</param>
        ''' <param name="With360">Trueを指定した場合は0〜360の範囲を返す</param>
        ''' <returns>位相(度)</returns>
        ''' <remarks></remarks>
        Public Shared Function Angle(ByVal HexR As String, ByVal HexQ As String,
                                     Optional ByVal With360 As Boolean = False) As Double
            Dim dblReal As Double = 0.0
            Dim udblReal As Int32 = 0

            ' Unlike Vibration, the parts parse as Int32, so four-digit text is not negative:
            ' "FFFF" is 65535, and only eight-digit text with the top bit set, such as "FFFFFFFF"
            ' (-1), reads as negative.
            If Not Int32.TryParse(HexR, Globalization.NumberStyles.HexNumber, Nothing, _
                                  udblReal) Then
                ' A part that does not parse makes the phase 0.0 rather than raising, and that 0.0
                ' looks the same as a genuine zero angle.
                Return 0.0
            Else
                dblReal = udblReal
            End If

            Dim dblImag As Double = 0.0
            Dim udblImag As Int32 = 0

            If Not Int32.TryParse(HexQ, Globalization.NumberStyles.HexNumber, Nothing, _
                                  udblImag) Then
                Return 0.0
            Else
                dblImag = udblImag
            End If

            ' With360 is passed through so the Double overload can choose between -180..180 and
            ' 0..360 degrees.
            Return Calc.Angle(dblReal, dblImag, With360)

        End Function

        ''' <summary>
        ''' 10進数表現の複素数から位相を求める
        ''' </summary>
        ''' <param name="DecR">10進数表現のReal項</param>
        ''' <param name="DecQ">10進数表現のImag項</param>
        ''' <param name="With360">Trueを指定した場合は0〜360の範囲を返す</param>
        ''' <returns>位相(度)</returns>
        ''' <remarks></remarks>
        Public Shared Function Angle(ByVal DecR As Int16, ByVal DecQ As Int16,
                                     Optional ByVal With360 As Boolean = False) As Double
            ' Goes through the Int16 Radian overload, which widens both parts, and converts once
            ' to degrees.
            Return Calc.RadianToDegree(Calc.Radian(DecR, DecQ), With360)
        End Function
        ''' <summary>
        ''' 10進数表現の複素数から位相を求める
        ''' </summary>
        ''' <param name="DecR">10進数表現のReal項</param>
        ''' <param name="DecQ">10進数表現のImag項</param>
        ''' <param name="With360">Trueを指定した場合は0〜360の範囲を返す</param>
        ''' <returns>位相(度)</returns>
        ''' <remarks></remarks>
        Public Shared Function Angle(ByVal DecR As UInt16, ByVal DecQ As UInt16,
                                     Optional ByVal With360 As Boolean = False) As Double
            ' Unsigned parts are not negative, so the phase falls between 0 and 90 degrees and
            ' With360 changes nothing.
            Return Calc.RadianToDegree(Calc.Radian(DecR, DecQ), With360)
        End Function

        ''' <summary>
        ''' 10進数表現の複素数から位相を求める
        ''' </summary>
        ''' <param name="DecR">10進数表現のReal項</param>
        ''' <param name="DecQ">10進数表現のImag項</param>
        ''' <param name="With360">Trueを指定した場合は0〜360の範囲を返す</param>
        ''' <returns>位相(度)</returns>
        ''' <remarks></remarks>
        Public Shared Function Angle(ByVal DecR As Int32, ByVal DecQ As Int32,
                                     Optional ByVal With360 As Boolean = False) As Double
            ' Signed parts cover all four quadrants: (-1, -1) gives -135 degrees, or 225 with
            ' With360.
            Return Calc.RadianToDegree(Calc.Radian(DecR, DecQ), With360)
        End Function
        ''' <summary>
        ''' 10進数表現の複素数から位相を求める
        ''' </summary>
        ''' <param name="DecR">10進数表現のReal項</param>
        ''' <param name="DecQ">10進数表現のImag項</param>
        ''' <param name="With360">Trueを指定した場合は0〜360の範囲を返す</param>
        ''' <returns>位相(度)</returns>
        ''' <remarks></remarks>
        Public Shared Function Angle(ByVal DecR As UInt32, ByVal DecQ As UInt32,
                                     Optional ByVal With360 As Boolean = False) As Double
            ' As with UInt16, non-negative parts keep the phase between 0 and 90 degrees.
            Return Calc.RadianToDegree(Calc.Radian(DecR, DecQ), With360)
        End Function

        ''' <summary>
        ''' 複素数から位相を求める
        ''' </summary>
        ''' <param name="CompR">Real項</param>
        ''' <param name="CompQ">Imag項</param>
        ''' <param name="With360">Trueを指定した場合は0〜360の範囲を返す</param>
        ''' <returns>位相(度)</returns>
        ''' <remarks></remarks>
        Public Shared Function Angle(ByVal CompR As Double, ByVal CompQ As Double,
                                     Optional ByVal With360 As Boolean = False) As Double
            ' Same two steps as the integer overloads: radians from Radian, then degrees from
            ' RadianToDegree.
            Return Calc.RadianToDegree(Calc.Radian(CompR, CompQ), With360)
        End Function

        ''' <summary>
        ''' 16進数表現の複素数から位相を求める
        ''' </summary>
        ''' <param name="HexR">16進数文字列表現のReal項</param>
        ''' <param name="HexQ">16進数文字列表現のImag項</param>
        ''' <returns>位相(ラジアン)　-π 〜 π</returns>
        ''' <remarks></remarks>
        Public Shared Function Radian(ByVal HexR As String, ByVal HexQ As String) As Double
            Dim dblReal As Double = 0.0
            Dim udblReal As Int32 = 0

            ' Same Int32 parsing as Angle: four-digit text is positive, and text that fails to
            ' parse returns 0.0.
            If Not Int32.TryParse(HexR, Globalization.NumberStyles.HexNumber, Nothing, _
                                  udblReal) Then
                Return 0.0
            Else
                dblReal = udblReal
            End If

            Dim dblImag As Double = 0.0
            Dim udblImag As Int32 = 0

            If Not Int32.TryParse(HexQ, Globalization.NumberStyles.HexNumber, Nothing, _
                                  udblImag) Then
                Return 0.0
            Else
                dblImag = udblImag
            End If

            Return Calc.Radian(dblReal, dblImag)

        End Function

        ''' <summary>
        ''' 10進数表現の複素数から位相を求める
        ''' </summary>
        ''' <param name="DecR">10進数表現のReal項</param>
        ''' <param name="DecQ">10進数表現のImag項</param>
        ''' <returns>位相(ラジアン)　-π 〜 π</returns>
        ''' <remarks></remarks>
        Public Shared Function Radian(ByVal DecR As Int16, ByVal DecQ As Int16) As Double
            ' Int16 parts widen exactly before the quadrant logic of the Double overload.
            Return Calc.Radian(Convert.ToDouble(DecR), Convert.ToDouble(DecQ))
        End Function

        ''' <summary>
        ''' 10進数表現の複素数から位相を求める
        ''' </summary>
        ''' <param name="DecR">10進数表現のReal項</param>
        ''' <param name="DecQ">10進数表現のImag項</param>
        ''' <returns>位相(ラジアン)　-π 〜 π</returns>
        ''' <remarks></remarks>
        Public Shared Function Radian(ByVal DecR As UInt16, ByVal DecQ As UInt16) As Double
            Return Calc.Radian(Convert.ToDouble(DecR), Convert.ToDouble(DecQ))
        End Function

        ''' <summary>
        ''' 10進数表現の複素数から位相を求める
        ''' </summary>
        ''' <param name="DecR">10進数表現のReal項</param>
        ''' <param name="DecQ">10進数表現のImag項</param>
        ''' <returns>位相(ラジアン)　-π 〜 π</returns>
        ''' <remarks></remarks>
        Public Shared Function Radian(ByVal DecR As Int32, ByVal DecQ As Int32) As Double
            ' Int32 widens exactly, so the ratio Q / R in the Double overload is computed from the
            ' precise values.
            Return Calc.Radian(Convert.ToDouble(DecR), Convert.ToDouble(DecQ))
        End Function

        ''' <summary>
        ''' 10進数表現の複素数から位相を求める
        ''' </summary>
        ''' <param name="DecR">10進数表現のReal項</param>
        ''' <param name="DecQ">10進数表現のImag項</param>
        ''' <returns>位相(ラジアン)　-π 〜 π</returns>
        ''' <remarks></remarks>
        Public Shared Function Radian(ByVal DecR As UInt32, ByVal DecQ As UInt32) As Double
            ' UInt32 parts are non-negative, so this overload returns between 0 and π/2.
            Return Calc.Radian(Convert.ToDouble(DecR), Convert.ToDouble(DecQ))
        End Function

        ''' <summary>
        ''' 複素数から位相を求める
        ''' </summary>
        ''' <param name="CompR">Real項</param>
        ''' <param name="CompQ">Imag項</param>
        ''' <returns>位相(ラジアン)　-π 〜 π</returns>
        ''' <remarks></remarks>
        Public Shared Function Radian(ByVal CompR As Double, ByVal CompQ As Double) As Double
            ' Quadrant selection on the real part: whenever CompR is positive or CompQ is nonzero
            ' the result equals Math.Atan2(CompQ, CompR), within -π to π.
            Select Case CompR
                ' With no real part the vector points straight up or down; a CompQ of 0 counts as
                ' non-negative, so the origin (0, 0) returns π/2, i.e. 90 degrees.
                Case 0.0
                    If CompQ < 0 Then
                        Return -(Math.PI * 0.5)
                    Else
                        Return (Math.PI * 0.5)
                    End If
                ' Atan alone covers only -π/2 to π/2, so for negative CompR the result is moved
                ' into the left half-plane: (-1, 1) gives -π/4 + π = 3π/4, (-1, -1) gives π/4 - π
                ' = -3π/4, and (-1, 0) gives π.
                Case Is < 0
                    If CompQ < 0 Then
                        Return Math.Atan(CompQ / CompR) - Math.PI
                    Else
                        Return Math.Atan(CompQ / CompR) + Math.PI
                    End If
                Case Else
                    ' Positive CompR needs no correction: (1, 1) gives π/4 and (1, -1) gives -π/4.
                    ' A NaN CompR fails both earlier cases and ends here as NaN.
                    Return Math.Atan(CompQ / CompR)
            End Select

        End Function

        ''' <summary>
        ''' ラジアン表現の角度を度に変換する
        ''' </summary>
        ''' <param name="Radian">ラジアン表現の角度</param>
        ''' <param name="With360">0〜360</param>
        ''' <returns>度</returns>
        ''' <remarks></remarks>
        Public Shared Function RadianToDegree(ByVal Radian As Double,
                                              Optional ByVal With360 As Boolean = False) As Double
            ' Linear conversion: π gives 180 and -3π/4 gives -135.
            Dim dblRtn As Double = 180.0 * (Radian / Math.PI)

            ' One 360 is added to a negative angle, which maps output from Radian (-π..π) into
            ' 0..360: -135 becomes 225. An input below -2π would still be negative after this
            ' single addition.
            If With360 Then
                If dblRtn < 0.0 Then
                    dblRtn += 360.0
                End If
            End If

            Return dblRtn

        End Function

        ''' <summary>
        ''' 度表現の角度をラジアンに変換する
        ''' </summary>
        ''' <param name="Degree">度表現の角度</param>
        ''' <param name="With360">0〜360</param>
        ''' <returns>ラジアン</returns>
        ''' <remarks></remarks>
        Public Shared Function DegreeToRadian(ByVal Degree As Double,
                                              Optional ByVal With360 As Boolean = False) As Double
            ' The shift is applied to degrees before conversion, so -90 with With360 becomes 270
            ' and returns 3π/2, while without it the result is -π/2.
            If With360 Then
                If Degree < 0.0 Then
                    Degree += 360.0
                End If
            End If

            Return Math.PI * (Degree / 180.0)

        End Function

#End Region

#Region "Process Variable"

        ''' <summary>
        ''' Q-nフォーマットの整数の配列から最大値，最小値，平均値を求める
        ''' </summary>
        ''' <param name="Values">Q-nフォーマットの整数の配列</param>
        ''' <param name="Maximum">最大値</param>
        ''' <param name="Minimum">最小値</param>
        ''' <param name="Average">平均値</param>
        ''' <remarks></remarks>
        Public Shared Sub MaxMinAvg(ByVal Values() As SByte, _
                                    ByRef Maximum As Double, _
                                    ByRef Minimum As Double, _
                                    ByRef Average As Double)
            ' An empty array sets all three outputs to 0.0 and returns before sorting; a Nothing
            ' array throws NullReferenceException at this Length check.
            If Values.Length = 0 Then
                Maximum = 0.0
                Minimum = 0.0
                Average = 0.0

                Exit Sub
            End If

            ' Array.Sort reorders the caller's array itself, since an array passed ByVal still
            ' shares its elements; after the call the caller sees the values in ascending order.
            Array.Sort(Values)
            ' After sorting the ends are the extremes: {3, -1, 2} sorts to {-1, 2, 3}, giving
            ' Minimum -1 and Maximum 3.
            Minimum = Values(0)
            Maximum = Values(Values.Length - 1)

            ' Accumulating in Double means SByte values cannot overflow the sum; {3, -1, 2} sums
            ' to 4 and averages to about 1.333.
            Dim SumUp As Double = 0.0

            For Ix As Int32 = 0 To Values.Length - 1
                SumUp += Values(Ix)
            Next

            Average = SumUp / Values.Length

        End Sub

        ''' <summary>
        ''' Q-nフォーマットの整数の配列から最大値，最小値，平均値を求める
        ''' </summary>
        ''' <param name="Values">Q-nフォーマットの整数の配列</param>
        ''' <param name="Maximum">最大値</param>
        ''' <param name="Minimum">最小値</param>
        ''' <param name="Average">平均値</param>
        ''' <remarks></remarks>
        Public Shared Sub MaxMinAvg(ByVal Values() As Byte, _
                                    ByRef Maximum As Double, _
                                    ByRef Minimum As Double, _
                                    ByRef Average As Double)
            If Values.Length = 0 Then
                Maximum = 0.0
                Minimum = 0.0
                Average = 0.0

                Exit Sub
            End If

            ' Same steps as the SByte version; Byte values are unsigned, so Minimum is at least 0.
            Array.Sort(Values)
            Minimum = Values(0)
            Maximum = Values(Values.Length - 1)

            Dim SumUp As Double = 0.0

            For Ix As Int32 = 0 To Values.Length - 1
                SumUp += Values(Ix)
            Next

            ' Average is the plain arithmetic mean: {0, 255} gives 127.5.
            Average = SumUp / Values.Length

        End Sub

        ''' <summary>
        ''' Q-nフォーマットの整数の配列から最大値，最小値，平均値を求める
        ''' </summary>
        ''' <param name="Values">Q-nフォーマットの整数の配列</param>
        ''' <param name="Maximum">最大値</param>
        ''' <param name="Minimum">最小値</param>
        ''' <param name="Average">平均値</param>
        ''' <remarks></remarks>
        Public Shared Sub MaxMinAvg(ByVal Values() As Int16, _
                                    ByRef Maximum As Double, _
                                    ByRef Minimum As Double, _
                                    ByRef Average As Double)
            If Values.Length = 0 Then
                Maximum = 0.0
                Minimum = 0.0
                Average = 0.0

                Exit Sub
            End If

            ' The caller's Int16 array is sorted in place here too, so any order it had before the
            ' call is lost.
            Array.Sort(Values)
            Minimum = Values(0)
            Maximum = Values(Values.Length - 1)

            Dim SumUp As Double = 0.0

            For Ix As Int32 = 0 To Values.Length - 1
                ' The Double sum stays exact for realistic lengths, whereas an Int16 accumulator
                ' would overflow after two values of 20000.
                SumUp += Values(Ix)
            Next

            Average = SumUp / Values.Length

        End Sub

        ''' <summary>
        ''' Q-nフォーマットの整数の配列から最大値，最小値，平均値を求める
        ''' </summary>
        ''' <param name="Values">Q-nフォーマットの整数の配列</param>
        ''' <param name="Maximum">最大値</param>
        ''' <param name="Minimum">最小値</param>
        ''' <param name="Average">平均値</param>
        ''' <remarks></remarks>
        Public Shared Sub MaxMinAvg(ByVal Values() As UInt16, _
                                    ByRef Maximum As Double, _
                                    ByRef Minimum As Double, _
                                    ByRef Average As Double)
            If Values.Length = 0 Then
                Maximum = 0.0
                Minimum = 0.0
                Average = 0.0

                Exit Sub
            End If

            ' Unsigned order applies: 65535 sorts last and becomes Maximum, 0 first and becomes
            ' Minimum.
            Array.Sort(Values)
            Minimum = Values(0)
            Maximum = Values(Values.Length - 1)

            Dim SumUp As Double = 0.0

            For Ix As Int32 = 0 To Values.Length - 1
                SumUp += Values(Ix)
            Next

            Average = SumUp / Values.Length

        End Sub

        ''' <summary>
        ''' Q-nフォーマットの整数の配列から最大値，最小値，平均値を求める
        ''' </summary>
        ''' <param name="Values">Q-nフォーマットの整数の配列</param>
        ''' <param name="Maximum">最大値</param>
        ''' <param name="Minimum">最小値</param>
        ''' <param name="Average">平均値</param>
        ''' <remarks></remarks>
        Public Shared Sub MaxMinAvg(ByVal Values() As Int32, _
                                    ByRef Maximum As Double, _
                                    ByRef Minimum As Double, _
                                    ByRef Average As Double)
            If Values.Length = 0 Then
                Maximum = 0.0
                Minimum = 0.0
                Average = 0.0

                Exit Sub
            End If

            Array.Sort(Values)
            Minimum = Values(0)
            Maximum = Values(Values.Length - 1)

            ' Double holds integers exactly up to 2^53, so sums of Int32 values stay exact until
            ' that total is passed; {Int32.MaxValue, Int32.MaxValue} averages to exactly
            ' 2147483647.
            Dim SumUp As Double = 0.0

            For Ix As Int32 = 0 To Values.Length - 1
                SumUp += Values(Ix)
            Next

            Average = SumUp / Values.Length

        End Sub

        ''' <summary>
        ''' Q-nフォーマットの整数の配列から最大値，最小値，平均値を求める
        ''' </summary>
        ''' <param name="Values">Q-nフォーマットの整数の配列</param>
        ''' <param name="Maximum">最大値</param>
        ''' <param name="Minimum">最小値</param>
        ''' <param name="Average">平均値</param>
        ''' <remarks></remarks>
        Public Shared Sub MaxMinAvg(ByVal Values() As UInt32, _
                                    ByRef Maximum As Double, _
                                    ByRef Minimum As Double, _
                                    ByRef Average As Double)
            If Values.Length = 0 Then
                Maximum = 0.0
                Minimum = 0.0
                Average = 0.0

                Exit Sub
            End If

            Array.Sort(Values)
            Minimum = Values(0)
            Maximum = Values(Values.Length - 1)

            Dim SumUp As Double = 0.0

            For Ix As Int32 = 0 To Values.Length - 1
                SumUp += Values(Ix)
            Next

            ' The empty case has already returned, so Values.Length is at least 1 and the mean is
            ' finite.
            Average = SumUp / Values.Length

        End Sub

        ''' <summary>
        ''' Q-nフォーマットの整数(S2M)を10進数に変換する
        ''' </summary>
        ''' <param name="Value">Q-nフォーマットの整数_Value（16進数文字列）</param>
        ''' <param name="Sensitivity">感度_Sens</param>
        ''' <returns>単位(um)の変位の値</returns>
        ''' <remarks></remarks>
        Public Shared Function MicronS2M(ByVal Value As String,
                                         ByVal Sensitivity As Int32,
                                         Optional ByVal ExceptionIgnored As Boolean = True) As Double
            Dim __Rtn As Int32 = 0

            ' Int32 hex parsing accepts up to eight digits, so "FF" is 255 and "80" is 128; a
            ' failure either throws a bare ArgumentException or returns 0.0.
            If Not Int32.TryParse(Value, Globalization.NumberStyles.HexNumber, _
                                  Nothing, __Rtn) Then
                If Not ExceptionIgnored Then
                    Throw New ArgumentException()
                Else
                    Return 0.0
                End If
            End If

            ' The flag is forwarded, so a zero Sensitivity is handled by the same rule in the
            ' Double overload.
            Return MicronS2M(Convert.ToDouble(__Rtn), Sensitivity, ExceptionIgnored)

        End Function

        ''' <summary>
        ''' Q-nフォーマットの整数(S2M)を10進数に変換する
        ''' </summary>
        ''' <param name="Value">Q-nフォーマットの整数_Value</param>
        ''' <param name="Sensitivity">感度_Sens</param>
        ''' <returns>単位(um)の変位の値</returns>
        ''' <remarks></remarks>
        Public Shared Function MicronS2M(ByVal Value As SByte,
                                         ByVal Sensitivity As Int32,
                                         Optional ByVal ExceptionIgnored As Boolean = True) As Double
            ' An SByte widens with its sign, so -1 becomes -1.0 rather than 255 and the offset
            ' step gives about -10.078 before the sensitivity division.
            Return MicronS2M(Convert.ToDouble(Value), Sensitivity, ExceptionIgnored)
        End Function

        ''' <summary>
        ''' Q-nフォーマットの整数(S2M)を10進数に変換する
        ''' </summary>
        ''' <param name="Value">Q-nフォーマットの整数_Value</param>
        ''' <param name="Sensitivity">感度_Sens</param>
        ''' <returns>単位(um)の変位の値</returns>
        ''' <remarks></remarks>
        Public Shared Function MicronS2M(ByVal Value As Byte,
                                         ByVal Sensitivity As Int32,
                                         Optional ByVal ExceptionIgnored As Boolean = True) As Double
            ' Byte inputs span the formula's 0 to 255 range, which maps to -10 .. +10 before
            ' division by Sensitivity.
            Return MicronS2M(Convert.ToDouble(Value), Sensitivity, ExceptionIgnored)
        End Function

        ''' <summary>
        ''' Q-nフォーマットの整数(S2M)を10進数に変換する
        ''' </summary>
        ''' <param name="Value">Q-nフォーマットの整数_Value</param>
        ''' <param name="Sensitivity">感度_Sens</param>
        ''' <returns>単位(um)の変位の値</returns>
        ''' <remarks></remarks>
        Public Shared Function MicronS2M(ByVal Value As Int16,
                                         ByVal Sensitivity As Int32,
                                         Optional ByVal ExceptionIgnored As Boolean = True) As Double
            Return MicronS2M(Convert.ToDouble(Value), Sensitivity, ExceptionIgnored)
        End Function

        ''' <summary>
        ''' Q-nフォーマットの整数(S2M)を10進数に変換する
        ''' </summary>
        ''' <param name="Value">Q-nフォーマットの整数_Value</param>
        ''' <param name="Sensitivity">感度_Sens</param>
        ''' <returns>単位(um)の変位の値</returns>
        ''' <remarks></remarks>
        Public Shared Function MicronS2M(ByVal Value As UInt16,
                                         ByVal Sensitivity As Int32,
                                         Optional ByVal ExceptionIgnored As Boolean = True) As Double
            Return MicronS2M(Convert.ToDouble(Value), Sensitivity, ExceptionIgnored)
        End Function

        ''' <summary>
        ''' Q-nフォーマットの整数(S2M)を10進数に変換する
        ''' </summary>
        ''' <param name="Value">Q-nフォーマットの整数_Value</param>
        ''' <param name="Sensitivity">感度_Sens</param>
        ''' <returns>単位(um)の変位の値</returns>
        ''' <remarks></remarks>
        Public Shared Function MicronS2M(ByVal Value As Int32,
                                         ByVal Sensitivity As Int32,
                                         Optional ByVal ExceptionIgnored As Boolean = True) As Double
            ' Int32 inputs outside 0..255 extend the line beyond ±10; 510 gives 30 before scaling.
            Return MicronS2M(Convert.ToDouble(Value), Sensitivity, ExceptionIgnored)
        End Function

        ''' <summary>
        ''' Q-nフォーマットの整数(S2M)を10進数に変換する
        ''' </summary>
        ''' <param name="Value">Q-nフォーマットの整数_Value</param>
        ''' <param name="Sensitivity">感度_Sens</param>
        ''' <returns>単位(um)の変位の値</returns>
        ''' <remarks></remarks>
        Public Shared Function MicronS2M(ByVal Value As UInt32,
                                         ByVal Sensitivity As Int32,
                                         Optional ByVal ExceptionIgnored As Boolean = True) As Double
            Return MicronS2M(Convert.ToDouble(Value), Sensitivity, ExceptionIgnored)
        End Function

        ''' <summary>
        ''' Q-nフォーマットの整数(S2M)を10進数に変換する
        ''' </summary>
        ''' <param name="Value">Q-nフォーマットの整数_Value</param>
        ''' <param name="Sensitivity">感度_Sens</param>
        ''' <returns>単位(um)の変位の値</returns>
        ''' <remarks></remarks>
        Public Shared Function MicronS2M(ByVal Value As Double,
                                         ByVal Sensitivity As Int32,
                                         Optional ByVal ExceptionIgnored As Boolean = True) As Double
            ' Checked before the formula so the division below is not reached with a zero
            ' sensitivity; the result is 0.0 or a DivideByZeroException.
            If Sensitivity = 0 Then
                If Not ExceptionIgnored Then
                    Throw New DivideByZeroException
                Else
                    Return 0.0
                End If
            End If

            '1000*{((x*20/255)-10)/sens}
            Dim dblCorV As Double = (((Value * 20.0) / 255.0) - 10.0)
            Dim dblSens As Double = Convert.ToDouble(Sensitivity)

            ' With Sensitivity 500, x 255 gives 20 - 10 = 10 and 1000 * 10 / 500 = 20; x 0 gives
            ' -20; the zero point is x 127.5, so integer inputs do not land exactly on 0. A
            ' negative Sensitivity flips the sign.
            Return (1000.0 * dblCorV / dblSens)

        End Function

        ''' <summary>
        ''' Q-nフォーマットの整数(EJL)を10進数に変換する
        ''' </summary>
        ''' <param name="Value">Q-nフォーマットの整数_Value（16進数文字列）</param>
        ''' <param name="Sensitivity">感度_Sens</param>
        ''' <returns>単位(um)の変位の値</returns>
        ''' <remarks></remarks>
        Public Shared Function MicronEJL(ByVal Value As String,
                                         ByVal Sensitivity As Int32,
                                         Optional ByVal ExceptionIgnored As Boolean = True) As Double
            Dim __Rtn As Int32 = 0

            ' Same Int32 hex parsing and failure handling as MicronS2M.
            If Not Int32.TryParse(Value, Globalization.NumberStyles.HexNumber, _
                                  Nothing, __Rtn) Then
                If Not ExceptionIgnored Then
                    Throw New ArgumentException()
                Else
                    Return 0.0
                End If
            End If

            ' The flag travels on so the Double overload applies the same zero-sensitivity rule.
            Return MicronEJL(Convert.ToDouble(__Rtn), Sensitivity, ExceptionIgnored)

        End Function

        ''' <summary>
        ''' Q-nフォーマットの整数(EJL)を10進数に変換する
        ''' </summary>
        ''' <param name="Value">Q-nフォーマットの整数_Value</param>
        ''' <param name="Sensitivity">感度_Sens</param>
        ''' <returns>単位(um)の変位の値</returns>
        ''' <remarks></remarks>
        Public Shared Function MicronEJL(ByVal Value As SByte,
                                         ByVal Sensitivity As Int32,
                                         Optional ByVal ExceptionIgnored As Boolean = True) As Double
            ' SByte input keeps its sign; -1 lies below the formula's 0 to 255 span and gives
            ' about -10.039 before scaling.
            Return MicronEJL(Convert.ToDouble(Value), Sensitivity, ExceptionIgnored)
        End Function

        ''' <summary>
        ''' Q-nフォーマットの整数(EJL)を10進数に変換する
        ''' </summary>
        ''' <param name="Value">Q-nフォーマットの整数_Value</param>
        ''' <param name="Sensitivity">感度_Sens</param>
        ''' <returns>単位(um)の変位の値</returns>
        ''' <remarks></remarks>
        Public Shared Function MicronEJL(ByVal Value As Byte,
                                         ByVal Sensitivity As Int32,
                                         Optional ByVal ExceptionIgnored As Boolean = True) As Double
            ' Byte input covers 0 to 255; 127 is the count that maps to zero in the Double
            ' overload.
            Return MicronEJL(Convert.ToDouble(Value), Sensitivity, ExceptionIgnored)
        End Function

        ''' <summary>
        ''' Q-nフォーマットの整数(EJL)を10進数に変換する
        ''' </summary>
        ''' <param name="Value">Q-nフォーマットの整数_Value</param>
        ''' <param name="Sensitivity">感度_Sens</param>
        ''' <returns>単位(um)の変位の値</returns>
        ''' <remarks></remarks>
        Public Shared Function MicronEJL(ByVal Value As Int16,
                                         ByVal Sensitivity As Int32,
                                         Optional ByVal ExceptionIgnored As Boolean = True) As Double
            Return MicronEJL(Convert.ToDouble(Value), Sensitivity, ExceptionIgnored)
        End Function

        ''' <summary>
        ''' Q-nフォーマットの整数(EJL)を10進数に変換する
        ''' </summary>
        ''' <param name="Value">Q-nフォーマットの整数_Value</param>
        ''' <param name="Sensitivity">感度_Sens</param>
        ''' <returns>単位(um)の変位の値</returns>
        ''' <remarks></remarks>
        Public Shared Function MicronEJL(ByVal Value As UInt16,
                                         ByVal Sensitivity As Int32,
                                         Optional ByVal ExceptionIgnored As Boolean = True) As Double
            Return MicronEJL(Convert.ToDouble(Value), Sensitivity, ExceptionIgnored)
        End Function

        ''' <summary>
        ''' Q-nフォーマットの整数(EJL)を10進数に変換する
        ''' </summary>
        ''' <param name="Value">Q-nフォーマットの整数_Value</param>
        ''' <param name="Sensitivity">感度_Sens</param>
        ''' <returns>単位(um)の変位の値</returns>
        ''' <remarks></remarks>
        Public Shared Function MicronEJL(ByVal Value As Int32,
                                         ByVal Sensitivity As Int32,
                                         Optional ByVal ExceptionIgnored As Boolean = True) As Double
            Return MicronEJL(Convert.ToDouble(Value), Sensitivity, ExceptionIgnored)
        End Function

        ''' <summary>
        ''' Q-nフォーマットの整数(EJL)を10進数に変換する
        ''' </summary>
        ''' <param name="Value">Q-nフォーマットの整数_Value</param>
        ''' <param name="Sensitivity">感度_Sens</param>
        ''' <returns>単位(um)の変位の値</returns>
        ''' <remarks></remarks>
        Public Shared Function MicronEJL(ByVal Value As UInt32,
                                         ByVal Sensitivity As Int32,
                                         Optional ByVal ExceptionIgnored As Boolean = True) As Double
            Return MicronEJL(Convert.ToDouble(Value), Sensitivity, ExceptionIgnored)
        End Function

        ''' <summary>
        ''' Q-nフォーマットの整数(EJL)を10進数に変換する
        ''' </summary>
        ''' <param name="Value">Q-nフォーマットの整数_Value</param>
        ''' <param name="Sensitivity">感度_Sens</param>
        ''' <returns>単位(um)の変位の値</returns>
        ''' <remarks></remarks>
        Public Shared Function MicronEJL(ByVal Value As Double,
                                         ByVal Sensitivity As Int32,
                                         Optional ByVal ExceptionIgnored As Boolean = True) As Double
            ' Zero sensitivity returns 0.0 or throws DivideByZeroException before the formula
            ' runs.
            If Sensitivity = 0 Then
                If Not ExceptionIgnored Then
                    Throw New DivideByZeroException
                Else
                    Return 0.0
                End If
            End If

            '1000*{((x*20/255)-9.96078431372549)/sens}
            Dim dblCorV As Double = (((Value * 20.0) / 255.0) - 9.96078431372549)
            Dim dblSens As Double = Convert.ToDouble(Sensitivity)

            ' Same shape as MicronS2M with a different offset, which equals 127 * 20 / 255, so x
            ' 127 gives 0 up to rounding, x 0 gives about -9.961 and x 255 about 10.039 before
            ' scaling; with Sensitivity 500, x 255 gives about 20.078.
            Return (1000.0 * dblCorV / dblSens)

        End Function

        ''' <summary>
        ''' Q-nフォーマットの整数を10進数に変換する
        ''' </summary>
        ''' <param name="Value">Q-nフォーマットの整数_Value（16進数文字列）</param>
        ''' <param name="Sensitivity">感度_Sens</param>
        ''' <returns>単位(A)の電流の値</returns>
        ''' <remarks></remarks>
        Public Shared Function AmbCurrent(ByVal Value As String,
                                         ByVal Sensitivity As Int32,
                                         Optional ByVal ExceptionIgnored As Boolean = True) As Double
            Dim __Rtn As Int32 = 0

            ' Same Int32 hex parsing and failure handling as the displacement conversions above.
            If Not Int32.TryParse(Value, Globalization.NumberStyles.HexNumber, _
                                  Nothing, __Rtn) Then
                If Not ExceptionIgnored Then
                    Throw New ArgumentException()
                Else
                    Return 0.0
                End If
            End If

            ' The flag is forwarded so the Double overload applies its zero-sensitivity rule.
            Return AmbCurrent(Convert.ToDouble(__Rtn), Sensitivity, ExceptionIgnored)

        End Function

        ''' <summary>
        ''' Q-nフォーマットの整数を10進数に変換する
        ''' </summary>
        ''' <param name="Value">Q-nフォーマットの整数_Value</param>
        ''' <param name="Sensitivity">感度_Sens</param>
        ''' <returns>単位(A)の電流の値</returns>
        ''' <remarks></remarks>
        Public Shared Function AmbCurrent(ByVal Value As SByte,
                                         ByVal Sensitivity As Int32,
                                         Optional ByVal ExceptionIgnored As Boolean = True) As Double
            ' An SByte keeps its sign after widening, so negative counts give negative currents.
            Return AmbCurrent(Convert.ToDouble(Value), Sensitivity, ExceptionIgnored)
        End Function

        ''' <summary>
        ''' Q-nフォーマットの整数を10進数に変換する
        ''' </summary>
        ''' <param name="Value">Q-nフォーマットの整数_Value</param>
        ''' <param name="Sensitivity">感度_Sens</param>
        ''' <returns>単位(A)の電流の値</returns>
        ''' <remarks></remarks>
        Public Shared Function AmbCurrent(ByVal Value As Byte,
                                         ByVal Sensitivity As Int32,
                                         Optional ByVal ExceptionIgnored As Boolean = True) As Double
            ' Byte 255 with Sensitivity 100 gives 10.0 in the Double overload.
            Return AmbCurrent(Convert.ToDouble(Value), Sensitivity, ExceptionIgnored)
        End Function

        ''' <summary>
        ''' Q-nフォーマットの整数を10進数に変換する
        ''' </summary>
        ''' <param name="Value">Q-nフォーマットの整数_Value</param>
        ''' <param name="Sensitivity">感度_Sens</param>
        ''' <returns>単位(A)の電流の値</returns>
        ''' <remarks></remarks>
        Public Shared Function AmbCurrent(ByVal Value As Int16,
                                         ByVal Sensitivity As Int32,
                                         Optional ByVal ExceptionIgnored As Boolean = True) As Double
            Return AmbCurrent(Convert.ToDouble(Value), Sensitivity, ExceptionIgnored)
        End Function

        ''' <summary>
        ''' Q-nフォーマットの整数を10進数に変換する
        ''' </summary>
        ''' <param name="Value">Q-nフォーマットの整数_Value</param>
        ''' <param name="Sensitivity">感度_Sens</param>
        ''' <returns>単位(A)の電流の値</returns>
        ''' <remarks></remarks>
        Public Shared Function AmbCurrent(ByVal Value As UInt16,
                                         ByVal Sensitivity As Int32,
                                         Optional ByVal ExceptionIgnored As Boolean = True) As Double
            Return AmbCurrent(Convert.ToDouble(Value), Sensitivity, ExceptionIgnored)
        End Function

        ''' <summary>
        ''' Q-nフォーマットの整数を10進数に変換する
        ''' </summary>
        ''' <param name="Value">Q-nフォーマットの整数_Value</param>
        ''' <param name="Sensitivity">感度_Sens</param>
        ''' <returns>単位(A)の電流の値</returns>
        ''' <remarks></remarks>
        Public Shared Function AmbCurrent(ByVal Value As Int32,
                                         ByVal Sensitivity As Int32,
                                         Optional ByVal ExceptionIgnored As Boolean = True) As Double
            Return AmbCurrent(Convert.ToDouble(Value), Sensitivity, ExceptionIgnored)
        End Function

        ''' <summary>
        ''' Q-nフォーマットの整数を10進数に変換する
        ''' </summary>
        ''' <param name="Value">Q-nフォーマットの整数_Value</param>
        ''' <param name="Sensitivity">感度_Sens</param>
        ''' <returns>単位(A)の電流の値</returns>
        ''' <remarks></remarks>
        Public Shared Function AmbCurrent(ByVal Value As UInt32,
                                         ByVal Sensitivity As Int32,
                                         Optional ByVal ExceptionIgnored As Boolean = True) As Double
            Return AmbCurrent(Convert.ToDouble(Value), Sensitivity, ExceptionIgnored)
        End Function

        ''' <summary>
        ''' Q-nフォーマットの整数を10進数に変換する
        ''' </summary>
        ''' <param name="Value">Q-nフォーマットの整数_Value</param>
        ''' <param name="Sensitivity">感度_Sens</param>
        ''' <returns>単位(A)の電流の値</returns>
        ''' <remarks></remarks>
        Public Shared Function AmbCurrent(ByVal Value As Double,
                                          ByVal Sensitivity As Int32,
                                          Optional ByVal ExceptionIgnored As Boolean = True) As Double
            ' A zero Sensitivity is rejected as in MicronS2M and MicronEJL, returning 0.0 or
            ' throwing DivideByZeroException, even though here Sensitivity is a multiplier.
            If Sensitivity = 0 Then
                If Not ExceptionIgnored Then
                    Throw New DivideByZeroException
                Else
                    Return 0.0
                End If
            End If

            ' Scales the count by Sensitivity / 2550: Value 255 with Sensitivity 100 gives 10.0
            ' and Value 51 gives 2.0; a negative Value or Sensitivity gives a negative result.
            Return ((Convert.ToDouble(Value) * Convert.ToDouble(Sensitivity)) / 2550.0)

        End Function

#End Region

#Region "FFT"

        ''' <summary>
        ''' ＦＦＴを行う
        ''' </summary>
        ''' <param name="Real">実部</param>
        ''' <param name="Imaginary">虚部</param>
        ''' <param name="Num">計算するデータ数</param>
        ''' <param name="Window">Calc.FftWindow()でサポートされるウインドウ種類</param>
        ''' <returns>指定されたウインドウ種類で計算されたComplex型の配列</returns>
        ''' <remarks></remarks>
        Public Shared Function Fft(ByVal Real() As Double,
                                   ByVal Imaginary() As Double,
                                   ByVal Num As Int32,
                                   Optional ByVal Window As Selronex.Stp.Defined.FftWindowIndex =
                                             Selronex.Stp.Defined.FftWindowIndex.Rectangular) As Numerics.Complex()
            'Numが2のべき乗でない場合Exception
            If (Num And (Num - 1)) <> 0 Then Throw New Exception()

            ' The power-of-two test above works because such a Num has one set bit, e.g. 8 And 7
            ' is 0 while 6 And 5 is 4. Here dblTheta holds the current stage's angle step, ixP and
            ' ixQ the two indices of a butterfly, and the udblTmp values the operands saved before
            ' they are overwritten.
            Dim dblTheta As Double = 0.0
            Dim ixP As Int32 = 0
            Dim udblTmp As Double = 0.0
            Dim udblTmp2 As Double = 0.0
            Dim ixQ As Int32 = 0
            Dim udblTmp3 As Double = 0.0
            Dim udblTmp4 As Double = 0.0
            ' Number of radix-2 stages, log2 of Num, rounded because the ratio of Log10 values
            ' need not be exact: Num 8 gives 3 and Num 1024 gives 10.
            Dim nff As Int32 = Convert.ToInt32(Math.Round(Math.Log10(Num) / Math.Log10(2), 0))
            Dim NN As Int32 = 0
            Dim N2 As Int32 = 0
            ' Bit-reversal table of Num entries, all starting at 0; entry 0 keeps that value while
            ' the loop below fills the rest.
            Dim indBitReverse(Num - 1) As Int32
            ' No copy is made: FFT_DataReal is the caller's Real array, so windowing and every
            ' butterfly write into it, and on return Real holds the windowed, transformed data in
            ' natural order. Real must have at least Num elements.
            Dim FFT_DataReal() As Double = Real
            Dim FFT_DataImaginaly() As Double = Imaginary
            ' Only the first half of the spectrum is returned, Num / 2 bins; Num 1 gives an empty
            ' array.
            Dim rtnFFT((Num >> 1) - 1) As Numerics.Complex

            ' ReDim Preserve allocates a new array of exactly Num elements and copies what fits
            ' from Imaginary, so the caller's Imaginary array is left unchanged and a shorter
            ' Imaginary is padded with zeros.
            ReDim Preserve FFT_DataImaginaly(Num - 1)

            '窓関数を掛ける
            Calc.FftWindow(Real, Num, Window)

            '実数部と複素数部を分ける
            '2分割の実行
            For Lx As Int32 = 0 To nff - 1
                ' Decimation in frequency on already windowed samples: stage Lx splits the data
                ' into NN = 2^Lx blocks of N2 = Num / NN points; for Num 8, stage 0 has one block
                ' of 8, stage 1 two blocks of 4 and stage 2 four blocks of 2.
                NN = Convert.ToInt32(Math.Pow(2, Lx))
                N2 = Convert.ToInt32(Num / NN)

                ' Angle step of this stage, equal to 2π / N2: stage 0 of Num 8 uses π/4, and the
                ' last stage uses π, where mscN2 is only 0 and the twiddle factor is 1.
                dblTheta = 2 * Math.PI / Num * NN

                For msc As Int32 = 0 To NN - 1
                    For mscN2 As Int32 = 0 To (N2 >> 1) - 1
                        ' ixP walks the first half of block msc and ixQ is its partner N2 / 2
                        ' further on; for Num 8 stage 0 the pairs are (0,4), (1,5), (2,6) and
                        ' (3,7).
                        ixP = mscN2 + N2 * msc
                        ixQ = ixP + (N2 >> 1)

                        ' All four operands are saved first because both positions are overwritten
                        ' in place and each new value depends on both old ones.
                        udblTmp = FFT_DataReal(ixP)
                        udblTmp2 = FFT_DataImaginaly(ixP)
                        udblTmp3 = FFT_DataReal(ixQ)
                        udblTmp4 = FFT_DataImaginaly(ixQ)

                        ' The sum goes to the upper index with no rotation.
                        FFT_DataReal(ixP) = udblTmp + udblTmp3
                        FFT_DataImaginaly(ixP) = udblTmp2 + udblTmp4
                        ' The difference is multiplied by cos φ - i sin φ with φ = dblTheta *
                        ' mscN2, a rotation by e^(-iφ) that gives the forward transform; its real
                        ' part is dr cos φ + di sin φ and its imaginary part -dr sin φ + di cos φ.
                        FFT_DataReal(ixQ) = (udblTmp - udblTmp3) * Math.Cos(dblTheta * mscN2) +
                                            (udblTmp2 - udblTmp4) * Math.Sin(dblTheta * mscN2)
                        FFT_DataImaginaly(ixQ) = -(udblTmp - udblTmp3) * Math.Sin(dblTheta * mscN2) +
                                                 (udblTmp2 - udblTmp4) * Math.Cos(dblTheta * mscN2)

                    Next
                Next

            Next

            '要素の入替え
            For Lx As Int32 = 0 To nff - 1
                ' Builds the bit-reversal permutation by doubling: entries 2^Lx to 2^(Lx+1) - 1
                ' copy the first 2^Lx entries plus 2^(nff-Lx-1). For Num 8 the result is 0, 4, 2,
                ' 6, 1, 5, 3, 7, the three-bit reversals of 0 to 7.
                For mscN2 As Int32 = 0 To Convert.ToInt32(Math.Pow(2, Lx) - 1)
                    indBitReverse(Convert.ToInt32(Math.Pow(2, Lx) + mscN2)) = indBitReverse(mscN2) +
                                                             Convert.ToInt32(Math.Pow(2, nff - Lx - 1))
                Next
            Next

            For mscN2 As Int32 = 0 To Num - 1
                ' The stages leave results in bit-reversed order; swapping only when the partner
                ' index is larger moves each pair exactly once, since a second swap would undo it.
                ' Indices that reverse to themselves, such as 0, 2, 5 and 7 for Num 8, stay put.
                If indBitReverse(mscN2) > mscN2 Then
                    udblTmp = FFT_DataReal(indBitReverse(mscN2))
                    udblTmp2 = FFT_DataImaginaly(indBitReverse(mscN2))

                    FFT_DataReal(indBitReverse(mscN2)) = FFT_DataReal(mscN2)
                    FFT_DataImaginaly(indBitReverse(mscN2)) = FFT_DataImaginaly(mscN2)

                    FFT_DataReal(mscN2) = udblTmp
                    FFT_DataImaginaly(mscN2) = udblTmp2

                End If
            Next

            ' Index k now holds bin k, not divided by Num: a constant input of 1.0 over 8 samples
            ' with the rectangular window gives bin 0 equal to 8 and the other returned bins 0.
            For Ix As Int32 = 0 To rtnFFT.Length - 1
                rtnFFT(Ix) = New Numerics.Complex(FFT_DataReal(Ix), FFT_DataImaginaly(Ix))
            Next

            Return rtnFFT

        End Function

        ''' <summary>
        ''' ＦＦＴで使用する窓関数
        ''' </summary>
        ''' <param name="Values">FFTの対象データ（in　Placeで処理）</param>
        ''' <param name="Num">計算するデータ数</param>
        ''' <param name="Index">Defined.FftWindowIndexのいずれかを使用する</param>
        ''' <remarks></remarks>
        Public Shared Sub FftWindow(ByRef Values() As Double,
                                    ByVal Num As Int32,
                                    ByVal Index As Selronex.Stp.Defined.FftWindowIndex)
            ' Only Hamming, Hanning and FlatTop change the data; Rectangular and any other index
            ' fall through the Select Case and leave Values as they are.
            Select Case Index
                Case Selronex.Stp.Defined.FftWindowIndex.Hamming
                    Calc.Hamming(Values, Num)
                Case Selronex.Stp.Defined.FftWindowIndex.Hanning
                    Calc.Hanning(Values, Num)
                Case Selronex.Stp.Defined.FftWindowIndex.FlatTop
                    Calc.FlatTop(Values, Num)
            End Select
        End Sub

        ''' <summary>
        ''' ハミング窓
        ''' </summary>
        ''' <param name="Values">FFTの対象データ（in　Placeで処理）</param>
        ''' <param name="Num">計算するデータ数</param>
        ''' <remarks></remarks>
        Private Shared Sub Hamming(ByRef Values() As Double, ByVal Num As Int32)
            ' Theta divides by Num rather than Num - 1, giving the periodic form whose weights
            ' repeat after Num samples.
            Dim Theta As Double = (2 * Math.PI) / Convert.ToDouble(Num)

            For Ix As Int32 = 0 To Num - 1
                ' Weight 0.54 - 0.46 cos(2π i / Num): for Num 8 it is 0.08 at i 0 and 1.0 at i 4,
                ' symmetric about the middle. Values needs at least Num elements or the loop
                ' throws IndexOutOfRangeException.
                Values(Ix) *= (0.54 - 0.46 * Math.Cos(Theta * Convert.ToDouble(Ix)))
            Next

        End Sub

        ''' <summary>
        ''' ハニング窓
        ''' </summary>
        ''' <param name="Values">FFTの対象データ（in　Placeで処理）</param>
        ''' <param name="Num">計算するデータ数</param>
        ''' <remarks></remarks>
        Private Shared Sub Hanning(ByRef Values() As Double, ByVal Num As Int32)
            ' Same periodic angle step as the Hamming window, so the two windows line up sample
            ' for sample.
            Dim Theta As Double = (2 * Math.PI) / Convert.ToDouble(Num)

            For Ix As Int32 = 0 To Num - 1
                ' Weight 0.5 (1 - cos): for Num 8 the weights are 0, 0.146, 0.5, 0.854, 1, 0.854,
                ' 0.5 and 0.146, zero at the first sample and 1 at the middle.
                Values(Ix) *= (0.5 * (1.0 - Math.Cos(Theta * Convert.ToDouble(Ix))))
            Next

        End Sub

        ''' <summary>
        ''' フラットトップ窓
        ''' </summary>
        ''' <param name="Values">FFTの対象データ（in　Placeで処理）</param>
        ''' <param name="Num">計算するデータ数</param>
        ''' <remarks></remarks>
        Private Shared Sub FlatTop(ByRef Values() As Double, ByVal Num As Int32)
            Dim Theta As Double = (2 * Math.PI) / Convert.ToDouble(Num)
            ' k is the sample index as Double, reused by all four cosine terms of a sample.
            Dim k As Double = 0.0
            For Ix As Int32 = 0 To Num - 1
                k = Convert.ToDouble(Ix)
                ' Five-term cosine sum with coefficients 1, 1.93, 1.29, 0.388 and 0.032 and
                ' alternating signs: at i 0 every cosine is 1 and the weight is 0.004, at i Num/2
                ' the cosines alternate -1, 1, -1, 1 and the weight is 4.64, so the peak weight is
                ' not normalised to 1.
                Values(Ix) *= (1.0 - 1.93 * Math.Cos(Theta * k) +
                                     1.29 * Math.Cos(2.0 * Theta * k) -
                                     0.388 * Math.Cos(3.0 * Theta * k) +
                                     0.032 * Math.Cos(4.0 * Theta * k))
            Next
        End Sub

#End Region

#End Region

    End Class
End Namespace
