<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Opens frmDBConn as the program does, in a fresh working folder, and answers its message boxes.
''' </summary>
Module FormDriver

    Function Open() As frmDBConn
        Environment.CurrentDirectory = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString())).FullName
        Dim form As New frmDBConn
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    Sub Fill(ByVal form As frmDBConn, ByVal sServer As String, ByVal sDatabase As String, ByVal sUser As String, ByVal sPassword As String)
        form.txtServerName.Text = sServer
        form.txtDBName.Text = sDatabase
        form.txtUserID.Text = sUser
        form.txtPassword.Text = sPassword
    End Sub

    ''' <summary>
    ''' Runs the action and answers every message box it shows with the result; returns each box
    ''' as "caption: message".
    ''' </summary>
    Function Answer(ByVal action As Action, Optional ByVal result As DialogResult = DialogResult.OK) As List(Of String)
        Dim shown As New List(Of String)
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   For Each box As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       If box.GetType().Name = "MessageBoxForm" AndAlso box.DialogResult = DialogResult.None Then
                                           shown.Add(box.Text & ": " & box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box))
                                           box.DialogResult = result
                                       End If
                                   Next
                               End Sub
        timer.Start()
        action()
        timer.Dispose()
        Return shown
    End Function

    ''' <summary>The string that a product file holds, through the program's own decryption.</summary>
    Function Decrypted(ByVal sFileName As String) As String
        Dim sPlain = IO.Path.GetTempFileName()
        Call New Solroza.General.clsFunctions().DecryptFile(sFileName, sPlain)
        Return Text.Encoding.Unicode.GetString(IO.File.ReadAllBytes(sPlain))
    End Function
End Module
