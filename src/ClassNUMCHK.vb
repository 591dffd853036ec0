' Reports whether text parses as a Double; the Object overload converts through ToString and
' delegates.
Imports Microsoft.VisualBasic

Namespace siwake
Public NotInheritable Class ClassNUMCHK

    '数字(半角）チェック
    Public Shared Function IsNumeric(ByVal nTarget As String) As Boolean
        Dim dStub As Double
        ' NumberStyles.Any with a Nothing provider uses the current culture and also accepts
        ' signs, currency symbols, group separators and exponents, so "1e3" passes.
        Return Double.TryParse(nTarget, System.Globalization.NumberStyles.Any, Nothing, dStub)
    End Function

    ' 数字(半角）チェック
    Public Shared Function IsNumeric(ByVal oTarget As Object) As Boolean
        Return IsNumeric(oTarget.ToString)
    End Function

End Class
End Namespace
