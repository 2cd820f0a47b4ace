' Partial designer half of a Windows Forms settings dialog that declares its controls: tab pages,
' a checked list box, a mobile-device group with user combo box, tag text box, optional maximum
' date and a grid, database IP and port boxes, locked-item buttons and split containers for
' layout. It also holds private state: three binding sources, the settings object being edited and
' two flags. It imports the Win32 SendMessage function with tree-view constants, so a tree-view
' item's state bits can be set directly through TVM_SETITEM.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmEinstellungenDB
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses in the other half of this partial class attach to these
    ''' controls; Friend keeps them reachable from the rest of the assembly.
    ''' </summary>
    Friend WithEvents btncleardocuments As System.Windows.Forms.Button
    Friend WithEvents lbl_cleardocuments As System.Windows.Forms.Label
    Friend WithEvents _setupChainTransaction As System.Windows.Forms.TabPage
    Friend WithEvents lbl_setupChainTransaction As System.Windows.Forms.Label
    Friend WithEvents gb_chaintransaction As System.Windows.Forms.GroupBox
    Friend WithEvents clb_chaintransaction As System.Windows.Forms.CheckedListBox
    Friend WithEvents _setupMobile As System.Windows.Forms.TabPage
    Friend WithEvents lbl_setupMobile As System.Windows.Forms.Label
    Friend WithEvents btnaddmobile As System.Windows.Forms.Button
    Friend WithEvents lbl_mobileuser As System.Windows.Forms.Label
    Friend WithEvents cb_mobileuser As System.Windows.Forms.ComboBox
    Friend WithEvents lbl_mobiletag As System.Windows.Forms.Label
    Friend WithEvents tb_mobiletag As System.Windows.Forms.TextBox
    Friend WithEvents btnremovemobile As System.Windows.Forms.Button
    Friend WithEvents cb_mobilemaxdate As System.Windows.Forms.CheckBox
    Friend WithEvents dtpmobilemaxdate As System.Windows.Forms.DateTimePicker
    Friend WithEvents grdMobileUser As System.Windows.Forms.DataGridView
    Friend WithEvents gb_addmobiledevice As System.Windows.Forms.GroupBox
    Friend WithEvents lbl_DBPort As System.Windows.Forms.Label
    Friend WithEvents tb_DBPort As System.Windows.Forms.TextBox
    Friend WithEvents lbl_DBIP As System.Windows.Forms.Label
    Friend WithEvents tb_DBIP As System.Windows.Forms.TextBox
    Friend WithEvents btnmobileopenlog As System.Windows.Forms.Button
    Friend WithEvents gb_mobilelicence As System.Windows.Forms.GroupBox
    Friend WithEvents lbl_mobilelicenceinfo As System.Windows.Forms.Label
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer3 As System.Windows.Forms.SplitContainer
    Friend WithEvents lbllockedtp As System.Windows.Forms.Label
    Friend WithEvents btnSelectLockedTP As System.Windows.Forms.Button
    Friend WithEvents gb_lockedtp As System.Windows.Forms.GroupBox
    Friend WithEvents btneraselockedtp As System.Windows.Forms.Button
    Friend WithEvents SplitContainer4 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer5 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer6 As System.Windows.Forms.SplitContainer

    'OldValue to test if something was changed and need to re-generate the initial sql-file
    Dim OldGroupValue As String

    ''' <summary>
    ''' Each BindingSource keeps its own current position, so lists bound through different sources
    ''' move independently.
    ''' </summary>
    Dim TPbindingSource As BindingSource
    Dim LTbindingSource As BindingSource
    Dim MUbindingSource As BindingSource

    ''' <summary>
    ''' Public, so the caller can read or assign the settings object that the dialog edits.
    ''' </summary>
    Public tmpEinstellungen As clsEinstellungenDB
    Dim NoCheckEvent As Boolean
    Dim CloseWithOk As Boolean

    ''' <summary>
    ''' TVIF_STATE marks the state fields of the item structure as valid, and TVIS_STATEIMAGEMASK
    ''' limits the change to the state-image bits.
    ''' </summary>
    Public Const TVIF_STATE As Integer = &H8
    Public Const TVIS_STATEIMAGEMASK As Integer = &HF000
    Public Const TV_FIRST As Integer = &H1100
    ''' <summary>
    ''' &amp;H1100 + 63 gives &amp;H113F, the wide-character TVM_SETITEM message, which matches the
    ''' Unicode marshalling that CharSet.Auto uses on current Windows.
    ''' </summary>
    Public Const TVM_SETITEM As Integer = TV_FIRST + 63

    ''' <summary>
    ''' lParam is passed ByRef so Windows receives a pointer to the structure. SetLastError lets
    ''' Marshal.GetLastWin32Error report a failure after the call.
    ''' </summary>
    <Runtime.InteropServices.DllImport("User32.dll", CharSet:=Runtime.InteropServices.CharSet.Auto, SetLastError:=True)>
    Public Shared Function SendMessage(ByVal hwnd As IntPtr, ByVal msg As Integer, ByVal wParam As IntPtr, ByRef lParam As TVITEM) As Integer
    End Function
End Class
