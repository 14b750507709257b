''' <summary>
''' Checks two controls on their own. EditConfig_ turns a raw value into its scaled number, slider
''' position and time text, clamping only the widgets. The InPW dialog maps each password to an
''' operator power, and an unknown one leaves the power as it was.
''' </summary>
Public Class ControlTests

    <Fact>
    Public Sub EditConfigScalesClampsAndShowsTime()
        Dim Row As New EditConfig_ With {.CNTScale = 10, .CNumMin = 0.1, .CNumMax = 20, .CNumPoint = 1, .CTrackMin = 1, .CTrackMax = 200, .CUnit = "s"}
        Dim Raised As Integer = 0
        AddHandler Row.CValueChange, Sub() Raised += 1
        Row.CValue = 50
        Assert.Equal(5D, Row.NumValue.Value)
        Assert.Equal(50, Row.TrkValue.Value)
        Assert.Equal("5.0s", Row.CView)
        Row.NumValue.Value = 7.5D
        Assert.Equal(75L, Row.CValue)
        Assert.Equal(2, Raised)

        ' 1000 scaled by 10 is 100, above CNumMax 20, so the box and slider sit at their maxima
        ' while CValue keeps 1000.
        Row.CValue = 1000
        Assert.Equal(1000L, Row.CValue)
        Assert.Equal(20D, Row.NumValue.Value)
        Assert.Equal(200, Row.TrkValue.Value)

        Row.CNTScale = 1
        Row.CNumMax = 9999
        Row.CViewStyle = EditConfig_.CVType.显示时间
        ' 3725 s is 3600 + 120 + 5, hence 1h 2min 5s.
        Row.CValue = 3725
        Assert.Equal("1h 2min 5s", Row.CView.Trim)
    End Sub

    <Fact>
    Public Sub PasswordsGiveTheirPowersAndAWrongOneChangesNothing()
        OperatePW(1, 0) = "8888"
        OperatePW(0, 0) = "1111"
        OperatePW(0, 1) = "2222"
        Dim Dialog As New InPW
        Dialog.Show()
        For Each Entry In {("8888", 1), ("1111", 2), ("2222", 3), ("0000", 3)}
            Dialog.TxtPW.Text = Entry.Item1
            Dialog.BtnOK.PerformClick()
            Assert.Equal(Entry.Item2, CInt(OperatePower))
        Next
        Dialog.Close()
    End Sub
End Class
