' Fetches quotes for two comma-separated symbol lists through YahooFinanceApi and shows each query
' twice: one text line per security in lstResults and one grid row in dgv_output. Form1_Load must
' run first, since it fills both symbol boxes from hk.txt and US.txt and creates the Date and S1
' to S19 columns that the display methods address by index and by name. Each button awaits
' Yahoo.Symbols(...).QueryAsync() and passes the result to DisplayResults or DisplayResultsUS,
' which differ mainly in header text: long names for the first list, symbols for the second. Both
' overwrite the shared headers on every call, so the headers describe only the latest query while
' earlier rows stay.
Imports YahooFinanceApi

Public Class Form1

	''' <summary>
	''' Because securities is declared Object, .Values is reached by late binding. The row's date
	''' comes from the last security in the loop, so all prices in one row share that date.
	''' </summary>
	Private Sub DisplayResults(securities As Object)
		' Add a blank line between each result.
		If (lstResults.Items.Count > 0) Then
			lstResults.Items.Add(String.Empty)
		End If
		Dim prices As List(Of Double) = New List(Of Double)
		Dim stockName As List(Of String) = New List(Of String)
		' Seeding with "Date" shifts the names by one, so stockName(i) is the header for column i:
		' three securities give four entries, for columns 0 to 3.
		stockName.Add("Date")

		Dim SD_LongName As String
		Dim SD_RegularMarketTime As String

		' Display the data returned
		For Each security As Security In securities.Values
			Dim sCurrency As String
			Dim sLongName As String
			' Reading an absent field can throw; the Catch shows (unknown) so one missing value
			' does not stop the listing.
			Try
				sCurrency = security.Currency
			Catch
				sCurrency = "(unknown)"
			End Try


			Try
				sLongName = security.LongName
			Catch
				sLongName = "(unknown)"
			End Try

			Dim timeStamp = UnixTimeStampToDateTime(security.RegularMarketTime)

			lstResults.Items.Add(String.Format("{0} @ {1} {2} - {3} - {4}", security.Symbol, security.RegularMarketPrice, sCurrency, timeStamp, sLongName))
			SD_LongName = sLongName
			SD_RegularMarketTime = timeStamp.ToString("yyyy-MM-dd")

			prices.Add(security.RegularMarketPrice)
			stockName.Add(SD_LongName)
		Next


		dgv_output.Columns(0).HeaderText = "Date"
		' The loop is bounded by the column count (20 after Form1_Load), so names past the
		' nineteenth security set no header.
		For i As Integer = 0 To Math.Min(stockName.Count, dgv_output.Columns.Count) - 1
			dgv_output.Columns(i).HeaderText = stockName.Item(i)
		Next

		Dim rowIndex As Integer

		' Rows.Add gets the date plus four blanks for S1 to S4; later columns start empty and are
		' filled by the loop below.
		rowIndex = dgv_output.Rows.Add(SD_RegularMarketTime, "", "", "", "")

		For i As Integer = 0 To Math.Min(prices.Count, dgv_output.Columns.Count - 1) - 1

			' Price i goes into column "S" & (i + 1), so the first price lands in S1 and the
			' header set from stockName(i + 1) matches it. Form1_Load creates only S1 to S19, so
			' prices past the nineteenth are listed but left out of the grid.
			dgv_output.Rows(rowIndex).Cells("S" & i + 1).Value = prices.Item(i).ToString()

		Next

		' Selecting the last item scrolls the list to the newest output.
		lstResults.SelectedIndex = lstResults.Items.Count - 1

	End Sub

	''' <summary>
	''' Treats the input as whole seconds after 1970-01-01 UTC and returns local time: 86400 gives
	''' 1970-01-02 00:00 UTC, shifted to the machine's zone.
	''' </summary>
	Public Shared Function UnixTimeStampToDateTime(ByVal unixTimeStamp As Long) As DateTime
		' Unix timestamp is seconds past epoch
		Dim dtDateTime As DateTime = New DateTime(1970, 1, 1, 0, 0, 0, 0, System.DateTimeKind.Utc)
		dtDateTime = dtDateTime.AddSeconds(unixTimeStamp).ToLocalTime()

		Return dtDateTime
	End Function


	Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
		' File number 1 is reused for both files, so each must be closed before the next FileOpen.
		FileOpen(1, Application.StartupPath + "\hk.txt", OpenMode.Input)
		Input(1, txt_HKstock.Text)
		FileClose(1)

		FileOpen(1, Application.StartupPath + "\US.txt", OpenMode.Input)
		Input(1, txt_USstock.Text)
		FileClose(1)

		dgv_output.Columns.Add("Date", "Date")
		dgv_output.Columns.Add("S1", "S1")
		dgv_output.Columns.Add("S2", "S2")
		dgv_output.Columns.Add("S3", "S3")
		dgv_output.Columns.Add("S4", "S4")
		dgv_output.Columns.Add("S5", "S5")
		dgv_output.Columns.Add("S6", "S6")
		dgv_output.Columns.Add("S7", "S7")
		dgv_output.Columns.Add("S8", "S8")
		dgv_output.Columns.Add("S9", "S9")
		dgv_output.Columns.Add("S10", "S10")
		dgv_output.Columns.Add("S11", "S11")
		dgv_output.Columns.Add("S12", "S12")
		dgv_output.Columns.Add("S13", "S13")
		dgv_output.Columns.Add("S14", "S14")
		dgv_output.Columns.Add("S15", "S15")
		dgv_output.Columns.Add("S16", "S16")
		dgv_output.Columns.Add("S17", "S17")
		dgv_output.Columns.Add("S18", "S18")
		dgv_output.Columns.Add("S19", "S19")

		dgv_output.RowHeadersVisible = False
		dgv_output.SelectionMode = DataGridViewSelectionMode.FullRowSelect
	End Sub

	Private Async Sub btnGetPrices_Click(sender As Object, e As EventArgs) Handles btnGetPrices.Click
		' Splits on commas only; spaces around symbols are not trimmed and go to the query as
		' typed.
		DisplayResults(Await Yahoo.Symbols(txt_HKstock.Text.Split(",")).QueryAsync())
	End Sub

	Private Async Sub btnGetPricesUS_Click(sender As Object, e As EventArgs) Handles btnGetPricesUS.Click
		DisplayResultsUS(Await Yahoo.Symbols(txt_USstock.Text.Split(",")).QueryAsync())
	End Sub

	Private Sub DisplayResultsUS(securities As Object)
		' Add a blank line between each result.
		If (lstResults.Items.Count > 0) Then
			lstResults.Items.Add(String.Empty)
		End If
		Dim prices As List(Of Double) = New List(Of Double)
		Dim symbols As List(Of String) = New List(Of String)

		Dim SD_Symbol As String
		Dim SD_RegularMarketTime As String

		' Display the data returned
		For Each security As Security In securities.Values
			Dim sCurrency As String
			Dim sLongName As String
			Try
				sCurrency = security.Currency
			Catch
				sCurrency = "(unknown)"
			End Try


			Try
				sLongName = security.LongName
			Catch
				sLongName = "(unknown)"
			End Try

			Dim timeStamp = UnixTimeStampToDateTime(security.RegularMarketTime)

			lstResults.Items.Add(String.Format("{0} @ {1} {2} - {3} - {4}", security.Symbol, security.RegularMarketPrice, sCurrency, timeStamp, sLongName))
			SD_Symbol = security.Symbol
			SD_RegularMarketTime = timeStamp.ToString("yyyy-MM-dd")

			prices.Add(security.RegularMarketPrice)
			symbols.Add(SD_Symbol)

		Next


		dgv_output.Columns(0).HeaderText = "Date"
		' Only columns 1 to 3 get symbol headers while up to seven prices are placed below, so S4
		' to S7 keep whatever header they had before.
		If symbols.Count > 0 Then dgv_output.Columns(1).HeaderText = symbols.Item(0)
		If symbols.Count > 1 Then dgv_output.Columns(2).HeaderText = symbols.Item(1)
		If symbols.Count > 2 Then dgv_output.Columns(3).HeaderText = symbols.Item(2)

		Dim rowIndex As Integer

		rowIndex = dgv_output.Rows.Add(SD_RegularMarketTime, "", "", "", "")


		' Up to seven prices go into S1 to S7, in the order securities.Values returns them.
		If prices.Count > 0 Then dgv_output.Rows(rowIndex).Cells("S1").Value = prices.Item(0).ToString()
		If prices.Count > 1 Then dgv_output.Rows(rowIndex).Cells("S2").Value = prices.Item(1).ToString()
		If prices.Count > 2 Then dgv_output.Rows(rowIndex).Cells("S3").Value = prices.Item(2).ToString()
		If prices.Count > 3 Then dgv_output.Rows(rowIndex).Cells("S4").Value = prices.Item(3).ToString()
		If prices.Count > 4 Then dgv_output.Rows(rowIndex).Cells("S5").Value = prices.Item(4).ToString()
		If prices.Count > 5 Then dgv_output.Rows(rowIndex).Cells("S6").Value = prices.Item(5).ToString()
		If prices.Count > 6 Then dgv_output.Rows(rowIndex).Cells("S7").Value = prices.Item(6).ToString()

		lstResults.SelectedIndex = lstResults.Items.Count - 1

	End Sub

End Class
