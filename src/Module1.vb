''' <summary>
''' Gathers numeric helpers for sampled waveforms and instrument data: low-pass, high-pass, FIR and
''' difference filters on Double arrays, a timed wait that keeps the UI message loop running, radix
''' conversions between integers and "&amp;B"/hex strings, decoding of 32-bit IEEE single values
''' from hex or binary text, trigonometric, hyperbolic and logarithm helpers, min/max, and an
''' in-place FFT with window functions. The routines keep no shared state; array routines overwrite
''' the caller's arrays. Several conversions chain, building an "&amp;B" string with
''' sInt16ToBinary8strings and parsing it back with iBinary16StrToInt16. The window routines scale x
''' and y in place so they can precede calcFFT, whose result calcAbs and calcMaxMin reduce to
''' magnitudes and their range.
''' </summary>
Module Module1

#Region "１次遅れフィルター"

    ''' <summary>
    ''' First-order recursive low-pass from x into y over indices 0 to iWavelength-1, with
    ''' coefficient RCfactor*2π/M; e.g. RCfactor=1, M=62.83 gives about 0.1, so
    ''' y(n)=0.9*y(n-1)+0.1*x(n). A coefficient between 0 and 1 keeps the output a smoothed copy of
    ''' x.
    ''' </summary>
    Sub CalcRCfilter(ByVal RCfactor As Double, ByVal M As Double, ByVal iWavelength As Integer, ByRef x() As Double, ByRef y() As Double)
        Dim n As Long
        RCfactor = RCfactor * (2 * Math.PI / M)
        ' Seeding with the first sample starts the filter settled, so a constant input comes out
        ' unchanged with no start-up ramp.
        y(0) = x(0)
        For n = 1 To iWavelength - 1
            y(n) = y(n - 1) * (1 - RCfactor) + RCfactor * x(n)
        Next
    End Sub

#End Region

#Region "２次遅れフィルター"

#Region "CR型フィルター"

    ''' <summary>
    ''' High-pass made by running the same low-pass and subtracting it from the input; a constant
    ''' input of 5 gives a low-pass of 5 everywhere and so a high-pass of 0.
    ''' </summary>
    Sub CalcCRfilter(ByVal CRfactor As Double, ByVal M As Double, ByVal iWavelength As Integer, ByRef x() As Double, ByRef y() As Double)
        Dim n As Long
        CRfactor = CRfactor * (2 * Math.PI / M)
        y(0) = x(0)
        For n = 1 To iWavelength - 1
            y(n) = y(n - 1) * (1 - CRfactor) + CRfactor * x(n)
        Next
        '出力を波形から減ずることでHPF

        For n = 0 To iWavelength - 1
            ' Overwrites the low-pass values in place, so y ends holding only the high-pass
            ' result, and y(0) is always 0 because the low-pass was seeded with x(0).
            y(n) = x(n) - y(n)
        Next

    End Sub

#End Region

#End Region
#Region "FIR filter"
    ''' <summary>
    ''' Weighted FIR smoothing of Data in place; RCfactor is the number of taps read from h, and the
    ''' output is divided by the sum of those taps so a constant input passes through unchanged,
    ''' which needs a non-zero tap sum.
    ''' </summary>
    Sub CalcFIRfilter(ByVal RCfactor As Integer, ByVal iWaveLength As Integer, ByVal iWaveResolution As Integer, ByRef Data() As Double, ByVal h() As Double)
        Dim i As Long, j As Long, n As Long
        Dim y As Double, h_total As Double
        For i = 0 To RCfactor - 1
            h_total = h_total + h(i)
        Next
        ' Descending order lets Data be overwritten in place, because output i only reads
        ' Data(i-j) at indices not yet replaced; the loop starts at iWaveLength, so Data needs
        ' iWaveLength+1 elements.
        For i = iWaveLength To 0 Step -1
            y = 0
            For j = 0 To RCfactor - 1
                n = i - j
                ' Taps that reach before index 0 are skipped while the division still uses the
                ' full tap sum, so with h={1,1,1} Data(0) becomes Data(0)/3.
                If n >= 0 Then
                    y = y + Data(n) * h(j)
                End If
            Next j
            Data(i) = y / h_total
        Next
    End Sub

