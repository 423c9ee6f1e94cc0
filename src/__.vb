<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class 报表
    Inherits System.Windows.Forms.Form

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Check_hwj As System.Windows.Forms.CheckBox
    Friend WithEvents Check_D1B1C As System.Windows.Forms.CheckBox
    Friend WithEvents G2WL As System.Windows.Forms.CheckBox
    Friend WithEvents PanKL As System.Windows.Forms.Panel
    Friend WithEvents Butt_1A_OK As System.Windows.Forms.Button

    ''' <summary>
    ''' Both wrap GDI+ resources. The Dispose override below frees only components, so it does not
    ''' release these.
    ''' </summary>
    Dim G As Graphics
    Dim img As Bitmap
    Dim savePth As String
    Dim thisXDzc As String
    Dim thisKL As Init.e_kl = Init.e_kl.不分科
    Dim thisBaseName, thisTableName As String
    ''' <summary>
    ''' These arrays are Nothing until assigned. Reading Length or indexing them before then throws
    ''' NullReferenceException.
    ''' </summary>
    Dim xkName() As String
    Dim xkFZ() As Integer
    Dim jfXKName As String = ""
    Dim seleKabc As String = ""
    Dim seleKabc2 As String = ""
    Dim TabPagaName As String = ""
    ''' <summary>
    ''' These integers start at 0 until assigned. Integer division (\) by any of them while it is
    ''' still 0 throws DivideByZeroException.
    ''' </summary>
    Dim jmfz As Integer
    Dim xk_df_fz As Integer
    Dim xk_jg_fz As Integer
    Dim xk_lh_fz As Integer
    Dim xk_yx_fz As Integer
    Dim mainDT As DataTable
    Dim outDW As String
    Dim myZF As Integer
    Dim seleWJ As Boolean = False
    Dim sele1B1C As Boolean = False
    Dim seleZF As String = "zf"

    ''' <summary>
    ''' This starts as Nothing, so every reader must test for Nothing before using it.
    ''' </summary>
    Dim BJALLKS As DataTable = Nothing
    Dim thisKSXMRow As DataRow

    Dim CX_thisSelectID As String
    ''' <summary>
    ''' The fixed seed makes every instance of this form draw the same sequence of numbers on every
    ''' run. Changing the seed changes every later draw.
    ''' </summary>
    Dim Rando As New Random(200)
    Dim thisPara As ImagePara

    ''' <summary>
    ''' InitializeComponent creates every control field above, and until it runs they are all
    ''' Nothing. Code that touches a control must not come before it. Assigning the WithEvents
    ''' fields there also attaches their Handles handlers.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' components stays Nothing when the designer added nothing that needs a container.
            ' disposing is False when this is reached from the finalizer, and then other managed
            ' objects must not be touched.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' This sits in Finally so the base form still releases its window handle and child
            ' controls even when disposing the container throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
