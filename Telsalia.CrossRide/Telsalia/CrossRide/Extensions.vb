Imports System.Runtime.CompilerServices

Namespace Telsalia.CrossRide
''' <summary>
''' 拡張メソッド
''' </summary>
Public Module Extensions
    ''' <summary>
    ''' 分単位で同じ日時か (seconds and below are ignored)
    ''' </summary>
    <Extension()>
    Public Function EqualsByMinute(value As Date, other As Date) As Boolean
        Return value.Ticks \ TimeSpan.TicksPerMinute = other.Ticks \ TimeSpan.TicksPerMinute
    End Function

    ''' <summary>
    ''' 子孫コントロールのうち型 T のもの (every level below the collection)
    ''' </summary>
    <Extension()>
    Public Iterator Function GetChildren(Of T As Control)(controls As Control.ControlCollection) As IEnumerable(Of T)
        For Each ctrl As Control In controls
            If TypeOf ctrl Is T Then Yield DirectCast(ctrl, T)
            For Each child In ctrl.Controls.GetChildren(Of T)()
                Yield child
            Next
        Next
    End Function
End Module
End Namespace
