Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Public Class class_adressbuch
    Implements IDisposable


    Public Sub erstelleAdressbuch()
        Dim myDGVX As DataGridViewTextBoxColumn
        Dim myDGVX5 As DataGridViewTextBoxColumn
        Dim myDGVX6 As DataGridViewTextBoxColumn
        Dim myDGVX7 As DataGridViewTextBoxColumn
        Dim myDGVX2 As DataGridViewTextBoxColumn
        Dim myDGVX3 As DataGridViewTextBoxColumn
        Dim colSum As Integer = 0
        myDGVX2 = New DataGridViewTextBoxColumn
        myDGVX7 = New DataGridViewTextBoxColumn
        myDGVX = New DataGridViewTextBoxColumn
        myDGVX5 = New DataGridViewTextBoxColumn
        myDGVX6 = New DataGridViewTextBoxColumn
        myDGVX3 = New DataGridViewTextBoxColumn


        myDGVX2.Name = "Nr"
        myDGVX2.DataPropertyName = "Id"
        myDGVX2.ReadOnly = True
        myDGVX2.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        myDGVX2.Resizable = DataGridViewTriState.False
        myDGVX2.Width = 25
        colSum += 25

        myDGVX.Name = "Angelegt"
        myDGVX.DataPropertyName = "datum"
        myDGVX.ReadOnly = True
        myDGVX.Resizable = DataGridViewTriState.False
        myDGVX.Width = 120
        colSum += 120

        myDGVX5.Name = "Protokoll"
        myDGVX5.DataPropertyName = "proto"
        myDGVX5.ReadOnly = True
        myDGVX5.Resizable = DataGridViewTriState.False
        myDGVX5.Width = 80
        colSum += 80

        myDGVX6.Name = "Lokale Adresse"
        myDGVX6.DataPropertyName = "localaddress"
        myDGVX6.ReadOnly = True
        myDGVX6.Resizable = DataGridViewTriState.False
        myDGVX6.Width = 120
        colSum += 120

        myDGVX7.Name = "Fremde Adresse"
        myDGVX7.DataPropertyName = "fremdadress"
        myDGVX7.ReadOnly = True
        myDGVX7.Resizable = DataGridViewTriState.False


        myDGVX3.Name = "Status"
        myDGVX3.DataPropertyName = "status"
        myDGVX3.ReadOnly = True
        myDGVX3.Resizable = DataGridViewTriState.False
        myDGVX3.Width = 120
        colSum += 120

        myDGVX7.Width = ((My.Forms.sshControll.DGV.Width) - (colSum)) - 3

        My.Forms.sshControll.DGV.Columns.Add(myDGVX2)
        My.Forms.sshControll.DGV.Columns.Add(myDGVX)
        My.Forms.sshControll.DGV.Columns.Add(myDGVX5)
        My.Forms.sshControll.DGV.Columns.Add(myDGVX6)
        My.Forms.sshControll.DGV.Columns.Add(myDGVX7)
        My.Forms.sshControll.DGV.Columns.Add(myDGVX3)

    End Sub
    Public Sub addRows(ByVal w1 As Object, ByVal w2 As Object, ByVal w3 As Object, ByVal w4 As Object, ByVal w5 As Object)
        Dim myRow As Integer
        My.Forms.sshControll.DGV.Rows.Add()
        myRow = My.Forms.sshControll.DGV.RowCount - 1
        My.Forms.sshControll.DGV(0, myRow).Value = (myRow + 1).ToString
        My.Forms.sshControll.DGV(1, myRow).Value = w1
        My.Forms.sshControll.DGV(2, myRow).Value = w2
        My.Forms.sshControll.DGV(3, myRow).Value = w3
        My.Forms.sshControll.DGV(4, myRow).Value = w4
        My.Forms.sshControll.DGV(5, myRow).Value = w5
    End Sub
    Public Sub delAllRows()
        Dim alleZeilenAnzahl As Integer
        alleZeilenAnzahl = My.Forms.sshControll.DGV.RowCount - 1

        For i = 0 To alleZeilenAnzahl
            My.Forms.sshControll.DGV.Rows.RemoveAt(0)
        Next
    End Sub
#Region "IDisposable Support"
    Private disposedValue As Boolean = False

    ' IDisposable
    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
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
