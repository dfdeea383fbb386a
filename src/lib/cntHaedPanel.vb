'*====================================================================
'*  cntHeadPanel : ヘッダーパネル（画面上部）
'*  mcntHP_NAME  0:タイトル 1:名称 2:バージョン 3,4:店舗 5,6:端末
'*               7:"担当者:" 8:担当者コード 9:担当者名
'*====================================================================
Namespace Global.cntHaedPanel

    Public Class cntHeadPanel
        Inherits System.Windows.Forms.UserControl

        ''' <summary>
        ''' Callers fill these slots and then call mcntHP_Disp; changing them alone updates nothing
        ''' on screen.
        ''' </summary>
        Public mcntHP_NAME(9) As String

        ''' <summary>
        ''' One label per slot, at the same index as mcntHP_NAME.
        ''' </summary>
        Private mlbl(9) As Label

        Public Sub New()
            Dim i As Integer
            '項目ごとの位置 X,Y,幅（1,2 は右寄せ。3～9 は左下の処理区分ラベルの右）
            Dim intPos(,) As Integer = {{8, 12, 560}, {700, 8, 304}, {700, 30, 304}, {280, 66, 80}, {360, 66, 64}, _
                                        {440, 66, 80}, {520, 66, 48}, {584, 66, 64}, {648, 66, 64}, {712, 66, 240}}

            ' Labels 1 and 2 are anchored to the right, so they follow the right edge when the
            ' panel is resized from 1012 px.
            Me.Size = New Size(1012, 96)
            Me.BackColor = Color.LightSteelBlue
            Me.Font = New Font("ＭＳ ゴシック", 11.25!, FontStyle.Regular, GraphicsUnit.Point, CType(128, Byte))
            For i = 0 To 9
                mlbl(i) = New Label
                ' Every label is 22 px high except the title, which is raised to 36 px below.
                mlbl(i).SetBounds(intPos(i, 0), intPos(i, 1), intPos(i, 2), 22)
                Me.Controls.Add(mlbl(i))
            Next
            mlbl(0).Height = 36
            mlbl(0).Font = New Font(Me.Font.FontFamily, 18, FontStyle.Bold)
            mlbl(1).Anchor = AnchorStyles.Top Or AnchorStyles.Right
            mlbl(2).Anchor = AnchorStyles.Top Or AnchorStyles.Right
            mlbl(1).TextAlign = ContentAlignment.MiddleRight
            mlbl(2).TextAlign = ContentAlignment.MiddleRight
            ' Starts with all ten labels blank.
            mcntHP_Init()
        End Sub

        Public Sub mcntHP_Init()
            Dim i As Integer

            For i = 0 To 9
                mcntHP_NAME(i) = ""
            Next
            mcntHP_Disp()
        End Sub

        Public Sub mcntHP_Disp()
            Dim i As Integer

            For i = 0 To 9
                ' Copies all ten slots each time, so a slot left unset shows whatever it held
                ' before.
                mlbl(i).Text = mcntHP_NAME(i)
            Next
        End Sub

    End Class

End Namespace

Namespace Global.cntHaedPanel86

    '設定画面用（800 幅）
    Public Class cntHeadPanel86
        Inherits Global.cntHaedPanel.cntHeadPanel
    End Class

End Namespace
