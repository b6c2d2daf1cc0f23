' Builds a Code 128 barcode image from a string of decimal digits, read two at a time as symbol
' values. The constructor runs the whole pipeline once, and each step needs the one before it.
' WriteBarCode turns the digits into a string with one character per module ("P" black, "B"
' white), GetIMG paints that string into a bitmap, and GetBytes encodes the bitmap as JPEG. Bars
' and Bytes only return those stored results, so different input needs a new instance.
Imports System.Drawing
Imports System.Drawing.Graphics
Imports System.Drawing.Imaging
Imports System.IO


Namespace Helpers
    Public Class Code128CGeneratorHelper
        ''' <summary>
        ''' _StrBars holds one character per module; GetIMG paints any character other than BlackBar
        ''' white.
        ''' </summary>
        Private Const BlackBar As String = "P"
        Private Const WhiteBar As String = "B"
        Private _StrToCode128 As String
        Private _BarWidth As Integer
        Private _BarHeight As Integer
        Private _StrBars As String
        Private _ImgBars As Image
        Private _Bytes As Byte()

        Public Sub New(ByVal StrToCode128 As String, ByVal BarWidth As Integer, ByVal BarHeight As Integer)
            _StrToCode128 = StrToCode128
            _BarWidth = BarWidth
            _BarHeight = BarHeight
            ' The order of these calls matters: GetIMG reads _StrBars and GetBytes reads _ImgBars,
            ' so either field must be set before the next call reads it.
            _StrBars = WriteBarCode()
            _ImgBars = GetIMG()
            _Bytes = GetBytes()
        End Sub

        ''' <summary>
        ''' Returns the start symbol, the data symbols, the checksum symbol and the symbol at index
        ''' 106, each expanded by GetBarStr. Each entry in Code128BarsArr lists alternating bar and
        ''' space widths in modules. Only indexes 0 to 106 are filled.
        ''' </summary>
        Private Function WriteBarCode()
            'Array que contém o Modulo de Barras de 0 a 106
            Dim Code128BarsArr(0 To 255) As String
            Code128BarsArr(0) = "212222"
            Code128BarsArr(1) = "222122"
            Code128BarsArr(2) = "222221"
            Code128BarsArr(3) = "121223"
            Code128BarsArr(4) = "121322"
            Code128BarsArr(5) = "131222"
            Code128BarsArr(6) = "122213"
            Code128BarsArr(7) = "122312"
            Code128BarsArr(8) = "132212"
            Code128BarsArr(9) = "221213"
            Code128BarsArr(10) = "221312"
            Code128BarsArr(11) = "231212"
            Code128BarsArr(12) = "112232"
            Code128BarsArr(13) = "122132"
            Code128BarsArr(14) = "122231"
            Code128BarsArr(15) = "113222"
            Code128BarsArr(16) = "123122"
            Code128BarsArr(17) = "123221"
            Code128BarsArr(18) = "223211"
            Code128BarsArr(19) = "221132"
            Code128BarsArr(20) = "221231"
            Code128BarsArr(21) = "213212"
            Code128BarsArr(22) = "223112"
            Code128BarsArr(23) = "312131"
            Code128BarsArr(24) = "311222"
            Code128BarsArr(25) = "321122"
            Code128BarsArr(26) = "321221"
            Code128BarsArr(27) = "312212"
            Code128BarsArr(28) = "322112"
            Code128BarsArr(29) = "322211"
            Code128BarsArr(30) = "212123"
            Code128BarsArr(31) = "212321"
            Code128BarsArr(32) = "232121"
            Code128BarsArr(33) = "111323"
            Code128BarsArr(34) = "131123"
            Code128BarsArr(35) = "131321"
            Code128BarsArr(36) = "112313"
            Code128BarsArr(37) = "132113"
            Code128BarsArr(38) = "132311"
            Code128BarsArr(39) = "211313"
            Code128BarsArr(40) = "231113"
            Code128BarsArr(41) = "231311"
            Code128BarsArr(42) = "112133"
            Code128BarsArr(43) = "112331"
            Code128BarsArr(44) = "132131"
            Code128BarsArr(45) = "113123"
            Code128BarsArr(46) = "113321"
            Code128BarsArr(47) = "133121"
            Code128BarsArr(48) = "313121"
            Code128BarsArr(49) = "211331"
            Code128BarsArr(50) = "231131"
            Code128BarsArr(51) = "213113"
            Code128BarsArr(52) = "213311"
            Code128BarsArr(53) = "213131"
            Code128BarsArr(54) = "311123"
            Code128BarsArr(55) = "311321"
            Code128BarsArr(56) = "331121"
            Code128BarsArr(57) = "312113"
            Code128BarsArr(58) = "312311"
            Code128BarsArr(59) = "332111"
            Code128BarsArr(60) = "314111"
            Code128BarsArr(61) = "221411"
            Code128BarsArr(62) = "431111"
            Code128BarsArr(63) = "111224"
            Code128BarsArr(64) = "111422"
            Code128BarsArr(65) = "121124"
            Code128BarsArr(66) = "121421"
            Code128BarsArr(67) = "141122"
            Code128BarsArr(68) = "141221"
            Code128BarsArr(69) = "112214"
            Code128BarsArr(70) = "112412"
            Code128BarsArr(71) = "122114"
            Code128BarsArr(72) = "122411"
            Code128BarsArr(73) = "142112"
            Code128BarsArr(74) = "142211"
            Code128BarsArr(75) = "241211"
            Code128BarsArr(76) = "221114"
            Code128BarsArr(77) = "413111"
            Code128BarsArr(78) = "241112"
            Code128BarsArr(79) = "134111"
            Code128BarsArr(80) = "111242"
            Code128BarsArr(81) = "121142"
            Code128BarsArr(82) = "121241"
            Code128BarsArr(83) = "114212"
            Code128BarsArr(84) = "124112"
            Code128BarsArr(85) = "124211"
            Code128BarsArr(86) = "411212"
            Code128BarsArr(87) = "421112"
            Code128BarsArr(88) = "421211"
            Code128BarsArr(89) = "212141"
            Code128BarsArr(90) = "214121"
            Code128BarsArr(91) = "412121"
            Code128BarsArr(92) = "111143"
            Code128BarsArr(93) = "111341"
            Code128BarsArr(94) = "131141"
            Code128BarsArr(95) = "114113"
            Code128BarsArr(96) = "114311"
            Code128BarsArr(97) = "411113"
            Code128BarsArr(98) = "411311"
            Code128BarsArr(99) = "113141"
            Code128BarsArr(100) = "114131"
            Code128BarsArr(101) = "311141"
            Code128BarsArr(102) = "411131"
            Code128BarsArr(103) = "211412"
            Code128BarsArr(104) = "211214"
            Code128BarsArr(105) = "211232"
            Code128BarsArr(106) = "2331112"

            Const StartCode As Integer = 105
            ' The checksum starts from the start symbol value, then adds each data value times its
            ' 1-based position.
            Dim StartCheckSum As Integer = StartCode
            Dim BarCode As String = String.Empty
            Dim Cont As Integer = 1
            Dim Index As Integer
            Dim CheckSum As Integer
            Dim CheckBarStr As String
            Dim LenCode As Integer = _StrToCode128.Length
            ' Digits are consumed in pairs. A non-numeric pair fails the implicit conversion to
            ' Integer. With an odd length, the final single digit is used as its own value.
            For I As Integer = 1 To LenCode Step 2
                Index = Mid(_StrToCode128, I, 2)
                StartCheckSum += (Index * Cont)
                Cont += 1
                BarCode += GetBarStr(Code128BarsArr(Index))
            Next
            ' Example: "1234" gives values 12 and 34, so 105 + 12×1 + 34×2 = 185, and 185 mod 103
            ' = 82 selects the check symbol.
            CheckSum = StartCheckSum Mod 103
            CheckBarStr = GetBarStr(Code128BarsArr(CheckSum))

            BarCode = GetBarStr(Code128BarsArr(StartCode)) + BarCode + CheckBarStr + GetBarStr(Code128BarsArr(106))
            Return BarCode

        End Function

        ''' <summary>
        ''' Expands a width string into modules, alternating black and white and starting with
        ''' black: "213" becomes "PPBPPP". Each width digit is compared and decremented through
        ''' implicit String/Integer conversions.
        ''' </summary>
        Private Function GetBarStr(ByVal Code As String) As String
            Dim Action As Integer = 1
            Dim Output As String = ""
            Dim LenCode As Integer = Code.Length
            For N As Integer = 1 To LenCode
                Dim CN As String = Mid(Code, N, 1)
                If Action = 1 Then
                    While CN > 0
                        Output += BlackBar
                        CN = CInt(CN) - 1
                    End While
                    Action = 0
                Else
                    While CN > 0
                        Output += WhiteBar
                        CN = CInt(CN) - 1
                    End While
                    Action = 1
                End If
            Next
            Return Output
        End Function

        Private Function GetIMG() As Image
            ' The image gets one BarWidth-wide strip per module: 50 modules at BarWidth 2 give a
            ' 100-pixel-wide bitmap. Every strip spans the full BarHeight.
            Dim LenBar As Integer = _StrBars.Length * _BarWidth
            Dim ImgBar As Image = New Bitmap(LenBar, _BarHeight)

            ' Using disposes the Graphics after painting; the bitmap itself is returned and kept
            ' in _ImgBars.
            Using GRF As Graphics = Graphics.FromImage(ImgBar)
                Dim PosX As Integer = 0
                For Each Bar As String In _StrBars
                    Select Case Bar
                        Case BlackBar
                            GRF.FillRectangle(Brushes.Black, PosX, 0, _BarWidth, _BarHeight)

                        Case Else
                            GRF.FillRectangle(Brushes.White, PosX, 0, _BarWidth, _BarHeight)
                    End Select
                    PosX += _BarWidth
                Next
            End Using
            Return ImgBar
        End Function

        Private Function GetBytes() As Byte()
            Dim MSimg As New System.IO.MemoryStream
            ' Bytes holds JPEG-encoded image data rather than raw pixels; the stream contents are
            ' taken with ToArray.
            _ImgBars.Save(MSimg, Imaging.ImageFormat.Jpeg)
            Return MSimg.ToArray
        End Function

        Public ReadOnly Property Bars As Image
            Get
                Return _ImgBars
            End Get
        End Property

        ''' <summary>
        ''' Bytes is computed once in the constructor, so later drawing on the Image returned by
        ''' Bars is not reflected here.
        ''' </summary>
        Public ReadOnly Property Bytes As Byte()
            'Guardando o código de barra em um array de bytes para ser salvo no banco de dados.
            Get
                Return _Bytes
            End Get
        End Property

    End Class

End Namespace
