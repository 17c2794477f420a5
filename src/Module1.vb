''' <summary>
''' Main creates Form1, keeps it in fForm and shows it modally.
''' </summary>
Module Module1
    Public fForm As Form1


    Declare Auto Function ShowWindow Lib "User32.dll" (ByVal hWnd As IntPtr, ByVal nCmdShow As Int32) As Boolean


    Public Sub Main()
        fForm = New Form1
        fForm.ShowDialog()
    End Sub
End Module
