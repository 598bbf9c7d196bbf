''' <summary>
''' xunit's own Main, but for a pause before returning: the runner queues a watchdog that starts a
''' timer, and Mono aborts with SIGABRT when the process ends while that timer is being created.
''' </summary>
Friend Class EntryPoint
	Public Shared Function Main(args As String()) As Integer
		Dim code = Xunit.Runner.InProc.SystemConsole.ConsoleRunner.Run(args).GetAwaiter().GetResult()
		Threading.Thread.Sleep(200)
		Return code
	End Function
End Class
