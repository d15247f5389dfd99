' Designer half of a Windows Forms dialog implementing Pool.IForm, declaring fee-style controls, a
' fee ratio table, department tree and fee detail controls, and disposing designer components.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frm_Fee_Company
    Inherits System.Windows.Forms.Form
    Implements Pool.IForm

    ''' <summary>
    ''' Stays Nothing when the designer created no components.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lb_feeStyle As System.Windows.Forms.Label
    Friend WithEvents cbx_feeStyle As System.Windows.Forms.ComboBox
    Friend WithEvents rbtn_others As System.Windows.Forms.RadioButton

    ''' <summary>
    ''' 费率分类表
    ''' </summary>
    Private FeeRatioTbl As DataTable

    ''' <summary>
    ''' 部门树
    ''' </summary>
    Private DepCtr As DepartmentTreeControl

    ''' <summary>
    ''' 日志控件
    ''' </summary>
    Private LogCtr As OwnerFeeDetailControl

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on explicit disposal, not during finalization.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
End Class
