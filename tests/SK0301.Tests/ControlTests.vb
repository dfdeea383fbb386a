Imports System.ComponentModel
Imports NnsTextBox.NnsTextBox

Public Class ControlTests

    ' Types a value and leaves the box the way a focus change does (its exit check runs).
    ' NnsMsg stays empty, so no message box opens. Returns False when the box keeps the focus.
    Private Shared Function Leave(txt As NnsTextBox.NnsTextBox, strText As String) As Boolean
        Dim e As New CancelEventArgs
        txt.Text = strText
        GetType(NnsTextBox.NnsTextBox).GetMethod("OnValidating", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(txt, New Object() {e})
        Return Not e.Cancel
    End Function

    <Fact>
    Public Sub DateBoxShowsAGoodDateAndRefusesAnImpossibleOne()
        Using txt As New NnsTextBox.NnsTextBox With {.NnsMode = USE_MODE.日付けﾓｰﾄﾞ, .NnsFormat = "0000/00/00"}
            Assert.True(Leave(txt, "20261215"))
            Assert.Equal("2026/12/15", txt.Text)
            Assert.False(Leave(txt, "2026/02/30"))
            Assert.True(txt.NnsErrValue)
        End Using
    End Sub

    <Fact>
    Public Sub AmountBoxRefusesOutOfRangeAndFillsTheDefault()
        Using txt As New NnsTextBox.NnsTextBox With {.NnsMode = USE_MODE.整数ﾓｰﾄﾞ, .NnsMaxValue = 9999999, .NnsDefault = "0", .NnsFormat = "###,###,##0"}
            Assert.False(Leave(txt, "10000000"))
            Assert.True(txt.NnsErrValue)
            Assert.True(Leave(txt, ""))
            Assert.Equal("0", txt.Text)
            Assert.False(txt.NnsErrValue)
        End Using
    End Sub

    <Fact>
    Public Sub FkeyPanelShiftTurnsF1Into13AndADisabledKeyRaisesNothing()
        Using fp As New cntFkeyPanel.cntFkeyPanel
            Dim lstKey As New List(Of Integer)
            AddHandler fp.cntFkey_Down, Sub(n) lstKey.Add(n)
            fp.mcntFPintF_FUNC(0) = True
            fp.mcntFPintF_FUNC(13) = True
            fp.cntsubFP_Disp(2)             ' Shift held
            fp.cntFkey_Down_Chk(1)
            fp.cntsubFP_Disp(1)             ' F1 itself is disabled
            fp.cntFkey_Down_Chk(1)
            Assert.Equal(New Integer() {13}, lstKey.ToArray)
        End Using
    End Sub

End Class
