' Stand-in for the YahooFinanceApi client library: one quote, read from a line of the quotes file.
' A field left empty there is one the quote lacks, and reading it throws KeyNotFoundException.
Imports System.Globalization

Public Class Security

	Private Shared ReadOnly Names As String() = {"Symbol", "RegularMarketPrice", "Currency", "RegularMarketTime", "LongName"}
	Private ReadOnly fields As New Dictionary(Of String, String)

	Friend Sub New(line As String)
		' LongName is the rest of the line, since names may hold commas.
		Dim parts As String() = line.Split(New Char() {","c}, Names.Length)
		For i As Integer = 0 To parts.Length - 1
			If parts(i) <> String.Empty Then
				fields(Names(i)) = parts(i)
			End If
		Next
	End Sub

	Public ReadOnly Property Symbol As String
		Get
			Return fields("Symbol")
		End Get
	End Property

	Public ReadOnly Property RegularMarketPrice As Double
		Get
			Return Double.Parse(fields("RegularMarketPrice"), CultureInfo.InvariantCulture)
		End Get
	End Property

	Public ReadOnly Property Currency As String
		Get
			Return fields("Currency")
		End Get
	End Property

	''' <summary>Unix seconds.</summary>
	Public ReadOnly Property RegularMarketTime As Long
		Get
			Return Long.Parse(fields("RegularMarketTime"), CultureInfo.InvariantCulture)
		End Get
	End Property

	Public ReadOnly Property LongName As String
		Get
			Return fields("LongName")
		End Get
	End Property

End Class
