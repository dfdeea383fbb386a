Namespace Global.clsSITZ

    ''' <summary>仕入伝票 (仕入) の読込と登録・変更・削除</summary>
    Public Class ClsSITZ

        ''' <summary>仕入伝票キー</summary>
        Public Structure Data_Key
            Public intKAISYA As Integer
            Public intS_DATE As Integer
            Public intTENPO As Integer
            Public intKUBN As Integer
            Public intSIIRE As Integer
            Public intDDATE As Integer
            Public intDENP As Integer
            Public intSEQ As Integer
        End Structure

        ''' <summary>伝票合計・ヘッダー</summary>
        Public Structure Data_T
            Public intGYO As Integer
            Public lngTANTO As Long
            Public decTKOSU As Decimal
            Public decTDKEI As Decimal
            Public decTDKEIS As Decimal
            Public decTDKEIN As Decimal
            Public decTUKEI As Decimal
            Public decTUKEIS As Decimal
            Public decTUKEIN As Decimal
            Public decSZEI_TAISYO_D As Decimal
            Public decSZEI_TAISYO_U As Decimal
            Public decSZEI_TAISYO_K As Decimal
            Public decUZEI_TAISYO_D As Decimal
            Public decUZEI_TAISYO_U As Decimal
            Public decHZEI_TAISYO_D As Decimal
            Public decHZEI_TAISYO_U As Decimal
            Public decNEBIKI As Decimal
            Public decSORYO As Decimal
            Public decTAXKIN As Decimal
            Public intITAK As Integer
            Public decSKEI As Decimal
            Public lngTEGATA As Long
            Public intTEDATE As Integer
            Public decTESURYO As Decimal
            Public lngZAN As Long
            Public strMEMO As String
            Public intDENPR As Integer
            Public decTKKEI As Decimal
            Public decTKKEIS As Decimal
            Public decTKKEIN As Decimal
            Public decTPKEIN As Decimal
            Public decTAXKKIN As Decimal
        End Structure

        ''' <summary>仕入明細行 (カラー・サイズ単位)</summary>
        Public Structure Data_M
            Public intLine As Integer
            Public intMKUBN As Integer
            Public intGYO As Integer
            Public intBGYO As Integer
            Public intMGyo As Integer
            Public lngTANTO As Long
            Public intMAKER As Integer
            Public intBUMON As Integer
            Public lngJAN As Long
            Public lngJan_Old As Long
            Public intJAN_Flag As Integer
            Public intTOKUBAI As Integer
            Public intHAHOU As Integer
            Public intITAK As Integer
            Public intTAXKUBN As Integer
            Public intSIRTAX As Integer
            Public decKOSU As Decimal
            Public decDKIN As Decimal
            Public decDKINS As Decimal
            Public decDKINN As Decimal
            Public decUKIN As Decimal
            Public decUKINS As Decimal
            Public decUKINN As Decimal
            Public decDKEI As Decimal
            Public decDKEIS As Decimal
            Public decDKEIN As Decimal
            Public decUKEI As Decimal
            Public decUKEIS As Decimal
            Public decUKEIN As Decimal
            Public decKKEI As Decimal
            Public decKKEIS As Decimal
            Public decKKEIN As Decimal
            Public decPKEIN As Decimal
            Public intGENKA As Integer
            Public intPRES As Integer
            Public intchkDelete As Integer
            Public intHSDate As Integer
            Public intHTenpo As Integer
            Public intHSiire As Integer
            Public intHDenp As Integer
            Public intHGyo As Integer
            Public intHSIDate As Integer
            Public intHSIDenp As Integer
            Public intHSIKosu As Integer
            Public intHSIENDDate As Integer
            Public strHINBAN As String
            Public strNAME As String
            Public intCOLONO As Integer
            Public intSIZENO As Integer
            Public intKISETU As Integer
            Public intNDATE As Integer
            Public intNDATE1 As Integer
            Public intKIKAKCD1 As Integer
            Public intKIKAKCD2 As Integer
            Public intKIKAKCD3 As Integer
            Public intKIKAKCD4 As Integer
            Public intKIKAKCD5 As Integer
            Public intKIKAKCD6 As Integer
            Public intHINKUBN1 As Integer
            Public intHINKUBN2 As Integer
            Public intLABELNO As Integer
            Public intHINBAN_Flag As Integer
            Public intTAG_Flag As Integer
            Public decTAGKOSU As Decimal
            Public intZKOSIN As Integer
            Public decZKOSU_Old As Decimal
            Public decZDKEI_Old As Decimal
            Public decZUKEI_Old As Decimal
            Public intALL_DKIN_Chg As Integer
            Public strSIZENAME As String
            Public strCOLONAME As String
            Public strHINKUBNNM As String
            Public strKISETUNM As String
            Public strBUMONNM As String
        End Structure

        ''' <summary>店舗分配行</summary>
        Public Structure Data_MD
            Public intLine As Integer
            Public strHinban As String
            Public intColono As Integer
            Public intSizeno As Integer
            Public lngJAN As Long
            Public intOutTenpo As Integer
            Public intKosu As Integer
        End Structure

        Public mintKaisya As Integer
        Public mintTNMTNO As Integer
        Public mlngTANTO As Long
        Public mstrPGMID As String
        Public mintMB_udt_Max As Integer
        Public mintM_Raed_Max As Integer
        Public mintM_udt_Max As Integer
        Public mintMD_udt_Max As Integer
        Public mudtKey As Data_Key
        Public mudtT As Data_T
        Public mudtM() As Data_M
        Public mudtMD() As Data_MD

        Public Function FncSITZ_Check_SEQ() As Integer
            Throw New NotImplementedException()
        End Function

        Public Function FncSITZ_SEQ_Get() As Boolean
            Throw New NotImplementedException()
        End Function

        Public Function FncSITZ_DATA_Get() As Boolean
            Throw New NotImplementedException()
        End Function

        Public Function FncSITZ_Insert_Syori() As Boolean
            Throw New NotImplementedException()
        End Function

        Public Function FncSITZ_Update_Syori() As Boolean
            Throw New NotImplementedException()
        End Function

        Public Function FncSITZ_Delete_Syori() As Boolean
            Throw New NotImplementedException()
        End Function

    End Class

End Namespace
