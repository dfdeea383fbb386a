Namespace Global.clsBUNPAI

    ''' <summary>分配 (店舗への分配) の読込</summary>
    Public Class mclsBUNPAI

        Public Structure Data
            Public mintGYO As Integer
            Public mintOUTTENPO As Integer
            Public mintKOSU As Integer
        End Structure

        Public mintKAISYA As Integer
        Public mintBFLAG As Integer
        Public mintSDATE As Integer
        Public mintDENP As Integer
        Public mudtBUNPAI() As Data = New Data() {}

        Public Function Fnc分配_Read(ByVal strOrderBy As String) As Boolean
            Throw New NotImplementedException()
        End Function

    End Class

End Namespace
