''' <summary>
''' The dialogs' own checks: a bad entry shows its message and keeps the dialog open; the test
''' then cancels it, and nothing reaches the bus.
''' </summary>
Public Class DialogCheckTests

    ''' <summary>
    ''' The log must stay empty, which shows that no rejected entry reached the bus. The result is
    ''' the text of every message box, in order.
    ''' </summary>
    Private Shared Function Messages(ByVal item As MenuItem, ByVal script As UiScript) As String()
        Dim log As String = UiScript.LogOf(Sub() script.Run(Sub() item.PerformClick()))
        Assert.Equal("", log)
        Return script.Boxes.ToArray()
    End Function

    <Fact>
    Public Sub GroupDataWriteRejectsRoutingCountEmptyDataAndUnconvertibleValues()
        Dim script As New UiScript()
        ' Each pair is a routing count and data, filled into the same dialog in turn: 9 is out of
        ' range, 3.5 is not an integer, the third has empty data, and 99999999999 cannot be
        ' converted. The dialog stays open after each rejection, so the next step runs on it.
        For Each entry As String() In {New String() {"9", "1"}, New String() {"3.5", "1"}, New String() {"6", ""}, New String() {"6", "99999999999"}}
            Dim routing As String = entry(0), data As String = entry(1)
            script.On(Of frmGroupdataWrite)(Sub(f)
                                                f.RoutingCount.Text = routing
                                                f.Data.Text = data
                                                f.BtOK.PerformClick()
                                            End Sub)
        Next
        ' After the rejections the dialog is still open and must be cancelled, or the script would
        ' stall.
        script.On(Of frmGroupdataWrite)(Sub(f) f.BtCancel.PerformClick())
        ' Four entries give five messages, because the unconvertible value produces both a parse
        ' error and an error about the data elements.
        Assert.Equal({"Please enter an integer number for" & vbCrLf & "Routing count between 0 and 7!",
                      "Please enter an integer number for" & vbCrLf & "Routing count between 0 and 7!",
                      "No data elements found!" & vbCrLf & "Please enter at least one value.",
                      "Error parsing data string = 99999999999",
                      "Error in data elements." & vbCrLf & "Data elements must be seperated by a space or a comma."},
                     Messages(fMainForm.mnuGroupDataWrite, script))
    End Sub

    <Fact>
    Public Sub GroupDataReadRejectsAnEmptyRoutingCount()
        Dim script As New UiScript()
        script.On(Of frmGroupdataRead)(Sub(f)
                                           ' Only the routing count is blanked, so that check
                                           ' alone decides the rejection.
                                           f.RoutingCount.Text = ""
                                           f.BtOK.PerformClick()
                                       End Sub)
        script.On(Of frmGroupdataRead)(Sub(f) f.BtCancel.PerformClick())
        Assert.Equal({"Please enter an integer number for" & vbCrLf & "Routing count between 0 and 7!"}, Messages(fMainForm.mnuGroupDataRead, script))
    End Sub

    <Fact>
    Public Sub MemoryReadRejectsAddressOver65535AndCountZero()
        Dim script As New UiScript()
        script.On(Of frmMemoryRead)(Sub(f)
                                        ' 70000 is above the 65535 limit. The next step's count of
                                        ' 0 is below the minimum of 1.
                                        f.MemoryAddress.Text = "70000"
                                        f.MACount.Text = "1"
                                        f.BtOK.PerformClick()
                                    End Sub)
        script.On(Of frmMemoryRead)(Sub(f)
                                        f.MemoryAddress.Text = "0"
                                        f.MACount.Text = "0"
                                        f.BtOK.PerformClick()
                                    End Sub)
        script.On(Of frmMemoryRead)(Sub(f) f.BtCancel.PerformClick())
        Assert.Equal({"Please enter an address between 0..65535", "Please enter a count between 1..2000"}, Messages(fMainForm.mnuMemoryAccessRead, script))
    End Sub

    <Fact>
    Public Sub FunctionPropertyRejectsTwelveValues()
        Dim script As New UiScript()
        Dim stillOpen As Boolean = False
        script.On(Of frmFunctionProperty)(Sub(f)
                                              ' Twelve values exceed the limit of eleven.
                                              f.Data = String.Join(" ", Enumerable.Repeat("0x01", 12))
                                              f.AcceptButton.PerformClick()
                                          End Sub)
        script.On(Of frmFunctionProperty)(Sub(f)
                                              ' This step only runs if the dialog was still open
                                              ' after the rejected entry.
                                              stillOpen = True
                                              f.CancelButton.PerformClick()
                                          End Sub)
        Assert.Equal({"The data must be specified in the format \'0x00 0x01\' and should not contain more than 11 values"}, Messages(fMainForm.mnuPropertyAccessInvokeFunctionProp, script))
        Assert.True(stillOpen)
    End Sub
End Class