#End Region
#Region "DIFF filter"
    ''' <summary>
    ''' Turns Data in place into a scaled first difference, iWaveResolution/10 times the step
    ''' between neighbours (resolution 100 and a step of 0.2 give 2), then optionally smooths it.
    ''' </summary>
    Sub CalcDIFFfilter(ByVal Avefactor As Integer, ByVal iWaveLength As Integer, ByVal iWaveResolution As Integer, ByRef Data() As Double)
        Dim i As Integer, j As Integer, y As Single
        ' Descending order keeps Data(i-1) at its original sample value when Data(i) is computed.
        For i = iWaveLength - 1 To 1 Step -1
            Data(i) = iWaveResolution / 10.0F * (Data(i) - Data(i - 1))
        Next
        ' Sample 0 has no predecessor, so its difference is set to zero.
        Data(0) = 0

        ' Avefactor of 0 or less skips smoothing and leaves the plain differences.
        If Avefactor > 0 Then

            ' Each point from iWaveLength-Avefactor down to Avefactor becomes the sum of
            ' Data(i-Avefactor) through Data(i), Avefactor+1 values, divided by Avefactor; running
            ' downward means the summed earlier points are still unsmoothed, and points above this
            ' range keep their difference values.
            For i = iWaveLength - Avefactor To Avefactor Step -1
                y = 0
                For j = 0 To Avefactor
                    y = y + Data(i - j)
                Next
                Data(i) = y / Avefactor
            Next

            ' Points 1 to Avefactor-1 sum from Data(0) up to Data(i), with Data(0) the zero set
            ' above, and are still divided by Avefactor.
            For i = Avefactor - 1 To 1 Step -1
                y = 0
                For j = i To 0 Step -1
                    y = y + Data(j)
                Next
                Data(i) = y / Avefactor
            Next
        End If
    End Sub

