' Main window class for the tool, declaring as fields every control on the form: COM-port
' selection and connect controls, parameter read/write/reset buttons, stream-data labels, a chart
' with show/hide checkboxes, move and jog buttons, a menu bar, file dialogs and a context menu of
' scale selectors. The class holds no logic of its own beyond building the form and releasing its
' resources. The constructor must run InitializeComponent before any of these fields are used,
' because until then they are Nothing. Dispose releases the component container first and then the
' base Form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Container for non-visual components; Dispose checks it for Nothing because it may never have
    ''' been assigned.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' WithEvents lets handler methods attach with Handles clauses, and assigning a new object to
    ''' the field moves those handlers to it, so controls should not be swapped out casually.
    ''' </summary>
    Friend WithEvents cmbComPorts As System.Windows.Forms.ComboBox
	Friend WithEvents btnConnect As System.Windows.Forms.Button
    Friend WithEvents lblStatus As System.Windows.Forms.Label
	Friend WithEvents grpParams As System.Windows.Forms.GroupBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
	Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
	Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents grpStreamData As System.Windows.Forms.GroupBox
    Friend WithEvents lblEncoder As System.Windows.Forms.Label
    Friend WithEvents lblError As System.Windows.Forms.Label
    Friend WithEvents lblCurrent As System.Windows.Forms.Label
    Friend WithEvents lblCurrentPosition As System.Windows.Forms.Label
    Friend WithEvents lblSpeed As System.Windows.Forms.Label
    Friend WithEvents btnReadParams As System.Windows.Forms.Button
    ''' <summary>
    ''' This is the DataVisualization Chart, so the project needs a reference to
    ''' System.Windows.Forms.DataVisualization for this type to resolve.
    ''' </summary>
    Friend WithEvents Chart1 As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents chkEnableGraph As System.Windows.Forms.CheckBox
    Friend WithEvents btnResetDefaults As System.Windows.Forms.Button
    Friend WithEvents btnWriteParams As System.Windows.Forms.Button
    Friend WithEvents btnSaveGraph As System.Windows.Forms.Button
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents StatusBar As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread, so its handler can update these controls
    ''' directly without Invoke.
    ''' </summary>
    Friend WithEvents tmrWriteEnd As System.Windows.Forms.Timer
    Friend WithEvents btnMCommand As System.Windows.Forms.Button
    Friend WithEvents txtMSteps As System.Windows.Forms.TextBox
    Friend WithEvents btnNegM As System.Windows.Forms.Button
    Friend WithEvents btnM1000 As System.Windows.Forms.Button
    Friend WithEvents btnMN1000 As System.Windows.Forms.Button
    Friend WithEvents btnM4000 As System.Windows.Forms.Button
    Friend WithEvents btnMN4000 As System.Windows.Forms.Button
    Friend WithEvents btnMN100 As System.Windows.Forms.Button
    Friend WithEvents btnM100 As System.Windows.Forms.Button
    Friend WithEvents lblErrorScale As System.Windows.Forms.Label
    Friend WithEvents btnGoHome As System.Windows.Forms.Button
    Friend WithEvents BtnStop As System.Windows.Forms.Button
	 Friend WithEvents btnCurrentGainAutoTune As System.Windows.Forms.Button
    Friend WithEvents GrpModbus As System.Windows.Forms.GroupBox
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenSettingsFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveSettingsToFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ParametersToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReadParametersFromDriveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WriteParametersToDriveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ResetParametersToDefaultToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' SaveDlg and OpenDlg are the dialog components that file operations can show modally with
    ''' ShowDialog.
    ''' </summary>
    Friend WithEvents SaveDlg As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OpenDlg As System.Windows.Forms.OpenFileDialog
    ''' <summary>
    ''' ctxMnu1 is a ContextMenuStrip, so the ToolStripComboBox fields below can be hosted as items
    ''' inside this menu rather than placed directly on the form.
    ''' </summary>
    Friend WithEvents ctxMnu1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmbSpeedScale As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents cmbPositionErrScale As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents cmbEncoderPosScale As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents cmbCurrentScale As System.Windows.Forms.ToolStripComboBox
	 ''' <summary>
	 ''' cmbGraphScale, like the four scale combo boxes above it, is a ToolStripComboBox whose
	 ''' selection is read through its SelectedItem or Text.
	 ''' </summary>
	 Friend WithEvents cmbGraphScale As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSaveGraph As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblEncoderScale As System.Windows.Forms.Label
    Friend WithEvents lblCurrentScale As System.Windows.Forms.Label
	Friend WithEvents BtnAccPlus As System.Windows.Forms.Button
	Friend WithEvents BtnSpeedMinus As System.Windows.Forms.Button
	Friend WithEvents BtnSpeedPlus As System.Windows.Forms.Button
	Friend WithEvents BtnEStop As System.Windows.Forms.Button
    Friend WithEvents UserMaualOnlineToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents BtnGoToAbsolutePosition As System.Windows.Forms.Button
	Friend WithEvents TxtAbsolutePositionCommand As System.Windows.Forms.TextBox
	Friend WithEvents BtnSetHome As System.Windows.Forms.Button
	Friend WithEvents lblEncoderDegrees As System.Windows.Forms.Label
    ''' <summary>
    ''' These CheckBoxes raise CheckedChanged both when the user clicks them and when code sets
    ''' Checked, so handlers fire in both cases.
    ''' </summary>
    Friend WithEvents ChkTestPlusMinus As System.Windows.Forms.CheckBox
    Friend WithEvents ChkShowError As System.Windows.Forms.CheckBox
    Friend WithEvents ChkShowEncoder As System.Windows.Forms.CheckBox
    Friend WithEvents ChkShowCurrent As System.Windows.Forms.CheckBox
    Friend WithEvents ChkShowSpeed As System.Windows.Forms.CheckBox
	Friend WithEvents BtnMotionSequencer As System.Windows.Forms.Button
	Friend WithEvents BtnStopSearch As System.Windows.Forms.Button
    Friend WithEvents lblSlaveSearchDisplay As System.Windows.Forms.Label
    Friend WithEvents BtnJogPlus As System.Windows.Forms.Button
	Friend WithEvents BtnJogMinus As System.Windows.Forms.Button

    ''' <summary>
    ''' InitializeComponent must be the first call, because until it runs every WithEvents field
    ''' above is Nothing and touching one throws NullReferenceException.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' DebuggerNonUserCode makes the debugger step over this method by default.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally guarantees that MyBase.Dispose still runs when components.Dispose
        ' throws, so the window handle is released either way.
        Try
            ' When disposing is False the call comes from finalization, where other managed
            ' objects may already be finalized, so only the base class cleanup runs.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Passing disposing through lets Form dispose its child controls on the True path and
            ' only release the handle on the False path.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
