Imports CModule
Imports tscore

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What frmMain.MainStartSub sets up before any form opens, at its least: the folders (under a temporary
''' root), settings.ini, APP with an administrator profile, and a database of the tests' own.
''' </summary>
Public Class AppFixture
    Implements IDisposable

    Public ReadOnly Root As String = Path.Combine(Path.GetTempPath(), "galnoto_" & Guid.NewGuid().ToString("N"))
    Public ReadOnly Db As New TestDb

    Public Sub New()
        tsglobal.Folder = New TS_Folders(Root)
        IniCommands.iniPath = tsglobal.Folder.App & "settings.ini"
        ToolKit.mysql.ConnectionString = Db.ConnectionString
        mdlComune.APP = New TS_Application With {.PCTOKEN = "galnototest"}
        mdlComune.APP.Profile = New TS_Profile(0)
    End Sub

    ''' <summary>Raises a control's event as the user's input would, through its protected On... method.</summary>
    Public Shared Sub Raise(ctl As Control, method As String, e As EventArgs)
        GetType(Control).GetMethod(method, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic, Nothing, {e.GetType()}, Nothing).Invoke(ctl, {e})
    End Sub

    ''' <summary>A form's control by name (the designer's fields are Friend to galnoTo).</summary>
    Public Shared Function Find(Of T As Control)(parent As Control, name As String) As T
        Return parent.Controls.Find(name, True).OfType(Of T).Single()
    End Function

    ''' <summary>A non-control member of a form (a tooltip, a field) by name.</summary>
    Public Shared Function Member(obj As Object, name As String) As Object
        Dim flags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public
        Dim p = obj.GetType().GetProperty(name, flags)
        Return If(p IsNot Nothing, p.GetValue(obj), obj.GetType().GetField(name, flags).GetValue(obj))
    End Function

    ''' <summary>Sets a private field of a form / calls a private method of it (what its start-up would do).</summary>
    Public Shared Sub CallPrivate(obj As Object, name As String)
        obj.GetType().GetMethod(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(obj, Nothing)
    End Sub

    Public Shared Sub SetField(obj As Object, name As String, value As Object)
        obj.GetType().GetField(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(obj, value)
    End Sub

    ''' <summary>
    ''' Clicks a button that opens a modal dialog of type T; once it shows, look reads it and it is
    ''' closed, not while its wait cursor shows (its Shown work lets events run before it has read
    ''' its data). Returns what look returned (Nothing when no such dialog opened).
    ''' </summary>
    Public Shared Function OnDialog(Of T As Form)(button As Control, look As Func(Of T, Object)) As Object
        Dim seen As Object = Nothing, shown As T = Nothing
        Using tm As New Timer With {.Interval = 100}
            AddHandler tm.Tick, Sub()
                                    Dim dlg = Application.OpenForms.OfType(Of T).FirstOrDefault()
                                    If dlg Is Nothing OrElse Not dlg.Visible OrElse dlg.Cursor Is Cursors.WaitCursor Then Return
                                    tm.Stop()
                                    shown = dlg
                                    seen = look(dlg)
                                    dlg.Close()
                                End Sub
            tm.Start()
            Raise(button, "OnClick", EventArgs.Empty)
        End Using
        ' a closed modal dialog is not disposed; left to the finalizer, it throws as the tests' domain unloads
        shown?.Dispose()
        Return seen
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Db.Dispose()
        Try
            Directory.Delete(Root, True)
        Catch ex As IOException
        End Try
    End Sub
End Class

<CollectionDefinition("App")>
Public Class AppCollection
    Implements ICollectionFixture(Of AppFixture)
End Class

''' <summary>What the form tests click, wait on and answer, for the test classes that have no variant of their own.</summary>
Public Module FormWaits
    Public Sub Click(f As Control, name As String)
        AppFixture.Raise(AppFixture.Find(Of Control)(f, name), "OnClick", EventArgs.Empty)
    End Sub

    ''' <summary>frmDevice as frmDevices opens it (also as mdlCommon.frmDevice1), once its connection has been made; d becomes the connected device.</summary>
    Public Function Connected(ByRef d As CModule.Devices.IA_Device) As galnoTo.frmDevice
        Dim f As New galnoTo.frmDevice
        AppFixture.SetField(f, "device", d)
        GetType(galnoTo.frmDevice).Assembly.GetType("galnoTo.mdlCommon").GetField("frmDevice1", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public).SetValue(Nothing, f)
        f.Show()
        WaitFor(Function() AppFixture.Find(Of Panel)(f, "pDevBase").Visible)
        d = DirectCast(AppFixture.Member(f, "device"), CModule.Devices.IA_Device)
        Return f
    End Function

    Public Sub Close(f As galnoTo.frmDevice)
        If Not f.IsDisposed AndAlso f.DialogResult <> DialogResult.OK Then Click(f, "Disconnetti")
        ' the form closes itself once disconnected (as the dialog it is shown as)
        WaitFor(Function() f.DialogResult = DialogResult.OK)
        f.Dispose()
    End Sub

    ''' <summary>Runs act while every message box is answered with answer (else its first button); returns their texts.</summary>
    Public Function Boxes(act As Action, Optional answer As DialogResult = DialogResult.Yes) As List(Of String)
        Dim seen As New List(Of String)
        Using tm As New Timer With {.Interval = 100}
            AddHandler tm.Tick, Sub()
                                    For Each box In Application.OpenForms.Cast(Of Form).Where(Function(x) x.GetType().Name = "MessageBoxForm" AndAlso x.Visible).ToList()
                                        seen.Add(MessageText(box))
                                        Dim bs = box.Controls.OfType(Of Button)()
                                        ' Mono's box buttons carry no DialogResult: Yes/OK come first, No last
                                        Dim b = If(answer = DialogResult.No, bs.OrderBy(Function(x) x.Left).Last(), bs.OrderBy(Function(x) x.Left).First())
                                        b.PerformClick()
                                    Next
                                End Sub
            tm.Start()
            act()
        End Using
        Return seen
    End Function

    ''' <summary>The message of Mono's message box (MessageBoxForm), else the form's caption.</summary>
    Public Function MessageText(box As Form) As String
        Return CStr(If(box.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)?.GetValue(box), box.Text))
    End Function

    ''' <summary>A control and every control inside it.</summary>
    Public Function All(c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(All(x)))
    End Function

    ''' <summary>Mono's file dialog (DialogForm) is given path and its Open or Save is clicked.</summary>
    Public Sub AnswerFileDialog(d As Form, path As String)
        All(d).OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = path
        All(d).OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = "Open" OrElse b.Text.Replace("&", "") = "Save").PerformClick()
    End Sub

    Public Sub WaitFor(cond As Func(Of Boolean), Optional seconds As Integer = 20)
        Dim until = Now.AddSeconds(seconds)
        Do Until cond() OrElse Now > until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Assert.True(cond())
    End Sub
End Module
