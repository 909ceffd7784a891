''' <summary>
''' Hosts a DaldeRexCtrl control and drives it from buttons: loading and saving .vscf
''' configurations, opening the flow editor and a tool's property page, executing the flow, reading
''' one tool value, and zooming. The execute and zoom handlers each call Redraw after acting. The
''' control's size is read once at load, and every Draw event paints a red crosshair through that
''' centre. Closing the form unloads the configuration.
''' </summary>
Public Class Form1
    Public Structure POINTAPI
        Dim x As Long
        Dim y As Long
    End Structure

    Public Structure Line
        Dim pt1 As POINTAPI
        Dim pt2 As POINTAPI
    End Structure

    ''' <summary>
    ''' Rebuilt from ImageWidth and ImageHeight on every Draw event, so they hold no state between
    ''' paints.
    ''' </summary>
    Dim H_line1 As Line
    Dim V_line1 As Line
    Dim ImageWidth As Long
    Dim ImageHeight As Long


    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        AxDaldeRexCtrl1.SetLanguageKey("eng")

        ' Captured only once, so the crosshair keeps the load-time centre if the control is
        ' resized later.
        ImageHeight = AxDaldeRexCtrl1.Height
        ImageWidth = AxDaldeRexCtrl1.Width

    End Sub

    Private Sub LOAD_FILE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LOAD_FILE.Click
        ' Clearing the name first means a cancelled dialog leaves it empty, and the check below
        ' skips loading.
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.Title = "打开配置"
        OpenFileDialog1.Filter = "vscf files (*.vscf)|*.vscf"
        OpenFileDialog1.ShowDialog()
        If OpenFileDialog1.FileName = "" Then Exit Sub
        AxDaldeRexCtrl1.LoadConfigure(OpenFileDialog1.FileName)
    End Sub


    Private Sub SAVE_FILE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SAVE_FILE.Click
        ' Same cancel guard as loading: an empty name after the dialog means nothing is saved.
        SaveFileDialog1.FileName = ""
        SaveFileDialog1.Title = "保存配置"
        SaveFileDialog1.Filter = "vscf files (*.vscf)|*.vscf"
        SaveFileDialog1.ShowDialog()
        If SaveFileDialog1.FileName = "" Then Exit Sub
        AxDaldeRexCtrl1.SaveConfigure(SaveFileDialog1.FileName)
    End Sub


    Private Sub EDIT_PROC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EDIT_PROC.Click
        AxDaldeRexCtrl1.ShowEditor("编辑流程", 0)
    End Sub


    Private Sub EXECUTE_PROC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EXECUTE_PROC.Click
        ' Runs flow 0, then repaints so the results and the crosshair overlay appear.
        AxDaldeRexCtrl1.Execute(0)
        AxDaldeRexCtrl1.Redraw()
    End Sub


    Private Sub GET_TOOLDATA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GET_TOOLDATA.Click
        Dim ToolId As Integer
        Dim Propid As Integer
        Dim strToolName As String
        Dim retbool As Boolean
        Dim ValStr As Object

        strToolName = TextBox1.Text
        ' The tool is looked up by the name typed in TextBox1 before the property id is checked.
        ToolId = AxDaldeRexCtrl1.GetTool(strToolName)
        ' Text that is empty or not a whole number is reported, and no value is read.
        If Not Integer.TryParse(TextBox2.Text, Propid) Then
            System.Windows.Forms.MessageBox.Show("工具ID必须是整数", "获取工具数据")
            Exit Sub
        End If
        ' The call fills ValStr, and any failure leaves the starting value of zero.
        ValStr = 0.0

        retbool = AxDaldeRexCtrl1.GetValue(ToolId, Propid, 0, ValStr)
        If (retbool = True) Then
            ' On success the value is converted to a number and shown with three decimals, so
            ' 12.3456 becomes "12.346".
            TextBox3.Text = Microsoft.VisualBasic.Val(ValStr).ToString("0.000")
        Else
            TextBox3.Text = "0"
        End If

    End Sub


    Private Sub TOOL_Property_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TOOL_Property.Click
        Dim ToolId As Integer
        Dim strToolName As String

        strToolName = TextBox1.Text
        ToolId = AxDaldeRexCtrl1.GetTool(strToolName)

        AxDaldeRexCtrl1.ShowProperty(ToolId)
    End Sub


    Private Sub ZOOM_IN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZOOM_IN.Click
        ' Each zoom button passes its own mode to ZoomView and then repaints.
        AxDaldeRexCtrl1.ZoomView(0)
        AxDaldeRexCtrl1.Redraw()
    End Sub


    Private Sub ZOOM_OUT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZOOM_OUT.Click
        AxDaldeRexCtrl1.ZoomView(1)
        AxDaldeRexCtrl1.Redraw()
    End Sub


    Private Sub ZOOM_FIT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZOOM_FIT.Click
        AxDaldeRexCtrl1.ZoomView(2)
        AxDaldeRexCtrl1.Redraw()
    End Sub


    Private Sub ZOOM_1X1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZOOM_1X1.Click
        AxDaldeRexCtrl1.ZoomView(3)
        AxDaldeRexCtrl1.Redraw()
    End Sub
    '关闭窗体时卸载当前配置
    Private Sub Form1_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        AxDaldeRexCtrl1.UnloadConfigure()
    End Sub
    Private Sub AxDaldeRexCtrl1_Draw(ByVal sender As System.Object, ByVal e As AxAlnoTec._DDaldeRexCtrlEvents_DrawEvent) Handles AxDaldeRexCtrl1.Draw

        ' Draws straight onto the device context supplied by the control, and the Graphics is
        ' disposed at the end.
        Dim g As System.Drawing.Graphics = System.Drawing.Graphics.FromHdcInternal(e.hDC)
        H_line1.pt1.x = 0
        ' Dividing a Long gives a Double that is rounded back to Long, so a height of 481 gives
        ' 240.5 and a y of 240.
        H_line1.pt1.y = ImageHeight / 2
        H_line1.pt2.x = ImageWidth
        H_line1.pt2.y = ImageHeight / 2

        V_line1.pt1.x = ImageWidth / 2
        V_line1.pt1.y = 0
        V_line1.pt2.x = ImageWidth / 2
        V_line1.pt2.y = ImageHeight

        '绘制线段
        g.DrawLine(System.Drawing.Pens.Red, H_line1.pt1.x, H_line1.pt1.y, H_line1.pt2.x, H_line1.pt2.y)
        g.DrawLine(System.Drawing.Pens.Red, V_line1.pt1.x, V_line1.pt1.y, V_line1.pt2.x, V_line1.pt2.y)
        g.Dispose()
    End Sub

End Class
