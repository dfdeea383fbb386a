Partial Public Module modSK0301

    ''' <summary>開始処理: 設定を読み、DBに接続し、グローバルのオブジェクトを作る。</summary>
    Public Function fncStartMain() As Boolean
        Throw New NotImplementedException()
    End Function

    ''' <summary>会社の値をDBから読む。正常は ""、異常はエラー文言。</summary>
    Public Function fncInitDB() As String
        Throw New NotImplementedException()
    End Function

    Public Sub subShowCalendar(ByVal objCtrl As Object)
        Throw New NotImplementedException()
    End Sub

    Public Sub subGetKOSU(ByVal lstMrsSub As List(Of MrsSub), ByRef decKOSU As Decimal, ByRef decInSIIRE As Decimal)
        Throw New NotImplementedException()
    End Sub

End Module
