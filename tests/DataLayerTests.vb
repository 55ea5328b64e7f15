''' <summary>
''' Checks the shared data layer and a grid editor. ToMariaDB must rewrite SQL Server syntax. A
''' failing or empty query must give an empty result or the error text rather than an exception. A
''' numeric cell must refuse letters, signs and a second decimal point.
''' </summary>
Public Class DataLayerTests
    <Fact>
    Public Sub SqlServerWordsAreSaidInMariaDBs()
        ' A top-level "select top 1" becomes a trailing "limit 1", added after the query's
        ' trailing space is trimmed.
        Assert.Equal("select ifnull(sunitprefix,'') as p from glsalesunits where ifnull(iscancel,0)<=0 and x=1 limit 1",
                     ToMariaDB("select top 1 isnull(sunitprefix,'') as p from glsalesunits where isnull(iscancel,0)<=0 and x=1 "))
        ' Here top sits inside "in(" at depth 1, so it is dropped with no limit. The quoted
        ' 'select top 5 (' is copied untouched, and its bracket is not counted.
        Assert.Equal("select a.* from t a where a.c in(select ifnull(x.c,0) as c from u x where x.d='select top 5 (') and date_format(a.vochdate,'%Y%m%d')>='20261101'",
                     ToMariaDB("select a.* from t a where a.c in(select top 1 isnull(x.c,0) as c from u x where x.d='select top 5 (') and convert(varchar(8),a.vochdate,112)>='20261101'"))
    End Sub

    <Fact>
    Public Sub AFailedQueryGivesAnEmptyTableAndItsMessage()
        LoadSettings()
        ' The missing column makes the query fail, yet getdata still returns a table with no rows.
        Assert.Equal(0, getdata(dsnCompType, dsnCompStr, "select nosuchcolumn from glmast").Rows.Count)
        Assert.Equal("", getitem(dsnCompType, dsnCompStr, "select vochno from glmast where 1=0"))
        Assert.Contains("nosuchtable", exec_sql(dsnCompType, dsnCompStr, "delete from nosuchtable"))
        Assert.False(check_tranexist(dsnCompType, dsnCompStr, "glmast", "vochno='none'"))
    End Sub

    <Fact>
    Public Sub NumericCellsTakeDigitsAndOneDecimalPoint()
        Using f As OEUpdtSLS = OpenScreen()
            f.cmdNew.PerformClick()
            f.BAdd1.PerformClick()
            Dim aTaken As New List(Of String)
            For Each sColumn As String In {"qtyc", "tranno"}
                f.DataGridView1.CurrentCell = f.DataGridView1.Rows(0).Cells(If(sColumn = "tranno", "qtyp", sColumn))
                CType(f.DataGridView1.Columns(f.DataGridView1.CurrentCell.ColumnIndex), DataGridViewNumericTextBoxColumn).AllowDecimal = (sColumn = "qtyc")
                f.DataGridView1.BeginEdit(True)
                Dim ed As Control = f.DataGridView1.EditingControl
                Dim sTaken As String = ""
                For Each c As Char In "1a.-.5"
                    Dim e As New KeyPressEventArgs(c)
                    ' OnKeyPress is protected, so it is called by reflection.
                    ed.GetType().GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(ed, {e})
                    ' The kept text goes back into the editor so it can see an earlier point. From
                    ' "1a.-.5" a decimal cell keeps "1.5" and the other keeps "15".
                    If Not e.Handled Then sTaken &= c : ed.Text = sTaken
                Next
                aTaken.Add(sTaken)
                f.DataGridView1.CancelEdit()
            Next
            Assert.Equal({"1.5", "15"}, aTaken)
        End Using
    End Sub
End Class
