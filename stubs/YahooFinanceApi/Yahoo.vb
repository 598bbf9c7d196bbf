' Stand-in for the YahooFinanceApi client library and Yahoo's quote service, which cannot be had
' here. Quotes come from the text file that the environment variable QUOTES_FILE names, one a line:
' Symbol,RegularMarketPrice,Currency,RegularMarketTime,LongName
Imports System.IO

Public Class Yahoo

	Private ReadOnly asked As String()

	Private Sub New(tickers As String())
		asked = tickers
	End Sub

	Public Shared Function Symbols(ParamArray tickers As String()) As Yahoo
		Return New Yahoo(tickers)
	End Function

	''' <summary>
	''' The asked symbols that the quotes file has, keyed by Symbol in the order asked.
	''' </summary>
	Public Function QueryAsync() As Task(Of IReadOnlyDictionary(Of String, Security))
		Dim quotes As New Dictionary(Of String, Security)(StringComparer.OrdinalIgnoreCase)
		For Each line As String In File.ReadAllLines(Environment.GetEnvironmentVariable("QUOTES_FILE"))
			Dim quote As New Security(line)
			quotes(quote.Symbol) = quote
		Next

		Dim result As New Dictionary(Of String, Security)
		For Each symbol As String In asked
			Dim quote As Security = Nothing
			If quotes.TryGetValue(symbol.Trim(), quote) Then
				result(quote.Symbol) = quote
			End If
		Next
		Return Task.FromResult(Of IReadOnlyDictionary(Of String, Security))(result)
	End Function

End Class
