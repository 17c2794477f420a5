' Binds its window to skin resource 2008 on load, using the skin object the caller assigns
' beforehand, and closes on a skin button message whose LParam is 601.
Imports SKINPPDOTNETLib
Public Class Information

    Public Sub New()
        MyBase.New()

        'Windows 窗体设计器要求的代码
        InitializeComponent()

    End Sub

    Public SkinPPObj As SkinPPDotNetClass
    Public Const SM_LBUTTONUP As Integer = &H724

    Private Sub Information_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SkinPPObj.SetFreeWindowResID(Me.Handle.ToInt32(), 2008)

    End Sub

    Protected Overrides Sub DefWndProc(ByRef m As System.Windows.Forms.Message)
        If m.Msg = SM_LBUTTONUP Then
            Select Case m.LParam.ToInt32()
                Case 601
                    Me.Close()
            End Select
        Else
            MyBase.DefWndProc(m)
        End If
    End Sub
End Class
