' Loads a skin when constructed, binds the window to skin resource 2002 on load, and routes skin
' button messages by their LParam value to open the Information dialog, call ShowWindow or close
' the form.
Imports SKINPPDOTNETLib
Public Class Form1

    Public Sub New()
        MyBase.New()

        SkinPPObj = New SkinPPDotNetClass
        SkinPPObj.LoadSkin("MediaPlayer.ssk", False)

        'Windows 窗体设计器要求的代码
        InitializeComponent()

    End Sub

    Public SkinPPObj As SkinPPDotNetClass
    Public Const SM_LBUTTONUP As Integer = &H724

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        SkinPPObj.SetFreeWindowResID(Me.Handle.ToInt32(), 2002)
    End Sub

    Protected Overrides Sub DefWndProc(ByRef m As System.Windows.Forms.Message)
        ' Messages with this Msg are consumed here whatever their LParam, and only other messages
        ' reach the base handler.
        If m.Msg = SM_LBUTTONUP Then
            Select Case m.LParam.ToInt32()
                Case 501
                    Dim iForm As Information
                    iForm = New Information
                    ' The dialog's Load handler uses this object, so it must be assigned before
                    ' ShowDialog.
                    iForm.SkinPPObj = SkinPPObj
                    iForm.ShowDialog()
                    iForm.Dispose()
                Case 502
                    Call ShowWindow(Me.Handle, 2)

                Case 503
                Case 504
                    Me.Close()
            End Select
        Else
            MyBase.DefWndProc(m)
        End If
    End Sub
End Class
