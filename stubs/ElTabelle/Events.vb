' Stand-in for the commercial El Tabelle grid (GrapeCity.Win.ElTabelle): event arguments and enums,
' with the members the callers use (plus SameMRow/NextMRow for the other moves of MoveStatus).
Imports System.ComponentModel

Namespace GrapeCity.Win.ElTabelle

    Public Class MCellNotifyEventArgs
        Inherits EventArgs

        Private ReadOnly mName As CellNotifyEvents
        Private ReadOnly mPosition As MPosition

        Friend Sub New(ByVal name As CellNotifyEvents, ByVal position As MPosition)
            mName = name
            mPosition = position
        End Sub

        Public ReadOnly Property Name() As CellNotifyEvents
            Get
                Return mName
            End Get
        End Property

        Public ReadOnly Property Position() As MPosition
            Get
                Return mPosition
            End Get
        End Property
    End Class

    ''' <summary>Raised before the active cell changes; Cancel keeps the cursor in the cell.</summary>
    Public Class MLeaveCellEventArgs
        Inherits CancelEventArgs

        Private ReadOnly mMoveStatus As MoveStatus

        Friend Sub New(ByVal status As MoveStatus)
            mMoveStatus = status
        End Sub

        Public ReadOnly Property MoveStatus() As MoveStatus
            Get
                Return mMoveStatus
            End Get
        End Property
    End Class

    Public Class MEnterEditEventArgs
        Inherits EventArgs
    End Class

    Public Class MRowInsertedEventArgs
        Inherits EventArgs
    End Class

    Public Enum EditType
        Overtype
        [ReadOnly]
        LineEdit
        TextBox
    End Enum

    Public Enum MKeyAction
        AllContents
        Insert
        NextCell
        Down
        FirstIn
        CellTop
        CellFirst
        CellFirstColumn
        ColumnHeadFirst
        TopLeftCell
        BottomLeftCell
        Tail
        LastColumn
    End Enum

    Public Enum CellNotifyEvents
        CheckBoxOptionClicking
        CheckBoxClicking
        ButtonClick
        Clicked
        DoubleClicked
        DropDownClosed
        SelectedIndexChanged
    End Enum

    ''' <summary>How the active cell is left.</summary>
    Public Enum MoveStatus
        KeyDeactivate
        PreviousMRowLastCell
        PreviousMRowSameColumn
        SameMRow
        NextMRow
    End Enum

    Public Enum DirectionMode
        None
    End Enum

    Public Enum VScrollUnit
        MRow
    End Enum

End Namespace
