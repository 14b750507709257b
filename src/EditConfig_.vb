''' <summary>
''' One settings row: caption, numeric box, track bar, unit, range and a view of the value.
''' CValue is the register value; the box shows CValue / CNTScale and the bar the register value.
''' </summary>
Public Class EditConfig_

    ''' <summary>
    ''' Only 显示时间 changes how CValue is shown in LblView; every other value takes the scaled-number
    ''' branch.
    ''' </summary>
    Public Enum CVType
        正常显示 = 0
        显示时间 = 1
    End Enum

    Public Event CValueChange(ByVal sender As Object, ByVal e As EventArgs)

    ''' <summary>
    ''' Keeps the register value exactly as it was set, even when the box or bar had to clamp it:
    ''' with a bar maximum of 100, setting 150 stores 150 here while the bar shows 100.
    ''' </summary>
    Private _CValue As Long
    ''' <summary>
    ''' This is the divisor from the register value to the box value. With 10, the register value
    ''' 235 shows as 23.5.
    ''' </summary>
    Private _CNTScale As Integer = 1
    Private _CViewStyle As CVType = CVType.正常显示
    ''' <summary>
    ''' These offsets are measured from the designer position and have already been added to the
    ''' controls' Left.
    ''' </summary>
    Private _CNumRightMove As Long
    Private _CRangeRightMove As Long
    ''' <summary>
    ''' True only while CValue is pushing its value into the box and the bar.
    ''' </summary>
    Private Updating As Boolean

    Public Property CName() As String
        Get
            Return LblName.Text
        End Get
        Set(ByVal value As String)
            LblName.Text = value
        End Set
    End Property

    Public Property CNTScale() As Integer
        Get
            Return _CNTScale
        End Get
        Set(ByVal value As Integer)
            ' Zero becomes 1 so the divisions in CValue never divide by zero. Negative values are
            ' kept as given.
            _CNTScale = IIf(value = 0, 1, value)
        End Set
    End Property

    Public Property CNumIncrement() As Double
        Get
            Return NumValue.Increment
        End Get
        Set(ByVal value As Double)
            NumValue.Increment = CDec(value)
        End Set
    End Property

    Public Property CNumMax() As Double
        Get
            Return NumValue.Maximum
        End Get
        Set(ByVal value As Double)
            NumValue.Maximum = CDec(value)
        End Set
    End Property

    Public Property CNumMin() As Double
        Get
            Return NumValue.Minimum
        End Get
        Set(ByVal value As Double)
            NumValue.Minimum = CDec(value)
        End Set
    End Property

    Public Property CNumPoint() As Integer
        Get
            Return NumValue.DecimalPlaces
        End Get
        Set(ByVal value As Integer)
            NumValue.DecimalPlaces = value
        End Set
    End Property

    Public Property CNumRightMove() As Long
        Get
            Return _CNumRightMove
        End Get
        Set(ByVal value As Long)
            ' Moves the box by the change in offset, so the offset stays absolute: setting 20 and
            ' then 30 moves it 20 pixels and then 10 more, not 50.
            NumValue.Left += value - _CNumRightMove
            _CNumRightMove = value
        End Set
    End Property

    Public Property CTrackMax() As Double
        Get
            Return TrkValue.Maximum
        End Get
        Set(ByVal value As Double)
            TrkValue.Maximum = value
        End Set
    End Property

    Public Property CTrackMin() As Double
        Get
            Return TrkValue.Minimum
        End Get
        Set(ByVal value As Double)
            TrkValue.Minimum = value
        End Set
    End Property

    Public Property CUnit() As String
        Get
            Return LblUnit.Text
        End Get
        Set(ByVal value As String)
            LblUnit.Text = value
        End Set
    End Property

    Public Property CRange() As String
        Get
            Return LblRange.Text
        End Get
        Set(ByVal value As String)
            LblRange.Text = value
        End Set
    End Property

    Public Property CRangeRightMove() As Long
        Get
            Return _CRangeRightMove
        End Get
        Set(ByVal value As Long)
            ' Uses the same difference rule as CNumRightMove, applied to LblRange.
            LblRange.Left += value - _CRangeRightMove
            _CRangeRightMove = value
        End Set
    End Property

    Public Property CView() As String
        Get
            Return LblView.Text
        End Get
        Set(ByVal value As String)
            LblView.Text = value
        End Set
    End Property

    Public Property CViewStyle() As CVType
        Get
            Return _CViewStyle
        End Get
        Set(ByVal value As CVType)
            ' Only stored here; LblView picks up the new style the next time CValue is set.
            _CViewStyle = value
        End Set
    End Property

    ''' <summary>
    ''' Setting the value moves the box and the bar, each held to its own range, rewrites the view
    ''' and raises CValueChange.
    ''' </summary>
    Public Property CValue() As Long
        Get
            Return _CValue
        End Get
        Set(ByVal value As Long)
            _CValue = value
            ' Without this flag, setting NumValue.Value would run NumValue_ValueChanged, which
            ' would set CValue again from the clamped and rounded box value and overwrite the
            ' register value.
            Updating = True
            ' The division is floating point and is then held to the box range: scale 10 and value
            ' 235 give 23.5, but value 5000 with a box maximum of 100 shows 100 while _CValue
            ' stays 5000.
            NumValue.Value = Math.Min(NumValue.Maximum, Math.Max(NumValue.Minimum, CDec(value / _CNTScale)))
            TrkValue.Value = Math.Min(TrkValue.Maximum, Math.Max(TrkValue.Minimum, value))
            Updating = False
            If _CViewStyle = CVType.显示时间 Then
                ' The time style works on the raw register value, not divided by CNTScale, and
                ' adds no unit.
                LblView.Text = DisplayTime_sec(value)
            Else
                ' Uses as many decimals as the box: scale 10, DecimalPlaces 1 and value 235 format
                ' with "0.0" to 23.5, then the unit follows. TrimEnd removes the point that a
                ' pattern of "0." can leave when DecimalPlaces is 0.
                LblView.Text = Format(value / _CNTScale, "0." & New String("0"c, NumValue.DecimalPlaces)).TrimEnd(".") & LblUnit.Text
            End If
            ' Raised on every set, including an unchanged value and a change made by the user in
            ' the box or on the bar.
            RaiseEvent CValueChange(Me, EventArgs.Empty)
        End Set
    End Property

    Private Sub NumValue_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles NumValue.ValueChanged
        ' Turns the box value back into a register value; CLng rounds, so 23.5 × 10 gives 235.
        If Not Updating Then CValue = CLng(NumValue.Value * _CNTScale)
    End Sub

    Private Sub TrkValue_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TrkValue.ValueChanged
        ' The bar holds the register value itself, so no scaling is applied.
        If Not Updating Then CValue = TrkValue.Value
    End Sub
End Class
