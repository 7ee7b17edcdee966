''' <summary>
''' Spin-formatted text: "{a|b|c}" stands for one of its choices. Groups may be nested.
''' </summary>
Module SpinFunctions

    ''' <summary>
    ''' Replaces every {a|b|c} group, innermost first, with one of its choices picked at random;
    ''' other text, and a brace without its pair, is kept.
    ''' </summary>
    Friend Function randomSpin(ByVal text As String) As String
        Dim close As Integer = text.IndexOf("}"c)
        While close > -1
            Dim open As Integer = If(close > 0, text.LastIndexOf("{"c, close - 1), -1)
            If open > -1 Then
                Dim choices() As String = text.Substring(open + 1, close - open - 1).Split("|"c)
                text = text.Substring(0, open) & choices(GetRandomNumber(0, choices.Length - 1)) & text.Substring(close + 1)
                close = text.IndexOf("}"c, open)
            Else
                close = text.IndexOf("}"c, close + 1)
            End If
        End While
        Return text
    End Function

End Module
