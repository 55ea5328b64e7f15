''' <summary>
''' The code lists behind HelpShow "custcode" (the branch's customers) and "brancode" (the
''' branches). A double-click hands back the column that the caller names.
''' </summary>
Public Class FindCodes
    ''' <summary>
    ''' mReturnField must name a column of the loaded list: brancode or brandesc for branches,
    ''' acctcode or acctdesc for customers.
    ''' </summary>
    Private ReadOnly mHelpName, mBranCode, mReturnField As String

    Public Sub New(ByVal sHelpName As String, ByVal sBranCode As String, ByVal sReturnField As String)
        InitializeComponent()
        mHelpName = sHelpName : mBranCode = sBranCode : mReturnField = sReturnField
    End Sub

    Private Sub FindCodes_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Any help name other than "brancode" gets the customer list, filtered by the branch code,
        ' which Val turns to 0 when blank.
        If mHelpName = "brancode" Then
            Text = "Branches"
            FindGrid.DataSource = getdata(dsnCompType, dsnCompStr, "select brancode,brandesc from glbranches order by brancode")
        Else
            Text = "Customers"
            FindGrid.DataSource = getdata(dsnCompType, dsnCompStr, "select acctcode,acctdesc from glaccts" & sYearTag & " where brancode=@p0 and accttype='C' order by acctcode", Val(mBranCode))
        End If
    End Sub

    Private Sub FindGrid_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles FindGrid.CellDoubleClick
        ' A header double-click has RowIndex -1, so the form closes without setting sHelpSele or
        ' sHelpText.
        If e.RowIndex >= 0 Then
            sHelpSele = True
            sHelpText = FindGrid.Rows(e.RowIndex).Cells(mReturnField).Value.ToString()
        End If
        Me.Close()
    End Sub
End Class
