' Stand-in for the skin engine's .NET library SKINPPDOTNETLib, which is Windows-only and not to be had here.
' No art: a free window gets one plain button for each button that the skin file lists for it.
Public Class SkinPPDotNetClass
    Private skin As String()()

    ' The skin file has a line a button: free window ID, button ID, caption.
    Public Sub LoadSkin(skinFile As String, flag As Boolean)
        skin = IO.File.ReadAllLines(skinFile).Select(Function(l) l.Split(New Char() {" "c}, 3)).ToArray()
    End Sub

    Public Sub SetFreeWindowResID(hWnd As Integer, resID As Integer)
        Dim form = Control.FromHandle(New IntPtr(hWnd))
        For Each b In skin.Where(Function(s) s(0) = resID.ToString())
            Dim id = CInt(b(1))
            Dim button As New Button With {.Name = b(1), .Text = b(2), .Top = 30 * form.Controls.Count}
            ' A click sends the window SM_LBUTTONUP (&H724) with the button's ID through its own WndProc.
            AddHandler button.Click, Sub() GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(form, {Message.Create(form.Handle, &H724, IntPtr.Zero, New IntPtr(id))})
            form.Controls.Add(button)
        Next
    End Sub
End Class