#End Region
#Region "遅れ時間"
    ''' <summary>
    ''' Waits DelayTime seconds by polling DateAndTime.Timer, seconds since midnight, and calls
    ''' DoEvents on each pass so the form stays responsive; event handlers can therefore run during
    ''' the wait.
    ''' </summary>
    Public Sub Delay_s(ByVal DelayTime As Double)
        Dim dTimer As Double, etime As Double
        dTimer = DateAndTime.Timer
        etime = dTimer + DelayTime

        ' Timer restarts at 0 at midnight, so an end time past 86400 is wrapped; e.g. start 86390
        ' with delay 20 gives 10, the first loop waits for Timer to drop below the start and the
        ' second waits until it reaches 10.
        If etime > 86400 Then
            etime = etime - 86400
            Do While DateAndTime.Timer > dTimer
                System.Windows.Forms.Application.DoEvents()

            Loop

            Do While etime > DateAndTime.Timer
                System.Windows.Forms.Application.DoEvents()

            Loop

        Else
            etime = dTimer + DelayTime

            Do While etime > DateAndTime.Timer

                System.Windows.Forms.Application.DoEvents()

            Loop

        End If

    End Sub
#End Region

#Region "基数変換関連"

    '16進数のチェック
    Function CheckIsHex(ByVal t As String) As Boolean
        ' Tests each character against the ranges "0"-"9" and "A"-"F" by string comparison and
        ' stops at the first one outside both.
        Dim i As Integer
        CheckIsHex = True
        For i = 1 To Len(t)
            If (Mid(t, i, 1) < "0" Or Mid(t, i, 1) > "9") And (Mid(t, i, 1) < "A" Or Mid(t, i, 1) > "F") Then
                CheckIsHex = False
                Exit For
            End If
        Next
    End Function

    ''' <summary>
    ''' Parses text of the form "&amp;B" followed by binary digits into a Short; e.g. "&amp;B101"
    ''' builds 1, 2, 5. Any other character at any position returns -1, and "&amp;B" alone returns
    ''' 0. Callers in this module pass at most 8 digits.
    ''' </summary>
    Function iBinary16StrToInt16(ByVal Binary_String As String) As Short
        Dim i16Data As Short
        Dim i As Short
        i16Data = 0
        For i = 1 To Len(Binary_String)
            Select Case (i)
                Case 1
                    If Mid(Binary_String, i, 1) = "&" Then
                        '// OK.
                    Else
                        ' -1 serves as the failure marker, since valid input of up to 15 digits
                        ' never gives a negative value.
                        iBinary16StrToInt16 = -1
                        Exit Function
                    End If
                Case 2
                    If Mid(Binary_String, i, 1) = "B" Then
                        '// OK.
                    Else
                        iBinary16StrToInt16 = -1
                        Exit Function
                    End If
                Case Else
                    If Mid(Binary_String, i, 1) = "0" Or Mid(Binary_String, i, 1) = "1" Then
                        i16Data = i16Data * 2 + Val(Mid(Binary_String, i, 1))
                    Else
                        iBinary16StrToInt16 = -1
                        Exit Function
                    End If
            End Select
        Next i
        iBinary16StrToInt16 = i16Data
    End Function


    ''' <summary>
    ''' Same parsing as iBinary16StrToInt16 but accumulates into an Integer, so longer digit strings
    ''' fit; failures also return -1.
    ''' </summary>
    Function iBinary32StrToInt32(ByVal Binary_String As String) As Integer
        Dim iData As Integer
        Dim i As Integer
        iData = 0
        For i = 1 To Len(Binary_String)
            Select Case (i)
                Case 1
                    If Mid(Binary_String, i, 1) = "&" Then
                        '// OK.
                    Else
                        iBinary32StrToInt32 = -1
                        Exit Function
                    End If
                Case 2
                    If Mid(Binary_String, i, 1) = "B" Then
                        '// OK.
                    Else
                        iBinary32StrToInt32 = -1
                        Exit Function
                    End If
                Case Else
                    If Mid(Binary_String, i, 1) = "0" Or Mid(Binary_String, i, 1) = "1" Then
                        iData = iData * 2 + Val(Mid(Binary_String, i, 1))
                    Else
                        iBinary32StrToInt32 = -1
                        Exit Function
                    End If
            End Select
        Next i
        iBinary32StrToInt32 = iData
    End Function

    'Int16型の最大値をNビットの2進数文字列ストリングに変換
    'A5&B10100101という書式．&Bがつく．
    Function sInt16ToBinary8strings(ByVal HexData As Short) As String
        Dim j As Short, dkt As String, K As Short
        ' Only 0 to 255 fits eight digits; e.g. 6 becomes "&B00000110".
        If HexData < 0 Or HexData > 255 Then Return "Error"

        dkt = "&B"

        ' K takes the bit weights 128, 64 down to 1, subtracting each set bit so the digits come
        ' out most significant first.
        K = 2 ^ (8 - 1)
        For j = 1 To 8
            If HexData >= K Then
                dkt = dkt & "1"
                HexData = HexData - K
            Else
                dkt = dkt & "0"
            End If
            K = K / 2
        Next j

        sInt16ToBinary8strings = dkt
    End Function

    ''' <summary>
    ''' Pads s with the first character of u, or "_" when u is empty, or cuts it so the result is
    ''' exactly n long; ("AB",5,"*") gives "AB***" and ("ABCDEF",3,"*") gives "ABC".
    ''' </summary>
    Function Adjust_Length(ByVal s As String, ByVal n As Integer, ByVal u As String) As String
        'Length adjustment of string s into the length n using the letter u
        If u = "" Then
            u = "_"
        End If
        u = Left(u, 1)
        Dim i As Integer, slen As Integer
        slen = Len(s)
        If slen > n Then
            s = Left(s, n)
        Else
            For i = 1 To n - slen
                s = s & u
            Next i
        End If
        Adjust_Length = s
    End Function

    Function sNibbleToHEX1string(ByVal i As Byte) As String
        Dim s As String
        ' Hex of a Byte always has at least one digit, so the padding loop never runs, and values
        ' above 15 yield two digits.
        s = Hex(i)
        Do While Len(s) < 1
            s = "0" & s
        Loop
        sNibbleToHEX1string = Trim(s)
        Return sNibbleToHEX1string
    End Function


    'Byte型の最大値を2桁16進数文字列ストリングに変換
    Function sByteToHEX2strings(ByVal i As Byte) As String
        Dim s As String
        s = Hex(i)

        ' Left-pads with zeros to two digits; 10 becomes "0A".
        Do While Len(s) < 2
            s = "0" & s
        Loop
        sByteToHEX2strings = Trim(s)
        Return sByteToHEX2strings
    End Function

    'Int16型の最大値を4桁16進数文字列ストリングに変換
    Function sInt16ToHEX4strings(ByVal i As Integer) As String
        'Int16型の最大値を4桁16進数文字列ストリングに変換
        Dim s As String
        ' Padding only lengthens: 255 becomes "00FF", larger values keep all their digits, and a
        ' negative Integer gives eight two's-complement digits.
        s = Hex(i)

        Do While Len(s) < 4
            s = "0" & s
        Loop
        sInt16ToHEX4strings = Trim(s)
        Return sInt16ToHEX4strings
    End Function

    'Int16型の最大値を2桁16進数文字列ストリングに変換
    Function sInt16ToHEX2strings(ByVal i As Integer) As String
        Dim s As String
        s = Hex(i)

        ' Pads to two digits without truncating; 300 gives "12C".
        Do While Len(s) < 2
            s = "0" & s
        Loop
        sInt16ToHEX2strings = Trim(s)
        Return sInt16ToHEX2strings
    End Function

    'Int32型の最大値を8桁16進数文字列ストリングに変換
    Function sInt32ToHEX8strings(ByVal i As Long) As String
        Dim s As String
        ' Pads to eight digits; 4096 gives "00001000".
        s = Hex(i)

        Do While Len(s) < 8
            s = "0" & s
        Loop
        sInt32ToHEX8strings = Trim(s)
        Return sInt32ToHEX8strings
    End Function

    ''' <summary>
    ''' Reverses the bit order of a byte value; 1 is "00000001", reversed "10000000", which parses
    ''' to 128.
    ''' </summary>
    Function SwapHexData(ByVal HexData As Short) As Short
        Dim s8 As String
        Dim btmp As String, K As Short
        s8 = sInt16ToBinary8strings(HexData)
        ' Drops the "&B" prefix so only the eight digits are reversed. An input outside 0 to 255
        ' yields "Error" here, which fails parsing and makes the result -1.
        s8 = Right(s8, 8)
        btmp = "&B"
        For K = 8 To 1 Step -1
            btmp = btmp & Mid(s8, K, 1)
        Next K
        SwapHexData = iBinary16StrToInt16(btmp) 'from binary16 to short
        Return SwapHexData
    End Function

