Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the program's main window on a fresh database and drives its controls as a user does.
''' </summary>
Friend Module TestSupport
    Friend ReadOnly Property Settings As Global.Teldalor.My.MySettings = Global.Teldalor.My.MySettings.Default
    Friend ReadOnly DB_File As String = IO.Path.Combine(IO.Path.GetDirectoryName(Application.ExecutablePath), "TeldalorData", "Result.teldalor_sql")

    ''' <summary>
    ''' Removes the database, so that the next access makes it anew from the schema. The program
    ''' looks beside the running executable, which under the test host is not the build folder.
    ''' </summary>
    Friend Sub FreshDatabase()
        If MainForm.Default IsNot Nothing Then MainForm.Default.Dispose()
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(DB_File))
        IO.File.Copy(IO.Path.Combine(IO.Path.GetDirectoryName(New Uri(GetType(TestSupport).Assembly.CodeBase).LocalPath), "TeldalorData", "Schema.sql"), IO.Path.Combine(IO.Path.GetDirectoryName(DB_File), "Schema.sql"), True)
        IO.File.Delete(DB_File)
        PublicFunction.dr_Now_UserProfile = Nothing
        Settings.SUserID = ""
        Settings.DateFormat = 1
    End Sub

    ''' <summary>A fresh database with one user "u1", and the main window shown for that user.</summary>
    Friend Function StartWithUser(Optional ByVal sUserID As String = "u1") As MainForm
        FreshDatabase()
        AddUser(sUserID, New String(,) {})
        Dim f As New MainForm
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>Opens menu panel n (as MainForm.OpenPanel numbers them) and returns its screen.</summary>
    Friend Function Screen(Of T As Control)(ByVal f As MainForm, ByVal n As Integer) As T
        MainForm.OpenPanel(n)
        Application.DoEvents()
        Return DirectCast(f.Panel_Main.Controls(0), T)
    End Function

    ''' <summary>Adds a profile the way AddNewUser does, with extra column values.</summary>
    Friend Sub AddUser(ByVal sUserID As String, ByVal values(,) As String)
        Dim dt As New DataTable
        dt.Columns.Add("Name", GetType(String))
        dt.Columns.Add("Value", GetType(String))
        dt.Rows.Add("UserID", sUserID)
        dt.Rows.Add("UserName", "Name of " & sUserID)
        For i As Integer = 0 To values.GetLength(0) - 1
            dt.Rows.Add(values(i, 0), values(i, 1))
        Next
        Assert.True(PublicFunction.addUserProfile(dt))
    End Sub

    ''' <summary>Changes the program's seed settings in its database and reloads them, as a setup other than the default.</summary>
    Friend Sub SetSoftwareSetting(ByVal sColumn As String, ByVal value As Object)
        Assert.True(CBool(CallPrivate(New GetDBData, "Execute2DB", "update SoftwareSetting set " & sColumn & " = @v", New Data.SQLite.SQLiteParameter() {New Data.SQLite.SQLiteParameter("@v", value)})))
        PublicFunction.dt_SoftSetting = PublicFunction.getSoftwareSetting_ALL()
    End Sub

    ''' <summary>Clicks a control as the mouse does (its Click handlers run).</summary>
    Friend Sub ClickOn(ByVal c As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c, New Object() {EventArgs.Empty})
        Application.DoEvents()
    End Sub

    ''' <summary>Calls a private member of a form or control, such as an event handler.</summary>
    Friend Function CallPrivate(ByVal target As Object, ByVal sName As String, ParamArray args() As Object) As Object
        Return target.GetType().GetMethod(sName, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(target, args)
    End Function

    ''' <summary>Reads a private field of a form or control.</summary>
    Friend Function GetPrivate(ByVal target As Object, ByVal sName As String) As Object
        Dim t As Type = target.GetType()
        Do While t IsNot Nothing
            Dim fi As FieldInfo = t.GetField(sName, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)
            If fi IsNot Nothing Then Return fi.GetValue(target)
            t = t.BaseType
        Loop
        Return Nothing
    End Function

    ''' <summary>
    ''' Runs action, which opens a modal window, and answers each window it opens with answer
    ''' (called with the new window; it must close it). Returns the windows answered, in order.
    ''' </summary>
    Friend Function AnswerDialogs(ByVal action As Action, ByVal answer As Action(Of Form)) As List(Of Form)
        Dim seen As New List(Of Form)
        Dim failure As Exception = Nothing
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
                                   If f.Modal AndAlso Not seen.Contains(f) AndAlso f.Visible Then
                                       seen.Add(f)
                                       ' Answered from the message queue, so that a window it opens in turn is seen too.
                                       Dim target As Form = f
                                       f.BeginInvoke(Sub()
                                                         Try
                                                             answer(target)
                                                         Catch ex As Exception
                                                             failure = If(failure, ex)
                                                             target.Dispose()
                                                         End Try
                                                     End Sub)
                                       Exit For
                                   End If
                               Next
                           End Sub
        t.Start()
        Try
            action()
        Finally
            t.Stop()
        End Try
        If failure IsNot Nothing Then Throw New Exception("A dialog's answer failed", failure)
        Return seen
    End Function

    ''' <summary>Closes a message box (or any dialog) with OK.</summary>
    Friend Sub CloseDialog(ByVal f As Form)
        f.DialogResult = DialogResult.OK
        f.Close()
    End Sub
End Module
