''' <summary>
''' Pins the integer values and string keys that a client reads from the library's Enums,
''' TEMActivity and PropertyNames types. The first group checks concrete numbers: lock masks, module
''' bits, product codes, activity and state codes, message opcodes, default states and the content
''' key list. The second group checks the rules those numbers depend on: lock flags stay inside All,
''' module members are single distinct bits, and property keys are unique. The tests share no state,
''' so they can run in any order.
''' </summary>
Public Class EnumsTests

    ' What a client reads from the library.

    <Fact>
    Public Sub RegularActivityLocksAllButSidetoneVolumeAndMessage()
        Assert.Equal(67108719, Enums.GetPlayerLockRegularActivity())
    End Sub

    <Fact>
    Public Sub FreeRecordLocksNothing()
        Assert.Equal(0, Enums.GetPlayerLockFreeRecord())
    End Sub

    <Fact>
    Public Sub ModuleMaskReadsBackWithTheEnumOfItsProduct()
        ' BasicSystem Or Voting gives 65 in ModuleTypes and 257 in ModuleTypesDSLL, so BasicSystem
        ' is bit 1 in both enums. Voting is bit 64 in the first enum and bit 256 in the second.
        Dim study As Integer = Enums.ModuleTypes.BasicSystem Or Enums.ModuleTypes.Voting
        Dim dsll As Integer = Enums.ModuleTypesDSLL.BasicSystem Or Enums.ModuleTypesDSLL.Voting
        Assert.Equal(65, study)
        Assert.Equal(257, dsll)
        Assert.Equal("BasicSystem, Voting", CType(study, Enums.ModuleTypes).ToString())
        Assert.Equal("BasicSystem, Voting", CType(dsll, Enums.ModuleTypesDSLL).ToString())
        ' Reading a mask with the other product's enum does not fail. It silently names different
        ' modules: 64 reads back as VideoLive and 256 as APExam.
        Assert.Equal("BasicSystem, VideoLive", CType(study, Enums.ModuleTypesDSLL).ToString())
        Assert.Equal("BasicSystem, APExam", CType(dsll, Enums.ModuleTypes).ToString())
    End Sub

    <Theory>
    <InlineData(Enums.ProductID.Study500, 90)>
    <InlineData(Enums.ProductID.Study1100, 63)>
    <InlineData(Enums.ProductID.Study1200, 92)>
    <InlineData(Enums.ProductID.Study700, 91)>
    <InlineData(Enums.ProductID.Study1280, 93)>
    <InlineData(Enums.ProductID.StudyLiteStudent, 95)>
    <InlineData(Enums.ProductID.StudyPrimary, 96)>
    <InlineData(Enums.ProductID.DSLL, 59)>
    <InlineData(Enums.ProductID.DSLLStudent, 60)>
    <InlineData(Enums.ProductID.BellavexVoiceNet, 97)>
    <InlineData(Enums.ProductID.CyreTec, 98)>
    Public Sub ProductIDEqualsItsProductCode(product As Enums.ProductID, code As Integer)
        Assert.Equal(code, CInt(product))
    End Sub

    <Fact>
    Public Sub ActivityCodesFollowTheirOrder()
        ' The sequence 1 to 19 followed by 21 to 23 leaves code 20 unused.
        ' GetValuesAsUnderlyingType returns values sorted ascending, so the comparison checks the
        ' set of codes rather than the order of declaration.
        Dim expected = Enumerable.Range(1, 19).Concat(Enumerable.Range(21, 3))
        Assert.Equal(expected, [Enum].GetValuesAsUnderlyingType(GetType(Enums.ActivityTypes)).Cast(Of Integer)())
        Assert.Equal(19, CInt(Enums.ActivityTypes.Pronounce))
        Assert.Equal(23, CInt(Enums.ActivityTypes.VideoPairing))
        Assert.Equal(0, CInt(TEMActivity.ActivityType.TEM4))
        Assert.Equal(1, CInt(TEMActivity.ActivityType.TEM8))
        ' TestState must be unbroken from 0 to 20, with TEM8CommentRecord as the last value.
        Assert.Equal(Enumerable.Range(0, 21), [Enum].GetValuesAsUnderlyingType(GetType(TEMActivity.TestState)).Cast(Of Integer)())
        Assert.Equal(20, CInt(TEMActivity.TestState.TEM8CommentRecord))
    End Sub

    <Fact>
    Public Sub MessageOpcodesRunFromOneToSeven()
        Assert.Equal(Enumerable.Range(1, 7), [Enum].GetValuesAsUnderlyingType(GetType(Enums.GUICustomMessageType)).Cast(Of Integer)())
        Assert.Equal(7, CInt(Enums.GUICustomMessageType.TEMActivityRequest))
    End Sub

    <Fact>
    Public Sub NeverSetStatesReadAsNoneOrIdle()
        ' Locals declared without an initializer hold 0, so these asserts require the zero member
        ' of each enum to be None or Idle.
        Dim monitor As Enums.PhoneSystemMonitorMode
        Dim record As Enums.ActivityRecordMode
        Dim follow As Enums.UserFollowStatus
        Dim session As Enums.SessionStates
        Assert.Equal(Enums.PhoneSystemMonitorMode.None, monitor)
        Assert.Equal(Enums.ActivityRecordMode.None, record)
        Assert.Equal(Enums.UserFollowStatus.Idle, follow)
        Assert.Equal(Enums.SessionStates.Idle, session)
        Assert.Equal({1, 2, 3}, {CInt(Enums.SessionStates.Started), CInt(Enums.SessionStates.Paused), CInt(Enums.SessionStates.Ended)})
    End Sub

    <Fact>
    Public Sub ContentKeyListSplitsIntoItsKeys()
        Dim properties As New Dictionary(Of String, String)
        ' The value is written under the ContentKeyList constant but read back under a literal
        ' key, so the test also fixes that constant's text. Keys must not contain the separator,
        ' or Split returns more items.
        properties(PropertyNames.DRMStates.ContentKeyList) = String.Join(PropertyNames.DRMStates.ContentKeyListSeparator, {"key1", "key2", "key3"})
        Assert.Equal({"key1", "key2", "key3"}, properties("Pictures/Data").Split(PropertyNames.DRMStates.ContentKeyListSeparator))
    End Sub

    ' The rules those values rest on.

    <Fact>
    Public Sub EveryPlayerLockFlagLiesInsideAll()
        For Each flag As Integer In [Enum].GetValues(GetType(Enums.PlayerLockStates))
            Assert.Equal(flag, flag And Enums.PlayerLockStates.All)
        Next
    End Sub

    <Fact>
    Public Sub EachModuleIsOneBitOfItsOwn()
        For Each moduleEnum In {GetType(Enums.ModuleTypes), GetType(Enums.ModuleTypesDSLL)}
            Dim bits = [Enum].GetValuesAsUnderlyingType(moduleEnum).Cast(Of Integer)().ToList()
            ' bit And (bit - 1) clears the lowest set bit. For example, 64 And 63 is 0, but 65 And
            ' 64 is 64, so any value that combines bits fails.
            Assert.All(bits, Sub(bit) Assert.True(bit > 0 AndAlso (bit And (bit - 1)) = 0, moduleEnum.Name & " " & bit))
            Assert.Equal(bits.Count, bits.Distinct().Count())
        Next
    End Sub

    <Fact>
    Public Sub NoTwoPropertyNamesShareAKey()
        ' GetFields returns only the fields of PropertyNames itself. Constants of nested types
        ' such as DRMStates are not included in this uniqueness check.
        Dim keys = GetType(PropertyNames).GetFields().
            Where(Function(field) field.IsLiteral AndAlso TypeOf field.GetValue(Nothing) Is String).
            Select(Function(field) CStr(field.GetValue(Nothing))).ToList()
        Assert.Equal(keys.Count, keys.Distinct().Count())
    End Sub

End Class