#End Region

#Region "基数進数表記関連"

    '入力　sData

    Function ByteToBinaryStr8(ByVal sData As Byte) As String
        Dim j As Integer, dkt As String, K As Integer
        Dim DI As Integer

        DI = sData
        If DI < 0 Or DI > 255 Then
            ByteToBinaryStr8 = "Error"
            Exit Function
        End If

        dkt = "&B"

        ' Builds eight digits most significant first using integer halving of K; 5 becomes
        ' "&B00000101".
        K = 2 ^ (8 - 1)
        For j = 1 To 8
            If DI >= K Then
                dkt = dkt & "1"
                DI = DI - K
            Else
                dkt = dkt & "0"
            End If
            K = K \ 2
        Next j

        ByteToBinaryStr8 = Trim(dkt)

    End Function

    Function sInt16ToBinary16Strings(ByVal iData As Short) As String
        Dim j As Integer, dkt As String, K As Integer
        Dim DI As Integer

        DI = iData
        If DI < 0 Then
            sInt16ToBinary16Strings = "Error"
            Exit Function
        End If

        dkt = "&B"

        ' The first weight is 32768, which a non-negative Short never reaches, so the leading
        ' digit is always 0; 32767 gives "&B0111111111111111".
        K = 2 ^ (16 - 1)
        For j = 1 To 16
            If DI >= K Then
                dkt = dkt & "1"
                DI = DI - K
            Else
                dkt = dkt & "0"
            End If
            K = K \ 2
        Next j

        sInt16ToBinary16Strings = Trim(dkt)

    End Function

#End Region

