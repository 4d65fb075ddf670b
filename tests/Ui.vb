' Drives the DXMS window as a user does: controls are found by their names, and a dialog is
' answered from a Windows Forms timer while the form waits on it.
Module Ui
    Function Open(Optional sequences As String = Nothing) As DXMSMS.DXMS
        Dim f As New DXMSMS.DXMS
        f.Show()
        Application.DoEvents()
        If sequences IsNot Nothing Then Ctl(f, "TextBox9").Text = sequences
        Return f
    End Function

    Function Ctl(f As Form, name As String) As Object
        Return f.Controls(name)
    End Function

    Sub Click(f As Form, name As String)
        CType(f.Controls(name), Button).PerformClick()
    End Sub

    Function Items(f As Form, name As String) As String()
        Return CType(f.Controls(name), ListBox).Items.Cast(Of String)().ToArray()
    End Function

    ' Answers the next dialog that opens over the DXMS window.
    Sub Answer(reply As Action(Of Form))
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each d As Form In Application.OpenForms
                                   If Not TypeOf d Is DXMSMS.DXMS Then
                                       t.Stop()
                                       reply(d)
                                       Exit For
                                   End If
                               Next
                           End Sub
        t.Start()
    End Sub

    ' Cancels the next dialog.
    Sub Cancel()
        Answer(Sub(d) d.Controls.OfType(Of Button).First(Function(b) b.Text = "Cancel").PerformClick())
    End Sub

    ' Types the path into the file dialog's file name box and clicks Open.
    Sub Pick(path As String)
        Answer(Sub(d)
                   d.Controls.OfType(Of ComboBox).First(Function(b) b.GetType() Is GetType(ComboBox) AndAlso b.Text = "").Text = path
                   d.Controls.OfType(Of Button).First(Function(b) b.Text = "Open").PerformClick()
               End Sub)
    End Sub

    Sub LoadMasses(f As Form, masses As String())
        Pick(Save("masses.txt", masses))
        Click(f, "Button4")
    End Sub

    Function Save(name As String, ParamArray lines As String()) As String
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), name)
        File.WriteAllText(path, String.Join(vbLf, lines) & vbLf)
        Return path
    End Function

    ' Loads the masses through "Load...", clicks Run and gives back the Crosslink list.
    Function Run(f As Form, ParamArray masses As String()) As String()
        LoadMasses(f, masses)
        Click(f, "Button1")
        Return Items(f, "ListBox1")
    End Function
End Module
