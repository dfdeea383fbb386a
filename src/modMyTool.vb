''' <summary>入力値の変換・税額計算などの共通関数</summary>
Public Module modMyTool

    Public Function fncCheck_CInt(ByVal strValue As String) As Integer
        Throw New NotImplementedException()
    End Function

    Public Function fncCheck_CLng(ByVal strValue As String) As Long
        Throw New NotImplementedException()
    End Function

    Public Function fncGet税込額(ByVal decKIN As Decimal, ByVal intHASU As Integer, ByVal intBUMON As Integer) As Decimal
        Throw New NotImplementedException()
    End Function

    Public Function fncGet税抜額(ByVal decKIN As Decimal, ByVal intHASU As Integer, ByVal intBUMON As Integer) As Decimal
        Throw New NotImplementedException()
    End Function

    Public Function fncCheck_2ByteStr(ByVal strValue As String) As Boolean
        Throw New NotImplementedException()
    End Function

    Public Function fcCheckDate(ByVal strDate As String) As String
        Throw New NotImplementedException()
    End Function

    Public Function fncTrimByteSize(ByVal strValue As String, ByVal intByte As Integer) As String
        Throw New NotImplementedException()
    End Function

End Module
