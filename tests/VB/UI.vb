''' <summary>
''' The windows under test run on the test's thread: their events arrive as posted messages, so a
''' test pumps them while it waits.
''' </summary>
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Module UI
    ''' <summary>Pumps window messages until the condition holds; fails after the timeout.</summary>
    Sub WaitFor(condition As Func(Of Boolean), Optional milliseconds As Integer = 10000)
        Dim deadline As DateTime = DateTime.Now.AddMilliseconds(milliseconds)
        Do Until condition()
            If DateTime.Now > deadline Then Assert.Fail("Timed out waiting")
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub
End Module
