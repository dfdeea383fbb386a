Partial Public Module modSK0301

    ''' <summary>全店舗から分配する店舗を選ぶ (F10)。選んだ店舗を lst対象店舗 に入れ、確定で True。</summary>
    Public Function fncShowAllTenpo(ByVal intMode As Integer, ByVal lst対象店舗 As List(Of DistriTenpo)) As Boolean
        Throw New NotImplementedException()
    End Function

End Module
