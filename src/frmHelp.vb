''' <summary>
''' The lookup list: HelpShow fills it with the rows for a field and returns the key column of the
''' row picked by double-click or Enter; Esc returns the current value unchanged.
''' </summary>
Public Class frmHelp
    Inherits System.Windows.Forms.Form
    Friend WithEvents grdHelp As New DataGridView
    Private mKeyColumn As String
    Friend mValue As String

    Public Sub New(ByVal dt As DataTable, ByVal sKeyColumn As String, ByVal sCurrValue As String)
        mKeyColumn = sKeyColumn
        mValue = sCurrValue
        With grdHelp
            .Dock = DockStyle.Fill
            .ReadOnly = True
            .AllowUserToAddRows = False
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .DataSource = dt
        End With
        Controls.Add(grdHelp)
        StartPosition = FormStartPosition.CenterParent
        Size = New Drawing.Size(420, 320)
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        Select Case keyData
            Case Keys.Enter
                PickRow()
                Return True
            Case Keys.Escape
                Close()
                Return True
        End Select
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    Private Sub grdHelp_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles grdHelp.CellDoubleClick
        If e.RowIndex >= 0 Then PickRow()
    End Sub

    Private Sub PickRow()
        If grdHelp.CurrentRow IsNot Nothing Then mValue = CStr(grdHelp.CurrentRow.Cells(mKeyColumn).Value)
        Close()
    End Sub
End Class

Public Module modHelp
    ''' <summary>
    ''' Opens the lookup list for a field: "spercode", the accounts of the branch; "brancode", the
    ''' branches.
    ''' </summary>
    Public Function HelpShow(ByVal sField As String, ByVal sFormName As String, ByVal sCurrValue As String, ByVal sKeyColumn As String) As String
        Dim dt As DataTable
        Select Case sField
            Case "spercode"
                dt = getdata(dsnCompType, dsnCompStr, "select acctcode,acctdesc from glaccts" & sYearTag & " where brancode=$1 order by acctcode", CInt(sBranCode))
            Case "brancode"
                dt = getdata(dsnCompType, dsnCompStr, "select brancode,brandesc from glbranches order by brancode")
            Case Else
                Return sCurrValue
        End Select
        Using frm As New frmHelp(dt, sKeyColumn, sCurrValue)
            frm.Text = sFormName & " - " & sField
            frm.ShowDialog()
            Return frm.mValue
        End Using
    End Function
End Module
