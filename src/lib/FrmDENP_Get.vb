Imports System.Data.OracleClient

Namespace Global.ShareLibrary.CommonLibrary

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
