Namespace Global.FrmPassWard
    ''' <summary>パスワード入力</summary>
    Public Class frmPassW
        Inherits Form
        Public mintPassWord As Integer
    End Class
End Namespace
