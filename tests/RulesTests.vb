Imports edu_arm1_vb

''' <summary>
''' Calls the calculation routines of JointCalc and NumberLine directly, without clicking through
''' the forms.
''' </summary>
Public Class RulesTests
    <Fact>
    Public Sub Angle2Servo_UsesTheSlopeOfTheSideOfTheCentre_AndFloors()
        ' Side 1 is a row that no joint of the program reads: 0° → 1000, 60° → 2000, 180° → 2600.
        Dim row As Double() = {0, 1000, 60, 2000, 180, 2600}
        For i As Integer = 0 To 5
            frmUtils.servo_st_en(1, 0, i) = row(i)
        Next
        ' 30° is left of the 60° centre, so the left slope 1000 / 60 applies: 1000 + 30 × 1000 /
        ' 60 = 1500.
        Assert.Equal(1500, JointCalc.angle2servo(1, 0, 30))
        ' 120° is right of the centre, so the right slope 600 / 120 applies: 2000 + 60 × 5 = 2300.
        Assert.Equal(2300, JointCalc.angle2servo(1, 0, 120))
        Assert.Equal(2000, JointCalc.angle2servo(1, 0, 60))
        ' 1000 + 45.5 × 1000 / 60 = 1758.33, floored to 1758.
        Assert.Equal(1758, JointCalc.angle2servo(1, 0, 45.5))
    End Sub

    <Fact>
    Public Sub Crcir_GivesBothCrossings_WithCentresAboveEachOtherOrNot()
        Dim above As Double(,) = {{0, 0}, {0, 2}, {0, 0}}
        ' Radii 2 and 2 around (0, 0) and (0, 2) cross at y = 1, x = ±√3; 0 means the crossings
        ' were found and written over the array's first two rows.
        Assert.Equal(0, JointCalc.crcir(above, {2.0, 2.0}))
        Assert.Equal({-Math.Sqrt(3), 1.0, Math.Sqrt(3), 1.0}, {above(0, 0), above(0, 1), above(1, 0), above(1, 1)}, New Tolerance())
        ' A 3-4-5 triangle: the crossings lie 3 from (0, 0) and 4 from (3, 4).
        Dim apart As Double(,) = {{0, 0}, {3, 4}, {0, 0}}
        Assert.Equal(0, JointCalc.crcir(apart, {3.0, 4.0}))
        ' Check: (−0.84, 2.88) is √(0.7056 + 8.2944) = 3 from the origin and √(14.7456 + 1.2544) =
        ' 4 from (3, 4).
        Assert.Equal({-0.84, 2.88, 3.0, 0.0}, {apart(0, 0), apart(0, 1), apart(1, 0), apart(1, 1)}, New Tolerance())
        ' Centres at the same height, as for a target at z = 0.
        Dim level As Double(,) = {{0, 0}, {2, 0}, {0, 0}}
        Assert.Equal(0, JointCalc.crcir(level, {2.0, 2.0}))
        ' Both crossings share x = 1 and differ only in y, the upper one first.
        Assert.Equal({1.0, Math.Sqrt(3), 1.0, -Math.Sqrt(3)}, {level(0, 0), level(0, 1), level(1, 0), level(1, 1)}, New Tolerance())
    End Sub

    <Fact>
    Public Sub Crcir_CirclesThatDoNotMeet_GiveMinusOneAndKeepTheCentres()
        Dim above As Double(,) = {{0, 0}, {0, 10}, {0, 0}}
        ' The centres are 10 apart, more than the radii's sum of 7.
        Assert.Equal(-1, JointCalc.crcir(above, {3.0, 4.0}))
        ' On failure the array is left exactly as it was.
        Assert.Equal({0.0, 0.0, 0.0, 10.0}, {above(0, 0), above(0, 1), above(1, 0), above(1, 1)})
        Dim beside As Double(,) = {{0, 0}, {10, 0}, {0, 0}}
        Assert.Equal(-1, JointCalc.crcir(beside, {3.0, 4.0}))
        Assert.Equal({0.0, 0.0, 10.0, 0.0}, {beside(0, 0), beside(0, 1), beside(1, 0), beside(1, 1)})
        ' Nearer than 4 − 3: the smaller circle lies inside the larger.
        Dim inside As Double(,) = {{0, 0}, {0.5, 0.5}, {0, 0}}
        ' The centres are √0.5 ≈ 0.71 apart.
        Assert.Equal(-1, JointCalc.crcir(inside, {3.0, 4.0}))
        Assert.Equal({0.0, 0.0, 0.5, 0.5}, {inside(0, 0), inside(0, 1), inside(1, 0), inside(1, 1)})
    End Sub

    <Fact>
    Public Sub Coo2servo3ax_APointOutOfReach_GivesMinusOneAndLeavesTheServoDataAndTheAnglesPastTheBase()
        Ui.OpenPanel()
        ' Marker values show which entries the call writes.
        Dim servo As Integer() = {1, 2, 3, 4}
        Dim angles As Double() = {5, 6, 7, 8}
        ' The links are 100 and 100 long, and (0, 300, 0) lies 300 from the shoulder, at 90°.
        Assert.Equal(-1, JointCalc.coo2servo3ax({0, 300.0, 0}, servo, angles))
        Assert.Equal({1, 2, 3, 4}, servo)
        ' Only the first angle changes, 90° for a point on the y axis, before the reach check
        ' fails.
        Assert.Equal({90.0, 6, 7, 8}, angles)
    End Sub

    <Fact>
    Public Sub Type1b_StepsAreShortAtTheEnds_AndSumToTheLength()
        Dim coo(256, 2) As Double
        ' A length of 4 in 4 points gives 0, 1, 3, 4: steps of 1, 2 and 1.
        NumberLine.type1b(coo, 4, 4)
        Assert.Equal({0.0, 1.0, 3.0, 4.0}, {coo(0, 0), coo(1, 0), coo(2, 0), coo(3, 0)}, New Tolerance())
        NumberLine.type1b(coo, 123.4, 30)
        ' The last of 30 points lands on the length to nine decimal places.
        Assert.Equal(123.4, coo(29, 0), 9)
        ' Column 1 holds less at point 1 than at point 15, the middle.
        Assert.True(coo(1, 1) < coo(15, 1))
    End Sub

    ''' <summary>
    ''' Doubles count as equal within 1e-9; GetHashCode returns 0 for every value, so a lookup that
    ''' hashes never separates two values that Equals would match.
    ''' </summary>
    Private Class Tolerance
        Implements IEqualityComparer(Of Double)
        Public Overloads Function Equals(x As Double, y As Double) As Boolean Implements IEqualityComparer(Of Double).Equals
            Return Math.Abs(x - y) < 0.000000001
        End Function
        Public Overloads Function GetHashCode(value As Double) As Integer Implements IEqualityComparer(Of Double).GetHashCode
            Return 0
        End Function
    End Class
End Class
