Public Class Form1Tests

	Private Shared Function Shown() As Form1
		Dim form As New Form1()
		form.Show()
		Return form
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

End Class
