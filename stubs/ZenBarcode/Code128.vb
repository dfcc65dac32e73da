' Stand-in for the Zen.Barcode package (which is not served here). It provides only what the
' project calls: BarcodeDrawFactory.GetSymbology(BarcodeSymbology.Code128).Draw(text, height),
' which draws a real Code 128 symbol (code set C for an even-length digit string, code set B
' otherwise, modulo-103 check symbol, stop pattern and quiet zones) as a black-on-white bitmap.
Namespace Zen.Barcode

    ''' <summary>The symbologies this stand-in can draw.</summary>
    Public Enum BarcodeSymbology
        Code128
    End Enum

    ''' <summary>Hands out the drawer for a symbology.</summary>
    Public NotInheritable Class BarcodeDrawFactory
        Private Sub New()
        End Sub

        Public Shared Function GetSymbology(symbology As BarcodeSymbology) As Code128BarcodeDraw
            If symbology <> BarcodeSymbology.Code128 Then Throw New NotSupportedException(symbology.ToString())
            Return New Code128BarcodeDraw()
        End Function
    End Class

    ''' <summary>Draws Code 128 symbols.</summary>
    Public Class Code128BarcodeDraw
        ''' <summary>Width of the narrowest bar or space, in pixels (wide enough to survive JPEG).</summary>
        Private Const ModuleWidth As Integer = 2
        ''' <summary>Blank margin on each side, in modules (the standard asks for at least 10).</summary>
        Private Const QuietZone As Integer = 10

        ' Bar/space widths in modules of the Code 128 symbol values 0 to 105, then the stop pattern.
        Private Shared ReadOnly Patterns As String() = {
            "212222", "222122", "222221", "121223", "121322", "131222", "122213", "122312", "132212", "221213",
            "221312", "231212", "112232", "122132", "122231", "113222", "123122", "123221", "223211", "221132",
            "221231", "213212", "223112", "312131", "311222", "321122", "321221", "312212", "322112", "322211",
            "212123", "212321", "232121", "111323", "131123", "131321", "112313", "132113", "132311", "211313",
            "231113", "231311", "112133", "112331", "132131", "113123", "113321", "133121", "313121", "211331",
            "231131", "213113", "213311", "213131", "311123", "311321", "331121", "312113", "312311", "332111",
            "314111", "221411", "431111", "111224", "111422", "121124", "121421", "141122", "141221", "112214",
            "112412", "122114", "122411", "142112", "142211", "241211", "221114", "413111", "241112", "134111",
            "111242", "121142", "121241", "114212", "124112", "124211", "411212", "421112", "421211", "212141",
            "214121", "412121", "111143", "111341", "131141", "114113", "114311", "411113", "411311", "113141",
            "114131", "311141", "411131", "211412", "211214", "211232", "2331112"}

        Private Const StartB As Integer = 104
        Private Const StartC As Integer = 105
        Private Const StopCode As Integer = 106

        ''' <summary>
        ''' Draws text as Code 128 with bars maxBarHeight pixels tall; the image is exactly that tall.
        ''' Throws ArgumentException for text Code 128 set B cannot hold (outside ASCII 32 to 126).
        ''' </summary>
        Public Function Draw(text As String, maxBarHeight As Integer) As Image
            If String.IsNullOrEmpty(text) Then Throw New ArgumentException("Nothing to encode.", NameOf(text))
            If maxBarHeight < 1 Then Throw New ArgumentOutOfRangeException(NameOf(maxBarHeight))

            Dim symbols As List(Of Integer) = Encode(text)
            Dim widths As New System.Text.StringBuilder()
            For Each s As Integer In symbols
                widths.Append(Patterns(s))
            Next

            Dim modules As Integer = QuietZone * 2
            For Each c As Char In widths.ToString()
                modules += AscW(c) - AscW("0"c)
            Next

            Dim bmp As New Bitmap(modules * ModuleWidth, maxBarHeight, Imaging.PixelFormat.Format24bppRgb)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.Clear(Color.White)
                Dim x As Integer = QuietZone * ModuleWidth
                Dim isBar As Boolean = True
                For Each c As Char In widths.ToString()
                    Dim w As Integer = (AscW(c) - AscW("0"c)) * ModuleWidth
                    If isBar Then g.FillRectangle(Brushes.Black, x, 0, w, maxBarHeight)
                    x += w
                    isBar = Not isBar
                Next
            End Using
            Return bmp
        End Function

        ''' <summary>Start symbol, data symbols, modulo-103 check symbol and stop symbol.</summary>
        Private Shared Function Encode(text As String) As List(Of Integer)
            Dim values As New List(Of Integer)
            Dim allDigits As Boolean = True
            For Each c As Char In text
                If c < "0"c OrElse c > "9"c Then allDigits = False
            Next

            If allDigits AndAlso text.Length Mod 2 = 0 Then
                values.Add(StartC)
                For i As Integer = 0 To text.Length - 1 Step 2
                    values.Add(Integer.Parse(text.Substring(i, 2)))
                Next
            Else
                values.Add(StartB)
                For Each c As Char In text
                    Dim code As Integer = AscW(c)
                    If code < 32 OrElse code > 126 Then Throw New ArgumentException("Code 128 set B cannot encode character " & code & ".", NameOf(text))
                    values.Add(code - 32)
                Next
            End If

            Dim sum As Integer = values(0)
            For i As Integer = 1 To values.Count - 1
                sum += i * values(i)
            Next
            values.Add(sum Mod 103)
            values.Add(StopCode)
            Return values
        End Function
    End Class

End Namespace
