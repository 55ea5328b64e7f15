Imports System.Configuration
Imports System.Data.Common
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports MySql.Data.MySqlClient

''' <summary>
''' The shared module of the program: the globals that the login and menu hand a screen, the data
''' layer, the lists, the lookups and the voucher helpers that the screens call.
''' </summary>
Public Module SharedModule
    Public dsnCompType, dsnCompStr As String
    Public sComponentPath, sMenudesc, sCompName, sUserId, sUserType, sAccess, sFormpara As String
    Public sBranCode, sLinkDoc, sYearTag, sDTDefaultFMT, sDtQuery, sdtqueryiso, stopfindnumbers As String
    Public snoofbranches, sReportLimitDays, sSalesPers As Integer
    Public sFindAutoRefr As Boolean
    Public sSperCode As String
    Public scompnameprint, sCompaddr, sComptelno, sCompUrl, sCompemailid, sCompgstno, sCompntnno As String
    ' Handed between the screens and their lookups.
    Public sHelpSele As Boolean
    Public sHelpText, sFindVochType, sFindVochNo As String
    Public sDCNumbers, sSelectedSUnit As String

    ''' <summary>
    ''' Fills the globals from the program's settings (App.config appSettings).
    ''' </summary>
    Public Sub LoadSettings()
        Dim s As Specialized.NameValueCollection = ConfigurationManager.AppSettings
        dsnCompType = s("dsnCompType") : dsnCompStr = s("dsnCompStr")
        sComponentPath = s("sComponentPath") : sMenudesc = s("sMenudesc") : sCompName = s("sCompName")
        sUserId = s("sUserId") : sUserType = s("sUserType") : sAccess = s("sAccess") : sFormpara = s("sFormpara")
        sBranCode = s("sBranCode") : snoofbranches = Val(s("snoofbranches")) : sYearTag = s("sYearTag")
        sDTDefaultFMT = s("sDTDefaultFMT") : sDtQuery = s("sDtQuery") : sdtqueryiso = s("sdtqueryiso")
        stopfindnumbers = s("stopfindnumbers") : sFindAutoRefr = CBool(s("sFindAutoRefr"))
        sReportLimitDays = Val(s("sReportLimitDays")) : sSalesPers = Val(s("sSalesPers")) : sSperCode = s("sSperCode")
        scompnameprint = s("scompnameprint") : sCompaddr = s("sCompaddr") : sComptelno = s("sComptelno")
        sCompUrl = s("sCompUrl") : sCompemailid = s("sCompemailid") : sCompgstno = s("sCompgstno") : sCompntnno = s("sCompntnno")
    End Sub

    ''' <summary>
    ''' Says a query written in SQL Server's words in MariaDB's: isnull becomes ifnull,
    ''' convert(varchar(8),d,112) becomes date_format(d,'%Y%m%d'), and "select top N" becomes
    ''' "limit N" at the end, or is dropped inside a subquery, where MariaDB refuses a limit.
    ''' </summary>
    Public Function ToMariaDB(ByVal sQuery As String) As String
        Dim sOut As New Text.StringBuilder
        Dim sLimit As String = ""
        Dim nDepth As Integer = 0
        ' Quoted text is left as it stands.
        For Each sPart As String In Regex.Split(sQuery, "('(?:[^']|'')*')")
            If sPart.StartsWith("'") Then sOut.Append(sPart) : Continue For
            sPart = Regex.Replace(sPart, "\bisnull\s*\(", "ifnull(", RegexOptions.IgnoreCase)
            sPart = Regex.Replace(sPart, "\bconvert\s*\(\s*varchar\s*\(\s*8\s*\)\s*,\s*([\w.]+)\s*,\s*112\s*\)", "date_format($1,'%Y%m%d')", RegexOptions.IgnoreCase)
            Dim nAt As Integer = 0
            For Each m As Match In Regex.Matches(sPart, "\(|\)|\bselect\s+top\s+(\d+)\s+", RegexOptions.IgnoreCase)
                sOut.Append(sPart, nAt, m.Index - nAt)
                nAt = m.Index + m.Length
                If m.Value = "(" Then nDepth += 1 : sOut.Append(m.Value) : Continue For
                If m.Value = ")" Then nDepth -= 1 : sOut.Append(m.Value) : Continue For
                If nDepth = 0 Then sLimit = m.Groups(1).Value
                sOut.Append("select ")
            Next
            sOut.Append(sPart.Substring(nAt))
        Next
        sQuery = sOut.ToString()
        If sLimit <> "" Then sQuery = sQuery.TrimEnd(" "c, ";"c) & " limit " & sLimit
        Return sQuery
    End Function

    ' A command on a new connection of the client that dsnCompType names; values go in as @p0, @p1...
    Private Function NewCommand(ByVal sType As String, ByVal sDsn As String, ByVal sQuery As String, ByVal aValues() As Object) As DbCommand
        Dim cmd As DbCommand
        If UCase(sType) = "MYSQL" Then
            cmd = New MySqlCommand(ToMariaDB(sQuery), New MySqlConnection(sDsn))
        Else
            cmd = New SqlCommand(sQuery, New SqlConnection(sDsn))
        End If
        For i As Integer = 0 To aValues.Length - 1
            Dim p As DbParameter = cmd.CreateParameter()
            p.ParameterName = "@p" & i
            p.Value = aValues(i)
            cmd.Parameters.Add(p)
        Next
        cmd.Connection.Open()
        Return cmd
    End Function

    ''' <summary>
    ''' The rows of a query; a failed query gives an empty table and its message goes to standard
    ''' error.
    ''' </summary>
    Public Function getdata(ByVal sType As String, ByVal sDsn As String, ByVal sQuery As String, ByVal ParamArray aValues() As Object) As DataTable
        Dim dt As New DataTable
        Try
            Using cmd As DbCommand = NewCommand(sType, sDsn, sQuery, aValues)
                Using rdr As DbDataReader = cmd.ExecuteReader()
                    Dim nCols As Integer = rdr.FieldCount
                    For i As Integer = 0 To nCols - 1
                        dt.Columns.Add(rdr.GetName(i), rdr.GetFieldType(i))
                    Next
                    While rdr.Read()
                        Dim aRow(nCols - 1) As Object
                        rdr.GetValues(aRow)
                        dt.Rows.Add(aRow)
                    End While
                End Using
                cmd.Connection.Close()
            End Using
        Catch ex As Exception
            Console.Error.WriteLine(ex.Message & " : " & sQuery)
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' The first column of the first row as text, "" when there is none.
    ''' </summary>
    Public Function getitem(ByVal sType As String, ByVal sDsn As String, ByVal sQuery As String, ByVal ParamArray aValues() As Object) As String
        Dim dt As DataTable = getdata(sType, sDsn, sQuery, aValues)
        If dt.Rows.Count <= 0 OrElse dt.Columns.Count <= 0 Then Return ""
        Return dt.Rows(0)(0).ToString()
    End Function

    ''' <summary>
    ''' Runs a statement (or several, separated by ";"); "" when it went through, else the error's
    ''' message.
    ''' </summary>
    Public Function exec_sql(ByVal sType As String, ByVal sDsn As String, ByVal sQuery As String, ByVal ParamArray aValues() As Object) As String
        Try
            Using cmd As DbCommand = NewCommand(sType, sDsn, sQuery, aValues)
                cmd.ExecuteNonQuery()
                cmd.Connection.Close()
            End Using
            Return ""
        Catch ex As Exception
            Console.Error.WriteLine(ex.Message & " : " & sQuery)
            Return ex.Message
        End Try
    End Function

    Public Function check_tranexist(ByVal sType As String, ByVal sDsn As String, ByVal sTable As String, ByVal sCondition As String) As Boolean
        Return Val(getitem(sType, sDsn, "select count(*) from " & sTable & " where " & sCondition)) > 0
    End Function

    Public Function GetSalesUnits() As DataTable
        Return getdata(dsnCompType, dsnCompStr, "select sunitcode,sunitdesc from glsalesunits where coalesce(iscancel,0)<=0 order by sunitcode")
    End Function

    Public Function GetSalePersons() As DataTable
        Return getdata(dsnCompType, dsnCompStr, "select acctcode,acctdesc from glaccts" & sYearTag & " where brancode=@p0 and accttype='S' order by acctdesc", Val(sBranCode))
    End Function

    Public Function GetBrands() As DataTable
        Return getdata(dsnCompType, dsnCompStr, "select brandcode,branddesc from icitembrands order by branddesc")
    End Function

    Public Function GetCategories() As DataTable
        Return getdata(dsnCompType, dsnCompStr, "select catecode,catedesc from icitemcate order by catedesc")
    End Function

    Public Function calcDiv(ByVal nValue As Double, ByVal nBy As Double) As Double
        If nBy = 0 Then Return 0
        Return nValue / nBy
    End Function

    ''' <summary>
    ''' Opens the lookup that sHelpName names for the screen sFormName and gives back what the user
    ''' picked, or "" when nothing was picked.
    ''' </summary>
    Public Function HelpShow(ByVal sHelpName As String, ByVal sFormName As String, ByVal sValue As String, ByVal sReturnField As String, ByVal sCondition As String) As String
        Dim sBran As String = sBranCode
        Dim aBran() As Control = If(Application.OpenForms(sFormName) Is Nothing, New Control() {}, Application.OpenForms(sFormName).Controls.Find("brancode", True))
        If aBran.Length > 0 Then sBran = aBran(0).Text
        Dim dlg As Form
        Select Case LCase(sHelpName)
            Case "vochno"
                If UCase(Left(sFormName, 2)) = "GL" Then
                    Dim f As New FindGL : f.vochtype.Text = sValue : f.brancode.Text = sBran : dlg = f
                Else
                    Dim f As New FindIC : f.vochtype.Text = sValue : f.brancode.Text = sBran : dlg = f
                End If
            Case "squoteno", "porno"
                Dim f As New FindUnInvoiced : f.vochtype.Text = If(LCase(sHelpName) = "porno", "POR", "SQT") : f.brancode.Text = sBran : dlg = f
            Case "itemcode"
                Dim f As New FindItems : f.brancode.Text = sBran : dlg = f
            Case Else
                dlg = New FindCodes(LCase(sHelpName), sBran, sReturnField)
        End Select
        sHelpSele = False : sHelpText = ""
        dlg.ShowDialog()
        dlg.Dispose()
        Return If(sHelpSele, sHelpText, "")
    End Function

    ''' <summary>
    ''' The next voucher number of a branch, type, sales-unit prefix and year: OW26-00001, then
    ''' OW26-00002. The zero padding keeps text order the same as number order.
    ''' </summary>
    Public Function ChckOEVno(ByVal nBranCode As Double, ByVal sVochType As String, ByVal sYY As String, ByVal sPrefix As String) As String
        Dim sHead As String = sPrefix & sYY & "-"
        Dim sLast As String = getitem(dsnCompType, dsnCompStr, "select max(vochno) from glmast" & sYearTag & " where brancode=@p0 and vochtype=@p1 and vochno like @p2", nBranCode, sVochType, sHead & "%")
        Return sHead & Format(Val(Mid(sLast, Len(sHead) + 1)) + 1, "00000")
    End Function

    ''' <summary>
    ''' The item's average cost in the branch: amount over quantity of its live stock receipts,
    ''' leaving out the voucher being saved; its purchase price where it has no receipt.
    ''' </summary>
    Public Function GetCostRate(ByVal nBranCode As Double, ByVal nItemCode As Double, ByVal sVochType As String, ByVal sVochNo As String) As Double
        Dim dt As DataTable = getdata(dsnCompType, dsnCompStr, "select sum(amount) as amount,sum(qty) as qty from ictran" & sYearTag & " " &
            "where brancode=@p0 and itemcode=@p1 and stcktran=1 and drcrsign=1 and coalesce(iscancel,0)<=0 and not(vochtype=@p2 and vochno=@p3)",
            nBranCode, nItemCode, sVochType, sVochNo)
        If dt.Rows.Count > 0 AndAlso Val(dt.Rows(0)("qty").ToString()) > 0 Then
            Return Val(dt.Rows(0)("amount").ToString()) / Val(dt.Rows(0)("qty").ToString())
        End If
        Return Val(getitem(dsnCompType, dsnCompStr, "select purcprice from icitems" & sYearTag & " where itemcode=@p0", nItemCode))
    End Function
End Module
