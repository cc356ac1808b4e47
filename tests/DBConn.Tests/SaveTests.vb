''' <summary>
''' Drives the test and save buttons of frmDBConn end to end. FormDriver.Fill types the connection
''' details, and FormDriver.Answer clicks a button while dismissing every message box, returning
''' each box as "caption: message" so that the exact set and order of boxes can be asserted.
''' FormDriver.Decrypted reads a product file back through clsFunctions. The MySQL tests need a live
''' server at sMySqlHost, while the MS SQL tests use an address where they expect no server, so the
''' connection fails. Product files land in the per-test folder that Open creates, so existence
''' checks see only this test's output.
''' </summary>
Public Class SaveTests

    ''' <summary>Where the throwaway MariaDB server of tests/run.sh listens.</summary>
    Private Shared ReadOnly sMySqlHost As String = If(Environment.GetEnvironmentVariable("DBCONN_MYSQL_HOST"), "127.0.0.1")

    <Fact>
    Public Sub TestConnection_MySql_OpensWithTheUsersPasswordOnly()
        Using form = FormDriver.Open()
            form.chkMySQL.Checked = True
            FormDriver.Fill(form, sMySqlHost, "dbconn", "dbconn", "dbconn-pw")
            ' The success box has an empty caption. Comparing with a one-element array also proves
            ' that no other box appeared.
            Assert.Equal({": Connection Successfull"}, FormDriver.Answer(AddressOf form.btnTestConn.PerformClick))

            form.txtPassword.Text = "wrong"
            ' Single fails the test if a wrong password shows no box or more than one.
            Dim sShown = FormDriver.Answer(AddressOf form.btnTestConn.PerformClick).Single()
            Assert.StartsWith("Error in Connection: ", sShown)
            Assert.Contains("Access denied for user 'dbconn'", sShown)
        End Using
    End Sub

    <Fact>
    Public Sub SaveInfo_MySql_WritesTheProductFileEncryptedAndItLoadsBack()
        Using form = FormDriver.Open()
            ' Index 27 is the product whose file is dorbereldbconnconn.txt, as the success message
            ' names it.
            form.cmbProd.SelectedIndex = 27
            form.chkMySQL.Checked = True
            FormDriver.Fill(form, sMySqlHost, "dbconn", "dbconn", "dbconn-pw")
            Assert.Equal({"DBConn: dorbereldbconnconn.txt file created successfuly"}, FormDriver.Answer(AddressOf form.btnSave.PerformClick))

            ' The saved text has a space after "Password=" and is compared exactly, so any change
            ' to the form's string layout breaks this test. The file on disk must differ from the
            ' UTF-16 bytes of this text yet decrypt back to it.
            Dim sSaved = "Server=" & sMySqlHost & ";User ID=dbconn;Password= dbconn-pw;database=dbconn"
            Assert.NotEqual(Text.Encoding.Unicode.GetBytes(sSaved), IO.File.ReadAllBytes("dorbereldbconnconn.txt"))
            Assert.Equal(sSaved, FormDriver.Decrypted("dorbereldbconnconn.txt"))

            ' Moving to product 4 and back to 27 makes the form reload server, database and user
            ' from the file just written.
            form.cmbProd.SelectedIndex = 4
            form.txtDBName.Text = "dbconn"
            form.cmbProd.SelectedIndex = 27
            Assert.Equal({sMySqlHost, "dbconn", "dbconn"}, {form.txtServerName.Text, form.txtDBName.Text, form.txtUserID.Text})
        End Using
    End Sub

    <Fact>
    Public Sub Load_ChoosingTheProductAgainFillsTheBoxesFromItsFile()
        Using form = FormDriver.Open()
            FormDriver.Fill(form, "127.0.0.1,1", "bank", "teller", "")
            form.txtConnPool.Text = "50"
            form.txtMinPool.Text = "5"
            form.txtConnTimeOut.Text = "3"
            form.txtLifeTime.Text = "60"
            ' Answering Yes to the failed-connection prompt still writes cbsdbconn.txt, the
            ' starting product's file, and both boxes must appear in this order.
            Assert.Equal({"SQL Connection: Connection Failed, Still want to create the file", "DBConn: cbsdbconn.txt file created successfuly"},
                         FormDriver.Answer(AddressOf form.btnSave.PerformClick, DialogResult.Yes))

            form.cmbProd.SelectedIndex = 4
            ' Product 4 has no file in this fresh folder, so its boxes come up empty. The pool
            ' boxes are then reset by hand, so the final check passes only if choosing product 0
            ' restores 50, 5, 3 and 60 from its file.
            Assert.Equal({"", "", ""}, {form.txtServerName.Text, form.txtDBName.Text, form.txtUserID.Text})
            form.txtConnPool.Text = "200"
            form.txtMinPool.Text = "0"
            form.txtConnTimeOut.Text = "15"
            form.txtLifeTime.Text = "240"

            form.cmbProd.SelectedIndex = 0
            Assert.Equal({"127.0.0.1,1", "bank", "teller", "50", "5", "3", "60"},
                         {form.txtServerName.Text, form.txtDBName.Text, form.txtUserID.Text, form.txtConnPool.Text, form.txtMinPool.Text, form.txtConnTimeOut.Text, form.txtLifeTime.Text})
        End Using
    End Sub

    <Fact>
    Public Sub SaveInfo_AfterAFailedConnection_NoWritesNothing()
        Using form = FormDriver.Open()
            form.txtServerName.Text = "127.0.0.1,1"
            ' Answering No ends the save before any file is written.
            Assert.Equal({"SQL Connection: Connection Failed, Still want to create the file"}, FormDriver.Answer(AddressOf form.btnSave.PerformClick, DialogResult.No))
            Assert.False(IO.File.Exists("cbsdbconn.txt"))
        End Using
    End Sub

    <Fact>
    Public Sub Limits_StopTestAndSaveBeforeAnythingOpens()
        Using form = FormDriver.Open()
            form.txtServerName.Text = "127.0.0.1,1"
            ' Each row breaks one limit: a max of zero, a min of 11 above a max of 10, or a
            ' timeout of zero. Both buttons must show that single message, so validation runs
            ' before any connection attempt, since otherwise the unreachable server would add
            ' another box.
            Dim limits As (Max As String, Min As String, TimeOut As String, Message As String)() = {
                ("0", "0", "15", ": Max Connection Pool can not be zero"),
                ("10", "11", "15", ": Minimum Pool cannot be greater than Max Connection Pool"),
                ("10", "0", "0", ": Connection TimeOut cannot be zero")}
            For Each limit In limits
                form.txtConnPool.Text = limit.Max
                form.txtMinPool.Text = limit.Min
                form.txtConnTimeOut.Text = limit.TimeOut
                Assert.Equal({limit.Message}, FormDriver.Answer(AddressOf form.btnTestConn.PerformClick))
                Assert.Equal({limit.Message}, FormDriver.Answer(AddressOf form.btnSave.PerformClick))
            Next
            Assert.False(IO.File.Exists("cbsdbconn.txt"))

            form.txtConnPool.Text = "10"
            form.txtConnTimeOut.Text = "15"
            ' Max and timeout are set back to valid values so that only the negative lifetime is
            ' reported; min stays "0" from the last row.
            form.txtLifeTime.Text = "-1"
            Assert.Equal({": Connection LifeTime cannot be negative"}, FormDriver.Answer(AddressOf form.btnTestConn.PerformClick))
        End Using
    End Sub
End Class
