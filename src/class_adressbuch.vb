Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Public Class class_adressbuch
    Implements IDisposable


    ''' <summary>
    ''' erstelleAdressbuch builds six read-only, fixed-width text columns on the sshControll form's
    ''' DGV. It must run once before addRows, which fills cells by the column indexes 0 to 5 that
    ''' the Add order gives.
    ''' </summary>
    Public Sub erstelleAdressbuch()
        Dim myDGVAngelegt As DataGridViewTextBoxColumn
        Dim myDGVProtokoll As DataGridViewTextBoxColumn
        Dim myDGVLokal As DataGridViewTextBoxColumn
        Dim myDGVFremd As DataGridViewTextBoxColumn
        Dim myDGVNr As DataGridViewTextBoxColumn
        Dim myDGVStatus As DataGridViewTextBoxColumn
        ' colSum totals the fixed column widths so that "Fremde Adresse" can take the remaining
        ' width.
        Dim colSum As Integer = 0
        myDGVNr = New DataGridViewTextBoxColumn
        myDGVFremd = New DataGridViewTextBoxColumn
        myDGVAngelegt = New DataGridViewTextBoxColumn
        myDGVProtokoll = New DataGridViewTextBoxColumn
        myDGVLokal = New DataGridViewTextBoxColumn
        myDGVStatus = New DataGridViewTextBoxColumn


        myDGVNr.Name = "Nr"
        ' DataPropertyName only matters if the grid is data-bound; addRows fills cells directly by
        ' index.
        myDGVNr.DataPropertyName = "Id"
        myDGVNr.ReadOnly = True
        myDGVNr.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        myDGVNr.Resizable = DataGridViewTriState.False
        myDGVNr.Width = 25
        colSum += 25

        myDGVAngelegt.Name = "Angelegt"
        myDGVAngelegt.DataPropertyName = "datum"
        myDGVAngelegt.ReadOnly = True
        myDGVAngelegt.Resizable = DataGridViewTriState.False
        myDGVAngelegt.Width = 120
        colSum += 120

        myDGVProtokoll.Name = "Protokoll"
        myDGVProtokoll.DataPropertyName = "proto"
        myDGVProtokoll.ReadOnly = True
        myDGVProtokoll.Resizable = DataGridViewTriState.False
        myDGVProtokoll.Width = 80
        colSum += 80

        myDGVLokal.Name = "Lokale Adresse"
        myDGVLokal.DataPropertyName = "localaddress"
        myDGVLokal.ReadOnly = True
        myDGVLokal.Resizable = DataGridViewTriState.False
        myDGVLokal.Width = 120
        colSum += 120

        myDGVFremd.Name = "Fremde Adresse"
        myDGVFremd.DataPropertyName = "fremdadress"
        myDGVFremd.ReadOnly = True
        ' No width is set here, because it depends on colSum, which is only complete once the
        ' Status column is added.
        myDGVFremd.Resizable = DataGridViewTriState.False


        myDGVStatus.Name = "Status"
        myDGVStatus.DataPropertyName = "status"
        myDGVStatus.ReadOnly = True
        myDGVStatus.Resizable = DataGridViewTriState.False
        myDGVStatus.Width = 120
        colSum += 120

        ' Worked example: the fixed widths are 25+120+80+120+120 = 465, so a 900-pixel grid gives
        ' 900-465-3 = 432. A grid narrower than 468 pixels yields a width below the column
        ' minimum, which DataGridView rejects with an exception.
        myDGVFremd.Width = ((My.Forms.sshControll.DGV.Width) - (colSum)) - 3

        ' The order of these Add calls fixes the column indexes used in addRows: Nr 0, Angelegt 1,
        ' Protokoll 2, Lokal 3, Fremd 4, Status 5.
        My.Forms.sshControll.DGV.Columns.Add(myDGVNr)
        My.Forms.sshControll.DGV.Columns.Add(myDGVAngelegt)
        My.Forms.sshControll.DGV.Columns.Add(myDGVProtokoll)
        My.Forms.sshControll.DGV.Columns.Add(myDGVLokal)
        My.Forms.sshControll.DGV.Columns.Add(myDGVFremd)
        My.Forms.sshControll.DGV.Columns.Add(myDGVStatus)

    End Sub
    ''' <summary>
    ''' addRows appends an empty row and fills it by column index. The Nr cell gets the row's
    ''' position as text, so the third row shows "3", and numbering restarts at 1 after delAllRows.
    ''' </summary>
    Public Sub addRows(ByVal datum As Object, ByVal protokoll As Object, ByVal local As Object, ByVal fremd As Object, ByVal status As Object)
        Dim myRow As Integer
        My.Forms.sshControll.DGV.Rows.Add()
        ' The last row index is taken as the row that was just added.
        myRow = My.Forms.sshControll.DGV.RowCount - 1
        My.Forms.sshControll.DGV(0, myRow).Value = (myRow + 1).ToString
        My.Forms.sshControll.DGV(1, myRow).Value = datum
        My.Forms.sshControll.DGV(2, myRow).Value = protokoll
        My.Forms.sshControll.DGV(3, myRow).Value = local
        My.Forms.sshControll.DGV(4, myRow).Value = fremd
        My.Forms.sshControll.DGV(5, myRow).Value = status
    End Sub
    ''' <summary>
    ''' delAllRows removes the first row once per row; four rows give a bound of 3, so the loop runs
    ''' 0 to 3, four times.
    ''' </summary>
    Public Sub delAllRows()
        Dim alleZeilenAnzahl As Integer
        ' The count is taken once before the loop so removals do not move the bound; an empty grid
        ' gives -1 and the loop does not run.
        alleZeilenAnzahl = My.Forms.sshControll.DGV.RowCount - 1

        For i = 0 To alleZeilenAnzahl
            My.Forms.sshControll.DGV.Rows.RemoveAt(0)
        Next
    End Sub
#Region "IDisposable Support"
    Private disposedValue As Boolean = False

    ' IDisposable
    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        ' No resources are held; the flag only records that Dispose ran.
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub

    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region
End Class