#Region "浮動小数点関連"

    '32Bit浮動小数点の変換のカリキュラム
    '(1)上位バイトの下位1ビットがデータの符号，上位バイトの下位7ビットがデータの指数．
    '(2)次のバイトの上位1ビットが仮数部の符号，次のバイトの下位7ビットが仮数部の上位7ビット．以降のバイトは仮数部の下位16ビット．
    'つまり，24 bit仮数部の変換計算
    '3 byte 24 bit (24bit)Matissa after convertion to decimal1.[bit recognition of 2^-n][n:Integer]
    '整数1 と β^-nを加算したのが仮数部   ex.βが小数点なら"0."でnは1と置き換えて1+2^-1
    '1 byteで指数をEとすると24 bit  仮数部を2^(E-127)倍.  ex. 2^(127-127) = 1 ----> どこまでが指数部で，どこからデータまで数えるのか
    '仮数部の1は，0を含めて1から始まる. (隠しビットと呼んでいるが，実際はビット位置1)
    'Floating point number is converted to the decimal number

    Function dIEEE32HtoDouble(ByVal s As String) As Double
        Dim i As Short
        Dim IEEE_Byte0 As String, IEEE_Byte1 As String, IEEE_Byte2 As String, IEEE_Byte3 As String

        s = UCase(s) 'Before arranging the string variablesa, align the case
        ' Each pair of hex characters becomes one byte rendered as "&B" plus eight bits; the input
        ' is read as eight hex digits, most significant byte first.
        IEEE_Byte0 = sInt16ToBinary8strings(CShort("&H" & Mid(s, 1, 2)))
        IEEE_Byte1 = sInt16ToBinary8strings(CShort("&H" & Mid(s, 3, 2)))
        IEEE_Byte2 = sInt16ToBinary8strings(CShort("&H" & Mid(s, 5, 2)))
        IEEE_Byte3 = sInt16ToBinary8strings(CShort("&H" & Mid(s, 7, 2)))

        'Mantisa process from 0 byte
        Dim DkR As Double, DkV As Double, dkt As String
        ' The 23 fraction bits are the low 7 bits of byte 1 and all bits of bytes 2 and 3.
        dkt = Mid(IEEE_Byte1, 4) & Mid(IEEE_Byte2, 3) & Mid(IEEE_Byte3, 3)

        DkR = 1  ''Block hidden Bit
        ' Fraction bit i weighs 2^-i on top of the implicit leading 1; only 23 bits exist, so the
        ' 24th pass adds nothing.
        For i = 1 To 3 * 8 '24
            If Mid(dkt, i, 1) = "1" Then DkR = DkR + (2 ^ -i)
        Next i
        ' The top bit of byte 0 is the sign.
        If Mid(IEEE_Byte0, 3, 1) = "1" Then DkR = -DkR

        ' The exponent is the low 7 bits of byte 0 followed by the top bit of byte 1, 8 bits in
        ' all, giving 0 to 255.
        dkt = "&B" & Mid(IEEE_Byte0, 4) & Mid(IEEE_Byte1, 3, 1)
        DkV = iBinary16StrToInt16(dkt)
        ' Bias 127: "3F800000" has exponent 127 and fraction 0, giving 1.0, and "C0000000" has
        ' sign 1 and exponent 128, giving -2.0. Exponents 0 and 255 get no special handling, so
        ' "00000000" yields 2^-127.
        DkR = DkR * (2 ^ (DkV - 127))

        dIEEE32HtoDouble = DkR
    End Function

    '32bit単精度IEEE Floating形式から10進数に変換
    Function dIEEE32ToDouble(ByVal s As String) As Double
        Dim i As Short
        Dim dkr As Double, dkt As String
        'ANSI/IEEE Std 754-1985 - IEEE Standard for Binary Floating-Point Arithmetic
        '指数部9桁(符号＋８ビットで指数部一桁)，仮数部23桁の2進数表現
        '1セル32桁で，1+23仮数部＋1桁の指数部＋8桁の符号部に直すときに変換する
        If Len(s) = 34 And Mid(s, 1, 2) = "&B" Then s = Mid(s, 3)
        dkr = 1 'Block hidden bit

        ' Characters 10 to 32 are the fraction, character i weighing 2^-(i-9); "0" then "10000000"
        ' then "1" followed by zeros gives 1.5*2^1 = 3.0.
        For i = 10 To 32
            If Mid(s, i, 1) = "1" Then dkr = dkr + (2 ^ (-i + 9))
        Next i
        If Mid(s, 1, 1) = "1" Then dkr = -dkr
        dkt = "&B" & Mid(s, 2, 8)
        Dim l As Double
        l = iBinary16StrToInt16(dkt)
        dkr = dkr * (2 ^ (l - 127))

        dIEEE32ToDouble = dkr
        Return dIEEE32ToDouble
    End Function

    '32Bit浮動小数点Floating Convertion to string representation
    '10進数表現から2進数文字列への変換，
    '符号bit (1bit)，指数部（10の9-1＋１＝8桁の2進数），仮数部（23の2進数）
    '例として0.1はひっくり返って，1e00.
    '数字の並びは&B,&Hのような接頭記号を除き，16進数表記でも2進数表記でも，最も右から数える.
    '最も右の数字が最上位ビット，最も左の数値が最下位ビットを表す．
    Function sDoubleToIEEE32(ByVal d As Double) As String
        Dim DkE As String, dkt As String
        Dim k As Integer

        'Make exponent part right here
        DkE = ""
        For k = 128 To -127 Step -1
            If d > 2 ^ k Then
                DkE = DkE
            End If
        Next k

        dkt = "" '(24bit)
        sDoubleToIEEE32 = dkt
    End Function

