Public Class Form1Tests

    <Fact>
    Public Sub BuiltFromItsDesignerCodeAndResources()
        Using form As New DaldeRexCtrlDemo_VB.Form1()
            Assert.IsType(Of AxAlnoTec.AxDaldeRexCtrl)(form.Controls("AxDaldeRexCtrl1"))
            For Each name As String In {"LOAD_FILE", "SAVE_FILE", "EDIT_PROC", "EXECUTE_PROC", "ZOOM_IN", "ZOOM_OUT", "ZOOM_FIT", "ZOOM_1X1"}
                Assert.IsType(Of Button)(form.Controls(name))
            Next
            For Each name As String In {"GET_TOOLDATA", "TOOL_Property"}
                Assert.IsType(Of Button)(form.Controls("GroupBox1").Controls(name))
            Next
        End Using
    End Sub

End Class
