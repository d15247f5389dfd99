Imports System.Windows.Forms
Imports Pool
Imports Solledex

''' <summary>
''' The fee screens (rates, house, shop, fixed-car and temporary-car payments, receipts) as MainForm
''' opens them, each test on a fresh database.
''' </summary>
Public Class FeeTests
    Public Sub New()
        Dim Started = Ports.Value
        NewDatabase()
    End Sub

    Private Shared Sub Type(ByVal Screen As Control, ByVal ParamArray BoxAndText As String())
        For i As Integer = 0 To BoxAndText.Length - 1 Step 2
            Find(Of Control)(Screen, BoxAndText(i)).Text = BoxAndText(i + 1)
        Next
    End Sub

    <Fact>
    Public Sub EachRateTabAddsRefusesADuplicateOrATextFeeModifiesAndDeletes()
        Dim Screen = Host(New frm_Ratio)
        Using Screen.Parent
            Dim Tabs = Find(Of TabControl)(Screen, "TabControl1")
            For Each T In {({"House", "FeeHouse", "txtIDHourse"}), ({"Company", "FeeCompany", "txtIDCompany"}), ({"TempCar", "FeeTempCar", "txtIDTempCar"}), ({"Car", "FeeCar", "txtIDCar"})}
                Tabs.SelectedIndex = Array.IndexOf({"House", "Company", "TempCar", "Car"}, T(0))
                Type(Screen, T(2), "7", "txtName" & T(0), "标准", "txtStartTimeTempCar", "0", "txtEndTimeTempCar", "60", "txtNumberCar", "1", "txtFee" & T(0), "2.456")
                Assert.Empty(Click(Screen, "btnAdd" & T(0) & "_Click"))
                Assert.Equal(1, Count(T(1) & " where FID=7 and FValue=2.46 and FName='标准'"))
                Type(Screen, T(2), "7", "txtName" & T(0), "标准")
                Assert.Equal({"编号已存在"}, Click(Screen, "btnAdd" & T(0) & "_Click"))
                Type(Screen, T(2), "7", "txtFee" & T(0), "三元")
                Assert.Equal({"请输入数字!"}, Click(Screen, "btnModify" & T(0) & "_Click"))
                Type(Screen, T(2), "8", "txtFee" & T(0), "3")
                Assert.Equal({"编号不存在"}, Click(Screen, "btnModify" & T(0) & "_Click"))
                Type(Screen, T(2), "7", "txtFee" & T(0), "3")
                Assert.Empty(Click(Screen, "btnModify" & T(0) & "_Click"))
                Assert.Equal(1, Count(T(1) & " where FID=7 and FValue=3"))
                Find(Of DataGridView)(Screen, "dgv" & T(0)).Rows(0).Selected = True
                Click(Screen, "btnDelete" & T(0) & "_Click", DialogResult.Yes)
                Assert.Equal(0, Count(T(1)))
            Next
        End Using
    End Sub

    <Fact>
    Public Sub TheWeChatDiscountMustLieAboveZeroUpToOneWhileTheSharedChargesAreSavedAnyway()
        Dim Screen = Host(New frm_Ratio)
        Using Screen.Parent
            Find(Of TabControl)(Screen, "TabControl1").SelectedTab = Find(Of TabPage)(Screen, "TabPage1")
            Assert.Equal("0", Find(Of TextBox)(Screen, "TextBox1").Text)
            Type(Screen, "TextBox1", "1.5", "TextBox3", "2.5", "TextBox4", "0.8")
            Assert.Equal({"费率的数值范围错误"}, Click(Screen, "Button1_Click_1"))
            Assert.Equal(1, Count("wx_option where fee='0' and water='2.5' and elec='0.8'"))
            Type(Screen, "TextBox1", "0.9", "TextBox3", "")
            Assert.Equal({"可以为零，不能为空"}, Click(Screen, "Button1_Click_1"))
            Assert.Equal(1, Count("wx_option where fee='0.9' and water='2.5'"))
        End Using
    End Sub
End Class