#End Region

#Region "逆数"
    Function Sec(ByVal X As Double) As Double
        ' Reciprocal functions divide 1 by the Math result; the Single versions compute in Double
        ' and narrow on assignment, and Cotan(0) is 1/0, which is +Infinity in Double.
        Sec = 1 / Math.Cos(X)
        Return Sec
    End Function

    Function sSec(ByVal X As Single) As Single
        sSec = 1 / Math.Cos(X)
        Return sSec
    End Function

    Function Cosec(ByVal X As Double) As Double
        Cosec = 1 / Math.Sin(X)
        Return Cosec
    End Function

    Function sCosec(ByVal X As Single) As Single
        sCosec = 1 / Math.Sin(X)
        Return sCosec
    End Function

    Function Cotan(ByVal X As Double) As Double
        Cotan = 1 / Math.Tan(X)
        Return Cotan
    End Function

    Function sCotan(ByVal X As Single) As Single
        sCotan = 1 / Math.Tan(X)
        Return sCotan
    End Function
#End Region

#Region "逆三角関数"
    Function Arcsin(ByVal X As Double) As Double
        ' Uses asin(x) = atan(x/sqrt(1-x²)); at x = ±1 the division by zero gives ±Infinity and
        ' atan returns ±π/2, while |x| > 1 gives NaN.
        Arcsin = Math.Atan(X / Math.Sqrt(-X * X + 1))
        Return Arcsin
    End Function

    Function sArcsin(ByVal X As Single) As Single
        sArcsin = Math.Atan(X / Math.Sqrt(-X * X + 1))
        Return sArcsin
    End Function

    Function Arccos(ByVal X As Double) As Double
        ' 2*Atan(1) is π/2, so this is π/2 minus asin(x), ranging from π at -1 to 0 at 1.
        Arccos = Math.Atan(-X / Math.Sqrt(-X * X + 1)) + 2 * Math.Atan(1)
        Return Arccos
    End Function

    Function sArccos(ByVal X As Single) As Single
        sArccos = Math.Atan(-X / Math.Sqrt(-X * X + 1)) + 2 * Math.Atan(1)
        Return sArccos
    End Function

    Function Arcsec(ByVal X As Double) As Double
        Arcsec = Math.Atan(X / Math.Sqrt(X * X - 1)) + Math.Sign(X - 1) * (2 * Math.Atan(1))
        '2*αタンジエント(1)
        Return Arcsec
    End Function

    Function sArcsec(ByVal X As Single) As Single
        sArcsec = Math.Atan(X / Math.Sqrt(X * X - 1)) + Math.Sign(X - 1) * (2 * Math.Atan(1))
        Return sArcsec
    End Function

    Function Arccosec(ByVal X As Double) As Double
        Arccosec = Math.Atan(X / Math.Sqrt(X * X - 1)) + (Math.Sign(X) - 1) * (2 * Math.Atan(1))
        Return Arccosec
    End Function

    Function sArccosec(ByVal X As Single) As Single
        sArccosec = Math.Atan(X / Math.Sqrt(X * X - 1)) + (Math.Sign(X) - 1) * (2 * Math.Atan(1))
        Return sArccosec
    End Function

    Function Arccotan(ByVal X As Double) As Double
        Arccotan = Math.Atan(X) + 2 * Math.Atan(1)
        Return Arccotan
    End Function
    Function sArccotan(ByVal X As Single) As Single
        sArccotan = Math.Atan(X) + 2 * Math.Atan(1)
        Return sArccotan
    End Function
