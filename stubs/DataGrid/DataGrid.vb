' Stand-in for Mono's System.Windows.Forms.DataGrid, which differs from .NET Framework's on an empty
' list: Mono reports CurrentRowIndex 0 (not -1), and setting it or Select(0) then throws
' IndexOutOfRangeException; and when a filtered list goes from empty to non-empty Mono moves to a row
' not built yet (see DataSource); and Mono refuses CurrentRowIndex on a grid without a window (a hidden
' one). The forms' guards (If grd.CurrentRowIndex <> -1 Then grd.Select(0)) rely on the .NET
' behaviour, as does setting CurrentRowIndex past the last row (.NET keeps the last row).
' DataGrid.vbproj compiles this file with DATAGRID_BASE into GarvaNor.DataGrid.dll (the base class);
' the program compiles it without, so its System.Windows.Forms.DataGrid takes the place of Mono's.
#If DATAGRID_BASE Then
Namespace Global.GarvaNor.Mono

    Public Class DataGridBase
        Inherits System.Windows.Forms.DataGrid

        Private Function Filas() As Integer
            Return If(ListManager Is Nothing, 0, ListManager.Count)
        End Function

        Public Shadows Property CurrentRowIndex As Integer
            Get
                Return If(Filas() = 0, -1, MyBase.CurrentRowIndex)
            End Get
            Set(ByVal value As Integer)
                If Not IsHandleCreated Then CreateHandle()      ' Mono: a hidden grid has no window and refuses it
                If Filas() > 0 Then Reintentar(Sub() MyBase.CurrentRowIndex = Math.Max(0, Math.Min(value, Filas() - 1)))
            End Set
        End Property

        Public Shadows Sub [Select](ByVal row As Integer)
            If row >= 0 AndAlso row < Filas() Then Reintentar(Sub() MyBase.Select(row))
        End Sub

        Public Shadows Sub UnSelect(ByVal row As Integer)
            If row >= 0 AndAlso row < Filas() Then Reintentar(Sub() MyBase.UnSelect(row))
        End Sub

        ' Focus also meets Mono's stale rows, should a list come back from empty unseen by DataSource below;
        ' and on an empty list Mono still edits a cell of row 0 on focus and ends that edit when focus leaves
        ' (.NET edits none). Either exception would end the program.
        Protected Overrides Sub OnEnter(ByVal e As EventArgs)
            Try
                Reintentar(Sub() MyBase.OnEnter(e))
            Catch ex As IndexOutOfRangeException When Filas() = 0
            End Try
        End Sub

        Protected Overrides Sub OnLeave(ByVal e As EventArgs)
            Try
                MyBase.OnLeave(e)
            Catch ex As IndexOutOfRangeException When Filas() = 0
            End Try
        End Sub

        ' A list back from empty (a RowFilter cleared): Mono's grid moves to the new row before it rebuilds its
        ' rows, and the exception, swallowed by the DataView, leaves its CurrentCell refusing every later row
        ' (row 0 stays). The list tells this grid first (its handler is added before the grid binds the list):
        ' bind the list again there, which rebuilds the rows.
        Private lisVista As System.ComponentModel.IBindingList
        Private bolVacia As Boolean

        Public Shadows Property DataSource As Object
            Get
                Return MyBase.DataSource
            End Get
            Set(ByVal value As Object)
                Dim lis = TryCast(If(TryCast(value, System.ComponentModel.IListSource)?.GetList(), value), System.ComponentModel.IBindingList)
                If lis IsNot lisVista Then
                    If lisVista IsNot Nothing Then RemoveHandler lisVista.ListChanged, AddressOf Lista_Cambio
                    lisVista = lis
                    If lis IsNot Nothing Then AddHandler lis.ListChanged, AddressOf Lista_Cambio
                    bolVacia = lis IsNot Nothing AndAlso lis.Count = 0
                End If
                MyBase.DataSource = value
            End Set
        End Property

        Private Sub Lista_Cambio(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs)
            If lisVista.Count = 0 Then
                bolVacia = True
            ElseIf bolVacia Then
                bolVacia = False
                Dim objFuente As Object = MyBase.DataSource
                MyBase.DataSource = Nothing
                MyBase.DataSource = objFuente
            End If
        End Sub

        ' Mono's rows are stale (see above, DataSource): refresh the list once and try again.
        Private Sub Reintentar(ByVal accion As Action)
            Try
                accion()
            Catch ex As IndexOutOfRangeException
                ListManager.Refresh()
                accion()
            End Try
        End Sub
    End Class

End Namespace
#Else
Namespace Global.System.Windows.Forms

    Public Class DataGrid
        Inherits Global.GarvaNor.Mono.DataGridBase
    End Class

End Namespace
#End If
