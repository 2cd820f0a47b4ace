' Designer-generated partial part of a Windows Forms form, holding four private state fields and
' the container the designer uses for its components.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Declarations"
    Private OldNumValue As String
    Private CalendarOpen As Boolean
    Private lt_images As DataTable
    Private MeldeBestandAlarm As DataTable
#End Region

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

End Class