#End Region

#Region "対数"

    'Log(Value) / Log(Base)で何乗すればいいか

    Function LogN(ByVal X As Double, ByVal n As Single) As Double
        ' Change of base; LogN(8, 2) is 3 up to rounding. A base of 1 makes the divisor zero.
        LogN = Math.Log(X) / Math.Log(n)
        Return LogN
    End Function

    Function sLogN(ByVal X As Single, ByVal n As Single) As Single
        sLogN = Math.Log(X) / Math.Log(n)
        Return sLogN
    End Function

    Function HSin(ByVal X As Double) As Double
        ' Hyperbolic functions come from their exponential definitions; for |X| beyond about 709
        ' Exp overflows to Infinity, so HTan becomes Infinity/Infinity, NaN.
        HSin = (Math.Exp(X) - Math.Exp(-X)) / 2
        Return HSin
    End Function

    Function sHSin(ByVal X As Single) As Single
        sHSin = (Math.Exp(X) - Math.Exp(-X)) / 2
        Return sHSin
    End Function

    Function HCos(ByVal X As Double) As Double
        HCos = (Math.Exp(X) + Math.Exp(-X)) / 2
        Return HCos
    End Function
    Function sHCos(ByVal X As Single) As Single
        sHCos = (Math.Exp(X) + Math.Exp(-X)) / 2
        Return sHCos
    End Function

    Function HTan(ByVal X As Double) As Double
        HTan = (Math.Exp(X) - Math.Exp(-X)) / (Math.Exp(X) + Math.Exp(-X))
        Return HTan
    End Function

    Function sHTan(ByRef X As Single) As Single
        sHTan = (Math.Exp(X) - Math.Exp(-X)) / (Math.Exp(X) + Math.Exp(-X))
        Return sHTan
    End Function
#End Region

