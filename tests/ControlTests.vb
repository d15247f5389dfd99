Imports System.Windows.Forms
Imports Pool
Imports Solledex
Imports Solledex.DBData

''' <summary>
''' The program's shared controls as the screens host them, each test on a fresh database, with
''' terminals connected over loopback where a control talks to them.
''' </summary>
Public Class ControlTests
    ''' <summary>
    ''' Each instance reads Ports.Value and then calls NewDatabase, so every test in this class
    ''' starts from the same empty state.
    ''' </summary>
    Public Sub New()
        Dim Started = Ports.Value
        NewDatabase()
    End Sub

    ''' <summary>
    ''' Returns the Department column of the given table in sorted order. A child is stored under
    ''' its parent's path joined by a backslash, so after the first test's rename the rows read 花园,
    ''' 花园\1栋, 阳光小区2.
    ''' </summary>
    Private Shared Function Departments(Optional ByVal Table As String = "DepartmentHouse") As String()
        Return DBCommon.GetDatatable("select Department from " & Table & " order by Department").Rows.Cast(Of DataRow).Select(Function(R) CStr(R(0))).ToArray
    End Function

    <Fact>
    Public Sub ADepartmentTreeAddsRenamesWithItsChildrenAndDeletesOnConfirmationLeavingASiblingWhoseNameStartsAlike()
        ' The same steps run for the owner tree on DepartmentHouse and for the car tree on
        ' DepartmentCar. The second item of each pair is the word that the delete confirmation
        ' must name.
        For Each Kind In {({"DepartmentHouse", "业主"}), ({"DepartmentCar", "停车位"})}
            Using Tree As New DepartmentTreeControl(If(Kind(0) = "DepartmentCar", Para.TypeOfDepartment.Car, Para.TypeOfDepartment.Owner), True)
                Dim Node = Function(Name As String) Tree.Nodes(0).Nodes.Cast(Of TreeNode).First(Function(N) N.Text = Name)
                Tree.LoadData()
                Tree.SelectedNode = Tree.Nodes(0)
                ' Input feeds the name prompt, and an empty result means the control showed no
                ' message.
                Assert.Empty(Click(Tree, "btnAddDep_Click", Input:="阳光小区"))
                Tree.SelectedNode = Tree.Nodes(0)
                Click(Tree, "btnAddDep_Click", Input:="阳光小区2")
                ' 1栋 goes under 阳光小区, which is then renamed. The stored path of 1栋 must follow the
                ' rename, while 阳光小区2, whose name starts with the same text, must stay as it is.
                Tree.SelectedNode = Node("阳光小区")
                Click(Tree, "btnAddDep_Click", Input:="1栋")
                Click(Tree, "btnModifyDep_Click", Input:="花园")
                Assert.Equal({"花园", "花园\1栋", "阳光小区2"}, Departments(Kind(0)))
                ' Reloading from the database shows that the rename of the parent and the child's
                ' path was stored, and not only shown in the tree.
                Tree.LoadData()
                Assert.Equal("1栋", Node("花园").Nodes(0).Text)
                Tree.SelectedNode = Node("花园")
                ' DialogResult.Yes answers the confirmation, and deleting 花园 removes 花园\1栋 with
                ' it.
                Assert.Equal({"确定删除花园及其子级吗?" & vbCrLf & vbCrLf & "注意:其下所有" & Kind(1) & "相关资料将一同删除!"}, Click(Tree, "btnDeleteDep_Click", DialogResult.Yes))
                Assert.Equal({"阳光小区2"}, Departments(Kind(0)))
                Assert.Equal("阳光小区2", Tree.Nodes(0).Nodes.Cast(Of TreeNode).Single.Text)
            End Using
        Next
    End Sub

    <Fact>
    Public Sub ADepartmentTreeRefusesReservedAndDuplicateNamesAndKeepsANodeWhoseDeleteIsNotConfirmed()
        Using Tree As New DepartmentTreeControl(Para.TypeOfDepartment.Owner, True)
            Tree.LoadData()
            Tree.SelectedNode = Tree.Nodes(0)
            Click(Tree, "btnAddDep_Click", Input:="阳光小区")
            ' Each refusal comes back as the control's message. The later Departments check shows
            ' that none of these names was added.
            Assert.Equal({"""\""是保留字符"}, Click(Tree, "btnAddDep_Click", Input:="A\B"))
            Assert.Equal({"""'""是保留字符"}, Click(Tree, "btnAddDep_Click", Input:="O'Neil"))
            Assert.Equal({"阳光小区 已存在"}, Click(Tree, "btnAddDep_Click", Input:="阳光小区"))
            Tree.SelectedNode = Tree.Nodes(0).Nodes(0)
            ' Answering No keeps both the database row and the tree node.
            Click(Tree, "btnDeleteDep_Click", DialogResult.No)
            Assert.Equal({"阳光小区"}, Departments)
            Assert.Single(Tree.Nodes(0).Nodes)
        End Using
    End Sub

    <Fact>
    Public Sub DoorAndFloorRightsGoToTheOnlineTerminalsAndAreSavedEvenWithATerminalOffline()
        ' Terminals 41 to 43 sit in one department. Each has one door at index 2, whose ID is the
        ' terminal ID followed by 01, giving 4101, 4201 and 4301.
        Dim Dep As String = Module1.DBStore.AddTerminalDepartment(New CommonDepartment With {.Department = "大门", .DType = Para.DepartmentLevel.Department})
        For Each Tid In {41, 42, 43}
            DBCommon.ExecuteNonQuery(String.Format("insert into Terminal(TerminalID,TerminalName,Department) values({0},N'T{0}',N'{1}') insert into Door(DoorID,DoorName,TerminalID,DoorIndex,DoorType) values({0}01,N'门',{0},2,0)", Tid, Dep))
        Next
        ' Terminal 43 connects and is closed at once, so it is known but offline when the rights
        ' are sent.
        Using T41 = LineClient.Connect(41), T42 = LineClient.Connect(42, False, "S3"), Off = LineClient.Connect(43)
            Off.Dispose()
            Dim Doors As New DoorTreeControl(Para.TypeOfDoor.UserWay) With {.ShowCheckBox = True}
            Doors.LoadData()
            ' The first door's node sits three levels below the first root node and is named by
            ' its door ID.
            Assert.Equal("4101", Doors.Nodes(0).Nodes(0).Nodes(0).Nodes(0).Name)
            Doors.SetValue(New List(Of Integer) From {4101, 4201, 4301})
            Dim Floors As New FloorListControl(False)
            Floors.SetValueForWrite(New Byte() {0, 1, 1})
            Dim Person As New Owner With {.UserID = 50, .UserName = "李四", .CardState = 1}
            ' The ticked floors are turned into a lift group ID, which the person carries to the
            ' terminals.
            Person.LiftGroup = Module1.DBStore.GetOneLiftGroupID(Floors.GetFloorData, Floors.GetFloorString)
            Doing(Sub() Doors.UploadPersonToTerminal(Person))
            Assert.StartsWith("CMD RegisterModifyUserData OK User 50", T41.WaitFor("CMD RegisterModifyUserData"))
            T42.WaitFor("CMD SetAccessibleFloorForSpecifiedGroup OK Group " & Person.LiftGroup & " floors set")
            Assert.StartsWith("CMD RegisterModifyUserData OK User 50", T42.WaitFor("CMD RegisterModifyUserData"))
        End Using
        ' All three doors are recorded for user 50, including the door of the offline terminal 43.
        Assert.Equal(3, Count("PersonDoorAccession where UserID=50"))
    End Sub

    <Fact>
    Public Sub TheRoleEditorsShowARolesRightsAndScopeAndReturnWhatIsTicked()
        Dim Role As New RoleEntity With {.IsHouseEnabled = True, .IsTerminalEnabled = True}
        Role.AccessionList.Add(New RoleEntity.RoleAccession With {.ModuleID = 202, .Accession = 9})
        Role.HouseID = CInt(Module1.DBStore.AddOwnerDepartment(New CommonDepartment With {.Department = "阳光小区", .DType = Para.DepartmentLevel.Department}))
        Role.TerminalList.Add(46)
        Using T = LineClient.Connect(46), Host As New Form, Rights As New RolesModuleAccessionControl, Scope As New RoleTerminalDepartmentAccessionControl
            Host.Controls.Add(Rights)
            Rights.SetValue(Role)
            Dim Back As New RoleEntity
            Rights.GetValue(Back)
            ' The one right set on the role, module 202 with value 9, comes back unchanged.
            Assert.Equal({"202:9"}, Back.AccessionList.Select(Function(A) A.ModuleID & ":" & A.Accession))
            Click(Rights, "btn_SelectAll_LinkClicked")
            Rights.GetValue(Back)
            ' After select-all, every module that is returned has the value 31.
            Assert.True(Back.AccessionList.Count > 1 AndAlso Back.AccessionList.All(Function(A) A.Accession = 31))
            Scope.SetValue(Role)
            Scope.GetValue(Back)
            ' The scope returns the role's house ID and a company ID of 0.
            Assert.Equal({Role.HouseID, 0}, {Back.HouseID, Back.CompanyID})
            Assert.Equal({46}, Back.TerminalList)
            ' With the selected-terminal list emptied, GetValue throws ArgumentNullException
            ' rather than returning an empty list.
            Find(Of ListBox)(Scope, "lst_TerminalSelected").Items.Clear()
            Assert.Throws(Of ArgumentNullException)(Sub() Scope.GetValue(Back))
        End Using
    End Sub

    <Fact>
    Public Sub TheEventSelectorAndColourControlsReturnTheChosenEventsAndColours()
        Using Selector As New SemacEventSelectorControl("报警事件"), Colours As New SemacEventColorControl
            Selector.Value = New List(Of String) From {"2", "10"}
            ' The test does not rely on the order of Value, so it is sorted as strings, which puts
            ' 10 before 2.
            Assert.Equal({"10", "2"}, Selector.Value.OrderBy(Function(S) S))
            ' ValueCollection is keyed by C followed by the event code.
            Assert.Equal("2", Selector.ValueCollection("C2"))
            Click(Selector, "btn_toLeftAll_Click")
            Assert.Empty(Selector.Value)
            ' Only event 2 is given a colour. Reading back yields a key for every code of
            ' SemacDefine.EventAlarmCodeDictionary, and code 1, which was never set, comes back
            ' white.
            Colours.EventColor = New Dictionary(Of Integer, Integer) From {{2, Drawing.Color.Red.ToArgb}}
            Dim Back = Colours.EventColor
            Assert.Equal(SemacDefine.EventAlarmCodeDictionary.Keys.OrderBy(Function(K) K), Back.Keys.OrderBy(Function(K) K))
            Assert.Equal({Drawing.Color.Red.ToArgb, Drawing.Color.White.ToArgb}, {Back(2), Back(1)})
        End Using
    End Sub
End Class
