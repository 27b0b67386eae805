''' <summary>
''' Reaches what the programs keep to themselves: U_Point's default form instances (My.Forms, by
''' which its forms call each other), the forms' timers and the keyboard's keys.
''' </summary>
Module Driver

    Const Hidden As BindingFlags = BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Static

    Function PointForm(ByVal name As String) As Form
        Dim forms As Object = GetType(U_Point.Form1).Assembly.GetType("U_Point.My.MyProject").GetProperty("Forms", Hidden).GetValue(Nothing)
        Return CType(forms.GetType().GetProperty(name, Hidden).GetValue(forms), Form)
    End Function

    Function TimerOf(ByVal form As Form) As Timer
        Return CType(form.GetType().GetProperty("Timer1", Hidden).GetValue(form), Timer)
    End Function

    Sub Tick(ByVal form As Form)
        GetType(Timer).GetMethod("OnTick", Hidden).Invoke(TimerOf(form), {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' The keys are not selectable, so PerformClick skips them: the click goes to OnClick, as a
    ''' mouse click on the key does.
    ''' </summary>
    Sub Click(ByVal key As Control)
        GetType(Control).GetMethod("OnClick", Hidden).Invoke(key, {EventArgs.Empty})
    End Sub

    Function Find(Of T As Control)(ByVal form As Form, ByVal name As String) As T
        Return CType(form.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>
    ''' Runs the action and closes the message box that it shows; returns the box's message, or
    ''' Nothing when none showed.
    ''' </summary>
    Function MessageOf(ByVal action As Action) As String
        Dim shown As String = Nothing
        Using closer As New Timer With {.Interval = 50}
            AddHandler closer.Tick, Sub()
                                        For Each box As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType().Name.Contains("MessageBox")).ToArray()
                                            shown = CStr(box.GetType().GetField("msgbox_text", Hidden).GetValue(box))
                                            box.Close()
                                        Next
                                    End Sub
            closer.Start()
            action()
        End Using
        Return shown
    End Function

    Function IsOpen(Of T As Form)() As Boolean
        Return Application.OpenForms.OfType(Of T)().Any()
    End Function

End Module