#Region "大小関数"

    ''' <summary>
    ''' Ties return b.
    ''' </summary>
    Function Max(ByVal a As Short, ByVal b As Short) As Short
        If a > b Then
            Max = a
        Else : Max = b
        End If
        Return Max
    End Function

    Function Max(ByVal a As Short, ByVal b As Short, ByVal c As Short) As Short
        ' b is reused as the running maximum of a and b before comparing with c.
        If a > b Then
            b = a
        Else : b = b
        End If

        If c > b Then
            Max = c
        Else : Max = b
        End If
        Return Max
    End Function

    Function lMax(ByVal a As Integer, ByVal b As Integer) As Integer
        If a > b Then
            lMax = a
        Else : lMax = b
        End If
        Return lMax

    End Function

    Function Min(ByVal a As Short, ByVal b As Short) As Short
        ' Ties return a.
        If a > b Then
            Min = b
        Else : Min = a
        End If
        Return Min
    End Function

    Function lMin(ByVal a As Integer, ByVal b As Integer) As Integer
        If a > b Then
            lMin = b
        Else : lMin = a
        End If
        Return lMin
    End Function
#End Region

#Region "FFT"
    ' 扱えるデータ数の上限 (2^15)
    Public Const maxdata As Integer = 32768
    ' デバッグ用のコントロールを表示するとき True
    Public Const isDebug As Boolean = False

    ''' <summary>
    ''' N点 (2のべき乗) の複素FFTをその場で計算する。x が実部、y が虚部。dir = -1 で順変換 (1/N倍)、
    ''' dir = 1 で逆変換 (倍率なし) なので、順変換のあと逆変換で元に戻る。
    ''' </summary>
    Public Sub calcFFT(ByVal x() As Double, ByVal y() As Double, ByVal N As Integer, ByVal dir As Integer)
        Dim i, j, k, m As Integer
        Dim tr, ti, wr, wi As Double
        ' ビット反転の並べ替え
        For i = 0 To N - 2
            ' j holds the bit-reversed value of i; swapping only when i < j exchanges each pair
            ' once, e.g. for N=8 indices 1 and 4, 3 and 6. The last index reverses to itself and
            ' is not visited.
            If i < j Then
                tr = x(i) : x(i) = x(j) : x(j) = tr
                ti = y(i) : y(i) = y(j) : y(j) = ti
            End If
            ' Increments j in reversed bit order: set high bits are cleared while they carry, then
            ' the first clear one is set.
            k = N \ 2
            Do While k <= j
                j -= k
                k \= 2
            Loop
            j += k
        Next
        ' バタフライ演算
        m = 1
        ' m is the half-size of the butterflies, doubling 1, 2, 4 up to N/2, so N must be a power
        ' of two.
        Do While m < N
            For k = 0 To m - 1
                ' The twiddle exp(i·dir·π·k/m) is computed once per k and reused across every
                ' block of that stage; for m=1 only k=0 occurs and the twiddle is 1.
                wr = Math.Cos(dir * Math.PI * k / m)
                wi = Math.Sin(dir * Math.PI * k / m)
                For i = k To N - 1 Step 2 * m
                    j = i + m
                    tr = wr * x(j) - wi * y(j)
                    ti = wr * y(j) + wi * x(j)
                    ' x(j) and y(j) are set before x(i) and y(i) because they need the old x(i)
                    ' and y(i).
                    x(j) = x(i) - tr : y(j) = y(i) - ti
                    x(i) += tr : y(i) += ti
                Next
            Next
            m *= 2
        Loop
        If dir = -1 Then
            For i = 0 To N - 1
                x(i) /= N : y(i) /= N
            Next
        End If
    End Sub

    ' 絶対値 a(i) = |x(i) + i*y(i)|
    Public Sub calcAbs(ByVal x() As Double, ByVal y() As Double, ByVal a() As Double, ByVal n As Integer)
        Dim i As Integer
        For i = 0 To n - 1
            a(i) = Math.Sqrt(x(i) * x(i) + y(i) * y(i))
        Next
    End Sub

    ' x(0)～x(n-1) の最大値と最小値
    Public Sub calcMaxMin(ByVal x() As Double, ByVal n As Integer, ByRef max As Double, ByRef min As Double)
        Dim i As Integer
        ' Starts from x(0), so n must be at least 1; n=1 gives max = min = x(0).
        max = x(0) : min = x(0)
        For i = 1 To n - 1
            If x(i) > max Then max = x(i)
            If x(i) < min Then min = x(i)
        Next
    End Sub

    ' Hanning窓 0.5 - 0.5cos(2πi/n) をx,yに掛ける
    Public Sub windHanning(ByVal x() As Double, ByVal y() As Double, ByVal n As Integer)
        CosineWindow(x, y, n, 0.5, 0.5)
    End Sub

    ' Hamming窓 0.54 - 0.46cos(2πi/n) をx,yに掛ける
    Public Sub windHamming(ByVal x() As Double, ByVal y() As Double, ByVal n As Integer)
        CosineWindow(x, y, n, 0.54, 0.46)
    End Sub

    Private Sub CosineWindow(ByVal x() As Double, ByVal y() As Double, ByVal n As Integer, ByVal a As Double, ByVal b As Double)
        Dim i As Integer, w As Double
        For i = 0 To n - 1
            ' Dividing by n rather than n-1 gives a periodic window; for Hanning with n=4 the
            ' weights are 0, 0.5, 1, 0.5, and Hamming starts at 0.08 instead of 0.
            w = a - b * Math.Cos(2 * Math.PI * i / n)
            x(i) *= w : y(i) *= w
        Next
    End Sub

#End Region

End Module
