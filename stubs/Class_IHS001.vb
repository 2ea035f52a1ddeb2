' Stand-in for Class_IHS001 of the maker's library Class_IHS001Online, which cannot be had: it turns
' an amount into the money text that the schedule and the summary show.
Imports System.Globalization

Namespace Class_IHS001Online
    Public Class Class_IHS001
        ''' <summary>
        ''' Dollars with thousands separators and two decimals: 2935.56 gives "$2,935.56", 15000
        ''' gives "$15,000.00" and -1200 gives "-$1,200.00".
        ''' </summary>
        Public Function DecimalToMoney(ByVal dAmount As Double) As String
            dAmount = Math.Round(dAmount, 2, MidpointRounding.AwayFromZero)
            If dAmount < 0.0 Then Return "-" & DecimalToMoney(-dAmount)
            Return "$" & dAmount.ToString("#,##0.00", CultureInfo.InvariantCulture)
        End Function
    End Class
End Namespace
