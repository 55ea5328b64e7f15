' Handles the form's keyboard navigation and its startup. Enter on common input controls becomes a
' Tab, so the user moves from field to field. On load, the form reads add, edit, delete and print
' rights from the access string and fills the sales unit and sales person lists. It then either
' preloads a linked document number or clears it. Load ends with InitReco, which looks the voucher
' up in glmast and sets CurRec to Null when a row exists, before RefrForm and ActiForm run.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports MySql.Data.MySqlClient
Imports System.IO
Imports System.Drawing.Printing

Imports iTextSharp.text
Imports iTextSharp.text.pdf

Partial Public Class OEUpdtSLS

    Inherits System.Windows.Forms.Form

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Dim key As Keys
        ' The key is taken from msg.WParam rather than keyData, so modifier bits play no part and
        ' Shift+Enter is matched as Enter too.
        key = CType(msg.WParam.ToInt32, Keys)
        Select Case key
            Case Keys.Enter
                ' Matching is on the exact type name, upper-cased, so a subclassed control with
                ' another type name falls to Case Else.
                Select Case Me.ActiveControl.GetType.Name.Trim.ToUpper
                    Case "NumericUpDown".ToUpper
                        SendKeys.Send("{tab}")
                        Return True
                    Case "TextBox".ToUpper
                        SendKeys.Send("{tab}")
                        Return True
                    Case "RadioButton".ToUpper
                        SendKeys.Send("{tab}")
                        Return True
                    Case "DateTimePicker".ToUpper
                        SendKeys.Send("{tab}")
                        Return True
                    Case "ComboBox".ToUpper
                        SendKeys.Send("{tab}")
                        Return True
                    Case "Checkbox".ToUpper
                        SendKeys.Send("{tab}")
                        Return True
                    Case "TabControl".ToUpper
                        SendKeys.Send("{tab}")
                        Return True
                    ' This case has no statements, so Enter on a SplitContainer leaves the Select
                    ' without a Return and the function yields the default False.
                    Case "Splitcontainer".ToUpper
                    Case Else
                        Return MyBase.ProcessCmdKey(msg, keyData)
                End Select
            Case Else
                Return MyBase.ProcessCmdKey(msg, keyData)
        End Select
    End Function

    Private Sub OEUpdtSLS_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim AppDt As String = ""
        Dim appName As String
        appName = Me.[GetType]().Assembly.GetName().Name
        appName = appName + ".dll"
        ' If the assembly's dll is not found, AppDt stays empty and the title ends with "Rel. ".
        If File.Exists(sComponentPath + "\" + appName) Then
            AppDt = CStr(File.GetLastWriteTime(sComponentPath + "\" + appName))
        End If
        Me.Text = sMenudesc + " @ " + sCompName + " (" + sUserId + ") Rel. " + AppDt
        ' Positions 1 to 4 of sAccess grant add, edit, delete and print; a shorter string makes
        ' Mid return "" and the right False.
        AlowAdd = (Mid(sAccess, 1, 1) = "1")
        AlowEdt = (Mid(sAccess, 2, 1) = "1")
        AlowDel = (Mid(sAccess, 3, 1) = "1")
        AlowPrnt = (Mid(sAccess, 4, 1) = "1")
        ' Empty in both means no record is loaded and no add is in progress; InitReco depends on
        ' AddMode being Empty.
        CurRec = VariantType.Empty : AddMode = VariantType.Empty
        vochtype.Text = sFormpara
        mCurrDate = CDate(Format(Date.Now(), sDTDefaultFMT))

        Me.KeyPreview = True
        ' Switching branch is offered only when there is more than one branch.
        cmdSwBranch.Visible = (snoofbranches > 1)

        brancode.Text = sBranCode
        txtsunitdesc.Visible = True
        sunitcode.Visible = True
        sunitdesc.Visible = True
        sunitprefix.Visible = True
        CurRec = VariantType.Empty : AddMode = VariantType.Empty
        Call BindSalesUnits()
        Call BindSalePersons()
        CurRec = VariantType.Empty : AddMode = VariantType.Empty
        ' With a linked document, its number is placed in vochno so InitReco looks it up;
        ' otherwise RefrRows blanks the number and InitReco skips the lookup.
        If Len(Trim(sLinkDoc)) <> 0 Then
            TabControl1.SelectedTab = TabPage1
            brancode.Text = (sBranCode)
            vochno.Text = (sLinkDoc)
        Else
            brancode.Text = sBranCode
            Call RefrRows()
        End If
        AddMode = VariantType.Empty
        Call InitReco()
    End Sub

    Private Sub BindSalePersons()
        Dim SPTable As DataTable = GetSalePersons()
        sperdesc.DisplayMember = "acctdesc"
        sperdesc.ValueMember = "acctcode"
        sperdesc.DataSource = SPTable.DefaultView
        ' When the table is empty, no sales person is selected.
        If SPTable.Rows.Count >= 1 Then
            sperdesc.SelectedIndex = 0
        End If
    End Sub

    Private Sub BindSalesUnits()
        Dim SUTable As DataTable = GetSalesUnits()
        sunitdesc.DisplayMember = "sunitdesc"
        sunitdesc.ValueMember = "sunitcode"
        sunitdesc.DataSource = SUTable.DefaultView
        If SUTable.Rows.Count >= 1 Then
            sunitdesc.SelectedIndex = 0
        End If
        ' Any error while reading the selected unit is ignored, and sunitcode keeps its text.
        On Error Resume Next
        sunitcode.Text = CStr(sunitdesc.SelectedValue)
        On Error GoTo 0
    End Sub

    Private Sub RefrRows()
        vochno.Text = ""
    End Sub

    Private Sub InitReco()
        Dim RecordExists As DataTable
        If AddMode = VariantType.Empty Then
            CurRec = VariantType.Empty : AddMode = VariantType.Empty
            If Len(Trim(vochno.Text)) <> 0 Then
                ' The table name carries the year suffix; brancode passes through Val, so "12A"
                ' becomes 12 and non-numeric text becomes 0.
                mQuery = "Select vochtype,vochno,vochdate From glmast" + sYearTag + " where vochtype='" + MySqlHelper.EscapeString(vochtype.Text) + "' and vochno='" + MySqlHelper.EscapeString(vochno.Text) + "' and " +
                    "brancode=" + CStr(Val(brancode.Text)) + " "
                RecordExists = getdata(dsnCompType, dsnCompStr, mQuery)
                If RecordExists.Rows.Count >= 1 Then
                    ' CurRec stays Empty when the number is blank or no row matches.
                    CurRec = VariantType.Null
                End If
            End If
        End If
        ' The form is refreshed and activated whether or not a record was found.
        Call RefrForm()
        Call ActiForm()
    End Sub
End Class
