' Drives the real form against the SQL Server stand-in, on a fresh Cars database for each test,
' answering the form's message boxes as a user would.
Public Class frmCustomerVehicleTests
    Implements IDisposable

    ' The buttons to press in the message boxes to come, in order, and what each box said.
    Private ReadOnly answers As New Queue(Of String)
    Private ReadOnly shown As New List(Of String)
    Private ReadOnly forms As New List(Of frmCustomerVehicle)
    Private WithEvents tmrAnswer As New Timer With {.Interval = 50}

    Public Sub New()
        Using conCars As New SqlConnection(Global.Ch5_TwoTables_and_ListBox.My.MySettings.Default.CarsConnectionString)
            conCars.Open()
            Using cmd As New SqlCommand("DROP TABLE IF EXISTS Customer; DROP TABLE IF EXISTS Vehicle; " & _
                File.ReadAllText("Cars.sql"), conCars)
                cmd.ExecuteNonQuery()
            End Using
        End Using
        tmrAnswer.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        tmrAnswer.Dispose()
        For Each frm As frmCustomerVehicle In forms
            frm.Dispose()
        Next
    End Sub

    ' Opens the form as Main does and lets it load.
    Private Function OpenForm() As frmCustomerVehicle
        Dim frm As New frmCustomerVehicle()
        forms.Add(frm)
        frm.Show()
        Application.DoEvents()
        Return frm
    End Function

    Private Sub tmrAnswer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrAnswer.Tick
        For Each frmBox As Form In Application.OpenForms
            If frmBox.GetType().Name = "MessageBoxForm" Then
                shown.Add(frmBox.Text & ": " & CStr(frmBox.GetType().GetField("msgbox_text", _
                    Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(frmBox)))
                Dim strAnswer As String = If(answers.Count > 0, answers.Dequeue(), "OK")
                For Each btn As Control In frmBox.Controls
                    If btn.Text.Replace("&", "") = strAnswer Then CType(btn, Button).PerformClick()
                Next
                Exit For
            End If
        Next
    End Sub

    ' The vehicle shown, its customers' phone numbers, and the status bar's count.
    Private Function Shows(ByVal frm As frmCustomerVehicle) As String
        Dim strPhones As String = ""
        For Each drv As DataRowView In CType(frm.dgrVehicle.DataSource, DataView)
            strPhones &= " " & CStr(drv("Phone"))
        Next
        Return frm.txtInvID.Text & " " & frm.txtManufacturer.Text & " " & frm.txtModel.Text & " " & _
            frm.txtCarSize.Text & ":" & strPhones & " | " & frm.sbpCount.Text
    End Function

    <Fact>
    Public Sub StartShowsFirstVehicleAndItsCustomers()
        Dim frm As frmCustomerVehicle = OpenForm()
        Assert.Equal("A100 Ford Focus C: 555-0101 555-0102 | Record 1 of 3", Shows(frm))
    End Sub
End Class
