<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class OEUpdtSLS
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes sure the base form is disposed even if disposing the component
        ' container throws. Otherwise the window handle and the controls would be left undisposed.
        Try
            ' When disposing is False the call comes from the finalizer, so managed objects must
            ' not be touched. The container can also be Nothing when the form holds no non-visual
            ' components.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' This must always run last, after the form's own components, because it releases the
            ' window handle and the child controls.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents brancode As System.Windows.Forms.TextBox
    Friend WithEvents vochdate As System.Windows.Forms.DateTimePicker
    Friend WithEvents vochtype As System.Windows.Forms.TextBox
    Friend WithEvents vochno As System.Windows.Forms.TextBox
    Friend WithEvents linkvochno As System.Windows.Forms.TextBox
    Friend WithEvents cmdStaxOrig As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdStaxDup As System.Windows.Forms.ToolStripButton
    Friend WithEvents pkngunit As System.Windows.Forms.TextBox
    Friend WithEvents txtwtpunit As System.Windows.Forms.Label
    Friend WithEvents measunit As System.Windows.Forms.TextBox
    Friend WithEvents txtpkngunit As System.Windows.Forms.Label
    Friend WithEvents txtpacksize As System.Windows.Forms.Label
    Friend WithEvents packsize As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents gnetamnt As System.Windows.Forms.TextBox
    Friend WithEvents tstaxamnt As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents invdiscp As System.Windows.Forms.TextBox
    Friend WithEvents invdisca As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents nnetamnt As System.Windows.Forms.TextBox
    Friend WithEvents cartamnt As System.Windows.Forms.TextBox
    Friend WithEvents txtcartcode As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tqty As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents tnetamnt As System.Windows.Forms.TextBox
    Friend WithEvents tdiscamnt As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents tamount As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents deliveryplace As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents payterms As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents deliverydate As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents shipterms As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents shipmethod As System.Windows.Forms.TextBox
    Friend WithEvents cmdCommOrig As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdCommDup As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator

    ''' <summary>
    ''' These fields are private to the form instance and keep their values between handler calls
    ''' for as long as the form is open.
    ''' </summary>
    Dim CurRec, AddMode, misErrors As VariantType
    ''' <summary>
    ''' Strings start as Nothing, not as an empty string, until they are first assigned.
    ''' </summary>
    Dim mQuery As String
    ''' <summary>
    ''' This starts at 0 until it is assigned.
    ''' </summary>
    Dim mtranno As Integer
    Dim mErrMessage As String
    ''' <summary>
    ''' Until it is assigned, this holds Date.MinValue.
    ''' </summary>
    Dim mCurrDate As Date
    ''' <summary>
    ''' All four start as False, so nothing is permitted until these are set.
    ''' </summary>
    Dim AlowAdd, AlowEdt, AlowDel, AlowPrnt As Boolean

    ''' <summary>
    ''' The controls exist only after InitializeComponent returns. Any setup that touches them must
    ''' go after this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
