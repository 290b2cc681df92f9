' Part of the BattleResult form that watches its background workers. When any of BW_19 to BW_27
' finishes, its completion handler calls ПоказатьСтатувТаблице. Callers can poll
' ВсеПотокиСвободны_версия2 to learn whether all 29 workers, BW_0 through BW_28, are idle at once.
Namespace WotReplaysReader
Partial Public Class BattleResult
    Inherits System.Windows.Forms.Form

#Region "Все BW "

    ''' <summary>
    ''' The nine wired handlers share one body, so the display is refreshed once per finishing
    ''' worker rather than once after the whole group ends; if BW_19 to BW_27 all run,
    ''' ПоказатьСтатувТаблице runs nine times.
    ''' </summary>
    Private Sub BW_19_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BW_19.RunWorkerCompleted
        ПоказатьСтатувТаблице()
    End Sub
    Private Sub BW_20_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BW_20.RunWorkerCompleted
        ПоказатьСтатувТаблице()
    End Sub
    Private Sub BW_21_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BW_21.RunWorkerCompleted
        ПоказатьСтатувТаблице()
    End Sub
    Private Sub BW_22_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BW_22.RunWorkerCompleted
        ПоказатьСтатувТаблице()
    End Sub
    Private Sub BW_23_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BW_23.RunWorkerCompleted
        ПоказатьСтатувТаблице()
    End Sub
    Private Sub BW_24_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BW_24.RunWorkerCompleted
        ПоказатьСтатувТаблице()
    End Sub
    Private Sub BW_25_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BW_25.RunWorkerCompleted
        ПоказатьСтатувТаблице()
    End Sub
    Private Sub BW_26_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BW_26.RunWorkerCompleted
        ПоказатьСтатувТаблице()
    End Sub
    Private Sub BW_27_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BW_27.RunWorkerCompleted
        ПоказатьСтатувТаблице()
    End Sub
    Private Sub BW_28_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs)
        ПоказатьСтатувТаблице()
    End Sub


#End Region

    ''' <summary>
    ''' Проверяет, свободны ли все потоки BW
    ''' </summary>
    Public Function ВсеПотокиСвободны_версия2() As Boolean
        ' Answer starts True and is never changed, so the result is decided only by the early
        ' returns below.
        Dim Answer As Boolean = True
        ' Checks run in order from BW_0 to BW_28 and stop at the first busy worker; if only BW_5
        ' is busy, BW_0 to BW_4 pass, BW_5 returns False, and the rest go unchecked.
        If BW_0.IsBusy Then Return False
        If BW_1.IsBusy Then Return False
        If BW_2.IsBusy Then Return False
        If BW_3.IsBusy Then Return False
        If BW_4.IsBusy Then Return False
        If BW_5.IsBusy Then Return False
        If BW_6.IsBusy Then Return False
        If BW_7.IsBusy Then Return False
        If BW_8.IsBusy Then Return False
        If BW_9.IsBusy Then Return False
        If BW_10.IsBusy Then Return False
        If BW_11.IsBusy Then Return False
        If BW_12.IsBusy Then Return False
        If BW_13.IsBusy Then Return False
        If BW_14.IsBusy Then Return False
        If BW_15.IsBusy Then Return False
        If BW_16.IsBusy Then Return False
        If BW_17.IsBusy Then Return False
        If BW_18.IsBusy Then Return False
        If BW_19.IsBusy Then Return False
        If BW_20.IsBusy Then Return False
        If BW_21.IsBusy Then Return False
        If BW_22.IsBusy Then Return False
        If BW_23.IsBusy Then Return False
        If BW_24.IsBusy Then Return False
        If BW_25.IsBusy Then Return False
        If BW_26.IsBusy Then Return False
        If BW_27.IsBusy Then Return False
        If BW_28.IsBusy Then Return False
        ' Reached only when none of the 29 workers reported IsBusy, though each was checked at a
        ' slightly different moment.
        Return Answer
    End Function

End Class
End Namespace
