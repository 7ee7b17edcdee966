''' <summary>
''' Runs randomSpin 200 times and requires exactly three outputs: nested choices resolved, unmatched
''' braces kept.
''' </summary>
Public Class SpinTests
    <Fact>
    Public Sub RandomSpinPicksOneChoiceOfEveryGroupNestedOnesTooAndKeepsOtherText()
        Dim seen As New HashSet(Of String)
        For i As Integer = 1 To 200
            seen.Add(randomSpin("{a|b{c|d}}-{e} x}{y"))
        Next
        Assert.Equal(New String() {"a-e x}{y", "bc-e x}{y", "bd-e x}{y"}, seen.OrderBy(Function(s) s).ToArray)
    End Sub
End Class
