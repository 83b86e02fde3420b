''' <summary>
''' The console programs' jobs, through their own classes against the test database.
''' </summary>
Public Class ConsoleJobsTests

    <Fact>
    Public Sub BusinessLogicDrawsTheNextOrderNumber()
        TestDatabase.Connect()
        ' Seeds one counter at 41 with prefix SO, an empty end text and a stamp from 2000, so the
        ' number drawn is LastNo + 1 = 42 joined as "SO" & 42 & "" = "SO42", and any newer stamp
        ' shows the draw saved it.
        TestDatabase.Mariadb(TestDatabase.Name, "INSERT INTO AutoNumber (AutoNumberCode, LastNo, StartText, EndText, LastUpdateStamp) VALUES ('OrderHead', 41, 'SO', '', '2000-01-01')")

        Dim logic As New ConsoleApplicationBusinessLogicClass.GetLastNumberAtAutoNumberTable
        logic._In_Code = "OrderHead"
        logic.myGridRun()
        Assert.Equal("SO42", logic._Out_LastAutoNumber)
        Assert.Equal(42, CInt(TestDatabase.Scalar("SELECT LastNo FROM AutoNumber")))
        Assert.True(CDate(TestDatabase.Scalar("SELECT LastUpdateStamp FROM AutoNumber")) > #1/1/2000#)

        ' A fresh instance reads the 42 just saved, so the next draw gives 43.
        logic = New ConsoleApplicationBusinessLogicClass.GetLastNumberAtAutoNumberTable
        logic._In_Code = "OrderHead"
        logic.myGridRun()
        Assert.Equal("SO43", logic._Out_LastAutoNumber)

        ' Another process saves the counter while this one waits to: it counts on from theirs.
        logic = New ConsoleApplicationBusinessLogicClass.GetLastNumberAtAutoNumberTable
        logic._In_Code = "OrderHead"
        ' The expected SO51 is 50 + 1, so the draw must read the counter after the other write,
        ' not the 43 it held before.
        Assert.True(TestDatabase.RunWhileChanged("UPDATE AutoNumber SET LastNo = 50", AddressOf logic.myGridRun))
        Assert.Equal("SO51", logic._Out_LastAutoNumber)

        logic = New ConsoleApplicationBusinessLogicClass.GetLastNumberAtAutoNumberTable
        logic._In_Code = "NoSuchCode"
        ' An unknown code fails with a plain Exception carrying this exact text rather than
        ' returning an empty number.
        Assert.Equal("Invalid AutoNumberCode", Assert.Throws(Of Exception)(Sub() logic.myGridRun()).Message)
    End Sub

End Class
