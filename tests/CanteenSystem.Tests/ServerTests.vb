''' <summary>Start Server / Stop Server through MainForm's top button, with the Node.js order server.</summary>
Public Class ServerTests
    ''' <summary>
    ''' Fetches the order server's page on port 4444. When nothing answers there, it throws a
    ''' WebException.
    ''' </summary>
    Private Shared Function Page() As String
        Return New Net.WebClient().DownloadString("http://127.0.0.1:4444/")
    End Function

    ''' <summary>
    ''' Passed to Answer as the ready condition, so the last box is answered only once the server
    ''' responds.
    ''' </summary>
    Private Shared Function Answers() As Boolean
        Try
            Page()
            Return True
        Catch ex As Net.WebException
            Return False
        End Try
    End Function

    <Fact>
    Sub StartServesTheMenuInTheOrderTabAndStopEndsIt()
        ' Rice in Meals is added so the page must list categories in file order, Meals before
        ' Drinks.
        Run(Meals, Tea().Replace("</Items>", Record("I2", "Rice", 30, "Meals", "c1") & "</Items>"),
            Sub()
                Dim browser = Main.orders.Controls("MyOrders")
                ' The loop runs twice, checking that the server can be started again after it was
                ' stopped.
                For Each attempt In {"first", "again"}
                    ' "No" answers the Node.js prompt. "OK" closes the running box, but only once
                    ' the page answers.
                    Dim shown = Answer(Sub() Main.ServerStatus.PerformClick(), {"No", "OK"}, AddressOf Answers)
                    Assert.Contains("Install Node.js to use this feature", shown)
                    Assert.Contains("Server is running", shown)
                    Assert.Contains("<h2>Meals</h2><p>Rice Cost: 30</p><h2>Drinks</h2><p>Tea Cost: 5</p>", Page())
                    Assert.Contains("<h2>Drinks</h2><p>Tea Cost: 5</p>", browser.Text)
                    Assert.Equal("Stop Server", Main.ServerStatus.Text)
                    Assert.Contains("Server has stopped", Answer(Sub() Main.ServerStatus.PerformClick(), {"OK"}))
                    Assert.False(Answers())
                    Assert.Contains("The Server is not Running", browser.Text)
                Next
            End Sub)
    End Sub
End Class
