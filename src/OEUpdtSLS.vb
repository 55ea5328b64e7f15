<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class OEUpdtSLS
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure the base class still releases the form's window handle and
        ' child controls, even if disposing the component container throws.
        Try
            ' When disposing is False, the call comes from the finalizer, and managed objects must
            ' not be touched then. The container can be Nothing if the form holds no designer
            ' components.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets event handlers bind to these controls with Handles clauses. Friend makes
    ''' them reachable from other classes in the same assembly.
    ''' </summary>
    Friend WithEvents brancode As System.Windows.Forms.TextBox
    ''' <summary>
    ''' A DateTimePicker always holds a valid Date in its Value, so this field cannot be left blank
    ''' the way the text boxes can.
    ''' </summary>
    Friend WithEvents vochdate As System.Windows.Forms.DateTimePicker
    Friend WithEvents vochtype As System.Windows.Forms.TextBox
    Friend WithEvents vochno As System.Windows.Forms.TextBox
    Friend WithEvents linkvochno As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Clicking a ToolStripButton raises its Click event, which a handler picks up through the
    ''' WithEvents binding.
    ''' </summary>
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
    ''' Class-level Dim fields are Private. These are typed as the VariantType enumeration, so they
    ''' hold members of that enum rather than Booleans.
    ''' </summary>
    Dim CurRec, AddMode, misErrors As VariantType
    Dim mQuery As String
    ''' <summary>
    ''' Integer fields start at zero, and String fields start as Nothing until assigned.
    ''' </summary>
    Dim mtranno As Integer
    Dim mErrMessage As String
    Dim mCurrDate As Date
    ''' <summary>
    ''' All four flags start False until code assigns them.
    ''' </summary>
    Dim AlowAdd, AlowEdt, AlowDel, AlowPrnt As Boolean

    ''' <summary>
    ''' InitializeComponent must run first, because the control fields stay Nothing until it creates
    ''' them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
