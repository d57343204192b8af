Imports System.Reflection
Imports RenleNix

''' <summary>
''' Starts FormRenleNix as the program does, with a RenleNix.ini of the test's own beside RenleNix.exe,
''' and acts on it as a user would. The timer is stopped after the start; Tick runs one tick.
''' </summary>
Public MustInherit Class FormTest
    Implements IDisposable

    Protected Shared ReadOnly IniPath As String = IO.Path.Combine(IO.Path.GetDirectoryName(GetType(FormRenleNix).Assembly.Location), "RenleNix.ini")
    Protected Shared ReadOnly KeyLog As String = IO.Path.Combine(IO.Path.GetTempPath(), "RenleNix-keys.log")
    ''' <summary>The file that stubs/asound.conf makes the sound card: playing a sound opens it.</summary>
    Protected Const SoundFile As String = "/tmp/RenleNix-sound.raw"
    Friend Form As FormRenleNix

    Friend Sub Start(ini As String)
        IO.File.WriteAllText(IniPath, ini)
        Environment.SetEnvironmentVariable("WIN32_STUB_LOG", KeyLog)
        Form = New FormRenleNix
        Form.Show()
        Form.Timer1.Enabled = False
        Application.DoEvents()
        IO.File.Delete(KeyLog)
    End Sub

    Friend Function Key(name As String) As LabelExKeyboardButton
        Return CType(Form.Controls.Find(name, True)(0), LabelExKeyboardButton)
    End Function

    Friend Function Keys() As IEnumerable(Of LabelExKeyboardButton)
        Return Form.Controls.OfType(Of TableLayoutPanel).SelectMany(Function(p) p.Controls.OfType(Of LabelExKeyboardButton)())
    End Function

    ''' <summary>Calls a protected method, such as OnClick, as Windows Forms would.</summary>
    Friend Shared Sub Raise(target As Object, method As String, ParamArray args As Object())
        Dim info As MethodInfo = Nothing
        Dim t As Type = target.GetType
        Do While info Is Nothing
            info = t.GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.DeclaredOnly)
            t = t.BaseType
        Loop
        info.Invoke(target, args)
        Application.DoEvents()
    End Sub

    Friend Sub Click(name As String)
        Raise(Key(name), "OnClick", EventArgs.Empty)
    End Sub

    Friend Sub Tick()
        Raise(Form.Timer1, "OnTick", EventArgs.Empty)
    End Sub

    Friend Function Log() As String()
        If Not IO.File.Exists(KeyLog) Then Return New String() {}
        Dim lines As String() = IO.File.ReadAllLines(KeyLog)
        IO.File.Delete(KeyLog)
        Return lines
    End Function

    Friend Sub AssertIni(key As String, value As String)
        Assert.Matches("(?m)^" & key & "=" & value & "$", IO.File.ReadAllText(IniPath))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Form IsNot Nothing AndAlso Not Form.IsDisposed Then Form.Close()
        Form?.Dispose()
    End Sub
End Class
