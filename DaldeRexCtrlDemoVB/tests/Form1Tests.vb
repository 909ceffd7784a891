''' <summary>
''' Checks that the demo form is built with its ActiveX host and buttons, and that the tool-data
''' button either reads a value through the control or rejects a property id that is not a whole
''' number. The second test swaps the host's inner control for a recording proxy. It then calls the
''' click handler by reflection while a timer closes any message box, so the logged calls and the
''' caption can be checked.
''' </summary>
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

    <Fact>
    Public Sub ToolDataReadsTheValueOrReportsAPropertyIdThatIsNoWholeNumber()
        Using form As New DaldeRexCtrlDemo_VB.Form1()
            Dim control As New ControlCalls()
            ' Puts the proxy in the host's private ocx field, so every method call on the control
            ' reaches ControlCalls.Invoke instead of an ActiveX object.
            GetType(AxAlnoTec.AxDaldeRexCtrl).GetField("ocx", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(form.Controls("AxDaldeRexCtrl1"), control.GetTransparentProxy())
            Dim group As Control = form.Controls("GroupBox1")

            Assert.Null(ClickToolData(form))
            Assert.Equal("GetTool 形状匹配|GetValue 7 101 0 0", String.Join("|", control.Calls))
            ' The proxy's 12.34567 is shown rounded to three decimals as 12.346.
            Assert.Equal("12.346", group.Controls("TextBox3").Text)

            For Each text As String In {"", "abc"}
                control.Calls.Clear()
                group.Controls("TextBox2").Text = text
                ' An empty or non-numeric id raises a message box before GetValue is reached, so
                ' only GetTool is logged.
                Assert.NotNull(ClickToolData(form))
                Assert.Equal("GetTool 形状匹配", String.Join("|", control.Calls))
            Next
        End Using
    End Sub

    ' Clicks GET_TOOLDATA and gives the caption of the message box it shows, which is closed, or Nothing.
    Private Function ClickToolData(form As Form) As String
        Dim shown As String = Nothing
        ' The handler's message box is modal and blocks Invoke, but the timer still ticks on the
        ' UI thread inside the box's message loop. It records the box's caption and closes it so
        ' the click returns; if no box opens, shown stays Nothing.
        Dim closer As New Timer() With {.Interval = 100}
        AddHandler closer.Tick, Sub()
                                    For Each open As Form In Application.OpenForms
                                        ' Skips the form under test so only the extra window is
                                        ' taken.
                                        If open IsNot form Then
                                            shown = open.Text
                                            open.Close()
                                            Exit For
                                        End If
                                    Next
                                End Sub
        closer.Start()
        GetType(DaldeRexCtrlDemo_VB.Form1).GetMethod("GET_TOOLDATA_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, {Nothing, EventArgs.Empty})
        closer.Dispose()
        Return shown
    End Function

    ' The control's side of AxDaldeRexCtrl: notes each call, GetTool gives 7, GetValue gives 12.34567.
    Private Class ControlCalls
        Inherits RealProxy

        Public ReadOnly Calls As New List(Of String)

        Public Sub New()
            MyBase.New(GetType(AlnoTec._DDaldeRexCtrl))
        End Sub

        Public Overrides Function Invoke(message As IMessage) As IMessage
            Dim methodCall As IMethodCallMessage = CType(message, IMethodCallMessage)
            Calls.Add(methodCall.MethodName & " " & String.Join(" ", methodCall.Args))
            If methodCall.MethodName = "GetValue" Then
                Dim args As Object() = methodCall.Args
                ' Slot 3 is returned as the by-reference value argument, which the handler then
                ' formats into TextBox3.
                args(3) = 12.34567
                Return New ReturnMessage(True, args, args.Length, methodCall.LogicalCallContext, methodCall)
            End If
            ' Any other method, GetTool included, returns 7 with no out arguments.
            Return New ReturnMessage(7, Nothing, 0, methodCall.LogicalCallContext, methodCall)
        End Function
    End Class

End Class
