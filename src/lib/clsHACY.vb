Namespace Global.clsHACY

    ''' <summary>発注伝票 (発注) の読込</summary>
    Public Class ClsHACY

        ''' <summary>発注キー</summary>
        Public Structure Data_Key
            Public intKAISYA As Integer
            Public intS_DATE As Integer
            Public intTENPO As Integer
            Public intKUBN As Integer
            Public intSIIRE As Integer
            Public intDENP As Integer
        End Structure

        ''' <summary>発注明細行 (画面の明細 gudtMeisai と同じ型)</summary>
        Public Structure Data_M
            Public intLine As Integer
            Public intMGYO As Integer
            Public intGYO As Integer
            Public intNDATE As Integer
            Public intNDATE1 As Integer
            Public lngTANTO As Long
            Public intITAK As Integer
            Public intMAKER As Integer
            Public intBUMON As Integer
            Public lngJAN As Long
            Public intTOKUBAI As Integer
            Public intHAKUBN As Integer
            Public intHAHOU As Integer
            Public intTAXKUBN As Integer
            Public intSIRTAX As Integer
            Public decKOSU As Decimal
            Public intIRISUU As Integer
            Public decUKIN As Decimal
            Public decUKINS As Decimal
            Public decDKIN As Decimal
            Public decDKINS As Decimal
            Public intSIDATE As Integer
            Public decSIKOSU As Decimal
            Public intSIDENP As Integer
            Public intSENDDATE As Integer
            Public strMEMO1 As String
            Public strMEMO2 As String
            Public intSIENDDATE As Integer
            Public strHINBAN As String
            Public intCOLONO As Integer
            Public intSIZENO As Integer
            Public intKISETU As Integer
            Public intKIKAKCD1 As Integer
            Public intKIKAKCD2 As Integer
            Public intKIKAKCD3 As Integer
            Public intKIKAKCD4 As Integer
            Public intKIKAKCD5 As Integer
            Public intKIKAKCD6 As Integer
            Public intLABELNO As Integer
            Public intHINKUBN1 As Integer
            Public intHINKUBN2 As Integer
            Public intGENKA As Integer
            Public intPRES As Integer
            Public strNAME As String
            Public intchkDelete As Integer
            Public intHINBAN_Flag As Integer
            Public intTAG_Flag As Integer
            Public decTAGKOSU As Decimal
        End Structure

        Public mintKaisya As Integer
        Public mudtKey As Data_Key
        Public mudtK() As Data_Key
        Public mudtM() As Data_M
        Public mintM_Raed_Max As Integer

        Public Function FncHACYU_DATA_Get(ByVal intGYO As Integer) As Boolean
            Throw New NotImplementedException()
        End Function

        Public Function FncHACYU_Check(ByVal blnFlag As Boolean) As Integer
            Throw New NotImplementedException()
        End Function

        Public Function FncFindHinban(ByVal strHINBAN As String) As Boolean
            Throw New NotImplementedException()
        End Function

    End Class

End Namespace
