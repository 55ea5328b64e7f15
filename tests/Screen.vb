Imports System.IO

''' <summary>
''' Opens the Sales Invoice screen as the start does, on the sample database, and answers the
''' modal windows that it opens, as a user would.
''' </summary>
Public Module Screen
    Private ReadOnly mAnswers As New Queue(Of Action(Of Form))
    Private WithEvents mTimer As New Timer With {.Interval = 50, .Enabled = True}
    Private mWaited As Integer
    Public Seen As New List(Of String)

    ''' <summary>
    ''' Puts the sample database back as db/start loads it.
    ''' </summary>
    Public Sub ResetDatabase()
        LoadSettings()
        Dim sDb As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "db")
        Dim sSchema As String = File.ReadAllText(Path.Combine(sDb, "schema.sql"))
        Dim sDrop As String = String.Join("", Text.RegularExpressions.Regex.Matches(sSchema, "create table (\w+)").Cast(Of Text.RegularExpressions.Match).Select(Function(m) "drop table if exists " & m.Groups(1).Value & ";"))
        Assert.Equal("", exec_sql(dsnCompType, dsnCompStr, sDrop & sSchema & File.ReadAllText(Path.Combine(sDb, "sample.sql"))))
    End Sub

    ''' <summary>
    ''' Moves the tables of a year to their names with the year tag (glmast26...) and leaves the
    ''' untagged ones empty.
    ''' </summary>
    Public Sub UseYearTables(ByVal sTag As String)
        sYearTag = sTag
        For Each s As String In {"glmast", "ictran", "gltran", "glaccts", "icitems"}
            Assert.Equal("", exec_sql(dsnCompType, dsnCompStr, "drop table if exists " & s & sTag & "; rename table " & s & " to " & s & sTag & "; create table " & s & " like " & s & sTag))
        Next
    End Sub

    Public Function OpenScreen(Optional ByVal sDoc As String = "", Optional ByVal sTag As String = "") As OEUpdtSLS
        ResetDatabase()
        If sTag <> "" Then UseYearTables(sTag)
        sLinkDoc = sDoc
        Seen.Clear()
        Dim f As New OEUpdtSLS
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>
    ''' The next modal window that opens gets this answer.
    ''' </summary>
    Public Sub Answer(ByVal aAnswer As Action(Of Form))
        mAnswers.Enqueue(aAnswer)
    End Sub

    Public Sub AnswerButton(ByVal sButton As String)
        Answer(Sub(f) ClickButton(f, sButton))
    End Sub

    Public Sub ClickButton(ByVal f As Form, ByVal sButton As String)
        Dim b As Button = AllControls(f).OfType(Of Button).First(Function(x) x.Text.Replace("&", "") = sButton)
        b.PerformClick()
    End Sub

    Public Function AllControls(ByVal c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(AllControls(x)))
    End Function

    ''' <summary>
    ''' The text of a message box, read from Mono's message box window.
    ''' </summary>
    Public Function MessageText(ByVal f As Form) As String
        Dim fld As Reflection.FieldInfo = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Return If(fld Is Nothing, f.Text, CStr(fld.GetValue(f)))
    End Function

    Private Sub mTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles mTimer.Tick
        Dim f As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(x) x.Modal AndAlso x.Visible AndAlso x.Tag Is Nothing)
        If f Is Nothing Then mWaited = 0 : Exit Sub
        If mAnswers.Count = 0 Then
            ' A window that the test did not expect is closed after a while, so the run goes on.
            mWaited += 1
            If mWaited > 60 Then Seen.Add("unexpected: " & MessageText(f)) : f.Close()
            Exit Sub
        End If
        f.Tag = "answered"
        Seen.Add(MessageText(f))
        Try
            mAnswers.Dequeue()(f)
        Catch ex As Exception
            ' An answer that does not fit the window closes it, so the test fails and goes on.
            Seen.Add("unanswered: " & ex.Message) : f.Close()
        End Try
    End Sub

    ''' <summary>
    ''' A double-click on a row of a lookup's grid, as the user picks it.
    ''' </summary>
    Public Sub DoubleClickRow(ByVal grid As DataGridView, ByVal nRow As Integer)
        Dim m As Reflection.MethodInfo = GetType(DataGridView).GetMethod("OnCellDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        m.Invoke(grid, {New DataGridViewCellEventArgs(0, nRow)})
    End Sub

    Public Function Rows(ByVal sQuery As String, ByVal ParamArray aValues() As Object) As DataTable
        Return getdata(dsnCompType, dsnCompStr, sQuery, aValues)
    End Function
End Module
