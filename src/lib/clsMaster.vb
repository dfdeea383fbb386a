' マスターの読込 (仕入先・部門・担当者・品番・タグ・在庫)

Namespace Global.clsSIIRE
    ''' <summary>仕入先 (ブランド) マスター</summary>
    Public Class mclsSIIRE
        Public Structure Data
            Public mintKAISYA As Integer
            Public mintCD As Integer
            Public mstrNM As String
            Public mintSOUGAKU As Integer
            Public mintTAXKUBN As Integer
            Public mintTAXCOMP As Integer
            Public mintHAKUBN As Integer
            Public mintHAHOU As Integer
        End Structure

        Public mudtSIIRE() As Data

        Public Function fnc仕入先_get() As Boolean
            Throw New NotImplementedException()
        End Function
    End Class
End Namespace

Namespace Global.clsBUMON
    ''' <summary>部門 (アイテム区分) マスター</summary>
    Public Class mclsBUMON
        Public Structure Data
            Public mintKAISYA As Integer
            Public mintCD As Integer
            Public mstrNM As String
            Public mintSIZEKUBN As Integer
            Public mintSIRTAX As Integer
        End Structure

        Public mudtBUMON() As Data

        Public Function fnc部門_get() As Boolean
            Throw New NotImplementedException()
        End Function
    End Class
End Namespace

Namespace Global.clsTANTO
    ''' <summary>担当者マスター</summary>
    Public Class mclsTANTO
        Public mintKAISYA As Integer
        Public mlngCD As Long
        Public mintPassWord As Integer
        Public mstrTANTO_Name As String
        Public mintLevel As Integer

        Public Function fncTANTO_Check() As Boolean
            Throw New NotImplementedException()
        End Function
    End Class
End Namespace

Namespace Global.clsHINBAN
    ''' <summary>品番マスター</summary>
    Public Class mclsHINBAN
        Public Structure Data
            Public mstrHINBAN_Nm As String
            Public mintKISETU As Integer
            Public mintITEM As Integer
            Public mintKIKAKCD1 As Integer
            Public mintKIKAKCD2 As Integer
            Public mintKIKAKCD3 As Integer
            Public mintKIKAKCD4 As Integer
            Public mintKIKAKCD5 As Integer
            Public mintKIKAKCD6 As Integer
            Public mintHINKUBN1 As Integer
            Public mintHINKUBN2 As Integer
            Public mintLABELNO As Integer
            Public mintITAK As Integer
            Public mdecUKIN As Decimal
            Public mdecGENKA As Decimal
            Public mdecPRES As Decimal
        End Structure

        Public mintKAISYA As Integer
        Public mintMAKER As Integer
        Public mstrHINBAN As String
        Public mstrHINBAN_NM As String
        Public mudtHINBAN() As Data

        Public Function Fnc品番_Check() As Boolean
            Throw New NotImplementedException()
        End Function

        Public Function Fnc品番_Get() As Boolean
            Throw New NotImplementedException()
        End Function
    End Class
End Namespace

Namespace Global.clsTAG
    ''' <summary>タグ (値札) ファイル</summary>
    Public Class mclsTAG
        Public mintKAISYA As Integer
        Public mintS_DATE As Integer
        Public mintTENPO As Integer
        Public mintDENPNO As Integer
        Public mintKUBN As Integer
        Public mintSIIRE As Integer
        Public mintDENP As Integer
        Public mintSEQ As Integer
        Public mintGYO As Integer
        Public mintMGYO As Integer
        Public mdecKOSU As Decimal
        Public mintHDATE As Integer
        Public mintLABELNO As Integer

        Public Function FncTAG_KOSU_Check() As Boolean
            Throw New NotImplementedException()
        End Function
    End Class
End Namespace

Namespace Global.clsSYOHN
    ''' <summary>商品在庫</summary>
    Public Class mclsSYOHN
        Public mintKaisya As Integer
        Public mintTenpo As Integer
        Public mstrHINBAN As String
        Public mintCOLONO As Integer
        Public mintSIZENO As Integer
        Public mdecZKOSU As Decimal

        Public Function Fnc在庫取得_選択() As Boolean
            Throw New NotImplementedException()
        End Function
    End Class
End Namespace
