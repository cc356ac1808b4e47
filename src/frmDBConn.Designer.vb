<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDBConn
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblProduct = New System.Windows.Forms.Label()
        Me.cmbProd = New System.Windows.Forms.ComboBox()
        Me.btnTestConn = New System.Windows.Forms.Button()
        Me.chkIntegrated = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtServerName = New System.Windows.Forms.TextBox()
        Me.txtDBName = New System.Windows.Forms.TextBox()
        Me.txtUserID = New System.Windows.Forms.TextBox()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.chkFailOver = New System.Windows.Forms.CheckBox()
        Me.txtFailOverServerName = New System.Windows.Forms.TextBox()
        Me.chkOracle = New System.Windows.Forms.CheckBox()
        Me.txtConnPool = New System.Windows.Forms.TextBox()
        Me.txtMinPool = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtConnTimeOut = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtLifeTime = New System.Windows.Forms.TextBox()
        Me.chkPool = New System.Windows.Forms.CheckBox()
        Me.chkSQL = New System.Windows.Forms.CheckBox()
        Me.chkMySQL = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'lblProduct
        '
        Me.lblProduct.AutoSize = True
        Me.lblProduct.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProduct.Location = New System.Drawing.Point(28, 16)
        Me.lblProduct.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblProduct.Name = "lblProduct"
        Me.lblProduct.Size = New System.Drawing.Size(78, 14)
        Me.lblProduct.TabIndex = 0
        Me.lblProduct.Text = "Product ID"
        '
        'cmbProd
        '
        Me.cmbProd.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbProd.FormattingEnabled = True
        Me.cmbProd.Items.AddRange(New Object() {"Core Banking", "Core Banking Sign", "Core Banking Reports", "Core Banking Mobile", "Forex", "Fixed Assets", "Treasury", "MIS", "CBS Branch Client", "Attendance", "HR Suite", "Admin Suite", "University Management", "Hospital Management System", "Credit Appriassal System", "Suit Filed System", "Legal Process System", "Judgement Retrieval System", "e-Procurement", "APMC", "Shares", "Library Management System", "Financial Accounting System", "Financial ERP", "International FAS", "VALVIBEX ERP", "LANVOVEX DORBEREL", "DORBEREL Distributor", "DORBEREL E-PIN Upload", "CDV", "Key Checking", "FI Data Entry(BranchLessBanking)", "FI (FIDBConn)", "FI Card Mgmt (FICardDBConn)", "Middleware (MiddlewareDBConn)", "Net Club", "Delivery Channel Middleware", "Pension Application", "Provident Fund (PF)", "Content Management"})
        Me.cmbProd.Location = New System.Drawing.Point(148, 13)
        Me.cmbProd.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmbProd.Name = "cmbProd"
        Me.cmbProd.Size = New System.Drawing.Size(309, 22)
        Me.cmbProd.TabIndex = 0
        '
        'btnTestConn
        '
        Me.btnTestConn.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTestConn.Location = New System.Drawing.Point(76, 265)
        Me.btnTestConn.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnTestConn.Name = "btnTestConn"
        Me.btnTestConn.Size = New System.Drawing.Size(134, 34)
        Me.btnTestConn.TabIndex = 14
        Me.btnTestConn.Text = "&Test Connection"
        Me.btnTestConn.UseVisualStyleBackColor = True
        '
        'chkIntegrated
        '
        Me.chkIntegrated.AutoSize = True
        Me.chkIntegrated.Location = New System.Drawing.Point(355, 51)
        Me.chkIntegrated.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkIntegrated.Name = "chkIntegrated"
        Me.chkIntegrated.Size = New System.Drawing.Size(131, 18)
        Me.chkIntegrated.TabIndex = 4
        Me.chkIntegrated.Text = "Integrated User"
        Me.chkIntegrated.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(28, 89)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(94, 14)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Server Name"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(325, 89)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(112, 14)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "DataBase Name"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(28, 116)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(58, 14)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "User ID"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(325, 118)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 14)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "Password"
        '
        'txtServerName
        '
        Me.txtServerName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtServerName.Location = New System.Drawing.Point(148, 85)
        Me.txtServerName.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtServerName.MaxLength = 40
        Me.txtServerName.Name = "txtServerName"
        Me.txtServerName.Size = New System.Drawing.Size(164, 22)
        Me.txtServerName.TabIndex = 5
        '
        'txtDBName
        '
        Me.txtDBName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDBName.Location = New System.Drawing.Point(438, 85)
        Me.txtDBName.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtDBName.MaxLength = 40
        Me.txtDBName.Name = "txtDBName"
        Me.txtDBName.Size = New System.Drawing.Size(164, 22)
        Me.txtDBName.TabIndex = 6
        '
        'txtUserID
        '
        Me.txtUserID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUserID.Location = New System.Drawing.Point(149, 116)
        Me.txtUserID.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtUserID.MaxLength = 40
        Me.txtUserID.Name = "txtUserID"
        Me.txtUserID.Size = New System.Drawing.Size(163, 22)
        Me.txtUserID.TabIndex = 7
        '
        'txtPassword
        '
        Me.txtPassword.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPassword.Location = New System.Drawing.Point(438, 114)
        Me.txtPassword.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtPassword.MaxLength = 40
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(164, 22)
        Me.txtPassword.TabIndex = 8
        '
        'btnSave
        '
        Me.btnSave.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.Location = New System.Drawing.Point(242, 265)
        Me.btnSave.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(134, 34)
        Me.btnSave.TabIndex = 15
        Me.btnSave.Text = "&Save Info"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'cmdExit
        '
        Me.cmdExit.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdExit.Location = New System.Drawing.Point(408, 265)
        Me.cmdExit.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(134, 34)
        Me.cmdExit.TabIndex = 16
        Me.cmdExit.Text = "E&xit"
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'chkFailOver
        '
        Me.chkFailOver.AutoSize = True
        Me.chkFailOver.Location = New System.Drawing.Point(31, 148)
        Me.chkFailOver.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkFailOver.Name = "chkFailOver"
        Me.chkFailOver.Size = New System.Drawing.Size(80, 18)
        Me.chkFailOver.TabIndex = 20
        Me.chkFailOver.Text = "Failover"
        Me.chkFailOver.UseVisualStyleBackColor = True
        '
        'txtFailOverServerName
        '
        Me.txtFailOverServerName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFailOverServerName.Location = New System.Drawing.Point(149, 144)
        Me.txtFailOverServerName.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtFailOverServerName.MaxLength = 40
        Me.txtFailOverServerName.Name = "txtFailOverServerName"
        Me.txtFailOverServerName.Size = New System.Drawing.Size(163, 22)
        Me.txtFailOverServerName.TabIndex = 9
        '
        'chkOracle
        '
        Me.chkOracle.AutoSize = True
        Me.chkOracle.Location = New System.Drawing.Point(148, 51)
        Me.chkOracle.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkOracle.Name = "chkOracle"
        Me.chkOracle.Size = New System.Drawing.Size(70, 18)
        Me.chkOracle.TabIndex = 2
        Me.chkOracle.Text = "Oracle"
        Me.chkOracle.UseVisualStyleBackColor = True
        '
        'txtConnPool
        '
        Me.txtConnPool.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtConnPool.Location = New System.Drawing.Point(355, 177)
        Me.txtConnPool.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtConnPool.MaxLength = 4
        Me.txtConnPool.Name = "txtConnPool"
        Me.txtConnPool.Size = New System.Drawing.Size(73, 22)
        Me.txtConnPool.TabIndex = 11
        Me.txtConnPool.Text = "200"
        '
        'txtMinPool
        '
        Me.txtMinPool.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMinPool.Location = New System.Drawing.Point(227, 177)
        Me.txtMinPool.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtMinPool.MaxLength = 4
        Me.txtMinPool.Name = "txtMinPool"
        Me.txtMinPool.Size = New System.Drawing.Size(73, 22)
        Me.txtMinPool.TabIndex = 10
        Me.txtMinPool.Text = "0"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(183, 181)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(35, 14)
        Me.Label8.TabIndex = 15
        Me.Label8.Text = "Min:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(307, 181)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(39, 14)
        Me.Label9.TabIndex = 17
        Me.Label9.Text = "Max:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(28, 210)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(100, 14)
        Me.Label10.TabIndex = 25
        Me.Label10.Text = "Conn TimeOut"
        '
        'txtConnTimeOut
        '
        Me.txtConnTimeOut.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtConnTimeOut.Location = New System.Drawing.Point(149, 207)
        Me.txtConnTimeOut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtConnTimeOut.MaxLength = 4
        Me.txtConnTimeOut.Name = "txtConnTimeOut"
        Me.txtConnTimeOut.Size = New System.Drawing.Size(73, 22)
        Me.txtConnTimeOut.TabIndex = 12
        Me.txtConnTimeOut.Text = "15"
        Me.txtConnTimeOut.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(257, 210)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(137, 14)
        Me.Label11.TabIndex = 27
        Me.Label11.Text = "Life Time(Seconds)"
        '
        'txtLifeTime
        '
        Me.txtLifeTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLifeTime.Location = New System.Drawing.Point(402, 208)
        Me.txtLifeTime.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtLifeTime.MaxLength = 5
        Me.txtLifeTime.Name = "txtLifeTime"
        Me.txtLifeTime.Size = New System.Drawing.Size(73, 22)
        Me.txtLifeTime.TabIndex = 13
        Me.txtLifeTime.Text = "240"
        Me.txtLifeTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkPool
        '
        Me.chkPool.AutoSize = True
        Me.chkPool.Checked = True
        Me.chkPool.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPool.Location = New System.Drawing.Point(31, 179)
        Me.chkPool.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkPool.Name = "chkPool"
        Me.chkPool.Size = New System.Drawing.Size(132, 18)
        Me.chkPool.TabIndex = 29
        Me.chkPool.Text = "Connection Pool"
        Me.chkPool.UseVisualStyleBackColor = True
        '
        'chkSQL
        '
        Me.chkSQL.AutoSize = True
        Me.chkSQL.Checked = True
        Me.chkSQL.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSQL.Location = New System.Drawing.Point(28, 51)
        Me.chkSQL.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkSQL.Name = "chkSQL"
        Me.chkSQL.Size = New System.Drawing.Size(78, 18)
        Me.chkSQL.TabIndex = 1
        Me.chkSQL.Text = "MS SQL"
        Me.chkSQL.UseVisualStyleBackColor = True
        '
        'chkMySQL
        '
        Me.chkMySQL.AutoSize = True
        Me.chkMySQL.Location = New System.Drawing.Point(254, 51)
        Me.chkMySQL.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkMySQL.Name = "chkMySQL"
        Me.chkMySQL.Size = New System.Drawing.Size(73, 18)
        Me.chkMySQL.TabIndex = 3
        Me.chkMySQL.Text = "MySQL"
        Me.chkMySQL.UseVisualStyleBackColor = True
        '
        'frmDBConn
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.ClientSize = New System.Drawing.Size(619, 321)
        Me.Controls.Add(Me.chkMySQL)
        Me.Controls.Add(Me.chkSQL)
        Me.Controls.Add(Me.chkPool)
        Me.Controls.Add(Me.txtLifeTime)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.txtConnTimeOut)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtMinPool)
        Me.Controls.Add(Me.txtConnPool)
        Me.Controls.Add(Me.chkOracle)
        Me.Controls.Add(Me.txtFailOverServerName)
        Me.Controls.Add(Me.chkFailOver)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.txtUserID)
        Me.Controls.Add(Me.txtDBName)
        Me.Controls.Add(Me.txtServerName)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.chkIntegrated)
        Me.Controls.Add(Me.btnTestConn)
        Me.Controls.Add(Me.cmbProd)
        Me.Controls.Add(Me.lblProduct)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDBConn"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Data Base Connection Utility"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblProduct As System.Windows.Forms.Label
    Friend WithEvents cmbProd As System.Windows.Forms.ComboBox
    Friend WithEvents btnTestConn As System.Windows.Forms.Button
    Friend WithEvents chkIntegrated As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtServerName As System.Windows.Forms.TextBox
    Friend WithEvents txtDBName As System.Windows.Forms.TextBox
    Friend WithEvents txtUserID As System.Windows.Forms.TextBox
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents chkFailOver As System.Windows.Forms.CheckBox
    Friend WithEvents txtFailOverServerName As System.Windows.Forms.TextBox
    Friend WithEvents chkOracle As System.Windows.Forms.CheckBox
    Friend WithEvents txtConnPool As System.Windows.Forms.TextBox
    Friend WithEvents txtMinPool As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtConnTimeOut As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtLifeTime As System.Windows.Forms.TextBox
    Friend WithEvents chkPool As System.Windows.Forms.CheckBox
    Friend WithEvents chkSQL As System.Windows.Forms.CheckBox
    Friend WithEvents chkMySQL As System.Windows.Forms.CheckBox

End Class
