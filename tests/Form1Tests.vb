Public Class Form1Tests

	Private Shared Function Shown() As Form1
		Dim form As New Form1()
		form.Show()
		Return form
	End Function

	Private Shared Sub UseQuotes(ParamArray lines As String())
		Dim path = IO.Path.GetTempFileName()
		IO.File.WriteAllLines(path, lines)
		' The variable is process-wide, so it stays set for later tests until another UseQuotes
		' replaces it.
		Environment.SetEnvironmentVariable("QUOTES_FILE", path)
	End Sub

	Private Shared Function Row(grid As DataGridView, index As Integer) As Object()
		Return grid.Rows(index).Cells.Cast(Of DataGridViewCell)().Select(Function(c) c.Value).ToArray()
	End Function

	Private Shared Function Headers(grid As DataGridView) As String()
		Return grid.Columns.Cast(Of DataGridViewColumn)().Select(Function(c) c.HeaderText).ToArray()
	End Function

	<Fact>
	Public Sub StartFillsBothBoxesAndSetsUpTheGrid()
		Using form = Shown()
			Assert.Equal("0700.HK,9988.HK,0005.HK", form.Controls("txt_HKstock").Text)
			Assert.Equal("GOOG,AAPL,9988.HK,MSFT,AMZN,TSLA,NVDA", form.Controls("txt_USstock").Text)
			Dim grid = CType(form.Controls("dgv_output"), DataGridView)
			Assert.Equal({"Date"}.Concat(Enumerable.Range(1, 19).Select(Function(i) "S" & i)),
						 grid.Columns.Cast(Of DataGridViewColumn)().Select(Function(c) c.Name))
			Assert.False(grid.RowHeadersVisible)
			Assert.Equal(DataGridViewSelectionMode.FullRowSelect, grid.SelectionMode)
		End Using
	End Sub

	<Fact>
	Public Sub GetHKPricesListsEachQuoteAndAddsADatedRowUnderTheLongNames()
		UseQuotes("0700.HK,512.5,HKD,1797235200,Tencent Holdings Limited", "0005.HK,98.25,,1797235200,")
		Dim time = DateTimeOffset.FromUnixTimeSeconds(1797235200).LocalDateTime
		Dim batch = {$"0700.HK @ 512.5 HKD - {time} - Tencent Holdings Limited", $"0005.HK @ 98.25 (unknown) - {time} - (unknown)"}
		Dim prices As Object() = {time.ToString("yyyy-MM-dd"), "512.5", "98.25"}
		Using form = Shown()
			form.Controls("txt_HKstock").Text = "0700.HK,0005.HK"
			Dim button = CType(form.Controls("btnGetPrices"), Button)
			button.PerformClick()
			button.PerformClick()

			Dim list = CType(form.Controls("lstResults"), ListBox)
			' Two clicks give two copies of the batch, split by one blank line: five items, so the
			' last is index 4, and it is the one selected.
			Assert.Equal(batch.Append("").Concat(batch), list.Items.Cast(Of String)())
			Assert.Equal(4, list.SelectedIndex)
			Dim grid = CType(form.Controls("dgv_output"), DataGridView)
			Assert.Equal({"Date", "Tencent Holdings Limited", "(unknown)", "S3"}, Headers(grid).Take(4))
			Assert.Equal(prices, Row(grid, 0).Take(3))
			Assert.Equal(prices, Row(grid, 1).Take(3))
		End Using
	End Sub

	<Fact>
	Public Sub GetPricesUSListsEachQuoteAndAddsADatedRowOfSevenPrices()
		Dim symbols = {"GOOG", "AAPL", "9988.HK", "MSFT", "AMZN", "TSLA", "NVDA"}
		' Symbol i gets price i+1 followed by .5, so MSFT (index 3) is 4.5 and NVDA (index 6) is
		' 7.5.
		UseQuotes(symbols.Select(Function(s, i) $"{s},{i + 1}.5,USD,1797022800,Name {s}").ToArray())
		Dim time = DateTimeOffset.FromUnixTimeSeconds(1797022800).LocalDateTime
		Using form = Shown()
			CType(form.Controls("btnGetPricesUS"), Button).PerformClick()

			Assert.Equal(symbols.Select(Function(s, i) $"{s} @ {i + 1}.5 USD - {time} - Name {s}"),
						 CType(form.Controls("lstResults"), ListBox).Items.Cast(Of String)())
			Dim grid = CType(form.Controls("dgv_output"), DataGridView)
			Assert.Equal({"Date", "GOOG", "AAPL", "9988.HK", "S4"}, Headers(grid).Take(5))
			Assert.Equal({time.ToString("yyyy-MM-dd"), "1.5", "2.5", "3.5", "4.5", "5.5", "6.5", "7.5"}, Row(grid, 0).Take(8))

			' Fewer than seven, and not the shipped symbols: the headers name them and the row takes their prices.
			form.Controls("txt_USstock").Text = "MSFT,NVDA"
			CType(form.Controls("btnGetPricesUS"), Button).PerformClick()
			' Seven items, a blank line and two more make ten, so the last item, the selected one,
			' is index 9.
			Assert.Equal(9, CType(form.Controls("lstResults"), ListBox).SelectedIndex)
			Assert.Equal({"Date", "MSFT", "NVDA"}, Headers(grid).Take(3))
			' With only two symbols asked for, the cell after their prices comes back empty.
			Assert.Equal({time.ToString("yyyy-MM-dd"), "4.5", "7.5", ""}, Row(grid, 1).Take(4))
		End Using
	End Sub

End Class
