''' <summary>JAN の発行と登録確認</summary>
Public Module modSK_Tool

    Public Function fncGetNewJAN() As Long
        Throw New NotImplementedException()
    End Function

    Public Function fncGetJAN_Flag(ByVal intTENPO As Integer, ByVal lngJAN As Long) As Integer
        Throw New NotImplementedException()
    End Function

End Module
