''' <summary>MS SQL against the SQL Server stand-in of stubs/tds that tests/run.sh starts.</summary>
Public Class MsSqlTests

    Private Shared ReadOnly sServer As String = If(Environment.GetEnvironmentVariable("DBCONN_MSSQL_SERVER"), "127.0.0.1,14330")

    <Fact>
    Public Sub TestConnection_MsSql_OpensWithTheUsersPasswordOnly()
        Using form = FormDriver.Open()
            FormDriver.Fill(form, sServer, "bank", "dbconn", "dbconn-pw")
            Assert.Equal({": Connection Successfull"}, FormDriver.Answer(AddressOf form.btnTestConn.PerformClick))

            form.txtPassword.Text = "wrong"
            Assert.StartsWith("Error in Connection: Login failed for user 'dbconn'.", FormDriver.Answer(AddressOf form.btnTestConn.PerformClick).Single())
        End Using
    End Sub

    <Fact>
    Public Sub SaveInfo_MsSqlWithFailover_LoadsBack()
        Using form = FormDriver.Open()
            form.cmbProd.SelectedIndex = 25
            FormDriver.Fill(form, sServer, "bank", "dbconn", "dbconn-pw")
            form.chkFailOver.Checked = True
            form.txtFailOverServerName.Text = "127.0.0.1,14331"
            Assert.Equal({"DBConn: mpcbdbconn.txt file created successfuly"}, FormDriver.Answer(AddressOf form.btnSave.PerformClick))
            ' Only the tail is checked, so the keys before Application Name can change without
            ' failing this test.
            Assert.EndsWith(";Application Name=VSTLMPCB;FailOver Partner=127.0.0.1,14331", FormDriver.Decrypted("mpcbdbconn.txt"))

            ' Switching away and back makes the form reload from mpcbdbconn.txt, which must also
            ' restore the failover server and tick the failover box.
            form.cmbProd.SelectedIndex = 0
            form.cmbProd.SelectedIndex = 25
            Assert.Equal({sServer, "bank", "dbconn", "127.0.0.1,14331"}, {form.txtServerName.Text, form.txtDBName.Text, form.txtUserID.Text, form.txtFailOverServerName.Text})
            Assert.True(form.chkFailOver.Checked)
        End Using
    End Sub
End Class

''' <summary>Oracle through the client library stand-in of stubs/oci, which accepts DBCONN_OCI_LOGIN.</summary>
Public Class OracleTests

    ''' <summary>
    ''' The login is split on "/" and "@" into user, password and data source; for example "u/p@db"
    ''' gives {"u", "p", "db"}. If the variable is unset, Split is called on Nothing and every test
    ''' in the class fails.
    ''' </summary>
    Private Shared ReadOnly asLogin() As String = Environment.GetEnvironmentVariable("DBCONN_OCI_LOGIN").Split("/"c, "@"c)

    <Fact>
    Public Sub TestConnection_OraclePooled_OpensWithTheUsersPasswordOnly()
        Using form = FormDriver.Open()
            form.chkOracle.Checked = True
            ' For Oracle the data source goes in the server box and the database box stays empty.
            FormDriver.Fill(form, asLogin(2), "", asLogin(0), asLogin(1))
            Assert.Equal({": Connection Successfull"}, FormDriver.Answer(AddressOf form.btnTestConn.PerformClick))

            form.txtPassword.Text = "wrong"
            ' Unlike the MS SQL test, the whole text must match exactly, including the ORA-01017
            ' message.
            Assert.Equal({"Error in Connection: ORA-01017: invalid username/password; logon denied"}, FormDriver.Answer(AddressOf form.btnTestConn.PerformClick))
        End Using
    End Sub

    <Fact>
    Public Sub SaveInfo_Oracle_LoadsBack()
        Using form = FormDriver.Open()
            form.cmbProd.SelectedIndex = 4
            form.chkOracle.Checked = True
            FormDriver.Fill(form, asLogin(2), "", asLogin(0), asLogin(1))
            form.txtConnPool.Text = "40"
            form.txtMinPool.Text = "4"
            form.txtLifeTime.Text = "90"
            Assert.Equal({"DBConn: forexdbconn.txt file created successfuly"}, FormDriver.Answer(AddressOf form.btnSave.PerformClick))

            form.cmbProd.SelectedIndex = 0
            ' Pooling is turned off and the sizes are reset, so the checks pass only if reloading
            ' product 4 ticks pooling again and restores 40, 4 and 90 from forexdbconn.txt.
            form.chkPool.Checked = False
            form.txtConnPool.Text = "200"
            form.txtMinPool.Text = "0"
            form.txtLifeTime.Text = "240"
            form.cmbProd.SelectedIndex = 4
            Assert.Equal({asLogin(2), asLogin(0), "40", "4", "90"}, {form.txtServerName.Text, form.txtUserID.Text, form.txtConnPool.Text, form.txtMinPool.Text, form.txtLifeTime.Text})
            Assert.True(form.chkPool.Checked)
        End Using
    End Sub
End Class
