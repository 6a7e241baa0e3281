''' <summary>
''' Checks the module's helpers directly, without the bus. ParseData is shown to return an array
''' whose first slot is the value count, and to return -1 first on a conversion error. GetVal is
''' shown to read decimal and hex, to map negatives into 16 bits, and to return -1 on failure. Add0,
''' VariantToString and LoadResStrings are checked on small fixed inputs. Only the failing ParseData
''' case needs a script, because it shows a message box.
''' </summary>
Public Class Module1Tests

    <Fact>
    Public Sub ParseDataReadsSpacesCommasDecimalAndHex()
        Dim result As Object = ParseData("1, 0x20 3,,255")
        ' The first element 4 is the count, and the empty entry between the two commas adds no
        ' value.
        Assert.Equal(New Integer() {4, 1, 32, 3, 255}, CType(result, Integer()).Take(5).ToArray())
        ' The array is 34 long here, though only five slots are used.
        Assert.Equal(34, CType(result, Integer()).Length)
    End Sub

    <Fact>
    Public Sub ParseDataGivesMinusOneWhenATokenFailsToConvert()
        Dim result As Object = Nothing
        Dim script As New UiScript()
        script.Answer(DialogResult.OK).Run(Sub() result = ParseData("1 99999999999"))
        Assert.Equal(-1, result(0))
        Assert.Equal({"Error parsing data string = 1 99999999999"}, script.Boxes)
    End Sub

    <Fact>
    Public Sub GetValReadsDecimalHexAndNegativeAndFailsWithMinusOne()
        ' "-2" comes back as 65534, which is 65536 − 2.
        Assert.Equal(New Integer() {12, 31, 65534, -1}, New Integer() {GetVal("12"), GetVal("0x1F"), GetVal("-2"), GetVal("99999999999")})
    End Sub

    <Fact>
    Public Sub Add0PadsToTheDigitsOnly()
        Assert.Equal("0A", Add0("A", 2))
        Assert.Equal("ABC", Add0("ABC", 2))
    End Sub

    <Fact>
    Public Sub VariantToStringFormatsArraysAndNamesTheRest()
        Assert.Equal("0x01 0xff ", VariantToString(New Byte() {1, 255}))
        Assert.Equal("<none>", VariantToString(5))
        Assert.Equal("<failed to convert data>", VariantToString(New Object() {1, "x"}))
    End Sub

    <Fact>
    Public Sub LoadResStringsLoadsNumericTagsAndLeavesTheRest()
        Dim frm As Form = New Form With {.Tag = "1000"}
        Dim label As New Label With {.Tag = "1300", .Text = "label"}
        Dim box As New TextBox With {.Tag = "1340", .Text = "box"}
        Dim other As New Button With {.Tag = "none", .Text = "keep"}
        frm.Controls.AddRange(New Control() {label, box, other})
        LoadResStrings(frm)
        Assert.Equal({"&File", "Ready", "Scanning bus...", "keep"}, {frm.Text, label.Text, box.Text, other.Text})
    End Sub
End Class
