' Lets a user pick a product in cmbProd, choose Oracle, SQL Server or MySQL through three check
' boxes, and enter server, database, login and pooling values for it. GetConnString turns the
' controls into a connection string, and both buttons validate the numeric boxes and then open a
' DbConnection of the checked provider with that string. Saving writes the string as UTF-16 bytes
' to a per-product file in the current directory and hands that file to clsFunctions.EncryptFile.
' Selecting a product runs the reverse: DecryptFile into a temp file, then the key=value pairs are
' parsed back into the controls. GetProductFileName both names the file and sets the
' sApplicationName field that GetConnString writes into SQL Server strings, so that field holds
' the value for the product selected most recently.
Imports System.Data.Common
Imports MySql.Data.MySqlClient

Public Class frmDBConn

    ''' <summary>
    ''' Read only by GetConnString for the SQL Server branches; every branch of GetProductFileName
    ''' overwrites it, so this initial value only counts before any product has been selected.
    ''' </summary>
    Private sApplicationName As String = "iCBSNet"
    
    ''' <summary>
    ''' Checks the numeric boxes, builds the string, opens a connection of the checked provider and
    ''' reports success or the exception text; the Finally block closes the connection in every
    ''' outcome.
    ''' </summary>
    Private Sub btnTestConn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTestConn.Click

        'testing the connection string
        Dim MyCon As DbConnection
        Dim sConString As String
        Dim iLifeTime, iConnTimeOut, iConnPool, iMinPoolSize As Integer


        Try
            ' With no product selected there is nothing to test, so the handler exits without a
            ' message.
            If cmbProd.SelectedIndex = -1 Then
                Exit Sub
            End If

            ' Val reads only a leading number and gives 0 when there is none, so "" or "abc"
            ' become 0 and "25x" becomes 25; the Double result is rounded into the Integer.
            iConnPool = Val(txtConnPool.Text)
            iMinPoolSize = Val(txtMinPool.Text)

            iConnTimeOut = Val(txtConnTimeOut.Text)
            iLifeTime = Val(txtLifeTime.Text)


            ' These checks run even when pooling is unchecked and the pool boxes are disabled, so
            ' those boxes must still hold acceptable values.
            If iConnPool = 0 Then
                MessageBox.Show("Max Connection Pool can not be zero")
                Exit Sub
            End If

            ' For example Min 10 with Max 5 is refused, while equal values such as 5 and 5 pass.
            If iMinPoolSize > iConnPool Then
                MessageBox.Show("Minimum Pool cannot be greater than Max Connection Pool")
                Exit Sub
            End If


            ' Any value below 1 is refused, negatives included; the timeout is checked even for
            ' Oracle, whose string never contains it.
            If iConnTimeOut < 1 Then
                MessageBox.Show("Connection TimeOut cannot be zero")
                Exit Sub
            End If

            If iLifeTime < 0 Then
                MessageBox.Show("Connection LifeTime cannot be negative")
                Exit Sub
            End If

            sConString = GetConnString()

            ' The check-box handlers uncheck the other two whenever one is checked, so at most one
            ' of these branches applies.
            If chkOracle.Checked = True Then
                MyCon = New System.Data.OracleClient.OracleConnection
            ElseIf chkSQL.Checked = True Then
                MyCon = New System.Data.SqlClient.SqlConnection
            ElseIf chkMySQL.Checked = True Then
                MyCon = New MySqlConnection

            End If

            ' The string must be set before Open; a wrong server, database or login makes Open
            ' throw, and the Catch shows that exception's message.
            MyCon.ConnectionString = sConString
            MyCon.Open()

            MessageBox.Show("Connection Successfull")


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in Connection")
        Finally
            ' Only an open connection is closed; MyCon is Nothing when an exception came before it
            ' was created.
            If Not (MyCon Is Nothing) AndAlso (MyCon.State = ConnectionState.Open) Then
                MyCon.Close()
            End If
            MyCon = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' In the SQL Server branch of GetConnString integrated security replaces the User ID and
    ''' Password keys, so these boxes are disabled while it is checked.
    ''' </summary>
    Private Sub chkIntegrated_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIntegrated.CheckedChanged

        If chkIntegrated.Checked = True Then
            txtUserID.Enabled = False
            txtPassword.Enabled = False
        Else
            txtUserID.Enabled = True
            txtPassword.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' This only moves focus back to the combo while nothing is selected; e.Cancel is left unset,
    ''' so validation still succeeds.
    ''' </summary>
    Private Sub cmbProd_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbProd.Validating

        If cmbProd.SelectedIndex = -1 Then
            cmbProd.Focus()
        End If

    End Sub


    Private Sub frmDBConn_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ' Changing the index raises SelectedIndexChanged, which loads the saved file for the first
        ' product if that file exists.
        cmbProd.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Uses the same checks as the test button apart from lifetime, then tries a connection, and if
    ''' that fails lets the user decide whether to write the file anyway. The file holds exactly the
    ''' string from GetConnString.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        Dim MyCon As DbConnection
        Dim bSaveFile As Boolean
        Dim iLifeTime, iConnTimeOut, iConnPool, iMinPoolSize As Integer
        Dim objFn As Solroza.General.clsFunctions

        Try
            If cmbProd.SelectedIndex = -1 Then
                Exit Sub
            End If

            iConnPool = Val(txtConnPool.Text)
            iMinPoolSize = Val(txtMinPool.Text)

            iConnTimeOut = Val(txtConnTimeOut.Text)

            If iConnPool = 0 Then
                MessageBox.Show("Max Connection Pool can not be zero")
                Exit Sub
            End If

            If iMinPoolSize > iConnPool Then
                MessageBox.Show("Minimum Pool cannot be greater than Max Connection Pool")
                Exit Sub
            End If


            If iConnTimeOut < 1 Then
                MessageBox.Show("Connection TimeOut cannot be zero")
                Exit Sub
            End If

            Dim sConString As String
            Dim dlgResult As DialogResult
            Dim sFileContents() As Byte
            Dim sFileName As String
            Dim sShortFileName As String

            ' This runs before GetProductFileName below, so the Application Name in the string
            ' comes from the earlier product selection, which is normally this same product.
            sConString = GetConnString()

            If chkOracle.Checked = True Then
                MyCon = New System.Data.OracleClient.OracleConnection
            ElseIf chkSQL.Checked = True Then
                MyCon = New SqlClient.SqlConnection
            ElseIf chkMySQL.Checked = True Then
                MyCon = New MySqlConnection
            End If

            MyCon.ConnectionString = sConString

            ' This inner Try separates a failed Open, which asks the user, from other errors,
            ' which reach the outer Catch and skip saving.
            Try
                bSaveFile = True
                MyCon.Open()
            Catch ex As Exception
                dlgResult = MessageBox.Show("Connection Failed, Still want to create the file", "SQL Connection", MessageBoxButtons.YesNo)

                If dlgResult = DialogResult.No Then
                    bSaveFile = False
                Else
                    bSaveFile = True
                End If
            Finally
                MyCon.Close()
            End Try

            If bSaveFile = True Then
                ' Encoding.Unicode is UTF-16 little-endian and GetBytes adds no byte-order mark;
                ' the load path decodes with the same encoding, so the two must stay matched.
                sFileContents = System.Text.Encoding.Unicode.GetBytes(sConString)
                sFileName = GetProductFileName(cmbProd.SelectedIndex)
                sShortFileName = sFileName
                ' The path is built from the process's current directory; the load path builds it
                ' the same way, so both depend on the same working directory.
                sFileName = My.Computer.FileSystem.CurrentDirectory() & "\" & sFileName
                ' The False argument replaces any file this product already has instead of
                ' appending to it.
                My.Computer.FileSystem.WriteAllBytes(sFileName, sFileContents, False)

                'encrypt the file
                objFn = New Solroza.General.clsFunctions
                ' EncryptFile receives the path just written; the load path reads files only
                ' through DecryptFile, so it expects files produced by this step.
                objFn.EncryptFile(sFileName)

                MessageBox.Show(sShortFileName + " file created successfuly", "DBConn", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in Connection")
        Finally
            If (Not IsNothing(MyCon)) AndAlso (MyCon.State = ConnectionState.Open) Then
                MyCon.Close()
            End If
            MyCon = Nothing
            objFn = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' After the form closes, End ends the whole application, not just this form.
    ''' </summary>
    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click

        Me.Close()
        End

    End Sub

    ''' <summary>
    ''' Clears the login fields, then, if the product's file exists, decrypts it into a temp file,
    ''' decodes it as UTF-16 and copies each recognised key back into its control. The pool, timeout
    ''' and lifetime boxes and the provider check boxes are not reset, so they keep their earlier
    ''' values when the file has no matching key.
    ''' </summary>
    Private Sub cmbProd_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbProd.SelectedIndexChanged
        Dim sFileNm, sFileContents, sTmpFileName As String
        Dim sConnString() As String, I As Short
        Dim sRem As String
        Dim objFn As Solroza.General.clsFunctions

        Try

            ' Any decryption or parse failure is shown by the inner Catch. The form then keeps
            ' whatever fields were filled before the error.
            Try

                If cmbProd.SelectedIndex = -1 Then
                    Exit Sub
                End If


                ' GetProductFileName also sets sApplicationName here, which GetConnString later
                ' uses.
                sFileNm = GetProductFileName(cmbProd.SelectedIndex)  'get the filename from the produt code
                txtServerName.Text = ""
                txtDBName.Text = ""
                txtUserID.Text = ""
                txtPassword.Text = ""
                chkIntegrated.Checked = False
                chkFailOver.Checked = False
                txtFailOverServerName.Text = ""


                'check whether the file exists
                sFileNm = My.Computer.FileSystem.CurrentDirectory() & "\" & sFileNm
                ' With no saved file the form keeps the fields just cleared.
                If My.Computer.FileSystem.FileExists(sFileNm) = False Then
                    Exit Sub
                End If

                'decrypt the file
                sTmpFileName = My.Computer.FileSystem.GetTempFileName
                objFn = New Solroza.General.clsFunctions
                ' DecryptFile writes its output to the temp path; that file is read once and then
                ' deleted below.
                objFn.DecryptFile(sFileNm, sTmpFileName)
                objFn = Nothing

                sFileContents = System.Text.Encoding.Unicode.GetString(My.Computer.FileSystem.ReadAllBytes(sTmpFileName))
                My.Computer.FileSystem.DeleteFile(sTmpFileName)


                ' An empty or whitespace-only file leaves the cleared fields unchanged.
                If sFileContents.Trim = "" Then
                    Exit Sub
                End If

                ' Splitting on ";" turns the doubled ";;" in integrated strings into an empty
                ' piece that matches no key; a value that itself contains ";" ends up split across
                ' two pieces.
                sConnString = sFileContents.Split(";")
                For I = 0 To sConnString.GetUpperBound(0)
                    ' Every test compares an exact, case-sensitive prefix, and the length guard
                    ' stops Substring from throwing on shorter pieces: "Server=" is 7 characters,
                    ' so "Server=db1" gives "db1". These prefixes must match the keys
                    ' GetConnString writes.
                    If sConnString(I).Length > 6 AndAlso sConnString(I).Substring(0, 7) = "Server=" Then
                        txtServerName.Text = sConnString(I).Substring(7)
                    End If
                    If sConnString(I).Length > 8 AndAlso sConnString(I).Substring(0, 9) = "database=" Then
                        txtDBName.Text = sConnString(I).Substring(9)
                    End If
                    ' Oracle strings name the server with "Data Source=", so it fills the same
                    ' server box.
                    If sConnString(I).Length > 11 AndAlso sConnString(I).Substring(0, 12) = "Data Source=" Then
                        txtServerName.Text = sConnString(I).Substring(12)
                    End If

                    ' No test matches "Password=", so the password box stays empty after loading
                    ' and has to be typed again before saving.
                    If sConnString(I).Length > 7 AndAlso sConnString(I).Substring(0, 8) = "User ID=" Then
                        txtUserID.Text = sConnString(I).Substring(8)
                    End If
                    If sConnString(I).Length > 19 AndAlso sConnString(I).Substring(0, 20) = "Integrated Security=" Then
                        ' CBool turns "True" into True; text it cannot convert throws, the inner
                        ' Catch shows the message, and later pieces are not parsed.
                        chkIntegrated.Checked = CBool(sConnString(I).Substring(20))
                    End If
                    If sConnString(I).Length > 16 AndAlso sConnString(I).Substring(0, 17) = "FailOver Partner=" Then
                        chkFailOver.Checked = True
                        txtFailOverServerName.Text = sConnString(I).Substring(17)
                    End If
                    ' "Max Pool Size=" is 14 characters and Length > 14 demands at least one value
                    ' character, e.g. "Max Pool Size=100" gives "100".
                    If sConnString(I).Length > 14 AndAlso sConnString(I).Substring(0, 14) = "Max Pool Size=" Then
                        txtConnPool.Text = sConnString(I).Substring(14)
                    End If
                    If sConnString(I).Length > 14 AndAlso sConnString(I).Substring(0, 14) = "Min Pool Size=" Then
                        txtMinPool.Text = sConnString(I).Substring(14)
                    End If

                    ' The prefix is 19 characters and must match the capital O in "TimeOut" that
                    ' GetConnString writes.
                    If sConnString(I).Length > 19 AndAlso sConnString(I).Substring(0, 19) = "Connection TimeOut=" Then
                        txtConnTimeOut.Text = sConnString(I).Substring(19)
                    End If
                    ' "Connection Lifetime=" is 20 characters; the value text is copied as it
                    ' stands.
                    If sConnString(I).Length > 20 AndAlso sConnString(I).Substring(0, 20) = "Connection Lifetime=" Then
                        txtLifeTime.Text = sConnString(I).Substring(20)
                    End If

                    If sConnString(I).Length > 7 AndAlso sConnString(I).Substring(0, 8) = "Pooling=" Then
                        sRem = sConnString(I).Substring(8)
                        ' Anything other than TRUE, ignoring case and spaces, unchecks pooling,
                        ' and chkPool_CheckedChanged then disables the pool boxes.
                        If sRem.Trim.ToUpper = "TRUE" Then
                            chkPool.Checked = True
                        Else
                            chkPool.Checked = False
                        End If
                    End If
                Next

            Catch ex As Exception
                MessageBox.Show(ex.Message, "DBConn")
            End Try

        Finally
            objFn = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Maps the combo index to a file name and sets sApplicationName in the same step, so the Case
    ''' numbers have to follow the item order in cmbProd.
    ''' </summary>
    Private Function GetProductFileName(ByVal iProductCode As Int16) As String
        Dim sFileNm As String = "dbconn.txt"
        Try
            ' The Int16 parameter receives SelectedIndex, an Integer, through an implicit
            ' narrowing conversion.
            Select Case iProductCode
                Case 0  'core banking
                    sFileNm = "cbsdbconn.txt"
                    sApplicationName = "iCBSNET"
                Case 1  'core banking sign
                    sFileNm = "cbsdbconnsign.txt"
                    sApplicationName = "iCBSNET"
                Case 2
                    sFileNm = "cbsdbconnreport.txt"
                    sApplicationName = "iCBSNET"
                Case 3
                    sFileNm = "cbsdbconnmobile.txt"
                    sApplicationName = "iCBSNET"
                Case 4  'forex
                    sFileNm = "forexdbconn.txt"
                    sApplicationName = "iCBSNET"
                Case 5  'fa ms
                    sFileNm = "famsdbconn.txt"
                    sApplicationName = "iCBSNET"
                Case 6   'treasury
                    sFileNm = "treasurydbconn.txt"
                    sApplicationName = "iCBSNET"
                Case 7  'management
                    sFileNm = "MISdbconn.txt"
                    sApplicationName = "iCBSNET"
                Case 8  'cbs client
                    sFileNm = "cbsbrclientdbconn.txt"
                    sApplicationName = "iCBSNET"
                Case 9   'attendance
                    sFileNm = "attendancedbconn.txt"
                    sApplicationName = "iCBSNET"
                Case 10  'hr 
                    sFileNm = "hrsuitedbconn.txt"
                    sApplicationName = "iCBSNET"
                Case 11  'admin
                    sFileNm = "adminsuitedbconn.txt"
                    sApplicationName = "iCBSNET"
                Case 12  'UMS
                    sFileNm = "umsdbconn.txt"
                    sApplicationName = "iCBSNET"
                Case 13   'Hospital Management System
                    sFileNm = "hmsdbconn.txt"
                    sApplicationName = "iCBSNET"
                Case 14   'Credit Appriassal System
                    sFileNm = "camsdbconn.txt"
                    sApplicationName = "iCBSNET"
                Case 15   'Suit Filed System
                    sFileNm = "sfsdbconn.txt"
                    sApplicationName = "iCBSNET"
                Case 16   'Legal Process System
                    sFileNm = "lpsdbconn.txt"
                    sApplicationName = "iCBSNET"
                Case 17   'Judgement Retrieval System
                    sFileNm = "jrsdbconn.txt"
                    sApplicationName = "iCBSNET"
                Case 18   'E procurement
                    sFileNm = "eprocdbconn.txt"
                    sApplicationName = "iCBSNET"
                Case 19   'APMC
                    sFileNm = "apmcdbconn.txt"
                    sApplicationName = "iCBSNET"
                Case 20   'Shares
                    sFileNm = "sharesdbconn.txt"
                    sApplicationName = "iCBSNET"
                Case 21   'LMS
                    sFileNm = "lmsdbconn.txt"
                    sApplicationName = "iCBSNET"
                Case 22 'fas
                    sFileNm = "fasdbconn.txt"
                    sApplicationName = "iCBSNET"
                Case 23   'erp
                    sFileNm = "erpdbconn.txt"
                    sApplicationName = "iCBSNET"
                Case 24   'international fas
                    sFileNm = "ifasdbconn.txt"
                    sApplicationName = "iCBSNET"
                Case 25   'valvibex erp
                    sFileNm = "mpcbdbconn.txt"
                    sApplicationName = "VSTLMPCB"
                Case 26     'lanvovex dorberel
                    sFileNm = "vstlbsnlconn.txt"
                    sApplicationName = "VSTLBSNL"
                Case 27      'dorberel distributor
                    ' The file name depends on the typed database name. For example, "north" gives
                    ' "dorberelnorthconn.txt" and an empty box gives "dorberelconn.txt".
                    sFileNm = "dorberel" & txtDBName.Text.Trim & "conn.txt"
                    ' For example "north" in the database box gives "dorberelnorthconn.txt", so
                    ' this file name changes as the user types.
                    sApplicationName = "VSTLBSNL"
                Case 28     'DORBEREL E-PIN Upload
                    sFileNm = "bsnlepinuploadconn.txt"
                    sApplicationName = "VSTLBSNL"
                Case 29     'CDV
                    sFileNm = "HDVDBConn.txt"
                    sApplicationName = "VSTLCDV"
                Case 30     'Key Checking
                    sFileNm = "KeyCheckDBConn.txt"
                    sApplicationName = "KEYCHECKING"
                Case 31 'FI Data Entry Software(BranchLessBanking)
                    sFileNm = "BranchLessBanking.txt"
                    sApplicationName = "FININCL"
                Case 32 'FI
                    sFileNm = "FIDBConn.txt"
                    sApplicationName = "FININCL"
                Case 33 'FI Card Management
                    sFileNm = "FICardDBConn.txt"
                    sApplicationName = "FININCL"
                Case 34 'Middleware
                    sFileNm = "MiddlewareDBConn.txt"
                    sApplicationName = "FININCL"
                Case 35 'Net Club
                    sFileNm = "netclubDBConn.txt"
                    sApplicationName = "NETCLUB"
                Case 36 'Delivery Channel Middleware
                    sFileNm = "cbsmwDBConn.txt"
                    sApplicationName = "MWDC"
                Case 37 'Desision Suport System - Pension Application
                    sFileNm = "pensionDBConn.txt"
                    sApplicationName = "PENSION"
                Case 38 'Provident Fund
                    sFileNm = "pfDBConn.txt"
                    sApplicationName = "PROFUND"
                Case 39 'Content Management
                    sFileNm = "icmDBConn.txt"
                    sApplicationName = "CONMGMT"
                ' Indexes above 39 keep the default "dbconn.txt" set at the top.
                Case Else
                    sApplicationName = "iCBSNET"
            End Select
        Catch ex As Exception
            ' An empty name would make callers build a path that is just the directory plus "\".
            sFileNm = ""
        End Try

        Return sFileNm

    End Function

    ''' <summary>
    ''' The Oracle string uses no database, failover, integrated-security or timeout keys, so their
    ''' controls are disabled; unchecking Oracle enables them all again whichever provider follows.
    ''' </summary>
    Private Sub chkOracle_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkOracle.CheckedChanged

        If chkOracle.Checked = True Then
            chkIntegrated.Enabled = False
            chkFailOver.Enabled = False
            txtFailOverServerName.Enabled = False
            txtDBName.Enabled = False

            'Disable Connection Timeout
            txtConnTimeOut.Enabled = False
            ' Each uncheck that changes a value raises that box's handler, whose Else branch sets
            ' chkIntegrated.Enabled, so the final enabled state depends on which box was checked
            ' before.
            chkSQL.Checked = False
            chkMySQL.Checked = False

        Else
            chkIntegrated.Enabled = True
            chkFailOver.Enabled = True
            txtFailOverServerName.Enabled = True
            txtDBName.Enabled = True

            'Enable Connection Time Out
            txtConnTimeOut.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Builds the string for the checked provider and returns "" when none is checked. Pool and
    ''' timeout values go through Val, so " 050" is written as "50", while the lifetime box is
    ''' written as typed, only trimmed.
    ''' </summary>
    Private Function GetConnString() As String
        'building the connection string
        Dim sConString As String = ""
        Dim iConnPool, iMinPoolSize, iConnTimeOut As Integer


        Try

            iConnPool = Val(txtConnPool.Text)
            iMinPoolSize = Val(txtMinPool.Text)
            iConnTimeOut = Val(txtConnTimeOut.Text)


            If chkOracle.Checked Then
                ' The Oracle string contains no database, timeout or Application Name keys.
                sConString = "Data Source=" + txtServerName.Text.Trim + ";User ID=" + txtUserID.Text.Trim + ";Password= " + txtPassword.Text.Trim + ";Unicode=True"

                If chkPool.Checked = True Then
                    sConString = sConString + ";Pooling=True;Max Pool Size=" + iConnPool.ToString.Trim + ";Min Pool Size=" + iMinPoolSize.ToString.Trim() + ";Connection Lifetime=" + txtLifeTime.Text.Trim
                Else
                    sConString = sConString + ";Pooling=false"
                End If

            ElseIf chkSQL.Checked Then
                If chkIntegrated.Checked Then
                    ' Integrated security sends no User ID or Password keys, whatever the boxes
                    ' contain.
                    sConString = "Server=" + txtServerName.Text.Trim + ";database=" + txtDBName.Text.Trim + ";Integrated Security=True;;Connection TimeOut=" + iConnTimeOut.ToString.Trim

                    If chkPool.Checked = True Then
                        sConString = sConString + ";Pooling=True;Max Pool Size=" + iConnPool.ToString.Trim + ";Min Pool Size=" + iMinPoolSize.ToString.Trim() + ";Connection Lifetime=" + txtLifeTime.Text.Trim
                    Else
                        sConString = sConString + ";Pooling=false"
                    End If
                Else
                    ' For example server "db1", database "core", user "app", password "pw" and
                    ' timeout 30 give "Server=db1;database=core;User ID=app;Password=pw;Connection
                    ' TimeOut=30", followed by the pooling keys and the Application Name.
                    sConString = "Server=" + txtServerName.Text.Trim + ";database=" + txtDBName.Text.Trim + ";User ID=" + txtUserID.Text.Trim + ";Password=" + txtPassword.Text.Trim + ";Connection TimeOut=" + iConnTimeOut.ToString.Trim

                    If chkPool.Checked = True Then
                        sConString = sConString + ";Pooling=True;Max Pool Size=" + iConnPool.ToString.Trim + ";Min Pool Size=" + iMinPoolSize.ToString.Trim + ";Connection Lifetime=" + txtLifeTime.Text.Trim
                    Else
                        sConString = sConString + ";Pooling=false"
                    End If

                End If

                ' Both SQL Server branches get the Application Name from the field that
                ' GetProductFileName set last.
                sConString = sConString + ";Application Name=" + sApplicationName

                'If failover option is selected, add to the connection string
                If chkFailOver.Checked = True AndAlso txtFailOverServerName.Text.Trim <> "" Then
                    ' The partner is added only when the box is checked and the name is not blank,
                    ' and unlike the other values it is not trimmed.
                    sConString = sConString + ";FailOver Partner=" + txtFailOverServerName.Text
                End If

            ElseIf chkMySQL.Checked Then
                ' The MySQL string has no pooling, timeout or lifetime keys, although the handlers
                ' still check those boxes.
                sConString = "Server=" + txtServerName.Text.Trim + ";User ID=" + txtUserID.Text.Trim + ";Password= " + txtPassword.Text.Trim + ";database=" + txtDBName.Text.Trim
            End If


        Catch ex As Exception
            Throw ex
        End Try

        Return sConString

    End Function

    ''' <summary>
    ''' The pool, minimum and lifetime boxes are enabled only while pooling is checked; the buttons
    ''' still check their values when they are disabled.
    ''' </summary>
    Private Sub chkPool_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkPool.CheckedChanged
        If chkPool.Checked = True Then
            txtConnPool.Enabled = True
            txtMinPool.Enabled = True
            txtLifeTime.Enabled = True
        Else
            txtConnPool.Enabled = False
            txtMinPool.Enabled = False
            txtLifeTime.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' SQL Server is the only provider whose string uses integrated security, so only this box
    ''' enables that option.
    ''' </summary>
    Private Sub chkSQL_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkSQL.CheckedChanged
        If chkSQL.Checked Then
            chkOracle.Checked = False
            chkMySQL.Checked = False
            chkIntegrated.Enabled = True
        Else
            chkIntegrated.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The MySQL string has no integrated-security key, so the option is disabled while MySQL is
    ''' checked.
    ''' </summary>
    Private Sub chkMySQL_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkMySQL.CheckedChanged
        If chkMySQL.Checked Then
            chkOracle.Checked = False
            chkSQL.Checked = False
            chkIntegrated.Enabled = False
        Else
            chkIntegrated.Enabled = True
        End If
    End Sub

End Class
