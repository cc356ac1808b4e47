''' <summary>
''' Drives frmDBConn through FormDriver.Open and checks its starting state and how changing one box
''' changes the others. Each test opens a new form in its own fresh temporary working folder. It
''' sets Checked or Text in code, which raises the same change events a click or typing would, and
''' then asserts Checked and Enabled on the affected controls. The second test depends on its order:
''' each step starts from the state the step before it left. For example, Oracle is unchecked again
''' before MySQL is tried.
''' </summary>
Public Class BoxTests

    <Fact>
    Public Sub Start_SelectsCoreBankingWithMsSqlAndPoolDefaults()
        Using form = FormDriver.Open()
            Assert.Equal("Data Base Connection Utility", form.Text)
            Assert.Equal("Core Banking", form.cmbProd.Text)
            Assert.True(form.chkSQL.Checked)
            Assert.True(form.chkPool.Checked)
            Assert.Equal({"200", "0", "15", "240"}, {form.txtConnPool.Text, form.txtMinPool.Text, form.txtConnTimeOut.Text, form.txtLifeTime.Text})
        End Using
    End Sub

    <Fact>
    Public Sub ProviderAndOptionBoxes_KeepOneProviderAndEnableTheirFields()
        Using form = FormDriver.Open()
            form.chkOracle.Checked = True
            Assert.False(form.chkSQL.Checked Or form.chkMySQL.Checked)
            ' With Oracle chosen, integrated security, failover, database name and timeout are all
            ' disabled, and the next step shows that unchecking Oracle enables each of them again.
            Assert.All({form.chkIntegrated, form.chkFailOver, form.txtFailOverServerName, form.txtDBName, form.txtConnTimeOut}, Sub(c As Control) Assert.False(c.Enabled))

            form.chkOracle.Checked = False
            Assert.All({form.chkIntegrated, form.chkFailOver, form.txtFailOverServerName, form.txtDBName, form.txtConnTimeOut}, Sub(c As Control) Assert.True(c.Enabled))

            form.chkMySQL.Checked = True
            Assert.False(form.chkSQL.Checked Or form.chkOracle.Checked)
            ' Integrated security is open to SQL Server only: MySQL disables it, and checking SQL
            ' again enables it.
            Assert.False(form.chkIntegrated.Enabled)

            form.chkSQL.Checked = True
            Assert.False(form.chkMySQL.Checked Or form.chkOracle.Checked)
            Assert.True(form.chkIntegrated.Enabled)

            form.chkIntegrated.Checked = True
            Assert.False(form.txtUserID.Enabled Or form.txtPassword.Enabled)
            form.chkIntegrated.Checked = False
            Assert.True(form.txtUserID.Enabled And form.txtPassword.Enabled)

            form.chkPool.Checked = False
            ' Unchecking pooling disables all three pool boxes, and checking it enables them
            ' together.
            Assert.False(form.txtMinPool.Enabled Or form.txtConnPool.Enabled Or form.txtLifeTime.Enabled)
            form.chkPool.Checked = True
            Assert.True(form.txtMinPool.Enabled And form.txtConnPool.Enabled And form.txtLifeTime.Enabled)
        End Using
    End Sub
End Class
