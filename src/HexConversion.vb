''' <summary>
''' Converts between integers and fixed-width, zero-padded hex strings.
''' </summary>
Module HexConversion

    Function DecToHex(ByVal D As Integer, ByVal L As Integer) As String
        Dim H As String

        H = Hex(D)

        H = "00000000" + H

        If L > 8 Then L = 8

        DecToHex = Microsoft.VisualBasic.Right(H, L)

    End Function

    Public Function HexToDec(ByVal H As String) As Integer

        Dim d As Integer
        Dim x As Double

        H = Microsoft.VisualBasic.Right("0000" + H, 4)

        ' The leading 1 keeps the value positive: "FF" becomes &H100FF = 65791, minus 65536 gives
        ' 255.
        x = Val("&H1" + H)

        d = x

        d = d - 65536

        HexToDec = d

    End Function

End Module
