''' <summary>マスターの一覧取得と名称検索</summary>
Public Module modSK0301MF_Get

    Public Function fncGetNM_MyTable(ByVal dtb As DataTable, ByVal objCD As Object) As String
        Throw New NotImplementedException()
    End Function

    Public Sub subMF_Index_Get_Tenpo(ByVal cbo As ComboBox)
        Throw New NotImplementedException()
    End Sub

    Public Sub subMF_Index_Get_Siire(ByVal cbo As ComboBox)
        Throw New NotImplementedException()
    End Sub

    Public Sub subMF_Index_Get_Tanto(ByVal cbo As ComboBox)
        Throw New NotImplementedException()
    End Sub

    Public Sub subMF_Index_Get_Bumon(ByVal cbo As ComboBox)
        Throw New NotImplementedException()
    End Sub

    Public Sub subMF_Index_Get_Label(ByVal cbo As ComboBox)
        Throw New NotImplementedException()
    End Sub

    Public Sub subMF_Index_Get_事業部(ByVal cbo As ComboBox)
        Throw New NotImplementedException()
    End Sub

    Public Sub subMF_Index_Get_その他名(ByRef dtb As DataTable, ByVal intKUBN As Integer, ByVal cbo As ComboBox)
        Throw New NotImplementedException()
    End Sub

    Public Function fncGet品番区分名称(ByVal intHINKUBN1 As Integer, ByVal intHINKUBN2 As Integer) As String
        Throw New NotImplementedException()
    End Function

    Public Function fncGetBumonNMForTag(ByVal intBUMON As Integer, ByVal intKIKAKCD1 As Integer) As String
        Throw New NotImplementedException()
    End Function

    Public Function fncGetSIZE_NM(ByVal intMode As Integer, ByVal intSIZENO As Integer, ByVal intBUMON As Integer) As String
        Throw New NotImplementedException()
    End Function

End Module
