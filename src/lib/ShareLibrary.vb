Imports System.Data.OracleClient

Namespace Global.ShareLibrary.CommonLibrary

    ''' <summary>共通の設定ファイル (INI\SK0301.xml) の内容</summary>
    Public Structure XmlIni
        Public Xml会社 As String
        Public Xml店舗 As String
        Public Xml端末 As String
        Public Xml名称 As String
        Public XmlDB As String
        Public Xml担当者 As String
        Public Xml担当Level As String
        Public XmlCSV_WRITE_PATHLast As String
        Public Xml処理店舗 As String
        Public Xml伝票変更Pass As String
        Public Xml伝票削除Pass As String
        Public XmlSuperPassWord As String
        Public Xml合計検証 As String
        Public Xml実行chk As String
        Public Xml発仕分配 As String
    End Structure

    ''' <summary>共通のDB接続と設定</summary>
    Public Class clsCommDB
        Public mcnnMate As New OracleConnection
        Public Xml初期設定 As XmlIni

        Public Sub psb共通終了()
            Throw New NotImplementedException()
        End Sub
    End Class

    ''' <summary>マスター検索</summary>
    Public Class FrmMs_Get
        Inherits Form
        Public mblnInCond1_Flag As Boolean
        Public mstrInCond1_Name As String
        Public mlngInCond1_From As Long
        Public mlngInCond1_To As Long
        Public mblnInCond2_Flag As Boolean
        Public mstrInCond2_Name As String
        Public mlngInCond2_From As Long
        Public mlngInCond2_To As Long
        Public mintInMaster As Integer
        Public mintInKaisya As Integer
        Public mblnOutFlag As Boolean
        Public mlngOutCD As Long
        Public mstrOutNM As String
    End Class

    ''' <summary>伝票検索</summary>
    Public Class FrmDENP_Get
        Inherits Form
        Public mcnnMate As OracleConnection
        Public gintInMode As Integer
        Public gintInDenpNo As Integer
        Public gintInIKaisya As Integer
        Public gintIn区分 As Integer
        Public gintIn処理日付 As Integer
        Public gintIn伝票日付 As Integer
        Public gintIn店舗 As Integer
        Public glngIn担当者 As Long
        Public gintIn伝票番号 As Integer
        Public gintIn仕入先 As Integer
        Public gblnOutFlag As Boolean
        Public gintOut店舗 As Integer
        Public gintOut仕入先 As Integer
        Public gintOut伝票番号 As Integer
        Public gintOut処理日付 As Integer
        Public gintOut伝票日付 As Integer
        Public gintOut区分 As Integer
        Public gintOut連番 As Integer
    End Class

End Namespace

Namespace Global.FrmPassWard
    ''' <summary>パスワード入力</summary>
    Public Class frmPassW
        Inherits Form
        Public mintPassWord As Integer
    End Class
End Namespace
